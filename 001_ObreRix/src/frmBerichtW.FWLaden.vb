' Loads and shows settings and per-year values for the "Weitere" area of the form. Flags and
' defaults come from tblKA, and missing entries are added with defaults the first time they are
' read; yearly figures come from tblFW. The year in udDTPWeitere drives the record lookups and the
' date ranges, and it is saved with SaveSetting. Buttons pick which group box is shown inside
' PanelWeitere, and radio-button clicks set frmMain.DSF and open frmPE. The shared recordsets
' rsKAAdo and rsFDAdo are opened, used, closed and set to Nothing inside each method that uses
' them, so they carry nothing between calls.
Partial Public Class frmBerichtW
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills three text boxes from the tblFW row for the selected year, then loads two tblKA flags
    ''' into CheckBox37 and CheckBox38.
    ''' </summary>
    Private Sub DateTimePicker3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        rsFDAdo = dbOpenRsTBL(Cn, "tblFW", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        Dim DTPstr1 As String
        ' fwJahr is compared as a quoted string. If no row matches, EOF is true and the three text
        ' boxes keep whatever they showed before.
        rsFDAdo.Find("fwJahr = '" & udDTPWeitere.Value.ToString & "' ", , ADODB.SearchDirectionEnum.adSearchForward)
        If Not rsFDAdo.EOF Then
            ' Appending "" turns a DBNull field value into an empty string, so the assignment does
            ' not fail on empty columns.
            TextBox65.Text = rsFDAdo.Fields("fwMax").Value & ""
            TextBox67.Text = rsFDAdo.Fields("fwEW").Value & ""
            TextBox66.Text = rsFDAdo.Fields("fwIn").Value & ""
        End If
        rsFDAdo.Close()
        rsFDAdo = Nothing

        rsKAAdo = dbOpenRsTBL(Cn, "tblKA", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        ' Find searches forward from the current row, so the cursor is put back on the first row
        ' before each lookup; without this, the second search would start where the first one left
        ' off.
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'FW_NurTW' ")
        If rsKAAdo.EOF Then
            ' A missing flag row is created with default True. After Update the new row stays
            ' current, so the read below picks up that default.
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "FW_NurTW"
            rsKAAdo.Fields("GdWerte").Value = True
            CheckBox37.Checked = True
            rsKAAdo.Update()
        End If
        DTPstr1 = rsKAAdo.Fields("GdWerte").Value & ""
        ' An empty value (DBNull) or "False" means unchecked. Any other text, such as "True",
        ' checks the box.
        If DTPstr1 = "" Or DTPstr1 = "False" Then
            CheckBox37.Checked = False
        Else
            CheckBox37.Checked = True
        End If

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'FW_TagMittelVerwenden' ")
        If rsKAAdo.EOF Then
            ' The same pattern is used here, but this flag defaults to False.
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "FW_TagMittelVerwenden"
            rsKAAdo.Fields("GdWerte").Value = False
            CheckBox38.Checked = False
            rsKAAdo.Update()
        End If
        DTPstr1 = rsKAAdo.Fields("GdWerte").Value & ""
        If DTPstr1 = "" Or DTPstr1 = "False" Then
            CheckBox38.Checked = False
        Else
            CheckBox38.Checked = True
        End If
        rsKAAdo.Close()
        rsKAAdo = Nothing
        '*Ende
    End Sub

    ''' <summary>
    ''' Selects the GM report option and shows the mixed-water field. After Weitere_Ladensteuerung
    ''' runs, it shows GBFWGM at 14,18 with a width 30 pixels less than PanelWeitere.
    ''' </summary>
    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        rbFWBerichtGM.Checked = True
        tbQMMischwasserabfluss.Visible = True
        Label84.Visible = True
        Weitere_Ladensteuerung()
        GBFWGM.Visible = True
        BtnSpeichern.Visible = True
        GBFWGM.Visible = True
        GBFWGM.Top = 18
        GBFWGM.Left = 14
        GBFWGM.Height = 400
        GBFWGM.Width = PanelWeitere.Width - 30

    End Sub

    Private Sub SplitContainer3_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer3.SplitterMoved
        BtnMen()
    End Sub

    ''' <summary>
    ''' Saves the year, then moves both range dates into the new year while keeping their day and
    ''' month.
    ''' </summary>
    Private Sub DTPWeitere_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SaveSetting("DALTETECBtNet", "frmWeitere", "Jahr", udDTPWeitere.Value.ToString)
        Try
            Dim x As String
            Dim y As String
            ' The first five characters of the text are taken as "dd.MM". For example,
            ' "01.05.2019" with year 2021 becomes "01.05.2021". If CDate fails, for instance on
            ' 29.02 in a non-leap year, the empty Catch leaves both dates unchanged.
            y = Microsoft.VisualBasic.Left(DTP_Nvon.Text, 5) & "." & udDTPWeitere.Value
            x = Microsoft.VisualBasic.Left(DTP_Nbis.Text, 5) & "." & udDTPWeitere.Value
            DTP_Nvon.Value = CDate(y)
            DTP_Nbis.Value = CDate(x)
        Catch ex As Exception

        End Try
        ' H_ZeitraumEinstellen runs whether or not the dates were changed.
        H_ZeitraumEinstellen()
    End Sub


    ''' <summary>
    ''' Loads four checkbox flags and the Gleitzeit value from tblKA, then the wastewater figures
    ''' for the selected year from tblFW, then the day count of that year.
    ''' </summary>
    Private Sub FWLaden()
        rsKAAdo = dbOpenRsTBL(Cn, "tblKA", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'FWGM_ck1' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "FWGM_ck1"
            ' Only the first flag defaults to True. ck2 to ck4 below default to False.
            rsKAAdo.Fields("GdWerte").Value = True
            CheckBox5.Checked = True
            rsKAAdo.Update()
        End If
        Dim DTPstr1 As String
        DTPstr1 = rsKAAdo.Fields("GdWerte").Value & ""
        If DTPstr1 = "" Or DTPstr1 = "False" Then
            CheckBox5.Checked = False
        Else
            CheckBox5.Checked = True
        End If

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'FWGM_ck2' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "FWGM_ck2"
            rsKAAdo.Fields("GdWerte").Value = False
            CheckBox6.Checked = False
            rsKAAdo.Update()
        End If
        DTPstr1 = rsKAAdo.Fields("GdWerte").Value & ""
        If DTPstr1 = "" Or DTPstr1 = "False" Then
            CheckBox6.Checked = False
        Else
            CheckBox6.Checked = True
        End If
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'FWGM_ck3' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "FWGM_ck3"
            rsKAAdo.Fields("GdWerte").Value = False
            CheckBox7.Checked = False
            rsKAAdo.Update()
        End If
        DTPstr1 = rsKAAdo.Fields("GdWerte").Value & ""
        If DTPstr1 = "" Or DTPstr1 = "False" Then
            CheckBox7.Checked = False
        Else
            CheckBox7.Checked = True
        End If
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'FWGM_ck4' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "FWGM_ck4"
            rsKAAdo.Fields("GdWerte").Value = False
            CheckBox8.Checked = False
            rsKAAdo.Update()
        End If
        DTPstr1 = rsKAAdo.Fields("GdWerte").Value & ""
        If DTPstr1 = "" Or DTPstr1 = "False" Then
            CheckBox8.Checked = False
        Else
            CheckBox8.Checked = True
        End If
        rsKAAdo.MoveFirst()
        ' Gleitzeit is stored as text and defaults to "21". An empty stored value shows "21" in
        ' the box but is not written back to the table.
        rsKAAdo.Find("Grunddaten = 'FWGM_Gleitzeit' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "FWGM_Gleitzeit"
            rsKAAdo.Fields("GdWerte").Value = "21"
            TextBox1.Text = "21"
            rsKAAdo.Update()
        End If
        DTPstr1 = rsKAAdo.Fields("GdWerte").Value & ""
        If DTPstr1 = "" Then
            TextBox1.Text = "21"
        Else
            TextBox1.Text = DTPstr1
        End If
        rsKAAdo.Close()
        rsKAAdo = Nothing
        '---------------------------------
        'Abwasser
        rsFDAdo = dbOpenRsTBL(Cn, "tblFW", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        Dim DTPstr As String
        DTPstr = udDTPWeitere.Value.ToString
        ' If no row exists for the year, TextBox2 shows "0".
        rsFDAdo.Find("fwJahr = '" & DTPstr & "' ", , ADODB.SearchDirectionEnum.adSearchForward)
        If Not rsFDAdo.EOF Then
            TextBox2.Text = rsFDAdo.Fields("FWGM_SWAbfluss").Value & ""
        Else
            TextBox2.Text = "0"
        End If
        ' After a failed Find the cursor sits at EOF, so the recordset is rewound before the
        ' second search. The BOF-and-EOF test skips MoveFirst on an empty table; in that case EOF
        ' stays true and the field shows "0".
        If Not (rsFDAdo.BOF And rsFDAdo.EOF) Then
            rsFDAdo.MoveFirst()
            rsFDAdo.Find("fwJahr = '" & DTPstr & "' ", , ADODB.SearchDirectionEnum.adSearchForward)
        End If
        If Not rsFDAdo.EOF Then
            tbQMMischwasserabfluss.Text = rsFDAdo.Fields("FW_Res1").Value & ""
        Else
            tbQMMischwasserabfluss.Text = "0"
        End If
        rsFDAdo.Close()
        rsFDAdo = Nothing
        Dim cal As New System.Globalization.GregorianCalendar
        ' Gives 366 for a leap year such as 2024 and 365 for 2023.
        Label36.Text = cal.GetDaysInYear(Convert.ToInt32(udDTPWeitere.Value)).ToString()
    End Sub

    ''' <summary>
    ''' Selects the comparison option, sets the period, and shows GBLV inside PanelWeitere in the
    ''' same layout as the other group boxes.
    ''' </summary>
    Private Sub Button13_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        rbLeistungsvergleich.Checked = True
        Weitere_Ladensteuerung()
        H_ZeitraumEinstellen()
        GBLV.Visible = True
        BtnSpeichern.Visible = True
        GBLV.Top = 18
        GBLV.Left = 14
        GBLV.Height = 400
        GBLV.Width = PanelWeitere.Width - 30

    End Sub


    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button19.Click
        ' The date strings are built as "dd.MM.yyyy" and parsed with CDate. This presets the range
        ' from 1 May to 31 October of the selected year.
        DTP_Nvon.Value = CDate("01.05." & udDTPWeitere.Value)
        DTP_Nbis.Value = CDate("31.10." & udDTPWeitere.Value)

    End Sub

    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click
        ' Sets the range to the whole calendar year.
        DTP_Nbis.Value = CDate("31.12." & udDTPWeitere.Value)
        DTP_Nvon.Value = CDate("01.01." & udDTPWeitere.Value)
    End Sub

    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        ' Keeps EHBogen2 if it is already selected and otherwise selects EHBogen1, so one of the
        ' two is selected afterwards. GBEB is 500 high, taller than the other boxes at 400.
        If rbEHBogen2.Checked = True Then
            rbEHBogen2.Checked = True
        Else
            rbEHBogen1.Checked = True
        End If

        Weitere_Ladensteuerung()
        GBEB.Visible = True
        BtnSpeichern.Visible = True
        GBEB.Top = 18
        GBEB.Left = 14
        GBEB.Height = 500
        GBEB.Width = PanelWeitere.Width - 30

    End Sub

    Private Sub rbLeistungsvergleich_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbLeistungsvergleich.Click
        ' Stores the year before the dialog opens.
        SaveSetting("DALTETECBtNet", "frmWeitere", "Jahr", udDTPWeitere.Value)
        ToolStripStatusLabel1.Text = ""
        If rbLeistungsvergleich.Checked = True Then
            Weitere_Ladensteuerung()
            WeitereRBeinfärben()
            EinstellungenLV()
            ' The checkbox chooses between the two data-source names that are passed to frmPE
            ' through frmMain.DSF.
            If cbLV2013.Checked = True Then
                frmMain.DSF = "Weitere_LV2013"
            Else
                frmMain.DSF = "Weitere_LV"
            End If

            ' Any exception raised while showing or refreshing the dialog is swallowed.
            Try
                frmPE.ShowDialog()
                frmPE.TopMost = True
                Me.Refresh()
                frmPE.TopMost = False
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub btnTYP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTYP.Click
        ' Cycles the chart type 1→2→3→4→1. Any other value stays as it is but is still saved, and
        ' then Fremdwasser redraws.
        If Typ = 1 Then
            Typ = 2
        ElseIf Typ = 2 Then
            Typ = 3
        ElseIf Typ = 3 Then
            Typ = 4
        ElseIf Typ = 4 Then
            Typ = 1
        End If

        SaveSetting("DALTETECBtNet", "frmBericht", "ChartTyp", Typ.ToString)
        Fremdwasser()
    End Sub

    Private Sub SplitContainer5_ClientSizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SplitContainer5.ClientSizeChanged
    End Sub

    Private Sub SplitContainer5_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SplitContainer5.MouseUp
    End Sub

    Private Sub SplitContainer5_Panel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles SplitContainer5.Paint
        ' Chart2 takes the right half of Panel1, and Chart4 takes the same width starting at
        ' Panel1.Left. With a panel 801 wide, CInt(400.5) rounds to even, giving 400 for both.
        Chart2.Left = CInt(SplitContainer5.Panel1.Width / 2)
        Chart2.Width = CInt(SplitContainer5.Panel1.Width / 2)
        Chart4.Left = SplitContainer5.Panel1.Left
        Chart4.Width = Chart2.Width
    End Sub

    Private Sub SplitContainer4_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SplitContainer4.MouseUp

    End Sub

    Private Sub SplitContainer4_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles SplitContainer4.Paint

    End Sub

    Private Sub SplitContainer5_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer5.SplitterMoved

    End Sub

    Private Sub SplitContainer4_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer4.SplitterMoved

    End Sub

    Private Sub SplitContainer4_Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles SplitContainer4.Paint

    End Sub

    Private Sub Button21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button21.Click
        ' Shows Chart5 filling its container in place of the two side-by-side charts. Button22
        ' below restores them.
        Chart5.Dock = DockStyle.Fill
        Chart5.Visible = True
        Chart2.Visible = False
        Chart4.Visible = False
    End Sub

    Private Sub Button22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button22.Click
        Chart5.Dock = DockStyle.None
        Chart5.Visible = False
        Chart2.Visible = True
        Chart4.Visible = True

    End Sub

    ''' <summary>
    ''' Works like the comparison handler, but with the data source "Weitere_EHB1" and no exception
    ''' handling around the dialog.
    ''' </summary>
    Private Sub rbEHBogen1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbEHBogen1.Click
        ToolStripStatusLabel1.Text = ""
        If rbEHBogen1.Checked = True Then
            Weitere_Ladensteuerung()
            WeitereRBeinfärben()
            frmMain.DSF = "Weitere_EHB1"
            frmPE.ShowDialog()
            frmPE.TopMost = True
            Me.Refresh()
            frmPE.TopMost = False
        End If
    End Sub


    ''' <summary>
    ''' Unlike the other options, this opens no dialog. It shows the official-measurements panel
    ''' filling the area, brings it to front, loads it with AmtLaden, and only then sets the data
    ''' source name.
    ''' </summary>
    Private Sub rbAmlicheMsg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbAmlicheMsg.Click
        If rbAmlicheMsg.Checked = True Then
            Weitere_Ladensteuerung()
            WeitereRBeinfärben()
            PanAmtlMessungen.Visible = True
            PanAmtlMessungen.Dock = DockStyle.Fill
            PanAmtlMessungen.Visible = True
            PanAmtlMessungen.BringToFront()
            AmtLaden()
            frmMain.DSF = "Weitere_AmtMessungen"

        End If
    End Sub
End Class
