' The unjoined events of the further reports and AmtLaden, the loader of GridAmt
' (the inverse of the save in TBGridAmt_KeyDown, frmBerichtW.TBGridAmt_KeyDown.vb).
Partial Public Class frmBerichtW

    Private Sub rbEHBogen2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbEHBogen2.Click
        ToolStripStatusLabel1.Text = ""
        If rbEHBogen2.Checked = True Then
            Weitere_Ladensteuerung()
            WeitereRBeinfärben()
            frmMain.DSF = "Weitere_EHB2"
            frmPE.ShowDialog()
            frmPE.TopMost = True
            Me.Refresh()
            frmPE.TopMost = False
        End If
    End Sub

    ' frmBericht takes this window's place in frmMain, docked as frmMain.LizenzAbfrage_Menu.vb shows it (the
    ' mirror of frmBericht's BtnWeitere).
    Private Sub BerichtAndocken()
        If MdiParent IsNot Nothing Then frmBericht.MdiParent = MdiParent : frmBericht.FormBorderStyle = FormBorderStyle.None
        frmBericht.Dock = DockStyle.Fill
    End Sub

    ' Settings panel of the official measurements / measuring programme; BtnSpeichern saves the Amt_* keys.
    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        Weitere_Ladensteuerung()
        GBAmt.Visible = True
        BtnSpeichern.Visible = True
        GBAmt.Top = 18
        GBAmt.Left = 14
        GBAmt.Height = 430
        GBAmt.Width = PanelWeitere.Width - 30
        GBAmt.BringToFront()
    End Sub

    ' Opens the settings module on the plant's sampling page (the Probenahme* keys, frmErstellen.OptionenEinlesen.vb).
    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        If Sprache = "e" Then
            MsgBox("The module 'settings' is now open: the sampling settings are on the page 'sampling type'.")
        Else
            MsgBox("Es wird nun das Modul 'Einstellungen' geladen: die Probenahmeeinstellungen stehen auf der Seite 'Probenahmeart'.")
        End If
        frmErstellen.Show()
        frmErstellen.TabControl1.SelectedTab = frmErstellen.TabOptionen
        frmErstellen.TabControl3.SelectedTab = frmErstellen.TabKA
        frmErstellen.TabControl5.SelectedTab = frmErstellen.TabProbenahme
        frmErstellen.BringToFront()
        frmBericht.OptionenFensterFlag = True
    End Sub

    ' Editing the official measurements: column 2 (date) through dtpGridAmt, the others through tbGridAmt;
    ' TBGridAmt_KeyDown commits on Enter. Rows 0 and 1 and columns 0 and 1 are the fixed labels.
    Private Sub GridAmt_EditStart()
        Dim Zelle As Point = GridAmt.FocusCell
        If Zelle.X < 2 Or Zelle.Y < 2 Then Exit Sub
        If Zelle.X = 2 Then
            Dim d As Date
            dtpGridAmt.Value = If(Date.TryParse(GridAmt.Cells(Zelle).Text, d), d, Now.Date)
            GridAmt.ControlEditInfo.Control = dtpGridAmt
            dtpGridAmt.Dock = DockStyle.Fill
        Else
            GridAmt.ControlEditInfo.Control = tbGridAmt
            tbGridAmt.Dock = DockStyle.Fill
        End If
        GridAmt.BeginEdit()
        tbGridAmt.Text = GridAmt.Cells(Zelle).Text
    End Sub

    Private Sub GridAmt_CellDoubleClick(ByVal sender As Object, ByVal e As dalneVia.CellClickEventArgs) Handles GridAmt.CellDoubleClick
        GridAmt_EditStart()
    End Sub

    Private Sub GridAmt_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridAmt.KeyUp
        If e.KeyCode = Keys.Enter Then GridAmt_EditStart()
    End Sub

    Private Sub GridAmt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridAmt.KeyDown
        ' Enter starts editing on KeyUp; here it must not move the focus cell first.
        If e.KeyCode = Keys.Enter Then e.SuppressKeyPress = True
    End Sub

    ' Also when the focus cell moves (TBGridAmt_KeyDown's Enter): the editor closes and empties, so no other cell takes its text.
    Private Sub GridAmt_MouseDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridAmt.MouseDown, GridAmt.CellClick, GridAmt.ClientSizeChanged, GridAmt.FocusCellChanged
        If GridAmt.Rows.Count = 0 Then Exit Sub ' no cells yet (InitializeComponent, frmBerichtReset)
        GridAmt.EndEdit()
        GridAmt.ControlEditInfo.Control = Nothing
        tbGridAmt.Text = ""
    End Sub

    ''' <summary>
    ''' Builds GridAmt (row 0 place, row 1 parameter, then 18 measurements of the types Amt, DIN and
    ''' Eigen; col 0 MessNr, 1 Typ, 2 Datum, 3-10 influent, 11-18 effluent, 19 remarks) and fills it
    ''' from tblAmt for the year udDTPWeitere.
    ''' </summary>
    Sub AmtLaden()
        Dim e_ As Boolean = (Sprache = "e")
        Dim Felder() As String = {"AmtBSB5Zul", "AmtCSBZul", "AmtNH4NZul", "AmtNO3NZul", "AmtNO2NZul", "AmtgesNZul", "AmtPgesZul", "AmtTOCZul",
                                  "AmtBSB5Abl", "AmtCSBAbl", "AmtNH4NAbl", "AmtNO3NAbl", "AmtNO2NAbl", "AmtNgesAbl", "AmtPgesAbl", "AmtTOCAbl", "AmtBemerkungen"}
        Dim Para() As String = If(e_, New String() {"BOD5", "COD", "NH4-N", "NO3-N", "NO2-N", "Ninorg", "Ptot", "TOC"},
                                      New String() {"BSB5", "CSB", "NH4-N", "NO3-N", "NO2-N", "Nges", "Pges", "TOC"})
        Dim Typen() As String = {"Amt", "DIN", "Eigen"}
        Dim TypenE() As String = {"Auth.", "Certif.", "Self"}
        Dim c, m, t, r As Integer

        GridAmt_MouseDown(Nothing, Nothing) ' ends an open edit (none on the emptied grid)
        GridAmt.Rows.Clear()
        GridAmt.Cols.Clear()
        GridAmt.AddCols(20)
        GridAmt.AddRows(2 + 18 * 3)
        GridAmt.Rows(0).Fixed = True
        GridAmt.Rows(1).Fixed = True
        GridAmt.Rows(0).Font = New Font("Microsoft Sans Serif", 9, FontStyle.Bold)
        GridAmt.Rows(1).Font = New Font("Microsoft Sans Serif", 9, FontStyle.Bold)
        GridAmt.Cells(0, 1).Value = If(e_, "Meas.", "Messung")
        GridAmt.Cells(1, 1).Value = If(e_, "Type", "Typ")
        GridAmt.Cells(2, 1).Value = If(e_, "Date", "Datum")
        GridAmt.Cells(19, 1).Value = If(e_, "Remarks", "Bemerkungen")
        For c = 0 To 7
            GridAmt.Cells(3 + c, 0).Value = If(e_, "Influent", "Zulauf")
            GridAmt.Cells(11 + c, 0).Value = If(e_, "Effluent", "Ablauf")
            GridAmt.Cells(3 + c, 1).Value = Para(c)
            GridAmt.Cells(11 + c, 1).Value = Para(c)
        Next
        For m = 1 To 18
            For t = 0 To 2
                r = 2 + (m - 1) * 3 + t
                GridAmt.Cells(0, r).Value = If(e_, "Meas." & m, "Messung" & m)
                GridAmt.Cells(1, r).Value = If(e_, TypenE(t), Typen(t))
            Next
        Next
        GridAmt.Cols(19).Width = 200

        Dim rs As ADODB.Recordset = dbOpenRsTBL(Cn, "tblAmt", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        If rs.EOF = False Then rs.Find("AmtJahr = '" & udDTPWeitere.Value & "'")
        Do While Not rs.EOF
            Dim MessNr As String = rs.Fields("AmtMessungNr").Value & ""
            m = 0 : Integer.TryParse(Replace(MessNr, "Messung", ""), m)
            t = Array.IndexOf(Typen, rs.Fields("AmtTyp").Value & "")
            If m >= 1 And m <= 18 And t >= 0 Then
                r = 2 + (m - 1) * 3 + t
                GridAmt.Cells(2, r).Value = rs.Fields("AmtDatum").Value & ""
                For c = 0 To 16
                    GridAmt.Cells(3 + c, r).Value = rs.Fields(Felder(c)).Value & ""
                Next
            End If
            rs.Find("AmtJahr = '" & udDTPWeitere.Value & "'", 1)
        Loop
        rs.Close()
    End Sub
End Class
