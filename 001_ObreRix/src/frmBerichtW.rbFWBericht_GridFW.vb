' Drives the extraneous-water reports on this form. The two report radio buttons rearrange the
' splitters and then fill the view through Fremdwasser or FremdwasserGM. Clicking the estimate row
' of GridFW asks for a monthly estimate, stores it in the tblFW record for the selected year and
' rebuilds the report. Weitere_Ladensteuerung runs before each of these layout changes, and the
' handlers share form-level state such as Typ, frmMain.DSF, Sprache and the recordset rsFDAdo.
Imports System.Windows.Forms.DataVisualization.Charting
Partial Public Class frmBerichtW
    Inherits System.Windows.Forms.Form

    Private Sub RadioButton1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbFWBericht.CheckedChanged
    End Sub

    Private Sub SplitContainer1_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer1.SplitterMoved
        ' After the first splitter move, the left panel can no longer be dragged below 200 pixels.
        SplitContainer1.Panel1MinSize = 200
    End Sub

    Private Sub rbFWBericht_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbFWBericht.Click
        If rbFWBericht.Checked Then
            Call Weitere_Ladensteuerung()
            Call WeitereRBeinfärben()
            SplitContainer4.Dock = DockStyle.Fill
            SplitContainer4.Visible = True
            ' The registry setting defaults to "1"; a stored value that is not numeric makes CInt
            ' throw.
            Typ = CShort(CInt(GetSetting("DALTETECBtNet", "frmBericht", "ChartTyp", "1")))
            ' The Double result is rounded when assigned, e.g. a panel height of 300 gives 100 *
            ' 1.85 = 185, and a width of 500 below gives 380.
            SplitContainer4.SplitterDistance = (PanelWeitere.Height / 3) * 1.85
            SplitContainer5.SplitterDistance = (PanelWeitere.Width / 5) * 3.8
            Chart5.Dock = DockStyle.Fill
            frmMain.DSF = "Weitere_FW"
            Call Fremdwasser()
        End If
    End Sub
    ''' <summary>
    ''' Switches to the extraneous-water report and lays the GBFW group box over the panel, 30
    ''' pixels narrower than the panel, together with the save button.
    ''' </summary>
    Sub Button12_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        ' Setting Checked in code raises CheckedChanged but not Click, so the layout code in
        ' rbFWBericht_Click does not run from here.
        rbFWBericht.Checked = True
        Call Weitere_Ladensteuerung()
        GBFW.Visible = True
        BtnSpeichern.Visible = True
        GBFW.Width = PanelWeitere.Width - 30
        GBFW.Top = 18
        GBFW.Left = 14
        Exit Sub
    End Sub
Private Sub GridFW_CellClick(ByVal sender As Object, ByVal e As dalneVia.CellClickEventArgs) Handles GridFW.CellClick
End Sub

Private Sub GridFW_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridFW.MouseUp
    With GridFW
        Dim ht = .HitTest(New Point(e.X, e.Y))
        Dim col As Integer = ht.Column.ToString
        Dim row As Integer = ht.Row.ToString
        Dim s As String = ""
        ' Only row 9, in columns 1 to 12 (January to December), reacts to a click.
        If row <> 9 Or col < 1 Or col > 12 Then Exit Sub
        ' The prompt appears only when row 8 of the same column is empty; otherwise s stays empty
        ' and the month's field below is written as empty.
        If GridFW.Cells(col, row - 1).Value = "" Then
            If Sprache = "e" Then
                s = InputBox("Enter the extraneous water content (estimated value) for that month." & vbCrLf & "However, if a predictable value is found in the monthly report, this estimate is overwritten.", "Add extraneous water content (estimated)", "")
            Else
                s = InputBox("Geben Sie den Fremdwasseranteil (Schätzwert) für diesen Monat ein." & vbCrLf & "Falls jedoch ein berechenbarer Wert im Monatsbericht gefunden wird, wird dieser Schätzwert wieder überschrieben.", "Fremdwasseranteil (Schätzwert) eintragen", "")
            End If
            ' Empty or non-numeric input clears the cell and leaves s empty.
            If s = "" Or IsNumeric(s) = False Then
                GridFW.Cells(col, row).Value = ""
                s = ""
            Else
                GridFW.Cells(col, row).Value = s
            End If
        End If
        rsFDAdo = dbOpenRsTBL(Cn, "tblFW", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        If rsFDAdo.EOF = False Then rsFDAdo.MoveFirst()
        ' Finds the record whose fwJahr text equals the year picker's value; if none matches, EOF
        ' is true and nothing is written.
        rsFDAdo.Find("fwJahr = '" & udDTPWeitere.Value.ToString & "' ", 0, ADODB.SearchDirectionEnum.adSearchForward)
        If rsFDAdo.EOF = False Then
            ' The column number selects the month field, e.g. column 3 writes SchWMär.
            If col = 1 Then
                rsFDAdo.Fields("SchWJan").Value = s
            ElseIf col = 2 Then
                rsFDAdo.Fields("SchWFeb").Value = s
            ElseIf col = 3 Then
                rsFDAdo.Fields("SchWMär").Value = s
            ElseIf col = 4 Then
                rsFDAdo.Fields("SchWApr").Value = s
            ElseIf col = 5 Then
                rsFDAdo.Fields("SchWMai").Value = s
            ElseIf col = 6 Then
                rsFDAdo.Fields("SchWJun").Value = s
            ElseIf col = 7 Then
                rsFDAdo.Fields("SchWJul").Value = s
            ElseIf col = 8 Then
                rsFDAdo.Fields("SchWAug").Value = s
            ElseIf col = 9 Then
                rsFDAdo.Fields("SchWSep").Value = s
            ElseIf col = 10 Then
                rsFDAdo.Fields("SchWOkt").Value = s
            ElseIf col = 11 Then
                rsFDAdo.Fields("SchWNov").Value = s
            ElseIf col = 12 Then
                rsFDAdo.Fields("SchWDez").Value = s
            End If
            rsFDAdo.Update()
        End If
        rsFDAdo.Close()
        rsFDAdo = Nothing
        ' Rebuilds the report from the database so the grid shows the saved value.
        Call Fremdwasser()
    End With
End Sub

Private Sub rbFWBerichtGM_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbFWBerichtGM.Click
    ToolStripStatusLabel1.Text = ""
    If rbFWBerichtGM.Checked Then
        Call Weitere_Ladensteuerung()
        Call WeitereRBeinfärben()
        SplitConWeitere.Dock = DockStyle.Fill
        SplitConWeitere.Visible = True
        GridWeitere.Top = 60
        SplitConWeitere.SplitterDistance = 300
        ' Closes frmPE before the report for the other view is built.
        frmPE.Close()
        Call FremdwasserGM()
    End If
End Sub
End Class
