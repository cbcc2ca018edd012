' Handles the mouse and keyboard events of the report form's Grid1 and its month list, and writes
' user changes back to the database through ADODB recordsets. In the month layout, column 0 of
' each row holds the row's date, row 2 of each column holds the parameter name, and rows 0 to 3
' act as headers. Choosing a month template saves the choice and reloads the grid. Moving or
' resizing columns stores the order in tblFD and the width in tblBt, Delete clears stored values
' and logs the change, and arrow keys show a parameter's settings in the status bar. The
' form-level recordsets are opened, used and set to Nothing within each handler on its normal
' path, while BtnFlag and the RB1MB/RB2MB buttons decide which layout a handler assumes.
Imports System.Windows.Forms.DataVisualization
Imports System.Drawing.Bitmap
Imports System.Drawing
Imports ADODB
Imports ObreRix.Methoden


Partial Public Class frmBericht
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Remembers the selected month template per plant and reloads the grid for it.
    ''' </summary>
    Private Sub ListBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListBoxMonat.MouseUp
        Try
            Dim AktuMonat As String = ListBoxMonat.SelectedItem

            ' A click on an empty part of the list gives Nothing, which is stored as an empty
            ' string so the saved setting is always a string.
            If AktuMonat = Nothing Then AktuMonat = ""
            ' SaveSetting writes to the per-user VB program settings in the registry, with the
            ' plant name from frmMain as the section, so each plant keeps its own last month
            ' template.
            SaveSetting("DALTETECBtNet", frmMain.cbMainAnlage.Text, "AktuMoBe", AktuMonat)
            ' The reload runs only when the grid is wider than 150 pixels.
            If Grid1.Width > 150 Then
                MB_LadenSteuerung()
                ' Scrolls back so the first data column sits next to the fixed date column after
                ' the reload.
                Grid1.LeftCol = Grid1.Cols(1)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Saves the new column order of the current month template as FDIndex values in tblFD after
    ''' the user confirms.
    ''' </summary>
    Private Sub Grid1_AfterColumnMove(ByVal sender As Object, ByVal e As dalneVia.AfterColumnMoveEventArgs) Handles Grid1.AfterColumnMove
        Dim i As Integer = 0
        Dim Fbez As String = ""
        ' Continues only if at least one of the three access flags on frmMain is set.
        If Not frmMain.ZugangAdmin And Not frmMain.ZugangNurLesen And Not frmMain.ZugangBenTag Then Exit Sub
        Dim result As MsgBoxResult = MsgBox("   Neue Spaltenposition speichern ?", _
                                           MsgBoxStyle.YesNo + MsgBoxStyle.Question, _
                                           "Bericht-Einstellungen")
        If result = MsgBoxResult.No Then Exit Sub
        ' Only the month layout ("Monat") has column order stored here; in any other mode the
        ' shared recordset is closed if open and nothing is saved.
        If BtnFlag = "Monat" Then
            ' Single quotes in the template name are doubled so a name such as one with an
            ' apostrophe stays inside the SQL string literal.
            rsFDAdo2 = dbOpenRs(Cn, "SELECT * FROM tblFD " & _
                   "WHERE FDBericht = 'M' and FDVorlagenname = '" & Replace(ListBoxMonat.SelectedItem, "'", "''") & "' " & _
                   "order by FDIndex ", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
            ' BOF on a freshly opened recordset means the template has no tblFD rows, so there is
            ' nothing to renumber.
            If rsFDAdo2.BOF Then
                rsFDAdo2.Close()
                rsFDAdo2 = Nothing
                Exit Sub
            End If
        Else
            Try
                rsFDAdo2.Close()
                rsFDAdo2 = Nothing
            Catch ex As Exception

            End Try
            Exit Sub
        End If
        Try
            ' Column 0 is the date column and is skipped, so data columns are numbered from 1 in
            ' their current screen order.
            For i = 1 To Grid1.Cols.Count - 1
                Fbez = Grid1.Cells(i, 2).Value
                ' ADODB Find searches forward from the current record, so the cursor is reset
                ' before each lookup, and a column may appear anywhere in the recordset.
                rsFDAdo2.MoveFirst()
                rsFDAdo2.Find("FDParameter = '" & Replace(Fbez, "'", "''") & "' ")
                ' Columns whose parameter has no tblFD row keep no stored position and are passed
                ' over.
                If rsFDAdo2.EOF Then Continue For
                ' The index is stored zero-padded as text, so column 7 becomes "0007" and the text
                ' sort in "order by FDIndex" matches the numeric order, e.g. "0010" after "0009".
                rsFDAdo2.Fields("FDIndex").Value = Format(i, "0000").ToString
                rsFDAdo2.Update()
            Next
            rsFDAdo2.Close()
            rsFDAdo2 = Nothing
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Stores a resized column's new width in tblBt.MBSpaltenBr for that column's parameter, and
    ''' ignores any error because of On Error Resume Next.
    ''' </summary>
    Private Sub Grid1_AfterColumnSize(ByVal sender As Object, ByVal e As dalneVia.AfterColumnSizeEventArgs) Handles Grid1.AfterColumnSize
        On Error Resume Next
        ' Column 0 is the date column and has no parameter row, so its width is never stored.
        If e.Column = 0 Then Exit Sub

        Dim NeueBreite As Integer = Grid1.Cols(e.Column).Width
        Dim PARBez As String = Grid1.Cells(e.Column, 2).Value
        ' The month and year layouts both write to the same MBSpaltenBr field, so a width set in
        ' one mode is the stored width in the other; any other BtnFlag value stores nothing.
        If BtnFlag = "Monat" Then
            rsBtAdo = dbOpenRs(Cn, "SELECT Parameter, MBSpaltenBr FROM tblBt WHERE Parameter = '" & Replace(PARBez, "'", "''") & "' ", _
                               CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            If rsBtAdo.EOF Then
                rsBtAdo.Close()
                rsBtAdo = Nothing
                Exit Sub
            End If
            rsBtAdo.Fields("MBSpaltenBr").Value = NeueBreite.ToString
            rsBtAdo.Update()
            rsBtAdo.Close()
            rsBtAdo = Nothing
        ElseIf BtnFlag = "Jahr" Then
            rsBtAdo = dbOpenRs(Cn, "SELECT Parameter, MBSpaltenBr FROM tblBt WHERE Parameter = '" & Replace(PARBez, "'", "''") & "' ", _
                               CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            If rsBtAdo.EOF Then
                rsBtAdo.Close()
                rsBtAdo = Nothing
                Exit Sub
            End If
            rsBtAdo.Fields("MBSpaltenBr").Value = NeueBreite.ToString
            rsBtAdo.Update()
            rsBtAdo.Close()
            rsBtAdo = Nothing
        Else
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Moves the focus to the clicked cell, records it in StartCol/StartRow, and arms Timer1 only
    ''' when the click is inside the data area of the current layout.
    ''' </summary>
    Private Sub Grid1_MouseDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Grid1.MouseDown
        Dim info As dalneVia.GridHitTestInfo = Grid1.HitTest(New Point(e.X, e.Y))
        Dim aktRow As Integer = info.Row.ToString
        Dim aktCol As Integer = info.Column.ToString
        Grid1.FocusCell = New Point(aktCol, aktRow)
        StartCol = Grid1.FocusCell.X
        StartRow = Grid1.FocusCell.Y
        ' In the RB1MB layout data starts at row 4 and column 1; in the other layout it starts at
        ' row 2 and column 3. A click outside the data area stops the timer and resets DelayGrid
        ' to 0.
        If RB1MB.Checked = True Then
            If aktRow > 3 And aktCol > 0 Then
                Timer1.Enabled = True
            Else
                Timer1.Enabled = False
                DelayGrid = 0
            End If
        Else
            If aktRow > 1 And aktCol > 2 Then
                Timer1.Enabled = True
            Else
                Timer1.Enabled = False
                DelayGrid = 0
            End If
        End If
        ToolStripStatusLabel1.Text = ""
        ' Ends any edit in progress and detaches the edit control, so a click elsewhere commits
        ' the open cell.
        Try
            Grid1.EndEdit()
            Grid1.ControlEditInfo.Control = Nothing
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Begins cell editing on Enter and, on Delete, clears the selected values in the database and
    ''' logs each deletion.
    ''' </summary>
    Private Sub Grid1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Grid1.KeyDown
        ' Editing and deleting are only possible in the RB1MB layout and when frmMain has not
        ' locked the report.
        If RB2MB.Checked = True Then Exit Sub
        If frmMain.BTBgesperrt Then Exit Sub
        Dim FocusPunkt As Point
        FocusPunkt = Grid1.FocusCell
        Dim Fbez As String = Grid1.Cells(FocusPunkt.X, 2).Value
        ' RowWert(0) is expected to hold the row's date text, and only its first 10 characters are
        ' tested, so a row without a date cannot be edited or deleted.
        Dim Datumwert As String = Strings.Left(RowWert(0), 10)
        If Not IsDate(Datumwert) Then Exit Sub
        If e.KeyCode = Keys.Enter Then
            MB_Vorbesetzung()
            TextEditBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular)
            Grid1.ControlEditInfo.Control = TextEditBox
            TextEditBox.Dock = System.Windows.Forms.DockStyle.Fill
            Grid1.BeginEdit()
        End If
        Try
            ' Called for the focused row on every key press, with errors ignored.
            BildEntfernen(FocusPunkt.Y)
            Me.Refresh()
        Catch ex As Exception

        End Try

        If e.KeyCode = Keys.Delete And Not frmMain.ZugangNurLesen Then
            ' Confirmation is asked only when more than three cells are selected: 4 cells give 4 -
            ' 1 = 3 > 2 and prompt, while 3 cells are deleted without asking.
            If Grid1.Selection.Cells.Count - 1 > 2 Then
                If Sprache = "e" Then
                    Dim result As MsgBoxResult = MsgBox("Delete selected cells ?", _
                                  MsgBoxStyle.YesNo + MsgBoxStyle.Question, _
                                  "Delete")
                    If result = MsgBoxResult.No Then
                        Exit Sub
                    End If
                Else
                    Dim result As MsgBoxResult = MsgBox("Markierte Zellen löschen ?", _
                                                     MsgBoxStyle.YesNo + MsgBoxStyle.Question, _
                                                     "Löschen")
                    If result = MsgBoxResult.No Then
                        Exit Sub
                    End If
                End If
            End If
            Dim i As Integer
            Dim AuswahlZelle As dalneVia.GridCell
            For i = 0 To Grid1.Selection.Cells.Count - 1
                AuswahlZelle = Grid1.Selection.Cells(i)
                Dim WertfeldB As String = Grid1.Selection.Cells(i).Value
                AlterAenderungswert = WertfeldB
                Dim row As Integer = AuswahlZelle.Row.Row
                Dim col As Integer = AuswahlZelle.Column.Column

                ' Rows 0 to 3 are header rows; a header cell anywhere in the selection ends the
                ' whole handler, so later cells and the refresh calls below are not reached.
                If row <= 3 Then Exit Sub

                Fbez = Grid1.Cells(col, 2).Value
                Datumwert = Strings.Left(Grid1.Cells(0, row).Value, 10)
                Grid1.Cells(col, row).Value = ""

                Dim DatumW As Long
                Dim DBNr As String
                Dim tblBez As String
                ' The date text has no time part, so its OLE automation value is a whole day count
                ' and fits the Long exactly; data rows are found by this number stored as text.
                DatumW = CDate(Datumwert).ToOADate
                rsBtAdo = dbOpenRsTBL(Cn, "tblBt", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                rsBtAdo.MoveFirst()
                rsBtAdo.Find("Parameter = '" & Replace(Fbez, "'", "''") & "' ")
                If rsBtAdo.EOF Then
                    rsBtAdo.Close()
                    rsBtAdo = Nothing
                    Continue For
                End If
                ' DBNr is the field name inside the data table and KatID is the name of the table
                ' that holds this parameter's values.
                DBNr = rsBtAdo.Fields("DBNr").Value & ""
                tblBez = rsBtAdo.Fields("KatID").Value & ""
                rsBtAdo.Close()
                rsBtAdo = Nothing
                rsDatenAdo = dbOpenRsTBL(Cn, tblBez, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                ' MoveFirst is skipped on an empty table; Find then leaves the recordset at EOF
                ' and no row is changed.
                If Not rsDatenAdo.EOF Then rsDatenAdo.MoveFirst()
                rsDatenAdo.Find("Datumwert = '" & DatumW & "' ")
                If Not rsDatenAdo.EOF Then
                    rsDatenAdo.Fields(DBNr).Value = ""
                    rsDatenAdo.Update()
                End If
                rsDatenAdo.Close()
                rsDatenAdo = Nothing
                ' A change log entry is written only when the cell had a value and the row is not
                ' today's date, so clearing an empty cell or one for today leaves no entry.
                If AlterAenderungswert <> "" And CDate(Datumwert) <> Now.Date Then
                    ' Aenderungsprotokoll
                    rsAenderung = dbOpenRsTBL(Cn, "tblÄnderungen", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                    rsAenderung.AddNew()
                    rsAenderung.Fields("cDatum").Value = Datumwert.ToString
                    rsAenderung.Fields("cDatumWert").Value = DatumW.ToString
                    rsAenderung.Fields("dblAnderungszeitpunkt").Value = Now.ToOADate.ToString
                    rsAenderung.Fields("cDBNr").Value = DBNr
                    rsAenderung.Fields("cParameter").Value = Fbez
                    rsAenderung.Fields("cBerichtName").Value = AktuBerichtName & ""
                    rsAenderung.Fields("cAlterWert").Value = AlterAenderungswert
                    rsAenderung.Fields("cNeuerWert").Value = ""
                    rsAenderung.Fields("cPerson").Value = frmMain.ZugangPerson & ""
                    rsAenderung.Fields("cVorgang").Value = "Gelöscht"
                    rsAenderung.Update()
                    rsAenderung.Close()
                    rsAenderung = Nothing
                    ' Reset so the next selected cell starts with no carried-over old value.
                    AlterAenderungswert = ""
                End If
            Next
            AuswahlZelle = Nothing
            MB_SpalteAktualisieren()
            ' Passes every selected cell as a Point(column, row) so dependent formulas are
            ' recalculated only for those positions.
            MB_FormelnNeuBerechnen(Grid1.Selection.Cells.Cast(Of dalneVia.GridCell).Select(Function(z) New Point(z.Column.Column, z.Row.Row)).ToList)

        End If
    End Sub

    ''' <summary>
    ''' Moves the row marker image to the focused row and shows the focused parameter's settings in
    ''' the status bar; Enter starts editing.
    ''' </summary>
    Private Sub Grid1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Grid1.KeyUp
        Dim PunktD As Point

        Dim strPAR As String
        PunktD = Grid1.FocusCell
        Try
            If BtnFlag <> "Jahr" Then

                MBPfeilZeigen = True
                Dim xp As Integer = PunktD.X
                Dim yp As Integer = PunktD.Y
                Grid1.Cols(0).ImageAlignHorz = dalneVia.eContentAlign.Center
                ' The marker is drawn only for a focused data cell below the header rows; the
                ' marker is cleared from all data rows first so only one row shows it, with each
                ' row's error ignored.
                If yp < Grid1.Rows.Count And yp > 3 And xp > 0 Then
                    Dim i As Integer
                    For i = 4 To Grid1.Rows.Count
                        Try
                            BildEntfernen(i)
                        Catch ex As Exception
                        End Try
                    Next
                    ' A new Bitmap copy is made each time, so every cell gets its own image
                    ' object.
                    Grid1.Cells(0, yp).Image = New System.Drawing.Bitmap(PictureBox19.Image)

                End If
            End If
        Catch ex As Exception

        End Try
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
            ' In the RB2MB layout each grid row is one parameter, with its name in column 1, so
            ' moving up or down changes the parameter shown.
            If RB2MB.Checked Then
                TextPARsuchen.Text = ""
                strPAR = Grid1.Cells(1, PunktD.Y).Value
                If strPAR = "" Then Exit Sub

                rsBtAdo = dbOpenRs(Cn, "SELECT * FROM tblBt " & _
                                  "WHERE Parameter LIKE '" & Replace(strPAR, "'", "''") & "'", _
                                  CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                If rsBtAdo.EOF Then
                    rsBtAdo.Close()
                    rsBtAdo = Nothing
                    Exit Sub
                End If
                ' Stored type codes are turned into labels: 0 or empty is Zahl, 1 Zähler, 2 Text,
                ' 3 Uhrzeit; any other code is shown as stored.
                Dim DTyp As String = rsBtAdo.Fields("eTyp").Value & ""
                Dim DFaktor As String = rsBtAdo.Fields("eFormelFaktor").Value & ""
                ' An empty factor is shown as 1, and an empty formula or assignment as " - ".
                If DFaktor = "" Then DFaktor = "1"
                Dim Create As String = rsBtAdo.Fields("ParameterZuweisung").Value & ""
                Dim DFormel As String = rsBtAdo.Fields("eFormel").Value & ""
                Dim DEigeneFormel As String = rsBtAdo.Fields("eEigeneFormel").Value & ""
                rtbInfobox.Rtf = rsBtAdo.Fields("Notizen").Value & ""
                If DTyp = "0" Or DTyp = "" Then
                    DTyp = "Zahl"
                ElseIf DTyp = "1" Then
                    DTyp = "Zähler"
                ElseIf DTyp = "2" Then
                    DTyp = "Text"
                ElseIf DTyp = "3" Then
                    DTyp = "Uhrzeit"
                End If
                If DFormel = "" Then
                    DFormel = " - "
                ElseIf DFormel = "Eigene Formel" Then
                    DFormel = DFormel & "=[" & DEigeneFormel & "]"
                End If
                If Create = "" Then Create = " - "
                If Sprache = "e" Then
                    ' With no assignment, type 0, no formula and no factor stored, this reads
                    ' "Assignment= -      Type=Zahl      Formula= -      Factor=1".
                    ToolStripStatusLabel1.Text = _
                        "Assignment=" & Create & _
                        "      Type=" & DTyp & _
                        "      Formula=" & DFormel & _
                        "      Factor=" & DFaktor
                Else
                    ToolStripStatusLabel1.Text = _
                        "Zuordnung=" & Create & _
                        "      Typ=" & DTyp & _
                        "      Formel=" & DFormel & _
                        "      Faktor=" & DFaktor
                End If
                rsBtAdo.Close()
                rsBtAdo = Nothing
            End If
        End If
        ' The left/right and Return handling below applies only when the current row's first value
        ' is a date.
        Dim Datumw As String = Strings.Left(RowWert(0), 10)
        If Not IsDate(Datumw) Then Exit Sub

        If e.KeyCode = Keys.Left Or e.KeyCode = Keys.Right Then
            TextPARsuchen.Text = ""
            ' In the RB1MB layout each column is one parameter, named in row 2, so moving left or
            ' right changes the parameter shown, with the same formatting as the up/down case.
            If RB1MB.Checked Then
                strPAR = Grid1.Cells(PunktD.X, 2).Value
                Datumw = Strings.Left(RowWert(0), 10)
                If Not IsDate(Datumw) Then Exit Sub
                If strPAR = "" Then Exit Sub

                rsBtAdo = dbOpenRs(Cn, "SELECT * FROM tblBt " & _
                                  "WHERE Parameter LIKE '" & Replace(strPAR, "'", "''") & "'", _
                                  CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                If rsBtAdo.EOF Then
                    rsBtAdo.Close()
                    rsBtAdo = Nothing
                    Exit Sub
                End If
                Dim DTyp As String = rsBtAdo.Fields("eTyp").Value & ""
                Dim DFaktor As String = rsBtAdo.Fields("eFormelFaktor").Value & ""
                If DFaktor = "" Then DFaktor = "1"
                Dim Create As String = rsBtAdo.Fields("ParameterZuweisung").Value & ""
                Dim DFormel As String = rsBtAdo.Fields("eFormel").Value & ""
                Dim DEigeneFormel As String = rsBtAdo.Fields("eEigeneFormel").Value & ""
                rtbInfobox.Rtf = rsBtAdo.Fields("Notizen").Value & ""
                If DTyp = "0" Or DTyp = "" Then
                    DTyp = "Zahl"
                ElseIf DTyp = "1" Then
                    DTyp = "Zähler"
                ElseIf DTyp = "2" Then
                    DTyp = "Text"
                ElseIf DTyp = "3" Then
                    DTyp = "Uhrzeit"
                End If
                If DFormel = "" Then
                    DFormel = " - "
                ElseIf DFormel = "Eigene Formel" Then
                    DFormel = DFormel & "=[" & DEigeneFormel & "]"
                End If
                If Create = "" Then Create = " - "
                If Sprache = "e" Then
                    ToolStripStatusLabel1.Text = _
                        "Assignment=" & Create & _
                        "      Type=" & DTyp & _
                        "      Formula=" & DFormel & _
                        "      Factor=" & DFaktor
                Else
                    ToolStripStatusLabel1.Text = _
                        "Zuordnung=" & Create & _
                        "      Typ=" & DTyp & _
                        "      Formel=" & DFormel & _
                        "      Faktor=" & DFaktor
                End If
                rsBtAdo.Close()
                rsBtAdo = Nothing
            End If
        End If
        ' Keys.Return has the same value as Keys.Enter, so this runs when the Enter key handled in
        ' Grid1_KeyDown is released, under the same layout and lock checks.
        If e.KeyCode = Keys.Return Then
            If RB2MB.Checked Then Exit Sub
            If frmMain.BTBgesperrt Then Exit Sub
            MB_Vorbesetzung()
            TextEditBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular)
            Grid1.ControlEditInfo.Control = TextEditBox
            TextEditBox.Dock = System.Windows.Forms.DockStyle.Fill
            Grid1.BeginEdit()
        End If
    End Sub

End Class
