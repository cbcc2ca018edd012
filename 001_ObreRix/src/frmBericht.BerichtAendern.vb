' Loads, creates, deletes and searches daily, monthly and annual report templates stored in tblFD,
' with the shared BtnFlag value ("Tag", "Monat", "Jahr") choosing the list box and the FDBericht
' code ('T', 'M', 'J') to use. Keys typed into Grid1 build up a search string in TextPARsuchen,
' and Timer2 clears it when it ticks, so only keys typed close together form one search. A
' matching tblFD row moves the grid focus to the column taken from its FDIndex. The methods share
' the form-level recordset rsFDAdo, which each one opens, reads and closes in turn.
Imports VB = Microsoft.VisualBasic
Partial Public Class frmBericht
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The search runs only while RB1MB is checked and stops at once when RB2MB is checked. In
    ''' "Monat" mode it matches FDParameter only, and in "Jahr" mode it matches FDParameter or
    ''' FDIndex. Only the first matching row is used.
    ''' </summary>
    Private Sub Grid1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Grid1.KeyPress

        Try


            Dim strSuchtext As String

            Dim StrFDIndex, SFDParameter As String

            Dim lngRow As Integer
            Dim ptTmpPoint As New System.Drawing.Point


            ' The current focus row is kept so that a match changes only the column and the row
            ' stays the same.
            ptTmpPoint = Grid1.FocusCell
            ' Turning the timer off and on again restarts its interval, so the search text
            ' survives as long as keys keep arriving within one interval.
            Timer2.Enabled = False
            Timer2.Enabled = True
            Grid1.Selection.Clear()

            ' Each key press extends the search, so typing "t", "e", "m" searches for "tem".
            TextPARsuchen.Text = TextPARsuchen.Text & e.KeyChar
            strSuchtext = TextPARsuchen.Text

            If RB1MB.Checked = True Then

                If Len(strSuchtext) >= 1 Then

                    lngRow = ptTmpPoint.Y

                    If BtnFlag = "Monat" Then
                        ' Quotes are doubled so the typed text and the template name stay inside
                        ' their SQL literals, and the % on both sides finds the text anywhere in
                        ' FDParameter.
                        rsFDAdo = dbOpenRs(Cn, "SELECT * FROM tblFD" & " " & _
                                                   "WHERE (FDParameter LIKE '%" & Replace(strSuchtext, "'", "''") & "%') and FDBericht = 'M' and FDVorlagenname = '" & Replace(ListBoxMonat.SelectedItem, "'", "''") & "' " _
                                                   , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
                        If Not rsFDAdo.EOF Then rsFDAdo.MoveFirst()
                    ElseIf BtnFlag = "Jahr" Then
                        rsFDAdo = dbOpenRs(Cn, "SELECT * FROM tblFD" & " " & _
                                                   "WHERE (FDParameter LIKE '%" & Replace(strSuchtext, "'", "''") & "%' or FDIndex LIKE '%" & Replace(strSuchtext, "'", "''") & "%') and FDBericht = 'J' and FDVorlagenname = '" & Replace(ListBoxJahr.SelectedItem, "'", "''") & "' " _
                                                    , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
                        If Not rsFDAdo.EOF Then rsFDAdo.MoveFirst()
                    End If
                    If Not rsFDAdo.EOF Then
                        SFDParameter = rsFDAdo.Fields("FDParameter").Value & ""
                        StrFDIndex = rsFDAdo.Fields("FDIndex").Value & ""
                        ' Suchtext ist eine Zahl
                        If IsNumeric(strSuchtext) = True Then
                            ' Suchtext ist KEINE Zahl
                        ElseIf IsNumeric(strSuchtext) = False Then

                            ' FDIndex Werte
                            If IsNumeric(StrFDIndex) = True Then

                                ' Only non-numeric search text moves the focus. The target column
                                ' is FDIndex + 1, so FDIndex "4" gives column 5, and that column
                                ' is scrolled to become the leftmost visible one.
                                Grid1.LeftCol = Grid1.Cols(CInt(StrFDIndex) + 1)

                                ' The Point's X holds the column and its Y holds the row kept from
                                ' the old focus cell.
                                ptTmpPoint = New System.Drawing.Point(CInt(StrFDIndex) + 1, lngRow)
                                Grid1.FocusCell = ptTmpPoint
                                Grid1.Cells.Item(ptTmpPoint).Selected = True
                            End If
                        End If
                    End If
                Else
                    Exit Sub
                End If

            ElseIf RB2MB.Checked = True Then
                Exit Sub
            End If


            ptTmpPoint = Nothing
            rsFDAdo.Close()
            rsFDAdo = Nothing


            Exit Sub

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Clearing the text ends the current search, so the next key press starts a new string, and
    ''' the timer stays off until a key restarts it.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        TextPARsuchen.Text = ""
        Timer2.Enabled = False
    End Sub

    Private Sub CheckBox1_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CheckBox1.MouseUp
        ' Saves the checkbox state with VB's SaveSetting under section "frmBericht" and key
        ' "MBWiederLaden" for this application name.
        SaveSetting("DALTETECBtNet", "frmBericht", "MBWiederLaden", CheckBox1.Checked)
    End Sub


    ''' <summary>
    ''' Resets the form and calls BerichtNeu, then lists the selected template's parameters in
    ''' ListView2 and sets the labels for the active report kind. Any BtnFlag other than the three
    ''' kinds leaves the form reset and loads nothing.
    ''' </summary>
    Public Sub BerichtÄndern()
        Dim strJBName As String = ""
        Dim strJBUeberschrift As String = ""
        Dim strKat, strFDParameter, strFDSeite, strJBNr As String

        frmBerichtReset()

        If BtnFlag = "Tag" Then
            strJBName = ListBoxTag.SelectedItem
            ' With no selection, SelectedItem is Nothing, and VB compares Nothing as equal to "",
            ' so the method exits here without opening a recordset.
            If strJBName = "" Then Exit Sub

            BerichtNeu()

            ' Sorting by FDIndex makes ListView2 show the parameters in index order.
            rsFDAdo = dbOpenRs(Cn, "SELECT * FROM tblFD" & " " & _
                                   "WHERE FDBericht = 'T' and FDVorlagenname = '" & Replace(ListBoxTag.SelectedItem, "'", "''") & "' order by FDIndex " _
                                   , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

        ElseIf BtnFlag = "Monat" Then
            strJBName = ListBoxMonat.SelectedItem
            If strJBName = "" Then Exit Sub

            BerichtNeu()

            rsFDAdo = dbOpenRs(Cn, "SELECT * FROM tblFD" & " " & _
                                   "WHERE FDBericht = 'M' and FDVorlagenname = '" & Replace(ListBoxMonat.SelectedItem, "'", "''") & "' order by FDIndex " _
                                   , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

        ElseIf BtnFlag = "Jahr" Then
            strJBName = ListBoxJahr.SelectedItem
            If strJBName = "" Then Exit Sub

            BerichtNeu()

            rsFDAdo = dbOpenRs(Cn, "SELECT * FROM tblFD" & " " & _
                                   "WHERE FDBericht = 'J' and FDVorlagenname = '" & Replace(ListBoxJahr.SelectedItem, "'", "''") & "' order by FDIndex " _
                                   , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        Else
            Exit Sub
        End If

        Dim intcounter As Integer = 0

        ListView2.Items.Clear()

        ' Each row adds one item with category, parameter, print page and DB number. The heading
        ' and name are overwritten on every row, so the text boxes show the last row's values.
        ' With no rows, the heading stays "" and the name stays the selected list entry.
        While Not rsFDAdo.EOF

            strKat = rsFDAdo.Fields("FDKategorie").Value & ""
            strFDParameter = rsFDAdo.Fields("FDParameter").Value & ""
            strFDSeite = rsFDAdo.Fields("FDDruckSeite").Value & ""
            strJBNr = rsFDAdo.Fields("FDDBNr").Value & ""
            strJBUeberschrift = rsFDAdo.Fields("FDD200").Value & ""
            strJBName = rsFDAdo.Fields("FDVorlagenName").Value & ""

            lvwAddItem(ListView2, New String() {strKat, strFDParameter, strFDSeite, strJBNr})
            ' The labels below count ListView2.Items rather than this counter.
            intcounter = intcounter + 1

            rsFDAdo.MoveNext()

        End While

        txtMoBeUberschrift.Text = strJBUeberschrift & ""
        txtMoBeName.Text = strJBName


        ' Sprache "e" selects English texts, and any other value selects German ones.
        If Sprache = "e" Then
            If BtnFlag = "Tag" Then
                Label6.Text = " Create a daily report "
                Label7.Text = ListView1.Items.Count & " Parameters Fullselects "
                Label8.Text = ListView2.Items.Count & " Parameters for the Daily Report"
                GroupBox2.Text = "Name of this report"

            ElseIf BtnFlag = "Monat" Then
                Label6.Text = " Create a monthly report"
                Label7.Text = ListView1.Items.Count & " Parameters Fullselects "
                Label8.Text = ListView2.Items.Count & " Parameters for the Monthly Report"
                GroupBox2.Text = "Name of this report"

            ElseIf BtnFlag = "Jahr" Then
                Label6.Text = " Create a annual report "
                Label7.Text = ListView1.Items.Count & " Parameters Fullselects "
                Label8.Text = ListView2.Items.Count & " Parameters for the Annual Report"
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

        rsFDAdo.Close()
        rsFDAdo = Nothing

    End Sub

    ''' <summary>
    ''' Names are appended to ListBoxJahr, and the list box is not cleared here first.
    ''' </summary>
    Public Sub JB_ListboxJahr_Fullen()
        On Error GoTo L0

        ' LIKE 'J' has no wildcard, so it matches only the exact code 'J'. DISTINCT gives each
        ' template name once, in alphabetical order.
        rsFDAdo = dbOpenRs(Cn, "SELECT DISTINCT FDVorlagenName from tblFD WHERE FDBericht like 'J' order by FDVorlagenName" _
                           , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

        ' On an empty result, MoveFirst raises an error, and On Error sends control to L0, which
        ' still closes the recordset.
        rsFDAdo.MoveFirst()

        Dim strJBname As String
        While Not rsFDAdo.EOF
            strJBname = rsFDAdo.Fields("FDVorlagenName").Value & ""
            ListBoxJahr.Items.Add(strJBname)
            rsFDAdo.MoveNext()
        End While
L0:
        rsFDAdo.Close()
        rsFDAdo = Nothing

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJBumbennen.Click

        BerichtÄndern()

    End Sub

    Private Sub btnJBneu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJBneu.Click

        ' When the first character of frmMain.BTBtyp is "3", a new report is refused as soon as
        ' ListBoxJahr holds any entry. This check uses the annual list whatever BtnFlag is.
        If Mid(frmMain.BTBtyp, 1, 1) = "3" Then
            If ListBoxJahr.Items.Count >= 1 Then
                If Sprache = "e" Then
                    MsgBox("In this version can be created only 1 report.", MsgBoxStyle.Information, "Licensing")
                Else
                    MsgBox("In dieser Version kann maximal 1 Bericht angelegt werden.", MsgBoxStyle.Information, "Lizenzierung")
                End If

                Exit Sub
            End If
        End If

        BerichtNeu()

    End Sub

    Private Sub btnJBLöschen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJBLöschen.Click

        BerichtLoeschen()

    End Sub

    ''' <summary>
    ''' Switches the grid to free, multi-extended selection and clears it, hides the report-building
    ''' panel and collapses Panel2. It then sets frmMain.DSF to "JB365" before JB_Laden365 fills the
    ''' grid.
    ''' </summary>
    Public Sub JB_LadenSteuerung()

        Grid1.SelectionType = dalneVia.eSelectionType.Free
        Grid1.SelectionMode = dalneVia.eSelectionMode.MultiExtended

        ' Suspending layout while rows and columns are cleared and reloaded avoids repeated
        ' relayouts, and ResumeLayout below applies them once.
        Grid1.SuspendLayout()

        Grid1.Rows.Clear()
        Grid1.Cols.Clear()

        PanMoBeErstellen.Visible = False
        SplitContainer2.Panel2Collapsed = True

        frmMain.DSF = "JB365"

        JB_Laden365()

        Grid1.Dock = DockStyle.Fill
        Grid1.Visible = True

        Grid1.ResumeLayout()
        Grid1.Focus()

    End Sub

End Class
