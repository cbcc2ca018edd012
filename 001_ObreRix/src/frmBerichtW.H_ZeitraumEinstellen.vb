' Part of a report form that reacts to user input. It turns a chosen period and year into from/to
' dates, keeps paired checkbox groups in step, picks an Excel import path and switches between
' result panels. It also fills the parameter list from the database by category and starts
' single-parameter evaluations. Most actions set the shared frmMain.DSF key before calling the
' loading or evaluation routine, and the evaluation buttons also set MessprogZR first, so that
' routine can read which report and which period were asked for.
Imports ObreRix.clsMessprogNEU
Imports ObreRix.ModuleReport
Imports ObreRix.clsMessprogNEU.BerichtNEU
Imports ObreRix.ModGlobalApplication
Imports ObreRix.modErgeb
Imports ObreRix.ModVariablen
Imports System.Math
Partial Public Class frmBerichtW
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the from/to pickers for the period text in cbZeitraumHBelastung. "Jahr" sets only the
    ''' H pair and leaves the N pair as it was. Each quarter and each month sets both pairs to the
    ''' same range. Any other text changes nothing. The date strings are day.month.year and are
    ''' converted implicitly to Date, so the conversion depends on a culture that reads day first.
    ''' </summary>
    Sub H_ZeitraumEinstellen()
        Dim DiTag, Jahr As Integer
        ' The year comes from the udDTPWeitere up-down control and is appended to every day.month
        ' prefix below.
        Jahr = Convert.ToInt32(udDTPWeitere.Value)
        DiTag = 0

        Select Case cbZeitraumHBelastung.Text
            Case "Jahr" : DTP_Hvon.Value = "1.1." & Jahr : DTP_Hbis.Value = "31.12." & Jahr
            Case "Quartal 1" : DTP_Hvon.Value = "1.1." & Jahr : DTP_Hbis.Value = "31.03." & Jahr : DTP_Nvon.Value = "1.1." & Jahr : DTP_Nbis.Value = "31.03." & Jahr
            Case "Quartal 2" : DTP_Hvon.Value = "1.4." & Jahr : DTP_Hbis.Value = "30.06." & Jahr : DTP_Nvon.Value = "1.4." & Jahr : DTP_Nbis.Value = "30.06." & Jahr
            Case "Quartal 3" : DTP_Hvon.Value = "1.7." & Jahr : DTP_Hbis.Value = "30.09." & Jahr : DTP_Nvon.Value = "1.7." & Jahr : DTP_Nbis.Value = "30.09." & Jahr
            Case "Quartal 4" : DTP_Hvon.Value = "1.10." & Jahr : DTP_Hbis.Value = "31.12." & Jahr : DTP_Nvon.Value = "1.10." & Jahr : DTP_Nbis.Value = "31.12." & Jahr
            ' For months, the end date is the start plus (DaysInMonth(start) - 1) days, and the N
            ' pair copies the H pair. For example, a result of 28 for February adds 27 days, so
            ' 1.2. becomes 28.2. of the same year. This avoids hard-coding month lengths and leap
            ' years in these lines.
            Case "Januar" : DTP_Hvon.Value = "1.1." & Jahr : DTP_Nvon.Value = DTP_Hvon.Value : DiTag = DaysInMonth(DTP_Hvon.Value) - 1 : DTP_Hbis.Value = DateAdd(DateInterval.Day, DiTag, DTP_Hvon.Value) : DTP_Nbis.Value = DTP_Hbis.Value
            Case "Februar" : DTP_Hvon.Value = "1.2." & Jahr : DTP_Nvon.Value = DTP_Hvon.Value : DiTag = DaysInMonth(DTP_Hvon.Value) - 1 : DTP_Hbis.Value = DateAdd(DateInterval.Day, DiTag, DTP_Hvon.Value) : DTP_Nbis.Value = DTP_Hbis.Value
            Case "März" : DTP_Hvon.Value = "1.3." & Jahr : DTP_Nvon.Value = DTP_Hvon.Value : DiTag = DaysInMonth(DTP_Hvon.Value) - 1 : DTP_Hbis.Value = DateAdd(DateInterval.Day, DiTag, DTP_Hvon.Value) : DTP_Nbis.Value = DTP_Hbis.Value
            Case "April" : DTP_Hvon.Value = "1.4." & Jahr : DTP_Nvon.Value = DTP_Hvon.Value : DiTag = DaysInMonth(DTP_Hvon.Value) - 1 : DTP_Hbis.Value = DateAdd(DateInterval.Day, DiTag, DTP_Hvon.Value) : DTP_Nbis.Value = DTP_Hbis.Value
            Case "Mai" : DTP_Hvon.Value = "1.5." & Jahr : DTP_Nvon.Value = DTP_Hvon.Value : DiTag = DaysInMonth(DTP_Hvon.Value) - 1 : DTP_Hbis.Value = DateAdd(DateInterval.Day, DiTag, DTP_Hvon.Value) : DTP_Nbis.Value = DTP_Hbis.Value
            Case "Juni" : DTP_Hvon.Value = "1.6." & Jahr : DTP_Nvon.Value = DTP_Hvon.Value : DiTag = DaysInMonth(DTP_Hvon.Value) - 1 : DTP_Hbis.Value = DateAdd(DateInterval.Day, DiTag, DTP_Hvon.Value) : DTP_Nbis.Value = DTP_Hbis.Value
            Case "Juli" : DTP_Hvon.Value = "1.7." & Jahr : DTP_Nvon.Value = DTP_Hvon.Value : DiTag = DaysInMonth(DTP_Hvon.Value) - 1 : DTP_Hbis.Value = DateAdd(DateInterval.Day, DiTag, DTP_Hvon.Value) : DTP_Nbis.Value = DTP_Hbis.Value
            Case "August" : DTP_Hvon.Value = "1.8." & Jahr : DTP_Nvon.Value = DTP_Hvon.Value : DiTag = DaysInMonth(DTP_Hvon.Value) - 1 : DTP_Hbis.Value = DateAdd(DateInterval.Day, DiTag, DTP_Hvon.Value) : DTP_Nbis.Value = DTP_Hbis.Value
            Case "September" : DTP_Hvon.Value = "1.9." & Jahr : DTP_Nvon.Value = DTP_Hvon.Value : DiTag = DaysInMonth(DTP_Hvon.Value) - 1 : DTP_Hbis.Value = DateAdd(DateInterval.Day, DiTag, DTP_Hvon.Value) : DTP_Nbis.Value = DTP_Hbis.Value
            Case "Oktober" : DTP_Hvon.Value = "1.10." & Jahr : DTP_Nvon.Value = DTP_Hvon.Value : DiTag = DaysInMonth(DTP_Hvon.Value) - 1 : DTP_Hbis.Value = DateAdd(DateInterval.Day, DiTag, DTP_Hvon.Value) : DTP_Nbis.Value = DTP_Hbis.Value
            Case "November" : DTP_Hvon.Value = "1.11." & Jahr : DTP_Nvon.Value = DTP_Hvon.Value : DiTag = DaysInMonth(DTP_Hvon.Value) - 1 : DTP_Hbis.Value = DateAdd(DateInterval.Day, DiTag, DTP_Hvon.Value) : DTP_Nbis.Value = DTP_Hbis.Value
            Case "Dezember" : DTP_Hvon.Value = "1.12." & Jahr : DTP_Nvon.Value = DTP_Hvon.Value : DiTag = DaysInMonth(DTP_Hvon.Value) - 1 : DTP_Hbis.Value = DateAdd(DateInterval.Day, DiTag, DTP_Hvon.Value) : DTP_Nbis.Value = DTP_Hbis.Value

        End Select
    End Sub
    ''' <summary>
    ''' The three suffixed "2" checkboxes mirror the three unsuffixed ones and work as a single
    ''' choice. Clicking one checks it and its twin and clears the other four. The handler forces
    ''' the state after the click, so clicking an already checked box cannot leave it unchecked.
    ''' </summary>
    Private Sub cbDiesenFWwertVerwendenFW2_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbDiesenFWwertVerwendenFW2.MouseUp
        cbDiesenFWwertVerwendenFW2.Checked = True
        cbDiesenFWwertVerwendenFWGM2.Checked = False
        cbDiesenFWwertVerwendenFWTrWa2.Checked = False
        cbDiesenFWwertVerwendenFW.Checked = True
        cbDiesenFWwertVerwendenFWGM.Checked = False
        cbDiesenFWwertVerwendenFWTrWa.Checked = False

        ' Keeps the rule that at least one of the three unsuffixed boxes stays checked, falling
        ' back to the FW box.
        If cbDiesenFWwertVerwendenFWTrWa.Checked = False And cbDiesenFWwertVerwendenFW.Checked = False And cbDiesenFWwertVerwendenFWGM.Checked = False Then
            cbDiesenFWwertVerwendenFW.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Same single-choice rule as above, with the GM pair selected.
    ''' </summary>
    Private Sub cbDiesenFWwertVerwendenFWGM2_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbDiesenFWwertVerwendenFWGM2.MouseUp
        cbDiesenFWwertVerwendenFWTrWa2.Checked = False
        cbDiesenFWwertVerwendenFW2.Checked = False
        cbDiesenFWwertVerwendenFWGM2.Checked = True
        cbDiesenFWwertVerwendenFWTrWa.Checked = False
        cbDiesenFWwertVerwendenFW.Checked = False
        cbDiesenFWwertVerwendenFWGM.Checked = True

        If cbDiesenFWwertVerwendenFWTrWa.Checked = False And cbDiesenFWwertVerwendenFW.Checked = False And cbDiesenFWwertVerwendenFWGM.Checked = False Then
            cbDiesenFWwertVerwendenFW.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Same single-choice rule as above, with the TrWa pair selected.
    ''' </summary>
    Private Sub cbDiesenFWwertVerwendenFWTrWa2_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbDiesenFWwertVerwendenFWTrWa2.MouseUp
        cbDiesenFWwertVerwendenFWTrWa2.Checked = True
        cbDiesenFWwertVerwendenFW2.Checked = False
        cbDiesenFWwertVerwendenFWGM2.Checked = False
        cbDiesenFWwertVerwendenFWTrWa.Checked = True
        cbDiesenFWwertVerwendenFW.Checked = False
        cbDiesenFWwertVerwendenFWGM.Checked = False

        If cbDiesenFWwertVerwendenFWTrWa.Checked = False And cbDiesenFWwertVerwendenFW.Checked = False And cbDiesenFWwertVerwendenFWGM.Checked = False Then
            cbDiesenFWwertVerwendenFW.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Lets the user pick the Excel import file and stores its full path in txDWABetriebExcelPfad.
    ''' Cancelling the dialog leaves the existing path untouched.
    ''' </summary>
    Private Sub Button23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button23.Click
        Dim ausgewähltePfad = ""


        With OpenFileDialog1
            ' Filter index 1 selects the Excel group, which accepts .xlsm, .xls and .xlsx files.
            ' The second entry allows any file.
            .Filter = "Excel-Datei |*.xlsm;*.xls;*.xlsx|Alle Dateien (*.*)|*.*"
            .FilterIndex = 1
            .InitialDirectory = My.Application.Info.DirectoryPath
            .Title = "Pfad zur DWA-Betrieb Excel Importdatei"
            .FileName = "Exceldatei"

            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                ausgewähltePfad = .FileName
            Else
                Exit Sub
            End If
        End With
        ' Guards against an OK result with an empty file name, so the text box is never blanked.
        If ausgewähltePfad = "" Then Exit Sub
        txDWABetriebExcelPfad.Text = ausgewähltePfad
    End Sub
    ''' <summary>
    ''' Forwards to PictureBox22_Click with Nothing for both arguments, so that handler must not
    ''' rely on sender or e.
    ''' </summary>
    Private Sub Label83_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        PictureBox22_Click(Nothing, Nothing)
    End Sub
    Private Sub rbAbGEKTyp1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbAbGEKTyp1.Click

    End Sub
    ''' <summary>
    ''' Selecting a type option also checks the main rbAbGEK option. DSF is set before rbAbGEK_Click
    ''' runs, so that handler sees which type ("AbGEK" here, "AbGEK2" for type 2) was chosen.
    ''' </summary>
    Private Sub rbAbGEKTyp1_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles rbAbGEKTyp1.MouseUp
        rbAbGEK.Checked = True
        frmMain.DSF = "AbGEK"
        rbAbGEK_Click(Nothing, Nothing)
    End Sub
    Private Sub rbAbGEKTyp2_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles rbAbGEKTyp2.MouseUp
        rbAbGEK.Checked = True
        frmMain.DSF = "AbGEK2"
        rbAbGEK_Click(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' Applies the size from frmMain.SchriftGr. The four period buttons get that size plus 2 points
    ''' in bold, and the report radio buttons get the base size in regular style. Each call creates
    ''' new Font objects for every control.
    ''' </summary>
    Sub SchriftGrBerichte()
        BtnTag.Font = New Font("Microsoft Sans Serif", frmMain.SchriftGr + 2, FontStyle.Bold)
        BtnMonat.Font = New Font("Microsoft Sans Serif", frmMain.SchriftGr + 2, FontStyle.Bold)
        BtnJahr.Font = New Font("Microsoft Sans Serif", frmMain.SchriftGr + 2, FontStyle.Bold)
        BtnWeitere.Font = New Font("Microsoft Sans Serif", frmMain.SchriftGr + 2, FontStyle.Bold)
        rbFWBericht.Font = New Font("Microsoft Sans Serif", frmMain.SchriftGr, FontStyle.Regular)
        rbFWBerichtGM.Font = New Font("Microsoft Sans Serif", frmMain.SchriftGr, FontStyle.Regular)
        rbFWausTrinkwasser.Font = New Font("Microsoft Sans Serif", frmMain.SchriftGr, FontStyle.Regular)
        rbLeistungsvergleich.Font = New Font("Microsoft Sans Serif", frmMain.SchriftGr, FontStyle.Regular)
        rbAmlicheMsg.Font = New Font("Microsoft Sans Serif", frmMain.SchriftGr, FontStyle.Regular)
        rbMessprogramm.Font = New Font("Microsoft Sans Serif", frmMain.SchriftGr, FontStyle.Regular)
        rbAbGEK.Font = New Font("Microsoft Sans Serif", frmMain.SchriftGr, FontStyle.Regular)
        rbEKVO.Font = New Font("Microsoft Sans Serif", frmMain.SchriftGr, FontStyle.Regular)
        rbEHBogen1.Font = New Font("Microsoft Sans Serif", frmMain.SchriftGr, FontStyle.Regular)
        rbEHBogen2.Font = New Font("Microsoft Sans Serif", frmMain.SchriftGr, FontStyle.Regular)
        rbEHBogen31.Font = New Font("Microsoft Sans Serif", frmMain.SchriftGr, FontStyle.Regular)
        rbEHBogen32.Font = New Font("Microsoft Sans Serif", frmMain.SchriftGr, FontStyle.Regular)
    End Sub
    ''' <summary>
    ''' Acts only when the option ends up checked. It prepares the area through
    ''' Weitere_Ladensteuerung and WeitereRBeinfärben, then fills the form with the single-parameter
    ''' panel and brings it to the front. It loads data through AmtLaden and sets DSF last.
    ''' </summary>
    Private Sub rbEinzelParameter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbEinzelParameter.Click
        If rbEinzelParameter.Checked Then
            Weitere_Ladensteuerung()
            WeitereRBeinfärben()
            PanEinzelParameter.Visible = True
            PanEinzelParameter.Dock = DockStyle.Fill
            PanEinzelParameter.Visible = True
            PanEinzelParameter.BringToFront()
            AmtLaden()
            frmMain.DSF = "Weitere_EinzelParameter"
        End If
    End Sub
    ''' <summary>
    ''' Each period button sets DSF and the period key in MessprogZR before
    ''' EinzelParameterAuswertung runs, because the evaluation reads both. This one requests "Q1".
    ''' </summary>
    Private Sub Button44_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button44.Click
        frmMain.DSF = "Weitere_EinzelParameter"
        MessprogZR = "Q1"
        EinzelParameterAuswertung()
    End Sub
    Private Sub Button45_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button45.Click
        frmMain.DSF = "Weitere_EinzelParameter"
        MessprogZR = "Q2"
        EinzelParameterAuswertung()
    End Sub
    Private Sub Button47_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button47.Click
        frmMain.DSF = "Weitere_EinzelParameter"
        MessprogZR = "Q3"
        EinzelParameterAuswertung()
    End Sub
    ''' <summary>
    ''' Wired to Button46.Click and requests the fourth quarter ("Q4").
    ''' </summary>
    Private Sub Button48_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button46.Click
        frmMain.DSF = "Weitere_EinzelParameter"
        MessprogZR = "Q4"
        EinzelParameterAuswertung()
    End Sub
    Private Sub Button43_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button43.Click
        frmMain.DSF = "Weitere_EinzelParameter"
        MessprogZR = "Jahr"
        EinzelParameterAuswertung()
    End Sub
    ''' <summary>
    ''' Changing the month runs a "Monat" evaluation at once. SelectedIndexChanged also fires when
    ''' code changes the index, so setting it from code starts an evaluation too.
    ''' </summary>
    Private Sub cbEinzParameterMonate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbEinzParameterMonate.SelectedIndexChanged
        frmMain.DSF = "Weitere_EinzelParameter"
        MessprogZR = "Monat"
        EinzelParameterAuswertung()
    End Sub
    ''' <summary>
    ''' A new parameter selection empties the result grid. It also clears one cached list, chosen by
    ''' ComboBox1's index: 1 clears the CSB list, 2 the Nges list and 3 the Pges list. Other indexes
    ''' keep all lists.
    ''' </summary>
    Private Sub cbxParaAuswahl_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxParaAuswahl.SelectionChangeCommitted
        GridEinzParameter.Rows.Clear()
        GridEinzParameter.Cols.Clear()
        'Array löschen da die Arrays in einzparatest gefüllt werden bei neuen Parameter
        Try
            ' Any exception while clearing is ignored. The grid has already been emptied at that
            ' point.
            If ComboBox1.SelectedIndex = 1 Then ArrDaBayListeCSB.Clear()
            If ComboBox1.SelectedIndex = 2 Then ArrDaBayListeNges.Clear()
            If ComboBox1.SelectedIndex = 3 Then ArrDaBayListePges.Clear()

        Catch ex As Exception
        End Try

    End Sub
    Private Sub rbEinzelParameter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbEinzelParameter.CheckedChanged

    End Sub
    ''' <summary>
    ''' Rebuilds the parameter choices whenever the category changes, and empties the result grid.
    ''' An empty category lists every parameter in tblbt. Any other category filters with LIKE after
    ''' single quotes are doubled, so a quote in the category name cannot end the SQL string
    ''' literal.
    ''' </summary>
    Private Sub cbxKatAuswahl_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxKatAuswahl.SelectedIndexChanged
        Dim KatAus = ""
        KatAus = cbxKatAuswahl.Text
        cbxParaAuswahl.Items.Clear()
        GridEinzParameter.Rows.Clear()
        GridEinzParameter.Cols.Clear()
        If KatAus = "" Then
            rsBtAdo = dbOpenRs(Cn, "SELECT Parameter FROM tblbt order by Parameter asc", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            cbxParaAuswahl.Items.Add("")
            Do Until rsBtAdo.EOF
                ' Concatenating with "" turns a null field into an empty string. The entry
                ' "ParameterKopieren" is never offered as a choice.
                If rsBtAdo.Fields("Parameter").Value & "" <> "ParameterKopieren" Then
                    cbxParaAuswahl.Items.Add(rsBtAdo.Fields("Parameter").Value & "")
                End If
                rsBtAdo.MoveNext()
            Loop
            ' Selects the leading blank entry. A change made in code does not raise
            ' SelectionChangeCommitted, so the grid-clearing handler above does not run here.
            cbxParaAuswahl.SelectedIndex = 0
            ' The recordset is closed and released once the list is filled, so the shared rsBtAdo
            ' variable is Nothing when this handler finishes.
            rsBtAdo.Close()
            rsBtAdo = Nothing
        Else
            ' Same loop as the unfiltered branch: a blank first entry, then the sorted parameter
            ' names of this category.
            rsBtAdo = dbOpenRs(Cn, "SELECT Parameter  FROM tblBt WHERE Kategorien LIKE '" & Replace(KatAus, "'", "''") & "' order by Parameter asc", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            cbxParaAuswahl.Items.Add("")
            Do Until rsBtAdo.EOF
                If rsBtAdo.Fields("Parameter").Value & "" <> "ParameterKopieren" Then
                    cbxParaAuswahl.Items.Add(rsBtAdo.Fields("Parameter").Value & "")
                End If
                rsBtAdo.MoveNext()
            Loop
            cbxParaAuswahl.SelectedIndex = 0
            rsBtAdo.Close()
            rsBtAdo = Nothing
        End If
    End Sub
    Private Sub ContextMenuStrip1_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening

    End Sub
    Private Sub rbFWBerichtGMBy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbFWBerichtGMBy.CheckedChanged
    End Sub
    ''' <summary>
    ''' Clears the status text. When the option is checked, it prepares the area and fills the form
    ''' with the split container. It places GridWeitere 60 pixels from the top and loads data
    ''' through FremdwasserGMBY. The splitter distance of 450 is applied after the data is loaded.
    ''' </summary>
    Private Sub rbFWBerichtGMBy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbFWBerichtGMBy.Click
        ToolStripStatusLabel1.Text = ""
        If rbFWBerichtGMBy.Checked = True Then
            Weitere_Ladensteuerung()
            WeitereRBeinfärben()
            SplitContGMBY.Dock = DockStyle.Fill
            SplitContGMBY.Visible = True
            GridWeitere.Top = 60
            FremdwasserGMBY()
            SplitContGMBY.SplitterDistance = 450
        End If

    End Sub
    ''' <summary>
    ''' Every key release in the year control, including keys that do not change the value, copies
    ''' the year to lbFWJahr, reapplies EinstellungenLV and reloads the data through
    ''' FWGM_DatenLaden.
    ''' </summary>
    Private Sub udDTPWeitere_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles udDTPWeitere.KeyUp
        lbFWJahr.Text = udDTPWeitere.Value.ToString
        EinstellungenLV()
        FWGM_DatenLaden()
    End Sub
    ''' <summary>
    ''' Same refresh as the key handler, triggered when a mouse click on the control is released.
    ''' </summary>
    Private Sub udDTPWeitere_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles udDTPWeitere.MouseUp
        lbFWJahr.Text = udDTPWeitere.Value.ToString
        EinstellungenLV()
        FWGM_DatenLaden()
    End Sub

End Class
