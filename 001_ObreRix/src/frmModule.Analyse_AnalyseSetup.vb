' Form code for water analysis entries and their lookup table tblAnalyseSetup, using ADO
' recordsets opened through dbOpenRs on the connection Cn. Each handler reuses the form-wide
' recordset field rsWWAdo in the same order: open it, position it with Find or a WHERE clause,
' add, update or delete, then close it and set it to Nothing before the next handler takes it. The
' setup handlers write parameters, sample locations, labs and sample treatments as rows of the one
' setup table, then call AnalyseCombosFüllen so every combo box on both tabs shows the new
' contents. Sprache decides the message language ("e" gives English) and also tags and filters the
' parameter and treatment rows.
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Data.OleDb


Imports System.Data.Odbc
Imports System.Security.Permissions

Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports Microsoft

Imports ADODB




Imports System.Resources


Partial Public Class frmModule
    Inherits System.Windows.Forms.Form


    '------- Objekte des Programmes ---------------


#Region "Analyse:"


    ''' <summary>
    ''' Shows the unit and limit stored for the chosen parameter. Both labels are cleared first, so
    ''' a parameter with no setup row leaves them blank rather than showing the previous parameter's
    ''' values.
    ''' </summary>
    Private Sub cbA_Parameter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbA_Parameter.SelectedIndexChanged
        lbA_Einheit.Text = ""
        lbA_Grenzwert.Text = ""

        If cbA_Parameter.Text = "" Then Exit Sub

        rsWWAdo = dbOpenRs(Cn, "SELECT * FROM tblAnalyseSetup", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        If Not rsWWAdo.EOF Then rsWWAdo.MoveFirst()


        rsWWAdo.MoveFirst()
        ' Single quotes in the name are doubled so that a value such as O'x stays one string
        ' literal inside the Find criterion.
        rsWWAdo.Find("AParameter = '" & cbA_Parameter.Text.Replace("'", "''") & "' ", , SearchDirectionEnum.adSearchForward, Reflection.Missing.Value)
        If Not rsWWAdo.EOF Then
            ' Appending "" turns a DBNull field into an empty string, so a null value and an empty
            ' value both leave the label blank.
            If rsWWAdo.Fields("AEinheit").Value & "" = "" Then
                lbA_Einheit.Text = ""
            Else
                lbA_Einheit.Text = rsWWAdo.Fields("AEinheit").Value & ""
            End If
            If rsWWAdo.Fields("AGrenzwert").Value & "" = "" Then
                lbA_Grenzwert.Text = ""
            Else
                lbA_Grenzwert.Text = rsWWAdo.Fields("AGrenzwert").Value & ""
            End If
        End If
        ' Closing and clearing the shared field matters because every handler here assigns rsWWAdo
        ' again and expects to start with a fresh recordset.
        rsWWAdo.Close()
        rsWWAdo = Nothing
    End Sub

    Private Sub txA_Messwert_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txA_Messwert.KeyDown
        ' Suppressing the key press keeps the text box from handling Enter, and the save handler
        ' runs with Nothing for sender and e.
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            Call butA_Speichern_Click(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Saves the checkbox state to the INI file under section My.Settings, key
    ''' ckAnalyseWeiterschaltung. CStr writes "True" or "False", and the two branches differ only in
    ''' that value.
    ''' </summary>
    Private Sub ckAE_Dateneingabe_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckAE_Dateneingabe.CheckedChanged
        If ckAE_Dateneingabe.Checked Then
            INI.iniW("My.Settings", "ckAnalyseWeiterschaltung", CStr(True), INIDatei)
        Else
            INI.iniW("My.Settings", "ckAnalyseWeiterschaltung", CStr(False), INIDatei)
        End If
    End Sub

    ''' <summary>
    ''' Copies the selected list row back into the entry controls for editing. This only happens in
    ''' the per-entry view, when rbA_GespA is unchecked. The list columns are read as 0 date, 1
    ''' parameter, 2 SZ, 3 measured value, 4 unit, 5 limit, 6 treatment, 7 location, 8 lab and 9
    ''' remark.
    ''' </summary>
    Private Sub butA_Bearbeiten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butA_Bearbeiten.Click

        Dim i As Integer

        If lvAnalyse.SelectedItems.Count > 0 And rbA_GespA.Checked = False Then

            i = lvAnalyse.SelectedIndices(0)


            ' CDate parses the column text using the current culture. Text it cannot read as a
            ' date throws an InvalidCastException.
            DTPAnalyse.Value = CDate(lvAnalyse.Items.Item(i).SubItems(0).Text)
            cbA_Parameter.Text = lvAnalyse.Items.Item(i).SubItems(1).Text
            cbA_SZ.Text = lvAnalyse.Items.Item(i).SubItems(2).Text
            txA_Messwert.Text = lvAnalyse.Items.Item(i).SubItems(3).Text
            lbA_Einheit.Text = lvAnalyse.Items.Item(i).SubItems(4).Text
            ' The limit label is only overwritten when the row actually has a limit, so an empty
            ' column keeps whatever the label already held.
            If lvAnalyse.Items.Item(i).SubItems(5).Text <> "" Then
                lbA_Grenzwert.Text = lvAnalyse.Items.Item(i).SubItems(5).Text
            End If

            cbA_ProbBehand.Text = lvAnalyse.Items.Item(i).SubItems(6).Text
            cbA_ProbenOrtBQ.Text = lvAnalyse.Items.Item(i).SubItems(7).Text
            cbA_Labor.Text = lvAnalyse.Items.Item(i).SubItems(8).Text
            txA_Bem.Text = lvAnalyse.Items.Item(i).SubItems(9).Text

        End If

    End Sub

    ''' <summary>
    ''' Has two modes. In the whole-analysis view (rbA_GespA checked), it deletes every tblAnalyse
    ''' row with the selected row's date. Otherwise it deletes the single row whose ID is in column
    ''' 11. Each mode asks for confirmation first and then refreshes the list for its view.
    ''' </summary>
    Private Sub butA_Löschen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butA_Löschen.Click
        Dim DatumText As String
        Dim AnalyseID As String
        Dim i As Integer
        Dim A As String
        Dim Messwert As String
        Dim P As String
        Dim D As Date
        Dim dblD As Double
        Dim dblDatum As String

        If lvAnalyse.SelectedItems.Count > 0 And rbA_GespA.Checked = True Then

            i = lvAnalyse.SelectedIndices(0)

            DatumText = lvAnalyse.Items.Item(i).SubItems(0).Text
            D = CDate(DatumText)
            ' The date is turned into its OLE Automation number, and that number's text is matched
            ' against ADatumwert. For example, noon on OA day 43831 gives 43831.5, which becomes
            ' the text "43831.5" with the current culture's decimal separator.
            dblD = D.ToOADate
            dblDatum = dblD.ToString

            If Sprache = "e" Then
                ' DefaultButton2 makes No the default, so pressing Enter at the prompt does not
                ' delete anything.
                If MsgBoxResult.No = MsgBox("Delete complete analysis of " & DatumText & " ?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "Delete") Then
                    Exit Sub
                End If
            Else
                If MsgBoxResult.No = MsgBox("Komplette Analyse vom " & DatumText & " löschen ?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "Löschen") Then
                    Exit Sub
                End If
            End If

            rsWWAdo = dbOpenRs(Cn, "SELECT * FROM tblAnalyse WHERE ADatumwert = '" & dblDatum & "' ", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

            ' Deletes each record the WHERE clause returned, moving past every deleted record
            ' until EOF.
            Do While Not rsWWAdo.EOF
                rsWWAdo.Delete(AffectEnum.adAffectCurrent)
                rsWWAdo.MoveNext()
            Loop


            rsWWAdo.Close()
            rsWWAdo = Nothing

            ' Reloads the whole-analysis list by calling that view's radio button handler
            ' directly, with Nothing for sender and e.
            rbA_GespA_MouseUp(Nothing, Nothing)

        ElseIf lvAnalyse.SelectedItems.Count > 0 And rbA_GespA.Checked = False Then


            i = lvAnalyse.SelectedIndices(0)

            ' Column 11 of the list row holds the record ID used to find the row to delete.
            AnalyseID = lvAnalyse.Items.Item(i).SubItems(11).Text
            DatumText = lvAnalyse.Items.Item(i).SubItems(0).Text
            A = lvAnalyse.Items.Item(i).SubItems(1).Text
            Messwert = lvAnalyse.Items.Item(i).SubItems(3).Text
            P = lvAnalyse.Items.Item(i).SubItems(4).Text

            If Sprache = "e" Then
                If MsgBoxResult.No = MsgBox("Entry :    " & DatumText & vbCrLf & "Parameter: " & A & vbCrLf & "Measurement: " & Messwert & " " & P & vbCrLf & vbCrLf & "delete ?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "Delete") Then
                    Exit Sub
                End If
            Else
                If MsgBoxResult.No = MsgBox("Eintrag vom:    " & DatumText & vbCrLf & "Parameter: " & A & vbCrLf & "Messwert: " & Messwert & " " & P & vbCrLf & vbCrLf & "löschen?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "Eintrag löschen") Then
                    Exit Sub
                End If
            End If



            rsWWAdo = dbOpenRs(Cn, "SELECT * FROM tblAnalyse", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
            If Not rsWWAdo.EOF Then rsWWAdo.MoveFirst()
            rsWWAdo.Find("ID = '" & AnalyseID & "' ", , SearchDirectionEnum.adSearchForward, Reflection.Missing.Value)
            If Not rsWWAdo.EOF Then
                rsWWAdo.Delete(AffectEnum.adAffectCurrent)
            End If
            rsWWAdo.Close()
            rsWWAdo = Nothing

            ' Reloads the per-entry list through the radio button handler of that view.
            rbA_Avom_MouseUp(Nothing, Nothing)
        End If

    End Sub

    Private Sub lvAnalyse_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvAnalyse.SelectedIndexChanged

    End Sub

    Private Sub lvAnalyse_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvAnalyse.SizeChanged

    End Sub

#End Region


#Region "Analyse Setup:"


    ''' <summary>
    ''' Creates or updates the setup row for a parameter, keyed by its full text. The first four
    ''' characters must pass IsNumeric: "0410 pH" passes on "0410", while "pH 7" fails. VB.Left
    ''' returns the whole text when it is shorter than four characters, so "12" also passes.
    ''' </summary>
    Private Sub butAE_ParAnlegen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAE_ParAnlegen.Click


        If cbAE_Parameter.Text = "" Then Exit Sub

        If Not IsNumeric(VB.Left(cbAE_Parameter.Text, 4)) Then
            If Sprache = "e" Then
                MessageBox.Show("The first 4 characters must correspond to the four-digit Sebam- code number  ! " & vbNewLine, "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Die ersten 4 Zeichen müssen der vierstelligen SEBAM-Kennzahl entsprechen! " & vbNewLine, "Eingabefehler", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            Exit Sub
        End If

        rsWWAdo = dbOpenRs(Cn, "SELECT * FROM tblAnalyseSetup", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        If Not rsWWAdo.EOF Then rsWWAdo.MoveFirst()
        rsWWAdo.Find("AParameter = '" & cbAE_Parameter.Text.Replace("'", "''") & "' ", , SearchDirectionEnum.adSearchForward, Reflection.Missing.Value)

        ' EOF after Find means no row has this parameter, so a new row is added. Otherwise the
        ' found row is rewritten. Both paths store ASprache, so the parameter appears under the
        ' current language's filter in AnalyseCombosFüllen.
        If rsWWAdo.EOF Then

            rsWWAdo.AddNew(Reflection.Missing.Value, Reflection.Missing.Value)
            rsWWAdo.Fields("AParameter").Value = cbAE_Parameter.Text
            rsWWAdo.Fields("AEinheit").Value = txAE_Einheit.Text
            rsWWAdo.Fields("AGrenzwert").Value = txAE_Grenzwert.Text
            rsWWAdo.Fields("ASprache").Value = Sprache
            rsWWAdo.Update(Reflection.Missing.Value, Reflection.Missing.Value)

        Else
            rsWWAdo.Fields("AParameter").Value = cbAE_Parameter.Text
            rsWWAdo.Fields("AEinheit").Value = txAE_Einheit.Text
            rsWWAdo.Fields("AGrenzwert").Value = txAE_Grenzwert.Text
            rsWWAdo.Fields("ASprache").Value = Sprache
            rsWWAdo.Update(Reflection.Missing.Value, Reflection.Missing.Value)

        End If


        rsWWAdo.Close()
        rsWWAdo = Nothing

        ' The entry fields are cleared before the combos are rebuilt, so the form is ready for the
        ' next parameter.
        cbAE_Parameter.Text = ""
        txAE_Einheit.Text = ""
        txAE_Grenzwert.Text = ""

        Call AnalyseCombosFüllen()

    End Sub

    ''' <summary>
    ''' Deletes the first setup row whose AParameter matches the setup combo text, after a Yes/No
    ''' confirmation.
    ''' </summary>
    Private Sub Button43_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button43.Click
        If cbAE_Parameter.Text = "" Then Exit Sub
        If Sprache = "e" Then
            If DialogResult.No = MessageBox.Show("Delete selected entry ?", "Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Hand) Then
                Exit Sub
            End If
        Else
            If DialogResult.No = MessageBox.Show("Markierten Eintrag löschen ?", "Löschen", MessageBoxButtons.YesNo, MessageBoxIcon.Hand) Then
                Exit Sub
            End If
        End If

        rsWWAdo = dbOpenRs(Cn, "SELECT * FROM tblAnalyseSetup", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        If Not rsWWAdo.EOF Then rsWWAdo.MoveFirst()
        rsWWAdo.Find("AParameter = '" & cbAE_Parameter.Text.Replace("'", "''") & "' ", , SearchDirectionEnum.adSearchForward, Reflection.Missing.Value)
        If Not rsWWAdo.EOF Then
            rsWWAdo.Delete(AffectEnum.adAffectCurrent)
        End If

        rsWWAdo.Close()
        rsWWAdo = Nothing

        Call AnalyseCombosFüllen()

        cbAE_Parameter.Focus()
    End Sub

    ''' <summary>
    ''' Rebuilds all eight analysis combos in two passes over tblAnalyseSetup. The first pass reads
    ''' only the current language's rows, sorted by ASortierung and then AParameter, and fills the
    ''' parameter and treatment lists. The second pass reads all rows, sorted by ABrunnen, and fills
    ''' the location and lab lists for any language. Each field is added only when it is non-empty,
    ''' so a row holding just a lab adds nothing to the parameter lists. A value stored in several
    ''' rows is added once per row.
    ''' </summary>
    Public Sub AnalyseCombosFüllen()

        Dim vTyp As String
        Dim vParameter As String

        cbA_Parameter.Items.Clear()
        cbAE_Parameter.Items.Clear()
        cbA_ProbenOrtBQ.Items.Clear()
        cbAE_ProbenortBQ.Items.Clear()
        cbA_Labor.Items.Clear()
        cbAE_Labor.Items.Clear()
        cbA_ProbBehand.Items.Clear()
        cbAE_ProbBehand.Items.Clear()

        ' Only the setup-tab combos get a leading empty entry, which lets index 0 mean "nothing
        ' selected" there.
        cbAE_Parameter.Items.Add("")
        cbAE_ProbenortBQ.Items.Add("")
        cbAE_Labor.Items.Add("")
        cbAE_ProbBehand.Items.Add("")

        rsWWAdo = dbOpenRs(Cn, "SELECT * FROM tblAnalyseSetup WHERE ASprache = '" & Sprache & "' order by ASortierung, AParameter", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        If Not rsWWAdo.EOF Then rsWWAdo.MoveFirst()
        ' The recordset is already filtered by language, so this Find just leaves the cursor on
        ' the first matching row before the loop starts.
        rsWWAdo.Find("ASprache = '" & Sprache & "'", , SearchDirectionEnum.adSearchForward, Reflection.Missing.Value)
        If rsWWAdo.EOF Then
        End If

        Do While Not rsWWAdo.EOF

            'Parameterwerte einlesen
            If rsWWAdo.Fields("AParameter").Value & "" <> "" Then
                vParameter = rsWWAdo.Fields("AParameter").Value & ""
                cbA_Parameter.Items.Add(vParameter)
                cbAE_Parameter.Items.Add(vParameter)
            End If

            'Probenbehandlung einlesen
            If rsWWAdo.Fields("AProbenbehandlung").Value & "" <> "" Then
                vTyp = rsWWAdo.Fields("AProbenbehandlung").Value & ""
                cbA_ProbBehand.Items.Add(vTyp)
                cbAE_ProbBehand.Items.Add(vTyp)
            End If

            rsWWAdo.MoveNext()
        Loop


        'Galeriefelder hinzufügen BQ und Labor hinzufügen
        rsWWAdo.Close()
        rsWWAdo = Nothing
        ' The second query has no language filter, so locations and labs are shared across all
        ' languages.
        rsWWAdo = dbOpenRs(Cn, "SELECT * FROM tblAnalyseSetup order by ABrunnen", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

        If Not rsWWAdo.EOF Then rsWWAdo.MoveFirst()
        Do While Not rsWWAdo.EOF
            If rsWWAdo.Fields("ABrunnen").Value & "" <> "" Then
                cbA_ProbenOrtBQ.Items.Add(rsWWAdo.Fields("ABrunnen").Value & "")
                cbAE_ProbenortBQ.Items.Add(rsWWAdo.Fields("ABrunnen").Value & "")
            End If

            If rsWWAdo.Fields("ALabor").Value & "" <> "" Then
                cbA_Labor.Items.Add(rsWWAdo.Fields("ALabor").Value & "")
                cbAE_Labor.Items.Add(rsWWAdo.Fields("ALabor").Value & "")
            End If

            rsWWAdo.MoveNext()
        Loop

        rsWWAdo.Close()
        rsWWAdo = Nothing

        ' Preselects the eighth treatment entry (zero-based index 7), but only when at least eight
        ' entries exist.
        If cbA_ProbBehand.Items.Count > 7 Then
            cbA_ProbBehand.SelectedIndex = 7
        End If

        ' Selecting the empty entry at index 0 clears the setup combos. If the index changes,
        ' cbAE_Parameter_SelectedIndexChanged runs and blanks the unit and limit boxes.
        cbAE_Parameter.SelectedIndex = 0
        cbAE_ProbenortBQ.SelectedIndex = 0
        cbAE_Labor.SelectedIndex = 0
        cbAE_ProbBehand.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Loads the stored unit and limit of the chosen setup parameter into the editable text boxes.
    ''' An empty selection clears them instead.
    ''' </summary>
    Private Sub cbAE_Parameter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbAE_Parameter.SelectedIndexChanged

        If cbAE_Parameter.Text = "" Then

            txAE_Einheit.Text = ""
            txAE_Grenzwert.Text = ""

        Else

            rsWWAdo = dbOpenRs(Cn, "SELECT * FROM tblAnalyseSetup", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
            If Not rsWWAdo.EOF Then rsWWAdo.MoveFirst()
            rsWWAdo.Find("AParameter = '" & cbAE_Parameter.Text.Replace("'", "''") & "' ", , SearchDirectionEnum.adSearchForward, Reflection.Missing.Value)
            If Not rsWWAdo.EOF Then
                txAE_Einheit.Text = CStr(rsWWAdo.Fields("AEinheit").Value & "")
                txAE_Grenzwert.Text = CStr(rsWWAdo.Fields("AGrenzwert").Value & "")
            End If
            rsWWAdo.Close()
            rsWWAdo = Nothing

        End If

    End Sub

    ''' <summary>
    ''' Adds a sample location as a setup row holding only ABrunnen, unless Find locates a row that
    ''' already has that location. A row added here adds nothing to the parameter or treatment
    ''' lists, because those fields stay empty.
    ''' </summary>
    Private Sub butAE_OrtBQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAE_OrtBQ.Click

        If cbAE_ProbenortBQ.Text = "" Then Exit Sub

        rsWWAdo = dbOpenRs(Cn, "SELECT * FROM tblAnalyseSetup", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        If Not rsWWAdo.EOF Then rsWWAdo.MoveFirst()
        rsWWAdo.Find("ABrunnen = '" & cbAE_ProbenortBQ.Text.Replace("'", "''") & "' ", , SearchDirectionEnum.adSearchForward, Reflection.Missing.Value)
        If rsWWAdo.EOF Then

            rsWWAdo.AddNew(Reflection.Missing.Value, Reflection.Missing.Value)
            rsWWAdo.Fields("ABrunnen").Value = cbAE_ProbenortBQ.Text
            rsWWAdo.Update(Reflection.Missing.Value, Reflection.Missing.Value)

        Else

            rsWWAdo.Fields("ABrunnen").Value = cbAE_ProbenortBQ.Text
            rsWWAdo.Update(Reflection.Missing.Value, Reflection.Missing.Value)

        End If

        rsWWAdo.Close()
        rsWWAdo = Nothing

        cbAE_ProbenortBQ.Items.Clear()

        Call AnalyseCombosFüllen()

        ' The text is reset after the rebuild, so the combo is empty and focused for the next
        ' entry.
        cbAE_ProbenortBQ.Text = ""
        cbAE_ProbenortBQ.Focus()

    End Sub

    ''' <summary>
    ''' Adds a lab as a setup row holding only ALabor, or rewrites the row that already has that
    ''' lab. The lab combos are then rebuilt.
    ''' </summary>
    Private Sub butAE_Labor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAE_Labor.Click

        If cbAE_Labor.Text = "" Then Exit Sub

        rsWWAdo = dbOpenRs(Cn, "SELECT * FROM tblAnalyseSetup", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        If Not rsWWAdo.EOF Then rsWWAdo.MoveFirst()
        rsWWAdo.Find("ALabor = '" & cbAE_Labor.Text.Replace("'", "''") & "' ", , SearchDirectionEnum.adSearchForward, Reflection.Missing.Value)
        If rsWWAdo.EOF Then


            rsWWAdo.AddNew(Reflection.Missing.Value, Reflection.Missing.Value)
            rsWWAdo.Fields("ALabor").Value = cbAE_Labor.Text
            rsWWAdo.Update(Reflection.Missing.Value, Reflection.Missing.Value)
        Else

            rsWWAdo.Fields("ALabor").Value = cbAE_Labor.Text
            rsWWAdo.Update(Reflection.Missing.Value, Reflection.Missing.Value)

        End If

        rsWWAdo.Close()
        rsWWAdo = Nothing

        cbAE_Labor.Items.Clear()

        Call AnalyseCombosFüllen()

        cbAE_Labor.Text = ""
        cbAE_Labor.Focus()

    End Sub

    ''' <summary>
    ''' Adds or rewrites a sample treatment row and tags it with the current Sprache. The entry
    ''' therefore only appears while that language is active.
    ''' </summary>
    Private Sub butAE_ProbenbehandlungSpeichern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAE_ProbenbehandlungSpeichern.Click

        If cbAE_ProbBehand.Text = "" Then Exit Sub

        rsWWAdo = dbOpenRs(Cn, "SELECT * FROM tblAnalyseSetup", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        If Not rsWWAdo.EOF Then rsWWAdo.MoveFirst()
        rsWWAdo.Find("AProbenbehandlung = '" & cbAE_ProbBehand.Text & "' ", , SearchDirectionEnum.adSearchForward, Reflection.Missing.Value)
        If rsWWAdo.EOF Then

            rsWWAdo.AddNew(Reflection.Missing.Value, Reflection.Missing.Value)
            rsWWAdo.Fields("AProbenbehandlung").Value = cbAE_ProbBehand.Text
            rsWWAdo.Fields("ASprache").Value = Sprache
            rsWWAdo.Update(Reflection.Missing.Value, Reflection.Missing.Value)

        Else

            rsWWAdo.Fields("AProbenbehandlung").Value = cbAE_ProbBehand.Text
            rsWWAdo.Fields("ASprache").Value = Sprache
            rsWWAdo.Update(Reflection.Missing.Value, Reflection.Missing.Value)

        End If


        rsWWAdo.Close()
        rsWWAdo = Nothing

        cbAE_ProbBehand.Items.Clear()

        Call AnalyseCombosFüllen()

        cbAE_ProbBehand.Text = ""
        cbAE_ProbBehand.Focus()

    End Sub

    ''' <summary>
    ''' Deletes the first setup row whose ABrunnen matches, after confirmation. The whole row is
    ''' removed, together with any other fields stored in it.
    ''' </summary>
    Private Sub Button45_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button45.Click
        If cbAE_ProbenortBQ.Text = "" Then Exit Sub
        If Sprache = "e" Then
            If DialogResult.No = MessageBox.Show("Delete entry ?", "Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Hand) Then
                Exit Sub
            End If
        Else
            If DialogResult.No = MessageBox.Show("Eintrag löschen ?", "Löschen", MessageBoxButtons.YesNo, MessageBoxIcon.Hand) Then
                Exit Sub
            End If
        End If


        rsWWAdo = dbOpenRs(Cn, "SELECT * FROM tblAnalyseSetup", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        If Not rsWWAdo.EOF Then rsWWAdo.MoveFirst()
        rsWWAdo.Find("ABrunnen = '" & cbAE_ProbenortBQ.Text.Replace("'", "''") & "' ", , SearchDirectionEnum.adSearchForward, Reflection.Missing.Value)
        If Not rsWWAdo.EOF Then
            rsWWAdo.Delete(AffectEnum.adAffectCurrent)
        End If

        rsWWAdo.Close()
        rsWWAdo = Nothing

        Call AnalyseCombosFüllen()
    End Sub

#End Region


End Class
