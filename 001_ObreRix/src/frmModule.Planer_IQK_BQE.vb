' Event handlers of frmModule for the planner grid, the IQK panel, number-only text boxes,
' deleting a fountain setup record, a logbook filter and the overflow-structure panel. Planner
' column widths and a splitter position go to the INI file through iniW, while the IQK workbook's
' file name and folder are kept as registry settings under "DWA_IQK" and shared by
' IQKnichtVorhanden, IQKKarteLaden and Button64_Click. Each IQK card button must set IQKKarte
' before calling IQKKarteLaden, which reads it. The panel handlers call ModuleAufraeumen first and
' then show and dock their own panel, and message texts switch to English only when Sprache is
' "e".
Option Strict Off
Imports System

Partial Public Class frmModule
    Inherits System.Windows.Forms.Form

#Region "  --------- Variablen deklarieren ------"

#End Region

#Region " F U N K T I O N   P L A N E R"

    Private Sub GridPlaner_AfterColumnMove(ByVal sender As Object, ByVal e As dalneVia.AfterColumnMoveEventArgs) Handles GridPlaner.AfterColumnMove

    End Sub

    ''' <summary>
    ''' Runs after any single column is resized, but rewrites the widths of columns 0 to 5 each
    ''' time. The widths of columns 6 and 9 are stored only while cbPlanerErlTermAnz is checked, so
    ''' otherwise their saved values stay as they were.
    ''' </summary>
    Private Sub GridPlaner_AfterColumnSize(ByVal sender As Object, ByVal e As dalneVia.AfterColumnSizeEventArgs) Handles GridPlaner.AfterColumnSize

        iniW("My.Settings", "PlanerSpaltenBreite0", CStr(GridPlaner.Cols(0).Width), INIDatei)
        iniW("My.Settings", "PlanerSpaltenBreite1", CStr(GridPlaner.Cols(1).Width), INIDatei)
        iniW("My.Settings", "PlanerSpaltenBreite2", CStr(GridPlaner.Cols(2).Width), INIDatei)
        iniW("My.Settings", "PlanerSpaltenBreite3", CStr(GridPlaner.Cols(3).Width), INIDatei)
        iniW("My.Settings", "PlanerSpaltenBreite4", CStr(GridPlaner.Cols(4).Width), INIDatei)
        iniW("My.Settings", "PlanerSpaltenBreite5", CStr(GridPlaner.Cols(5).Width), INIDatei)

        If cbPlanerErlTermAnz.Checked = True Then
            iniW("My.Settings", "PlanerSpaltenBreite6", CStr(GridPlaner.Cols(6).Width), INIDatei)
            iniW("My.Settings", "PlanerSpaltenBreite9", CStr(GridPlaner.Cols(9).Width), INIDatei)
        End If
    End Sub

    ''' <summary>
    ''' Uses the focused row from FocusCell.Y, not the event arguments. Row 0 acts as the header
    ''' row: the titles of the third and fourth sections are taken from cells (5,0) and (6,0), while
    ''' the first two titles are fixed text.
    ''' </summary>
    Private Sub GridPlaner_CellDoubleClick(ByVal sender As Object, ByVal e As dalneVia.CellClickEventArgs) Handles GridPlaner.CellDoubleClick

        Dim l As Integer
        l = GridPlaner.FocusCell.Y

        Dim txt As String


        txt = "Aufgabe / Text *********************" & vbNewLine
        txt = txt & GridPlaner.Cells(4, l).Value & vbNewLine & vbNewLine

        txt = txt & "Bemerkungen *********************" & vbNewLine
        txt = txt & GridPlaner.Cells(9, l).Value & vbNewLine & vbNewLine

        txt = txt & GridPlaner.Cells(5, 0).Value & " *********************" & vbNewLine
        txt = txt & GridPlaner.Cells(5, l).Value & vbNewLine & vbNewLine


        txt = txt & GridPlaner.Cells(6, 0).Value & " *********************" & vbNewLine
        txt = txt & GridPlaner.Cells(6, l).Value & vbNewLine & vbNewLine


        ' The form is shown first and then filled, so the text box receives the assembled text
        ' even when the form was not yet open.
        frmTextPassage.Show()
        frmTextPassage.txTextpassage.Text = txt
    End Sub

    ''' <summary>
    ''' Each keystroke in the search box reloads the whole planner. Focus is then put back into the
    ''' box so typing can continue after the reload.
    ''' </summary>
    Private Sub txtPlanerSuchen_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPlanerSuchen.TextChanged
        PlanerLaden()
        txtPlanerSuchen.Focus()
    End Sub

    Private Sub Button40_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button40.Click

        ' Clearing a non-empty box raises TextChanged, so this also reloads the planner without a
        ' filter.
        txtPlanerSuchen.Clear()
    End Sub


    ''' <summary>
    ''' Only key input on the date picker reloads the planner here. A date picked with the mouse
    ''' raises no reload in this file.
    ''' </summary>
    Private Sub dtpPlanerTermin_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtpPlanerTermin.KeyUp
        PlanerLaden()
    End Sub

    Private Sub Button46_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button46.Click

        ' Setting the value in code raises no KeyUp, so this handler does not reload the planner
        ' by itself.
        dtpPlanerTermin.Value = Now

    End Sub

