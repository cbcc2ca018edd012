' Drives two panels of the module form: a logbook panel whose keyword and template lists are
' filled from tblTagebuchSetup, and an analysis panel that lists, filters and saves lab
' measurements in tblAnalyse. AnalyseInLVladen is the hub: the radio buttons pick a mode, and it
' rebuilds lvAnalyse either as a list of saved days or as measurement rows for one day, parameter,
' sampling location, lab or all records. Clicking a row stores filter values in the shared
' GewStrDatum, GewParameter, GewOrt and GewLabor, which the next reload reads. Saving writes one
' record per location, day and short parameter code, then reloads the day view.
Imports System.Text
Imports ADODB
Imports ObreRix.Formate
Imports ObreRix.Daten
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Data.OleDb
Imports System.Globalization.CultureInfo
Imports System.Windows.Forms.DataVisualization
Imports System.Windows.Forms.DataVisualization.Charting
Imports dalneVia


Partial Public Class frmModule
    Inherits System.Windows.Forms.Form

#Region "Logbuch"
    ''' <summary>
    ''' Opens the logbook panel after refilling its keyword and template lists from
    ''' tblTagebuchSetup; the picker is set to the current time before LogbuchDBLaden runs.
    ''' </summary>
    Sub RBLogbuch_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RBLogbuch.MouseUp
        Dim bemKurz As String

        ModuleAufraeumen()
        txTagTextMemo.Text = ""
        TextBox2.Text = ""

        ' The creator label caption comes from the INI file through the shared sb buffer, read up
        ' to its capacity; a blank result falls back to the default caption below.
        Call iniR("My.Settings", "LBNeueBezeichung", "Erstellt von", sb, sb.Capacity, INIDatei)
        MyString = sb.ToString()
        Select Case MyString
            Case ""
                Label106.Text = "Erstellt von"
            Case Else
                Label106.Text = MyString
        End Select


        rsFDAdo = dbOpenRs(Cn, "SELECT DISTINCT TBStichwort from tblTagebuchSetup order by TBStichwort", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        If Not rsFDAdo.EOF Then rsFDAdo.MoveFirst()
        ComboBox1.Items.Clear()

        ' The keyword list is framed by fixed entries: a general entry first, then the distinct
        ' keywords in alphabetical order, then a report-comments entry last, each worded in the
        ' current language.
        If Sprache = "e" Then
            ComboBox1.Items.Add("Generally")
        Else
            ComboBox1.Items.Add("Allgemein")
        End If

        Do While Not rsFDAdo.EOF
            bemKurz = rsFDAdo.Fields("TBStichwort").Value & ""
            ComboBox1.Items.Add(bemKurz)
            rsFDAdo.MoveNext()

        Loop
        rsFDAdo.Close()
        rsFDAdo = Nothing

        If Sprache = "e" Then
            ComboBox1.Items.Add("Comments from the reports")
        Else
            ComboBox1.Items.Add("Bemerkungen aus den Berichten")
        End If

        If ComboBox1.Items.Count < 1 Then ' keine Stichworte eintragen, kein Bemerkungen ausfüllen machen
            Exit Sub
        End If

        ' Preselects the general entry by its text, which must match the wording added above for
        ' the same language.
        If Sprache = "e" Then
            ComboBox1.Text = "Generally"
        Else
            ComboBox1.Text = "Allgemein"
        End If


        ' Combobox für Vorlagen füllen---------
        rsFDAdo = dbOpenRs(Cn, "SELECT DISTINCT TBVorlage from tblTagebuchSetup order by TBVorlage asc", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        If Not rsFDAdo.EOF Then rsFDAdo.MoveFirst()
        cbText1.Items.Clear()
        ' A blank entry at index 0 gives the template box an empty choice ahead of the
        ' alphabetically sorted templates.
        cbText1.Items.Add("")
        bemKurz = ""
        Do While Not rsFDAdo.EOF
            bemKurz = rsFDAdo.Fields("TBVorlage").Value & ""
            cbText1.Items.Add(bemKurz)
            rsFDAdo.MoveNext()

        Loop
        rsFDAdo.Close()
        rsFDAdo = Nothing

        PanelLogbuch.Visible = True
        PanelLogbuch.Dock = DockStyle.Fill
        DateTimePicker1.Value = Now()
        LogbuchDBLaden()
        PanelLogbuch.Dock = DockStyle.Fill
        txTagTextMemo.Focus()
    End Sub
    ''' <summary>
    ''' Stores the autostart checkbox state in the INI file on each click, as True or False under
    ''' My.Settings.
    ''' </summary>
    Private Sub ckAutostart_MouseUp(sender As Object, e As MouseEventArgs) Handles ckAutostart.MouseUp

        If ckAutostart.Checked = True Then
            Call iniW("My.Settings", "ckAutostart", True, INIDatei)
        Else
            Call iniW("My.Settings", "ckAutostart", False, INIDatei)
        End If

    End Sub
#End Region


#Region "Analyse"
    ''' <summary>
    ''' Choosing the day view reloads at once; the other mode buttons below do the same.
    ''' </summary>
    Private Sub rbA_Avom_MouseUp(sender As Object, e As MouseEventArgs) Handles rbA_Avom.MouseUp
        AnalyseInLVladen()
    End Sub
    ''' <summary>
    ''' Rebuilds lvAnalyse for the mode chosen by the radio buttons. In saved-days mode each row is
    ''' one distinct day; in every other mode each row is one tblAnalyse record in thirteen columns:
    ''' date, parameter, special sign, value, unit, limit, treatment, location, lab, remark, day
    ''' number, an empty column and the record ID. lvAnalyse_MouseClick reads parameter, location
    ''' and lab back by these positions, so the column order must stay in step with it.
    ''' </summary>
    Public Sub AnalyseInLVladen()

        Dim i As Integer
        Dim StrDatum As String = ""
        Dim DatWert As Long
        Dim ListDatWert As Long
        Dim StrID As String, StrADatum As String, StrADatumW As String, StrSZ As String
        Dim StrWert As String, StrEinheit As String, StrGrenzwert As String, StrBehand As String, StrOrt As String, StrLabor As String, StrBem As String
        Dim AnzahlZeilen As Integer
        Dim sGrenzwert As String
        Dim sParm As String, SMess As String


        ' ADatumwert holds a whole day count as text. The picker's time of day is dropped first,
        ' so the number matches the day count written on save.
        DatWert = CLng(DTPAnalyse.Value.Date.ToOADate)
        ' Saved-days mode: ADatumwert is stored as text, so the distinct values are ordered by
        ' their text, and each one is turned back into a displayed date.
        If rbA_GespA.Checked = True Then
            lvAnalyse.Items.Clear()
            rsWWAdo = dbOpenRs(Cn, "SELECT DISTINCT ADatumwert FROM tblAnalyse order by ADatumwert desc", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
            If Not rsWWAdo.EOF Then rsWWAdo.MoveFirst()
            Do While Not rsWWAdo.EOF
                sGrenzwert = rsWWAdo.Fields("ADatumwert").Value & ""
                ' The stored number is given the decimal separator matching the selected language
                ' before the numeric test.
                If Sprache = "e" Then
                    sGrenzwert = Replace(sGrenzwert, ",", ".")
                Else
                    sGrenzwert = Replace(sGrenzwert, ".", ",")
                End If
                ' A day count is turned back into date text; that text is what the day view and
                ' the double-click read back with IsDate.
                If IsNumeric(sGrenzwert) Then sGrenzwert = Format(DateTime.FromOADate(sGrenzwert), "dd.MM.yyy")

                ' ListDatWert is not reset per row, so a value that is not a date keeps the
                ' previous row's day number in column 10.
                If IsDate(sGrenzwert) Then ListDatWert = CDate(sGrenzwert).ToOADate

                ' Only the date column and the day-number column are filled; lvAnalyse_MouseClick
                ' takes column 0 as GewStrDatum in this mode.
                lvwAddItem(lvAnalyse, sGrenzwert, "", "", "", "", "", "", "", "", "", ListDatWert.ToString, "", "")
                i = i + 1
                rsWWAdo.MoveNext()
            Loop
            rsWWAdo.Close()
            rsWWAdo = Nothing
        Else
            ' Day view: a selected row supplies the day from its date column; otherwise
            ' GewStrDatum, set by the picker or a click, is used, and if neither is a date the
            ' picker's day from above stays in DatWert. If a row from another mode is still
            ' selected, its date decides which day is shown.
            If rbA_Avom.Checked = True Then
                If lvAnalyse.SelectedItems.Count > 0 Then
                    AnzahlZeilen = lvAnalyse.SelectedIndices.Item(0)
                    GewStrDatum = lvAnalyse.Items.Item(AnzahlZeilen).SubItems(0).Text
                End If
                If IsDate(GewStrDatum) Then DatWert = CDate(GewStrDatum).ToOADate
                lvAnalyse.Items.Clear()

                ' The day number is compared as text, matching how butA_Speichern_Click writes
                ' ADatumWert.
                rsWWAdo = dbOpenRs(Cn, "SELECT * FROM tblAnalyse WHERE ADatumwert = '" & DatWert.ToString & "' order by ABrunnen, AParameter ", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                If Not rsWWAdo.EOF Then rsWWAdo.MoveFirst()

            ElseIf rbA_Para.Checked = True Then

                ' The parameter filter needs a value from a clicked row; without one the list is
                ' left unchanged.
                If GewParameter = "" Then Exit Sub
                lvAnalyse.Items.Clear()

                rsWWAdo = dbOpenRs(Cn, "SELECT * FROM tblAnalyse WHERE AParameter = '" & Replace(GewParameter, "'", "''") & "' order by ADatumwert desc, AParameter", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                ' Rows show the full setup name while the table stores only four characters, so an
                ' exact miss is retried with the first four; e.g. a clicked "Nitrat" finds nothing
                ' and is retried as "Nitr". GewParameter itself stays shortened for later reloads.
                If rsWWAdo.EOF Then
                    rsWWAdo.Close()
                    GewParameter = Microsoft.VisualBasic.Left(GewParameter, 4)
                    rsWWAdo = dbOpenRs(Cn, "SELECT * FROM tblAnalyse WHERE AParameter = '" & Replace(GewParameter, "'", "''") & "' order by ADatumwert desc, AParameter", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                End If

                If Not rsWWAdo.EOF Then rsWWAdo.MoveFirst()
            ElseIf rbA_ProbOrt.Checked = True Then

                If GewOrt = "" Then Exit Sub
                lvAnalyse.Items.Clear()

                rsWWAdo = dbOpenRs(Cn, "SELECT * FROM tblAnalyse WHERE ABrunnen = '" & Replace(GewOrt, "'", "''") & "' order by ADatumwert desc, AParameter", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                If Not rsWWAdo.EOF Then rsWWAdo.MoveFirst()

            ElseIf rbA_Labor.Checked = True Then

                If GewLabor = "" Then Exit Sub
                lvAnalyse.Items.Clear()

                rsWWAdo = dbOpenRs(Cn, "SELECT * FROM tblAnalyse WHERE ALabor = '" & Replace(GewLabor, "'", "''") & "' order by ADatumwert desc, AParameter", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                If Not rsWWAdo.EOF Then rsWWAdo.MoveFirst()

            ElseIf rbA_AlleMess.Checked = True Then

                lvAnalyse.Items.Clear()

                rsWWAdo = dbOpenRs(Cn, "SELECT * FROM tblAnalyse order by ADatumwert desc, AParameter", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                If Not rsWWAdo.EOF Then rsWWAdo.MoveFirst()

            End If

            ' Per record, the parameter is cut to its four-character code and the treatment to one
            ' character, so both can be matched against tblAnalyseSetup and shown by their full
            ' names.
            Do While Not rsWWAdo.EOF
                StrLabor = ""
                SMess = ""
                StrSZ = ""
                StrWert = ""
                StrEinheit = ""
                StrGrenzwert = ""
                StrBehand = ""
                StrOrt = ""
                StrLabor = ""
                StrBem = ""
                StrID = rsWWAdo.Fields("ID").Value & ""
                StrADatum = rsWWAdo.Fields("ADatum").Value & ""
                StrADatumW = rsWWAdo.Fields("ADatumwert").Value & ""

                SMess = rsWWAdo.Fields("AParameter").Value & ""

                If Len(SMess) >= 4 Then SMess = Microsoft.VisualBasic.Left(SMess, 4)

                StrSZ = rsWWAdo.Fields("ASonderzeichen").Value & ""
                StrWert = rsWWAdo.Fields("AWert").Value & ""
                StrEinheit = rsWWAdo.Fields("AEinheit").Value & ""

                StrGrenzwert = rsWWAdo.Fields("AGrenzwert").Value & ""

                StrBehand = rsWWAdo.Fields("AProbenbehandlung").Value & ""
                If Len(StrBehand) >= 1 Then StrBehand = Microsoft.VisualBasic.Left(StrBehand, 1)

                StrOrt = rsWWAdo.Fields("ABrunnen").Value & ""
                StrLabor = rsWWAdo.Fields("ALabor").Value & ""
                StrBem = rsWWAdo.Fields("ABemerkungen").Value & ""

                ' Values are stored with a decimal comma and shown with a point in English and a
                ' comma otherwise; e.g. stored "7,25" is shown as "7.25".
                If Sprache = "e" Then
                    If StrWert <> "" Then StrWert = Replace(StrWert, ",", ".")
                    If StrGrenzwert <> "" Then StrGrenzwert = Replace(StrGrenzwert, ",", ".")
                Else
                    If StrWert <> "" Then StrWert = Replace(StrWert, ".", ",")
                    If StrGrenzwert <> "" Then StrGrenzwert = Replace(StrGrenzwert, ".", ",")
                End If

                ' The language's setup rows are reread for every record. A setup row whose first
                ' four characters equal the code supplies the full parameter name, and one whose
                ' first character equals the treatment code supplies the full treatment. Once
                ' replaced, the longer text matches later rows only if it is itself that short, so
                ' usually the first matching setup row wins; codes with no match are shown as
                ' stored.
                rsWWAdoS = dbOpenRs(Cn, "SELECT AParameter, AProbenbehandlung FROM tblAnalyseSetup where ASprache = '" & Replace(Sprache, "'", "''") & "'", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                If Not rsWWAdoS.EOF Then rsWWAdoS.MoveFirst()
                Do While Not rsWWAdoS.EOF

                    sParm = Microsoft.VisualBasic.Left(rsWWAdoS.Fields("AParameter").Value & "", 4)
                    sGrenzwert = Microsoft.VisualBasic.Left(rsWWAdoS.Fields("AProbenbehandlung").Value & "", 1)
                    If sParm = SMess Then
                        SMess = rsWWAdoS.Fields("AParameter").Value & ""

                    End If
                    If sGrenzwert = StrBehand Then
                        StrBehand = rsWWAdoS.Fields("AProbenbehandlung").Value & ""

                    End If
                    rsWWAdoS.MoveNext()
                Loop

                rsWWAdoS.Close()
                rsWWAdoS = Nothing
                lvwAddItem(lvAnalyse, StrADatum, SMess, StrSZ, StrWert, StrEinheit, StrGrenzwert, StrBehand, StrOrt, StrLabor, StrBem, StrADatumW, StrDatum, StrID)

                SMess = ""
                StrBehand = ""
                i = i + 1
                rsWWAdo.MoveNext()
            Loop
            rsWWAdo.Close()
            rsWWAdo = Nothing

            ' The count covers only the record modes; saved-days mode leaves the status text as it
            ' was.
            If Sprache = "e" Then
                If i > 0 Then
                    ToolStripStatusLabel1.Text = "Number of entries: " & i
                Else
                    ToolStripStatusLabel1.Text = ""
                End If
            Else
                If i > 0 Then
                    ToolStripStatusLabel1.Text = "Einträge: " & i
                Else
                    ToolStripStatusLabel1.Text = ""
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' A new picker date clears the list and becomes GewStrDatum, so the day view, now without a
    ''' selected row, loads that date.
    ''' </summary>
    Private Sub _ValueChanged(sender As Object, e As EventArgs) Handles DTPAnalyse.ValueChanged
        lvAnalyse.Items.Clear()
        GewStrDatum = DTPAnalyse.Value.Date.ToString()
    End Sub
    ''' <summary>
    ''' Each click resets the three filter values, then refills them from the clicked row:
    ''' parameter, location and lab from columns 1, 7 and 8 in record modes, or the date from column
    ''' 0 in saved-days mode. A click that selects nothing leaves them empty, so the filter modes
    ''' then exit without reloading.
    ''' </summary>
    Private Sub lvAnalyse_MouseClick(sender As Object, e As MouseEventArgs) Handles lvAnalyse.MouseClick
        Dim Index As Integer
        GewParameter = ""
        GewLabor = ""
        GewOrt = ""
        If lvAnalyse.SelectedItems.Count > 0 And rbA_GespA.Checked = False Then
            Index = lvAnalyse.SelectedIndices.Item(0)
            GewParameter = lvAnalyse.Items.Item(Index).SubItems(1).Text
            GewOrt = lvAnalyse.Items.Item(Index).SubItems(7).Text
            GewLabor = lvAnalyse.Items.Item(Index).SubItems(8).Text
        ElseIf lvAnalyse.SelectedItems.Count > 0 And rbA_GespA.Checked = True Then
            Index = lvAnalyse.SelectedIndices.Item(0)
            GewStrDatum = lvAnalyse.Items.Item(Index).SubItems(0).Text
        End If

    End Sub
    ''' <summary>
    ''' Jumps from a saved day to its records. Setting the picker raises _ValueChanged when the date
    ''' differs, which clears the list so the day view reads GewStrDatum; checking rbA_Avom in code
    ''' raises no MouseUp, so the reload is called directly.
    ''' </summary>
    Private Sub lvAnalyse_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles lvAnalyse.MouseDoubleClick
        Dim GewDatum As String
        GewDatum = lvAnalyse.SelectedItems.Item(0).Text
        If IsDate(GewDatum) Then
            DTPAnalyse.Value = CDate(GewDatum)
            rbA_Avom.Checked = True        ' Gespeicherte Datume anzeigen
            AnalyseInLVladen()
        End If
    End Sub
    Private Sub rbA_Para_MouseUp(sender As Object, e As MouseEventArgs) Handles rbA_Para.MouseUp
        AnalyseInLVladen()
    End Sub
    Private Sub rbA_ProbOrt_MouseUp(sender As Object, e As MouseEventArgs) Handles rbA_ProbOrt.MouseUp
        AnalyseInLVladen()
    End Sub
    Private Sub rbA_AlleMess_MouseUp(sender As Object, e As MouseEventArgs) Handles rbA_AlleMess.MouseUp
        AnalyseInLVladen()
    End Sub
    Private Sub rbA_Labor_MouseUp(sender As Object, e As MouseEventArgs) Handles rbA_Labor.MouseUp
        AnalyseInLVladen()
    End Sub
    ''' <summary>
    ''' Saves one measurement for the chosen location, picker day and parameter, updating the
    ''' matching record when one exists.
    ''' </summary>
    Private Sub butA_Speichern_Click(sender As Object, e As EventArgs) Handles butA_Speichern.Click

        Dim sStichWort As String
        Dim sGrenzwert As String
        Dim dDatum As DateTime, dWert As Long
        Dim strFeld As String, Messwert As String, sGEinheit As String


        If cbA_Parameter.Text = "" Or cbA_ProbenOrtBQ.Text = "" Then
            If Sprache = "e" Then
                MsgBox("Missing values", MsgBoxStyle.OkOnly, "Operation is canceled")
            Else
                MsgBox("Fehlende Angaben", MsgBoxStyle.OkOnly, "Vorgang wird abgebrochen")
            End If
            Exit Sub
        End If

        ' With an empty value and quick entry on, this parameter is skipped by advancing the
        ' combo, unless it is the last one, where the missing-value message appears instead.
        If txA_Messwert.Text = "" Then
            If ckAE_Dateneingabe.Checked = True And cbA_Parameter.Items.Count > 0 And cbA_Parameter.SelectedIndex < cbA_Parameter.Items.Count - 1 Then
                cbA_Parameter.SelectedIndex = cbA_Parameter.SelectedIndex + 1
                txA_Messwert.Focus()
            Else

                If Sprache = "e" Then
                    MsgBox("Missing values", MsgBoxStyle.OkOnly, "Operation is canceled")
                Else

                    MsgBox("Fehlende Angaben", MsgBoxStyle.OkOnly, "Vorgang wird abgebrochen")
                End If
                Exit Sub
            End If

        Else

            sStichWort = cbA_Parameter.Text
            sGEinheit = cbA_ProbenOrtBQ.Text
            sGrenzwert = cbA_ProbBehand.Text
            ' dWert is the picker's whole day count: the date passes through a string and back,
            ' then CLng turns the OLE date into the number used as ADatumwert. ADatum gets the
            ' same day as dd.MM.yyyy text.
            dDatum = DTPAnalyse.Value.Date
            strFeld = dDatum.Date.ToString()
            dDatum = CDate(strFeld)
            dWert = CLng(dDatum.ToOADate)
            Messwert = txA_Messwert.Text
            dDatum = DTPAnalyse.Value.Date
            strFeld = Format(dDatum.Date, "dd.MM.yyyy")
            ' The record key is location, day number and the first four characters of the
            ' parameter, so saving again for the same three replaces the stored value, and two
            ' parameters sharing their first four characters land on the same record.
            rsWWAdo = dbOpenRs(Cn, "SELECT * FROM tblAnalyse WHERE ABrunnen = '" & Replace(sGEinheit, "'", "''") & "' AND " & " ADatumwert = '" & dWert.ToString & "' AND AParameter = '" & Replace(Microsoft.VisualBasic.Left(sStichWort, 4), "'", "''") & "'order by ADatumwert ", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
            If Not rsWWAdo.EOF Then rsWWAdo.MoveFirst()


            ' Values are always stored with a decimal comma; e.g. input "7.25" is saved as "7,25",
            ' and AnalyseInLVladen converts back for display.
            Messwert = Replace$(Messwert, ".", ",")


            ' New and existing records get the same fields; the parameter is cut to four
            ' characters and the treatment to one, the codes AnalyseInLVladen expands through
            ' tblAnalyseSetup.
            If rsWWAdo.EOF Then ' Datensatz neu schreiben
                rsWWAdo.AddNew()

                rsWWAdo.Fields("ADatum").Value = strFeld
                rsWWAdo.Fields("ADatumWert").Value = dWert.ToString
                rsWWAdo.Fields("AParameter").Value = Microsoft.VisualBasic.Left(sStichWort, 4)
                rsWWAdo.Fields("AProbenbehandlung").Value = Microsoft.VisualBasic.Left(sGrenzwert, 1)
                rsWWAdo.Fields("ASonderzeichen").Value = cbA_SZ.Text
                rsWWAdo.Fields("ABemerkungen").Value = txA_Bem.Text
                rsWWAdo.Fields("AWert").Value = Messwert
                rsWWAdo.Fields("AEinheit").Value = lbA_Einheit.Text
                rsWWAdo.Fields("AGrenzwert").Value = lbA_Grenzwert.Text
                rsWWAdo.Fields("ABrunnen").Value = cbA_ProbenOrtBQ.Text
                rsWWAdo.Fields("ALabor").Value = cbA_Labor.Text
                rsWWAdo.Update()
            Else
                rsWWAdo.Fields("ADatum").Value = strFeld
                rsWWAdo.Fields("ADatumWert").Value = dWert.ToString
                rsWWAdo.Fields("AParameter").Value = Microsoft.VisualBasic.Left(sStichWort, 4)
                rsWWAdo.Fields("AProbenbehandlung").Value = Microsoft.VisualBasic.Left(sGrenzwert, 1)
                rsWWAdo.Fields("ASonderzeichen").Value = cbA_SZ.Text
                rsWWAdo.Fields("ABemerkungen").Value = txA_Bem.Text
                rsWWAdo.Fields("AWert").Value = Messwert
                rsWWAdo.Fields("AEinheit").Value = lbA_Einheit.Text
                rsWWAdo.Fields("AGrenzwert").Value = lbA_Grenzwert.Text
                rsWWAdo.Fields("ABrunnen").Value = cbA_ProbenOrtBQ.Text
                rsWWAdo.Fields("ALabor").Value = cbA_Labor.Text
                rsWWAdo.Update()
            End If
            rsWWAdo.Close()
            rsWWAdo = Nothing


            ' After saving, the inputs are cleared and, in quick entry, the next parameter is
            ' selected so values can be typed in sequence.
            txA_Messwert.Text = ""
            txA_Bem.Text = ""


            If ckAE_Dateneingabe.Checked = True And cbA_Parameter.Items.Count > 0 And cbA_Parameter.SelectedIndex < cbA_Parameter.Items.Count - 1 Then
                cbA_Parameter.SelectedIndex = cbA_Parameter.SelectedIndex + 1
                txA_Messwert.Focus()
            End If

            ' Setting rbA_Avom in code raises no MouseUp, so the day view is reloaded here to show
            ' the saved record.
            rbA_Avom.Checked = True        ' Gespeicherte Datume anzeigen
            AnalyseInLVladen()
            txA_Messwert.Focus()

        End If
    End Sub

    Private Sub cbA_Parameter_MouseUp(sender As Object, e As MouseEventArgs) Handles cbA_Parameter.MouseUp
    End Sub

#End Region

End Class
