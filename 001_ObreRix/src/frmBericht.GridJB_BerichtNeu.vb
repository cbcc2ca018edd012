' Adds search and drag-scrolling to the GridJB grid, and handles creating, renaming, deleting and
' opening reports on this form. Typed characters build up in TextPARsuchen and are matched against
' row 1 of GridJB, while any mouse movement over the grid clears that text, so each search begins
' after the mouse stops. Drag-scrolling depends on calls in order: MouseDown records
' StartCol/StartRow and arms Timer1, MouseMove scrolls only while DelayGrid is 1, and MouseUp
' resets both. BerichtNeu fills ListView1 from tblBt for a new report, and choosing a daily report
' stores the name and date with SaveSetting before loading it into GridTB or Grid1.
Partial Public Class frmBericht
    Inherits System.Windows.Forms.Form

    Private Sub GridJB_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles GridJB.KeyPress

        Dim i As Integer
        Dim text As String
        Dim textToSearch As String
        Dim r As Point

        Try
            ' Turning the timer off and on again restarts its interval, so each keystroke starts a
            ' new countdown.
            Timer2.Enabled = False
            Timer2.Enabled = True

            GridJB.Selection.Clear()

            ' Keystrokes accumulate, so typing "p" then "h" searches for "ph"; GridJB_MouseMove is
            ' what empties the text again.
            TextPARsuchen.Text = TextPARsuchen.Text & e.KeyChar

            textToSearch = TextPARsuchen.Text

            If Len(textToSearch) < 1 Then
                Exit Sub
            End If

            ' Numeric input such as "12" is not searched, so digits are never matched against the
            ' grid text.
            If IsNumeric(textToSearch) Then
                Exit Sub
            End If

            ' Searches every column's row 1 text for the typed text as a case-insensitive
            ' substring; the first matching column wins.
            For i = 0 To GridJB.Cols.Count - 1
                text = GridJB.Cells(i, 1).Text
                text = LCase(text)
                If text.IndexOf(LCase(textToSearch)) >= 0 Then
                    Exit For
                End If
            Next i
            ' When nothing matches, the loop ends with i equal to Cols.Count, so this test fails
            ' and the view stays put.
            If i <= GridJB.Cols.Count - 1 Then
                GridJB.LeftCol = GridJB.Cols(i)
                ' The Point is (column, row), so the match is focused and selected in row 6 of the
                ' found column.
                r = New Point(i, 6)
                GridJB.FocusCell = r
                GridJB.Cells(r).Selected = True
            End If
            r = Nothing

        Catch ex As Exception
        End Try

    End Sub

    Private Sub DTPickerJahr_ValueChanged(sender As Object, e As EventArgs)
        ' Stores the year in the per-user Visual Basic settings under DALTETECBtNet, section
        ' frmBericht.
        SaveSetting("DALTETECBtNet", "frmBericht", "JBAktuJahrLaden", udJahr.Value.ToString)
    End Sub

    Private Sub GridJB_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridJB.MouseMove
        ' Errors from the hit test or cell access are skipped, so a pointer outside the cells does
        ' not stop the handler.
        On Error Resume Next
        'Die SucheFunktion alle 3 Grids löschen
        TextPARsuchen.Text = ""

        Dim iXSpaltenDelta As Integer
        Dim iYZeilendelta As Integer
        Dim sZellenInhalt As String

        With GridJB
            Dim ghit As dalneVia.GridHitTestInfo = .HitTest(New Point(e.X, e.Y))
            ' The hit-test column and row are turned into strings and converted back to Integer; a
            ' negative value means the pointer is not over a cell.
            iXSpaltenDelta = ghit.Column.ToString
            iYZeilendelta = ghit.Row.ToString
        End With

        If iYZeilendelta < 0 Or iXSpaltenDelta < 0 Then
            Exit Sub
        End If

        sZellenInhalt = GridJB.Cells(iXSpaltenDelta, iYZeilendelta).Value

        ' The averaging hint appears only below row 15 and only while RB12KAJB is checked;
        ' anywhere else both the tooltip and the info box are cleared.
        If iYZeilendelta > 15 And RB12KAJB.Checked = True Then
            GridJB.ToolTipText = "Hinweis:   Zeile i.M. / i.M Frachten" & vbCrLf _
            & "Bei 'Summe Frachten' wird der 'Frachtenmittelwert' ermittelt und in BLAU dargestellt." & vbCrLf & vbCrLf _
            & "Bei allen anderen Parametern wird der normale Monatsmittelwert dargestellt.  (Monate mit Werten)"

            rtbInfobox.Text = "Hinweis:   Zeile i.M. / i.M Frachten" & vbCrLf _
            & "Bei 'Summe Frachten' wird der 'Frachtenmittelwert' ermittelt und in BLAU dargestellt." & vbCrLf & vbCrLf _
            & "Bei allen anderen Parametern wird der normale Monatsmittelwert dargestellt.  (Monate mit Werten)"
        Else
            GridJB.ToolTipText = ""
            rtbInfobox.Text = ""
        End If

        'Wenn Maus im Click Down verschoben wird
        If e.Button = Windows.Forms.MouseButtons.Left And DelayGrid = 1 Then
            GridJB.Cursor = Cursors.SizeAll
            GridJB.SelectionType = dalneVia.eSelectionType.Free
            GridJB.Cursor = Cursors.SizeAll

            Dim spaltenindex As Integer
            Dim zeilenindex As Integer

            spaltenindex = GridJB.LeftCol.Column
            zeilenindex = GridJB.TopRow.Row

            ' The view scrolls opposite to the drag by one column per event: with StartCol 5 and
            ' the pointer over column 3, LeftCol moves from its current index, say 2, to 3.
            If iXSpaltenDelta < StartCol Then
                GridJB.LeftCol = GridJB.Cols(spaltenindex + 1)
            End If

            If iXSpaltenDelta > StartCol Then
                GridJB.LeftCol = GridJB.Cols(spaltenindex - 1)
            End If

            ' Rows work the same way as columns: a pointer above StartRow moves TopRow down one
            ' row each time the mouse moves.
            If iYZeilendelta < StartRow Then
                GridJB.TopRow = GridJB.Rows(zeilenindex + 1)
            End If

            If iYZeilendelta > StartRow Then
                GridJB.TopRow = GridJB.Rows(zeilenindex - 1)
            End If

        End If


    End Sub

    Private Sub GridJB_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridJB.MouseDown

        On Error Resume Next

        Dim iXSpaltenDelta As Integer
        Dim iYZeilendelta As Integer

        With GridJB
            Dim ghit As dalneVia.GridHitTestInfo = .HitTest(New Point(e.X, e.Y))

            iXSpaltenDelta = ghit.Column.ToString
            iYZeilendelta = ghit.Row.ToString

            Dim r As New Point(iXSpaltenDelta, iYZeilendelta)

            ' The clicked cell becomes the focus cell, and its coordinates are kept as the
            ' reference point for drag-scrolling in GridJB_MouseMove.
            .FocusCell = r
            StartCol = GridJB.FocusCell.X
            StartRow = GridJB.FocusCell.Y
        End With

        ' Only clicks below row 3 arm Timer1; clicks in rows 0 to 3 disarm it and clear DelayGrid
        ' so dragging there does not scroll.
        If iYZeilendelta > 3 Then
            Timer1.Enabled = True
        Else
            Timer1.Enabled = False
            DelayGrid = 0
        End If


    End Sub

    ''' <summary>
    ''' Ends any drag: restores the cursor and clears DelayGrid so later mouse moves no longer
    ''' scroll.
    ''' </summary>
    Private Sub GridJB_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridJB.MouseUp
        GridJB.Cursor = Cursors.Default
        DelayGrid = 0
        Timer1.Enabled = False
    End Sub
    ''' <summary>
    ''' Switches the form to report-creation mode: shows the creation panel, fills the print-page
    ''' choices, and loads the selectable parameters from tblBt into ListView1, grouped by category.
    ''' </summary>
    Sub BerichtNeu()
        Dim i As Int16


        frmBerichtReset()
        'Beginn
        PanMoBeErstellen.Visible = True
        PanMoBeErstellen.Dock = DockStyle.Fill
        txtMoBeUberschrift.Text = ""

        CbDruckSeite.Items.Clear()
        CbDruckSeite.Items.Add("Aut.")
        ' The page list holds "Aut." at index 0 followed by pages 1 to 50, and index 0 is
        ' preselected.
        For i = 1 To 50
            If Sprache = "e" Then
                CbDruckSeite.Items.Add("Page " & i)
            Else
                CbDruckSeite.Items.Add("Seite " & i)
            End If

        Next i
        CbDruckSeite.SelectedIndex = 0

        ListView1.Items.Clear()
        ListView2.Items.Clear()
        txtMoBeName.Text = ""

        Dim sSql As String
        ' Daily reports leave out parameters whose eTyp is '1'; monthly and annual reports list
        ' every row.
        If BtnFlag = "Tag" Then
            sSql = "SELECT * FROM tblBt where eTyp <> '1' ORDER BY ParKatSort ASC "
        Else
            sSql = "SELECT * FROM tblBt ORDER BY ParKatSort ASC "
        End If

        i = 0

        ' ListView1 stays hidden while it fills and is shown again after the recordset is closed.
        ListView1.Visible = False
        ListView1.Items.Clear()

        rsBtAdo = dbOpenRs(Cn, sSql, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        rsBtAdo.MoveFirst()
        Dim Kategorien As String

        Do While Not rsBtAdo.EOF
            ' Appending "" turns a DBNull field into an empty string, so empty columns do not
            ' raise errors.
            Kategorien = rsBtAdo.Fields("Kategorien").Value & ""

            Dim kurz As String
            kurz = rsBtAdo.Fields("Kategorien").Value & ""

            ' Rows whose category is Intern_Data are never listed.
            If kurz <> "Intern_Data" Then

                Dim Parameter As String
                Dim DBNr As String

                Parameter = rsBtAdo.Fields("Parameter").Value & ""
                DBNr = rsBtAdo.Fields("DBNr").Value & ""

                ListView1.Groups.Add(Kategorien, Kategorien)

                ' i holds the index of the item just added, and it grows only when an item is
                ' added, because skipped rows add no item; as an Int16 it can reach at most 32767.
                ListView1.Groups(Kategorien).Items.Add(ListView1.Items.Add(kurz))
                ' The sub-items make the Parameter and DBNr columns of the new row.
                ListView1.Items(i).SubItems.Add(Parameter)
                ListView1.Items(i).SubItems.Add(DBNr)
                i = i + 1

            End If

            rsBtAdo.MoveNext()
        Loop

        rsBtAdo.Close()
        rsBtAdo = Nothing

        ListView1.Visible = True

        ' Sprache "e" selects English texts and anything else selects German; a BtnFlag other than
        ' Tag, Monat or Jahr leaves the labels as they were.
        If Sprache = "e" Then

            If BtnFlag = "Tag" Then
                Label6.Text = " Create a daily report "
                Label7.Text = ListView1.Items.Count & " Parameter in total selection "
                ' ListView2 was cleared above, so this count is 0 when the panel opens.
                Label8.Text = ListView2.Items.Count & " Parameter for the daily report"
                GroupBox2.Text = "Name of this report"

            ElseIf BtnFlag = "Monat" Then
                Label6.Text = " Create a monthly report "
                Label7.Text = ListView1.Items.Count & " Parameter in total selection  "
                Label8.Text = ListView2.Items.Count & " Parameter for the monthly report"
                GroupBox2.Text = "Name of this report"

            ElseIf BtnFlag = "Jahr" Then
                Label6.Text = "  Create an annual report "
                Label7.Text = ListView1.Items.Count & " Parameter in total selection  "
                Label8.Text = ListView2.Items.Count & " Parameter for the annual report"
                GroupBox2.Text = "Name of this report"

            End If
        Else

            If BtnFlag = "Tag" Then
                Label6.Text = " Tagesbericht erstellen "
                Label7.Text = ListView1.Items.Count & " Parameter in Gesamtauswahl "
                Label8.Text = ListView2.Items.Count & " Parameter für den Tagesbericht"
                GroupBox2.Text = "Name für diesen Bericht"

            ElseIf BtnFlag = "Monat" Then
                Label6.Text = " Monatsbericht erstellen "
                Label7.Text = ListView1.Items.Count & " Parameter in Gesamtauswahl "
                Label8.Text = ListView2.Items.Count & " Parameter für den Monatsbericht"
                GroupBox2.Text = "Name für diesen Bericht"

            ElseIf BtnFlag = "Jahr" Then
                Label6.Text = " Jahresbericht erstellen "
                Label7.Text = ListView1.Items.Count & " Parameter in Gesamtauswahl "
                Label8.Text = ListView2.Items.Count & " Parameter für den Jahresbericht"
                GroupBox2.Text = "Name für diesen Bericht"

            End If
        End If

    End Sub

    Private Sub btnTBneu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTBneu.Click
        ' When the first character of frmMain.BTBtyp is "3", a new report is refused once
        ' ListBoxTag already holds one.
        If Mid(frmMain.BTBtyp, 1, 1) = "3" Then
            If ListBoxTag.Items.Count >= 1 Then
                If Sprache = "e" Then
                    MsgBox("In this version can be created more than 1 report with 3 parameters.", MsgBoxStyle.Information, "Licensing")
                Else
                    MsgBox("In dieser Version kann maximal 1 Bericht mit 3 Parametern angelegt werden.", MsgBoxStyle.Information, "Lizenzierung")
                End If
                Exit Sub
            End If

        End If


        'Formatierungen im GRID aufheben sonst kein Druck mögl.
        'Ausblenden Parameterpanel, Kalender etc.
        BerichtNeu()

    End Sub

    Private Sub btnTBumbennen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTBumbennen.Click

        ' Renaming is left entirely to BerichtÄndern.
        BerichtÄndern()

    End Sub

    Private Sub btnTBlöschen_Click(sender As Object, e As EventArgs) Handles btnTBlöschen.Click

        'Markieren und Löschen

        BerichtLoeschen()

    End Sub
    Private Sub ListBoxTag_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles ListBoxTag.MouseDoubleClick
        ' The date handler reads neither argument, so a double-click opens the selected report for
        ' the date already selected in the calendar.
        MonthCalendar1_DateSelected(Nothing, Nothing)
    End Sub
    Private Sub ListBoxTag_MouseUp(sender As Object, e As MouseEventArgs) Handles ListBoxTag.MouseUp
        Dim AktuTagBe As String
        AktuTagBe = CStr(ListBoxTag.SelectedItem)
        ' CStr of a missing selection gives Nothing, so the name is stored as an empty string
        ' instead.
        If AktuTagBe = Nothing Then AktuTagBe = ""

        SaveSetting("DALTETECBtNet", "frmBericht", "AktuTagBe", AktuTagBe)
        ' The selection is stored first, and then TBKalenderFett runs.
        TBKalenderFett()
    End Sub

    Private Sub MonthCalendar1_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles MonthCalendar1.DateSelected
        'Tagesbericht wählen

        'Löschen Formatierung etc
        frmBerichtReset()

        Dim AktuTagBe As String
        AktuTagBe = CStr(ListBoxTag.SelectedItem)
        ' CStr writes the date in the current culture's format, and that text is what gets stored.
        AktuTagBeDatum = CStr(MonthCalendar1.SelectionStart.Date)

        If AktuTagBe = Nothing Then AktuTagBe = ""

        SaveSetting("DALTETECBtNet", "frmBericht", "AktuTagBe", AktuTagBe)
        SaveSetting("DALTETECBtNet", "frmBericht", "AktuTagBeDatum", AktuTagBeDatum)

        PanMoBeErstellen.Visible = False

        PanMoBeErstellen.Visible = False
        ' Collapsing Panel2 leaves the report grid with the whole split area.
        SplitContainer2.Panel2Collapsed = True

        ' RB1TB chooses the single daily report in GridTB; otherwise the summary is built in Grid1
        ' and TBAuswertungFlag is set to 1.
        If RB1TB.Checked = True Then

            GridTB.SelectionType = dalneVia.eSelectionType.Free
            GridTB.SelectionMode = dalneVia.eSelectionMode.MultiExtended

            ' Layout is suspended while the grid is cleared and refilled, and resumed after it is
            ' docked and shown.
            GridTB.SuspendLayout()
            GridTB.Rows.Clear()
            GridTB.Cols.Clear()

            ' frmMain.DSF is set before TBLaden runs.
            frmMain.DSF = "Tagesbericht"
            TBLaden()

            ToolStripStatusLabel1.Text = ""

            GridTB.Dock = DockStyle.Fill
            GridTB.Visible = True


            GridTB.ResumeLayout()
            GridTB.Focus()
        Else
            TBAuswertungFlag = 1

            Grid1.SelectionType = dalneVia.eSelectionType.Free
            Grid1.SelectionMode = dalneVia.eSelectionMode.MultiExtended

            Grid1.SuspendLayout()
            Grid1.Rows.Clear()
            Grid1.Cols.Clear()

            ' The summary path sets a different frmMain.DSF value before TBMBJB_Zusammenfassung
            ' fills Grid1.
            frmMain.DSF = "Tagesbericht_ZF"
            TBMBJB_Zusammenfassung()

            Grid1.Dock = DockStyle.Fill
            Grid1.Visible = True


            Grid1.ResumeLayout()
            Grid1.Focus()

        End If

    End Sub

End Class