#End Region

#Region " F U N K T I O N    IQK"

    Private Sub RB_IQK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RB_IQK.Click
        ToolStripStatusLabel1.Text = ""

        Call ModuleAufraeumen()
        PanelIQK.Visible = True
        PanelIQK.Dock = DockStyle.Fill

        IQKUebersichtName = GetSetting("DWA_IQK", "Uebersicht", "UebersichtName")
        IQKUebersichtPfad = GetSetting("DWA_IQK", "Uebersicht", "UebersichtPfad")

        '----- Ermitteln ob die Demoversion oder Vollversion des IQK-Moduls vorhanden ist.
        Dim FS As String

        ' Only the exact value "OK" counts as the full version. A missing setting comes back from
        ' GetSetting as an empty string and shows the demo text.
        FS = GetSetting("DWA_IQK", "Uebersicht", "FS")

        If FS = "OK" Then
            lbIQK_FS.Text = "IQK Modul:  Freigeschaltet  (Vollversion)"
        Else
            lbIQK_FS.Text = "IQK Modul:  Noch nicht freigeschaltet.  (Demoversion)"
        End If
    End Sub

    ''' <summary>
    ''' Asks for the workbook location only when the stored name or folder is empty. If the dialog
    ''' is cancelled, the method returns and the settings stay as they were.
    ''' </summary>
    Sub IQKnichtVorhanden()

        Dim Verzeichnis As String

        IQKUebersichtName = GetSetting("DWA_IQK", "Uebersicht", "UebersichtName")
        IQKUebersichtPfad = GetSetting("DWA_IQK", "Uebersicht", "UebersichtPfad")

        Verzeichnis = "IQK_Dokumentation"

        '--------   Suchen nach dem Pfad zur Exceldatei 'IQK-Dokumentation.xls'
        If IQKUebersichtName = "" Or IQKUebersichtPfad = "" Then
            Dim Dateiname As String
            Dateiname = ""
            With OpenFileDialog1
                .Filter = "IQK-Dokumentation Exceldatei.xls|*.xls|Alle Dateien (*.*)|*.*"
                .FilterIndex = 1
                ' Standardpfad
                .InitialDirectory = My.Application.Info.DirectoryPath & "\" & Verzeichnis
                .Title = "Pfad zur 'IQK-Dokumentation.xls' (Startdatei) festlegen"
                .FileName = "IQK-Dokumentation.xls"
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    Dateiname = .FileName
                End If
            End With
            If Dateiname = "" Then
                Exit Sub
            Else
                ' The chosen file is split into name and folder, for example "D:\IQK\Doku.xls"
                ' gives "Doku.xls" and "D:\IQK". IQKKarteLaden later joins them again with a
                ' backslash.
                IQKUebersichtName = System.IO.Path.GetFileName(Dateiname)
                IQKUebersichtPfad = System.IO.Path.GetDirectoryName(Dateiname)
                SaveSetting("DWA_IQK", "Uebersicht", "UebersichtName", IQKUebersichtName)
                SaveSetting("DWA_IQK", "Uebersicht", "UebersichtPfad", IQKUebersichtPfad)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the workbook stored in the settings inside Excel and activates the sheet chosen by
    ''' IQKKarte.
    ''' </summary>
    Sub IQKKarteLaden()
        Dim objApp = Nothing
        Dim objBook = Nothing
        Dim objSheet = Nothing
        Dim NeuGestartet As Boolean = False

        IQKUebersichtName = GetSetting("DWA_IQK", "Uebersicht", "UebersichtName")
        IQKUebersichtPfad = GetSetting("DWA_IQK", "Uebersicht", "UebersichtPfad")

        '--------   Suchen nach dem Pfad zur Exceldatei 'IQK-Dokumentation.xls'
        If IQKUebersichtName = "" Or IQKUebersichtPfad = "" Then
            ' The method returns even when the user has just chosen a file, so the card opens only
            ' on the next click.
            IQKnichtVorhanden()
            Exit Sub
        End If

        Try
            ' GetObject attaches to an Excel instance that is already running. If none is found,
            ' CreateObject starts one, and NeuGestartet records this so that only an instance
            ' started here is closed after a failure.
            objApp = GetObject(, "Excel.Application")
        Catch ex As Exception
            Try
                objApp = CreateObject("Excel.Application")
                NeuGestartet = True
            Catch ex2 As Exception
                If Sprache = "e" Then
                    MsgBox("MS-Excel is not installed!", MsgBoxStyle.Critical, "Error")
                Else
                    MsgBox("Excel ist nicht installiert!", MsgBoxStyle.Critical, "Fehler")
                End If
                Exit Sub
            End Try
        End Try

        Try

            ' Excel is reached late-bound. An IQKKarte outside K1 to K11 leaves objSheet Nothing,
            ' so activate fails into the Catch below.
            objBook = objApp.Workbooks.Open(IQKUebersichtPfad & "\" & IQKUebersichtName)

            ' Each key "Kn" maps to the sheet named "IQK-Karte n", for example "K7" gives
            ' "IQK-Karte 7".
            If IQKKarte = "K1" Then
                objSheet = objBook.Worksheets("IQK-Karte 1")
            ElseIf IQKKarte = "K2" Then
                objSheet = objBook.Worksheets("IQK-Karte 2")
            ElseIf IQKKarte = "K3" Then
                objSheet = objBook.Worksheets("IQK-Karte 3")
            ElseIf IQKKarte = "K4" Then
                objSheet = objBook.Worksheets("IQK-Karte 4")
            ElseIf IQKKarte = "K5" Then
                objSheet = objBook.Worksheets("IQK-Karte 5")
            ElseIf IQKKarte = "K6" Then
                objSheet = objBook.Worksheets("IQK-Karte 6")
            ElseIf IQKKarte = "K7" Then
                objSheet = objBook.Worksheets("IQK-Karte 7")
            ElseIf IQKKarte = "K8" Then
                objSheet = objBook.Worksheets("IQK-Karte 8")
            ElseIf IQKKarte = "K9" Then
                objSheet = objBook.Worksheets("IQK-Karte 9")
            ElseIf IQKKarte = "K10" Then
                objSheet = objBook.Worksheets("IQK-Karte 10")
            ElseIf IQKKarte = "K11" Then
                objSheet = objBook.Worksheets("IQK-Karte 11")
            End If

            objSheet.activate()
            ' Excel is made visible only after the sheet is activated; after a failed open a
            ' newly started instance is closed in the Catch.
            objApp.Visible = True

        Catch ex As Exception
            ' An Excel instance the user already had open is left running. Errors raised while
            ' quitting are ignored so the error message is still shown.
            If NeuGestartet Then
                Try
                    objApp.Quit()
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(objApp)
                Catch
                End Try
            End If
            If Sprache = "e" Then
                MsgBox("The IQK card could not be opened." & vbNewLine & ex.Message, MsgBoxStyle.Critical, "Error")
            Else
                MsgBox("Die IQK-Karte konnte nicht geöffnet werden." & vbNewLine & ex.Message, MsgBoxStyle.Critical, "Fehler")
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Each card button follows the same pattern: it sets the card key and then calls the shared
    ''' loader.
    ''' </summary>
    Private Sub btIQK1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btIQK1.Click
        IQKKarte = "K1"
        IQKKarteLaden()
    End Sub

    Private Sub btIQK2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btIQK2.Click
        IQKKarte = "K2"
        IQKKarteLaden()
    End Sub

    Private Sub btIQK3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btIQK3.Click
        IQKKarte = "K3"
        IQKKarteLaden()
    End Sub

    Private Sub btIQK4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btIQK4.Click
        IQKKarte = "K4"
        IQKKarteLaden()
    End Sub

    Private Sub btIQK5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btIQK5.Click
        IQKKarte = "K5"
        IQKKarteLaden()
    End Sub

    Private Sub btIQK6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btIQK6.Click
        IQKKarte = "K6"
        IQKKarteLaden()
    End Sub

    Private Sub btIQK7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btIQK7.Click
        IQKKarte = "K7"
        IQKKarteLaden()
    End Sub

    Private Sub btIQK8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btIQK8.Click
        IQKKarte = "K8"
        IQKKarteLaden()
    End Sub

    Private Sub btIQK9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btIQK9.Click
        IQKKarte = "K9"
        IQKKarteLaden()
    End Sub

    Private Sub btIQK10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btIQK10.Click
        IQKKarte = "K10"
        IQKKarteLaden()
    End Sub

    Private Sub btIQK11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btIQK11.Click
        IQKKarte = "K11"
        IQKKarteLaden()
    End Sub


    ''' <summary>
    ''' Resets the stored IQK path. Only when both cached values are empty does it go straight to
    ''' the file dialog; in every other case the user has to confirm the reset first.
    ''' </summary>
    Private Sub Button64_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button64.Click

        If IQKUebersichtName = "" And IQKUebersichtPfad = "" Then
            IQKnichtVorhanden()
            Exit Sub
        End If

        If Sprache = "e" Then
            If MsgBoxResult.No = MsgBox("The path to the IQC module is already stored." & vbNewLine & "Nevertheless, new store?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Path to the IQC module") Then
                Exit Sub
            End If
        Else
            If MsgBoxResult.No = MsgBox("Der Pfad zum IQK-Modul ist bereits gespeichert." & vbNewLine & "Trotzdem neu festlegen ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Pfad zum IQK-Modul") Then
                Exit Sub
            End If
        End If

        ' Both settings are blanked before the call, because IQKnichtVorhanden reads them again
        ' and opens the dialog only when one of them is empty.
        SaveSetting("DWA_IQK", "Uebersicht", "UebersichtName", "")
        SaveSetting("DWA_IQK", "Uebersicht", "UebersichtPfad", "")

        IQKnichtVorhanden()
    End Sub
#End Region

#Region "F U N K T I O N    B Q E"

    ''' <summary>
    ''' Any text that IsNumeric rejects empties the whole box, not only the last character typed.
    ''' Setting an empty box to empty again changes nothing, so the handler does not call itself in
    ''' a loop. The same rule applies to the other five boxes below.
    ''' </summary>
    Private Sub TextBox13_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox13.TextChanged
        If Not IsNumeric(TextBox13.Text) Then
            TextBox13.Text = ""
        End If
    End Sub

    Private Sub TextBox16_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox16.TextChanged
        If Not IsNumeric(TextBox16.Text) Then
            TextBox16.Text = ""
        End If
    End Sub

    Private Sub TextBox20_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox20.TextChanged
        If Not IsNumeric(TextBox20.Text) Then
            TextBox20.Text = ""
        End If
    End Sub

    Private Sub TextBox18_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox18.TextChanged
        If Not IsNumeric(TextBox18.Text) Then
            TextBox18.Text = ""
        End If
    End Sub

    Private Sub TextBox23_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox23.TextChanged
        If Not IsNumeric(TextBox23.Text) Then
            TextBox23.Text = ""
        End If
    End Sub

    Private Sub TextBox22_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox22.TextChanged
        If Not IsNumeric(TextBox22.Text) Then
            TextBox22.Text = ""
        End If
    End Sub
#End Region

#Region "F U N K T I O N    Q L B"

    Private Sub SplitContainer6_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SplitContainer6.MouseUp
        ' The splitter position is saved when the mouse button is released on the container, not
        ' each time the distance changes.
        iniW("My.Settings", "wakaSplitContainer6", CStr(SplitContainer6.SplitterDistance), INIDatei)
    End Sub

    Private Sub butBQE_Löschen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butBQE_Löschen.Click

        If Sprache = "e" Then
            If MsgBoxResult.No = MsgBox("Delete selected entry  ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Delete") Then
                Exit Sub
            End If
        Else
            If MsgBoxResult.No = MsgBox("Markierten Eintrag löschen ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Löschen") Then
                Exit Sub
            End If

        End If

        ' The whole table is opened with a client-side, updatable cursor, so the matching row can
        ' be deleted directly through the recordset.
        rsBrunnen = dbOpenRs(Cn, "SELECT * FROM tblBrunnenSetup", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        ' Find searches forward from the current record, so the cursor is moved to the start
        ' first.
        If Not rsBrunnen.EOF Then rsBrunnen.MoveFirst()

        ' Single quotes in the name are doubled for the criteria string, for example O'Neil
        ' becomes 'O''Neil'. If there is no match, Find leaves the cursor at EOF and nothing is
        ' deleted.
        rsBrunnen.Find("bName = '" & Replace(cbBQE_BQBez.Text, "'", "''") & "' ")

        If Not rsBrunnen.EOF Then
            rsBrunnen.Delete()
        End If

        ' The tab's click handler is called with empty arguments to reload the view after the
        ' deletion.
        TabControl4_Click(Nothing, Nothing)
    End Sub

    Private Sub Label105_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label105.Click

    End Sub

#End Region


#Region "F U N K T I O N    L O G B U C H"


    Private Sub TextBox2_TextChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged

        ' Each change to the filter text reloads the logbook, and focus is then put back into the
        ' box.
        LogbuchDBLaden()
        TextBox2.Focus()

    End Sub

    Private Sub btnErstelltVon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim DBBez As String

        DBBez = Label106.Text

        Dim AnzeigeText As String = "Geben Sie die neue Bezeichnung ein."
        Dim AnzeigeTitel As String = "Bezeichnung ändern"

        Dim Bezeichung As String = InputBox(AnzeigeText, AnzeigeTitel, DBBez)

        ' InputBox returns an empty string on Cancel or on empty input. In that case neither the
        ' INI entry nor the label changes.
        If Bezeichung = "" Then
        Else
            iniW("My.Settings", "LBNeueBezeichung", Bezeichung, INIDatei)
            Label106.Text = Bezeichung

        End If
    End Sub

#End Region

#Region " F U N K T I O N  R U E B E R L A U F"

    ''' <summary>
    ''' Builds the overflow-structure panel: it clears the panel and fills its combo boxes, sets the
    ''' assessment fields according to the selected facility, sets the report month and year, and
    ''' reloads the data grid.
    ''' </summary>
    Private Sub rbRUEB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbRUEB.Click


        ToolStripStatusLabel1.Text = ""

        Call ModuleAufraeumen()
        PanelRUEB.Visible = True
        PanelRUEB.Dock = DockStyle.Fill

        SBLeeren()
        SBCombosFullen()

        ' When no facility is selected after the combo boxes are filled, the assessment fields are
        ' emptied and disabled together with the save button, so no assessment can be saved
        ' without a facility.
        If cbSBAnlage.Text = "" Then

            cbJahresWetter.Text = ""
            cbUberlaufhaufigkeit.Text = ""
            cbUberlaufDauer.Text = ""
            txGeprüftAm.Text = ""

            cbJahresWetter.Enabled = False
            cbUberlaufhaufigkeit.Enabled = False
            cbUberlaufDauer.Enabled = False
            txGeprüftAm.Enabled = False
            btBeurteilungSpeichern.Enabled = False

        Else

            cbJahresWetter.Enabled = True
            cbUberlaufhaufigkeit.Enabled = True
            cbUberlaufDauer.Enabled = True
            txGeprüftAm.Enabled = True
            btBeurteilungSpeichern.Enabled = True

        End If

        ' Hier die Monats- und Jahresbezeichnung einsetzen
        udSBWMonatsZahl.Value = Format(DateSerial(Now.Year, Now.Month, 1), "MM")
        ' The report month and year default to the current date.
        udSBWJahresbericht.Value = Now.Year

        ' The grid is configured for multi-row selection and cleared, then kept hidden while
        ' SB_Laden fills it and shown afterwards.
        GridSB.SelectionType = dalneVia.eSelectionType.Row
        GridSB.SelectionMode = dalneVia.eSelectionMode.Multiple
        GridSB.Rows.Clear()
        GridSB.Cols.Clear()
        GridSB.Visible = False
        GridSB.FixedColType = dalneVia.eFixedColType.Sizeable

        GridSBZF.Visible = False
        GridSBZF.FixedColType = dalneVia.eFixedColType.Sizeable

        ToolStripStatusLabel1.Text = "Dateneingabe Sonderbauwerk:  Doppelklick in die 1. Spalte der Tabelle öffnet das Eingabefeld."
        ' The marker on frmMain is set to "RUEB" before SB_Laden runs.
        frmMain.DSF = "RUEB"
        SB_Laden()

        PanelRUEB.Dock = DockStyle.Fill
        PanelRUEB.Dock = DockStyle.Fill
        GridSB.Visible = True
        GridSB.Focus()
        PanelRUEB.Dock = DockStyle.Fill

    End Sub

#End Region

End Class
