' Handlers in this form part delete material and tool requirement presets and open the maintenance
' panel. Both delete buttons ask for confirmation in the language chosen by Sprache. They blank
' the matching field in tblWartungSetup through an updatable ADO recordset, then refill their
' combo box from the rows whose field is still non-empty. Both recordsets reuse the shared
' rsWakaAdo variable. rbWaka_Click restores saved settings from the INI file, fills the fitter
' list, loads the grid around WakaLaden and WakaSelekt, and shows PanelWaka.
Imports VB = Microsoft.VisualBasic
Imports System.Text
Imports dalneVia

Partial Public Class frmModule
    Inherits System.Windows.Forms.Form

#Region " Windows-Designer-generierter Code "
#End Region
    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click
        If Sprache = "e" Then
            If VB.MsgBoxResult.No = VB.MsgBox("Material requirements '" & ComboBox4.Text & "' löschen?   ", VB.MsgBoxStyle.YesNo + VB.MsgBoxStyle.Question, "Delete") Then Exit Sub
        Else
            If VB.MsgBoxResult.No = VB.MsgBox("Materialbedarf Vorgabe '" & ComboBox4.Text & "' löschen?   ", VB.MsgBoxStyle.YesNo + VB.MsgBoxStyle.Question, "Materialbedarf Vorgabe löschen") Then Exit Sub
        End If

        ' The whole table is opened. Find searches forward from the current record, so MoveFirst
        ' first makes the search cover every row.
        rsWakaAdo = dbOpenRsTBL(Cn, "tblWartungSetup", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

        With rsWakaAdo
            .MoveFirst()

            ' Single quotes are doubled so the criteria string stays valid: a preset named Bob's
            ' becomes 'Bob''s'. Only the first matching row is changed, and only its field is
            ' blanked; the row itself stays.
            .Find("VorgabeMaterial = '" & ComboBox4.Text.Replace("'", "''") & "' ")
            ' EOF after Find means no row matched, so nothing is written.
            If .EOF = False Then
                .Fields("VorgabeMaterial").Value = ""
                .Update()
            End If
            .Close()
        End With


        rsWakaAdo = Nothing
        ComboBox4.Items.Clear()

        ' Concatenating '' turns a Null field into an empty string, so rows holding Null or an
        ' empty value are both left out of the list.
        rsWakaAdo = dbOpenRs(Cn, "SELECT VorgabeMaterial FROM tblWartungSetup where '' & [VorgabeMaterial] > '' ", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

        With rsWakaAdo

            If .EOF = False Then
                .MoveFirst()
                While Not .EOF
                    ComboBox4.Items.Add(.Fields("VorgabeMaterial").Value & "")
                    .MoveNext()
                End While
            End If
            .Close()
        End With

        rsWakaAdo = Nothing
        ' The flag is 1 only while the first remaining preset is selected after the refill, and is
        ' reset right after. An empty list leaves SelectedIndex untouched.
        VorgabeLöschenFlag = 1
        If ComboBox4.Items.Count > 0 Then ComboBox4.SelectedIndex = 0
        VorgabeLöschenFlag = 0
    End Sub
    ''' <summary>
    ''' Same steps as the material delete, applied to VorgabeWerkzeug and ComboBox5.
    ''' </summary>
    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click
        If Sprache = "e" Then
            If VB.MsgBoxResult.No = VB.MsgBox("Tool requirements specification'" & ComboBox5.Text & "' löschen?   ", VB.MsgBoxStyle.YesNo + VB.MsgBoxStyle.Question, "Delete") Then Exit Sub
        Else
            If VB.MsgBoxResult.No = VB.MsgBox("Werkzeugbedarf Vorgabe '" & ComboBox5.Text & "' löschen?   ", VB.MsgBoxStyle.YesNo + VB.MsgBoxStyle.Question, "Werkzeugbedarf Vorgabe löschen") Then Exit Sub
        End If

        rsWakaAdo = dbOpenRsTBL(Cn, "tblWartungSetup", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

        With rsWakaAdo

            .MoveFirst()

            .Find("VorgabeWerkzeug = '" & ComboBox5.Text.Replace("'", "''") & "' ")
            If .EOF = False Then
                .Fields("VorgabeWerkzeug").Value = ""
                .Update()
            End If
            .Close()
        End With


        rsWakaAdo = Nothing
        ComboBox5.Items.Clear()

        rsWakaAdo = dbOpenRs(Cn, "SELECT VorgabeWerkzeug FROM tblWartungSetup where '' & [VorgabeWerkzeug] > '' ", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

        With rsWakaAdo

            If .EOF = False Then
                .MoveFirst()
                While Not .EOF
                    ComboBox5.Items.Add(.Fields("VorgabeWerkzeug").Value & "")
                    .MoveNext()
                End While
            End If
            .Close()
        End With

        rsWakaAdo = Nothing
        VorgabeLöschenFlag = 1
        If ComboBox5.Items.Count > 0 Then ComboBox5.SelectedIndex = 0
        VorgabeLöschenFlag = 0
    End Sub

    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbWaka.CheckedChanged
    End Sub

    Public Sub rbWaka_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbWaka.Click
        ToolStripStatusLabel1.Text = ""
        ModuleAufraeumen()
        DTPWartungsDatum.Value = VB.Now.Date

        ' iniR writes the stored value, or the given default, into sb; the text is then converted
        ' to Boolean through MyBool.
        iniR("My.Settings", "WakaAlleZeigen", True, sb, sb.Capacity, INIDatei)
        MyBool = sb.ToString
        CheckBox2.Checked = MyBool

        iniR("My.Settings", "WakaMinTage", "0", sb, sb.Capacity, INIDatei)

        MyString = sb.ToString
        TextBox3.Text = MyString
        ' A missing or non-numeric setting, such as an empty string or "abc", is replaced with
        ' "0", so later code reading TextBox3 gets a number.
        If Not IsNumeric(TextBox3.Text) Then TextBox3.Text = "0"

        iniR("My.Settings", "WakaMinBh", "0", sb, sb.Capacity, INIDatei)
        MyString = sb.ToString
        TextBox4.Text = MyString
        If Not IsNumeric(TextBox4.Text) Then TextBox4.Text = "0"

        ComboMonteur.Items.Clear()
        ' The empty first entry gives the list a "no fitter" choice. SelectedIndex 0 selects it,
        ' but only when the query returned at least one row.
        ComboMonteur.Items.Add("")
        rsWakaAdo = dbOpenRs(Cn, "SELECT Monteur FROM tblWartungSetup where '' & [Monteur] > '' ", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

        With rsWakaAdo

            If .EOF = False Then
                .MoveFirst()
                While Not .EOF
                    ComboMonteur.Items.Add(.Fields("Monteur").Value & "")
                    .MoveNext()
                End While
                ComboMonteur.SelectedIndex = 0
            End If
            .Close()
        End With
        rsWakaAdo = Nothing

        ' Drawing is suspended while WakaLaden fills the grid, and resumed afterwards.
        GridWaka.BeginUpdate()
        WakaLaden()
        GridWaka.EndUpdate()

        TabControl2.SelectedIndex = 0

        PanelWaka.Visible = True
        ' Fill docking lets the panel take the form's free client area.
        PanelWaka.Dock = System.Windows.Forms.DockStyle.Fill
        PictureBox2.Image = PictureBox4.Image
        GridWaka.BeginUpdate()
        GridWaka.Focus()
        ' WakaSelekt runs between two Focus calls inside a second update block, so the grid has
        ' focus both before and after it.
        WakaSelekt()
        GridWaka.Focus()
        GridWaka.EndUpdate()
    End Sub

End Class
