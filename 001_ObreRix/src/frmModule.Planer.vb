' Manages the task planner grid. It adds tasks from the planner input controls to tblArbeit, loads
' a selected task back into those controls for editing, and deletes a selected task. Each of these
' actions also appends an audit row to tblÄnderungen. The selected row is found by the record ID
' in column 8 of GridPlaner, and column 4 supplies the text written to the audit log. Editing
' takes two steps: Button48 copies the record into the controls and deletes it, then Button42
' inserts it again as a new row, with PlanerErledigtFlag, AlterErledigtTermin and AlterTermin
' carrying completion data between the two calls.
Imports System.Math
Imports System.Drawing
Imports System.Windows.Forms

Imports System.Data.OleDb

Imports adodb

Imports vb = Microsoft.VisualBasic



Imports dalneVia


#Region "Betriebstagebuch NG"
Partial Public Class frmModule
    Inherits System.Windows.Forms.Form



#Region "Planer"
    ''' <summary>
    ''' Takes the focused planner row out for editing. It copies its tblArbeit record into the input
    ''' controls, logs a 'Geändert' change, and then deletes the record, so the task exists again
    ''' only once Button42 saves it. If the user never saves, the entry stays deleted.
    ''' </summary>
    Private Sub Button48_Click(sender As System.Object, e As System.EventArgs) Handles Button48.Click

        'Eintrag aus 'tblArbeit' entfernen

        Dim x, y As Integer
        x = GridPlaner.FocusCell.X
        y = GridPlaner.FocusCell.Y
        Dim Bemerkung, TerminWert As String
        Dim cDatum As Date
        Dim DatumID As String
        Dim DatumIDZahl As Double
        Dim Zeitraum, SchichtID, markfeldID, WeisungPerson As String
        Dim markfeld As String
        markfeld = GridPlaner.Cells(8, y).Value

        ' CLng(Val(...)) keeps the SQL numeric: a blank or non-numeric cell becomes 0, and any
        ' text after leading digits is dropped ("12ab" gives 12).
        rsFDAdo = dbOpenRs(Cn, "SELECT * from tblArbeit WHERE ID = " & CLng(Val(markfeld)) & " ", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)


        If Not rsFDAdo.EOF Then
            rsFDAdo.MoveFirst()
        End If

        ' If several rows came back, each one overwrites the controls, so the last row wins.
        Do While Not rsFDAdo.EOF
            markfeldID = rsFDAdo.Fields("ID").Value & ""
            DatumID = rsFDAdo.Fields("DatumID").Value & ""
            Zeitraum = rsFDAdo.Fields("Zeitraum").Value & ""
            cbErsteller.Text = rsFDAdo.Fields("FeldA").Value & ""
            TerminWert = rsFDAdo.Fields("Weisung").Value & ""
            WeisungPerson = rsFDAdo.Fields("WeisungPerson").Value & ""
            SchichtID = rsFDAdo.Fields("SchichtID").Value & ""

            ' A record with no creator falls back to the logged-in person, so the audit row and
            ' the re-saved task both carry a name.
            If cbErsteller.Text = "" Then
                cbErsteller.Text = frmMain.ZugangPerson & ""
            End If

            'Daten auf 'Erste Seite' übertragen
            If Not IsNumeric(DatumID) Then

            Else
                ' Only when cbPlanerErlTermAnz is ticked and the record is marked done (SchichtID
                ' 1) are its completion date, stored date value, remarks and name kept aside.
                ' Button42 writes them back instead of the picker date when the task is saved
                ' again.
                If cbPlanerErlTermAnz.Checked And SchichtID = 1 Then
                    PlanerErledigtFlag = True
                    AlterErledigtTermin = rsFDAdo.Fields("DatumID").Value & ""
                    AlterTermin = rsFDAdo.Fields("DatumWert").Value & ""
                    txErledigtBemerkungen.Text = rsFDAdo.Fields("PlanerBemerkungen").Value & ""
                    cbErledigtName.Text = rsFDAdo.Fields("WeisungPerson").Value & ""
                End If


                ' Button42 stores DatumID with a comma separator. Here it is switched to the
                ' separator the language setting implies so that CDbl can parse it; for example,
                ' "45000,5" becomes "45000.5" in English mode.
                If Sprache = "e" Then
                    DatumID = Replace(DatumID, ",", ".")

                    ' Maps the stored one-letter recurrence code to its English caption, and
                    ' Button42 maps the first letter back to the stored code. An unknown code
                    ' leaves the combo text unchanged.
                    If Zeitraum = "K" Then
                        cbPlanerWhg.Text = "N = no"
                    ElseIf Zeitraum = "T" Then
                        cbPlanerWhg.Text = "D = daily"
                    ElseIf Zeitraum = "W" Then
                        cbPlanerWhg.Text = "W = weekly"
                    ElseIf Zeitraum = "M" Then
                        cbPlanerWhg.Text = "M = monthly"
                    ElseIf Zeitraum = "V" Then
                        cbPlanerWhg.Text = "Q = quarterly"
                    ElseIf Zeitraum = "H" Then
                        cbPlanerWhg.Text = "H = half-yearly"
                    ElseIf Zeitraum = "J" Then
                        cbPlanerWhg.Text = "A = annually"
                    ElseIf Zeitraum = "Z" Then
                        cbPlanerWhg.Text = "2 = two Years"
                    End If

                Else
                    DatumID = Replace(DatumID, ".", ",")


                    ' German captions start with the stored code itself, so Button42 can use their
                    ' first letter without translation.
                    If Zeitraum = "K" Then
                        cbPlanerWhg.Text = "K = keine"
                    ElseIf Zeitraum = "T" Then
                        cbPlanerWhg.Text = "T = täglich"
                    ElseIf Zeitraum = "W" Then
                        cbPlanerWhg.Text = "W = wöchentlich"
                    ElseIf Zeitraum = "M" Then
                        cbPlanerWhg.Text = "M = monatlich"
                    ElseIf Zeitraum = "V" Then
                        cbPlanerWhg.Text = "V = vierteljährlich"
                    ElseIf Zeitraum = "H" Then
                        cbPlanerWhg.Text = "H = halbjährlich"
                    ElseIf Zeitraum = "J" Then
                        cbPlanerWhg.Text = "J = jährlich"
                    ElseIf Zeitraum = "Z" Then
                        cbPlanerWhg.Text = "Z = 2 Jahre"
                    End If

                End If
                ' The stored value is an OLE Automation date number: the integer part counts days
                ' and the fraction is the time of day.
                cDatum = System.DateTime.FromOADate(CDbl(DatumID))
                dtpPlanerTermin.Value = cDatum
                txtTermin.Text = TerminWert

            End If

            rsFDAdo.MoveNext()
        Loop
        rsFDAdo.Close()
        rsFDAdo = Nothing

        'ÄNderungen nachtragen
        Try
            ' The audit text comes from column 4 of the same grid row, and the date from the
            ' picker just filled from the record. If the record had no numeric DatumID, the picker
            ' keeps its previous value.
            Bemerkung = GridPlaner.Cells(4, y).Value
            cDatum = dtpPlanerTermin.Value
            DatumIDZahl = cDatum.ToOADate

            rsAenderung = dbOpenRs(Cn, "tblÄnderungen", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

            rsAenderung.AddNew()
            rsAenderung.Fields("cDatum").Value = Format(Now.Date, "dd.MM.yyyy") & ""
            ' Only the day number is logged: Int drops the time fraction, so 45000.75 is stored as
            ' "45000".
            rsAenderung.Fields("cDatumWert").Value = CStr(CLng(Int(DatumIDZahl))) & ""
            rsAenderung.Fields("dblAnderungszeitpunkt").Value = CStr(Now.ToOADate) & ""
            rsAenderung.Fields("cParameter").Value = Bemerkung & ""
            rsAenderung.Fields("cBerichtName").Value = "Aufgabenplaner"
            rsAenderung.Fields("cNeuerWert").Value = ""
            rsAenderung.Fields("cAlterWert").Value = ""
            ' Person for the log: with no login, or a login equal to the creator, the creator name
            ' is used alone. A differing login is appended as "name (Login:login)", unless the
            ' creator field is empty, in which case the login is used alone.
            If frmMain.ZugangPerson = "" Then
                rsAenderung.Fields("cPerson").Value = cbErsteller.Text & ""
            ElseIf frmMain.ZugangPerson = cbErsteller.Text Then
                rsAenderung.Fields("cPerson").Value = cbErsteller.Text & ""
            Else

                If cbErsteller.Text = "" Then
                    rsAenderung.Fields("cPerson").Value = frmMain.ZugangPerson & ""
                Else
                    rsAenderung.Fields("cPerson").Value = cbErsteller.Text & " (Login:" & frmMain.ZugangPerson & ")"
                End If

            End If
            rsAenderung.Fields("cVorgang").Value = "Geändert"
            rsAenderung.Update()

            rsAenderung.Close()
            rsAenderung = Nothing

        Catch EAEintrag As Exception

        End Try

        'recordsets schließen
        Try
            ' Closes the log recordset if the block above failed before closing it. After a normal
            ' close rsAenderung is Nothing, so this call throws and the exception is swallowed.
            rsAenderung.Close()
            rsAenderung = Nothing
        Catch EAEintrag As Exception

        End Try


        ' The record is reopened and deleted only after its data sits in the controls and the
        ' change is logged. Delete followed by MoveNext steps past each deleted row until EOF.
        rsFDAdo = dbOpenRs(Cn, "SELECT * from tblArbeit WHERE ID = " & CLng(Val(markfeld)) & " ", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

        If Not rsFDAdo.EOF Then
            rsFDAdo.MoveFirst()
        End If

        Do Until rsFDAdo.EOF
            rsFDAdo.Delete()
            rsFDAdo.MoveNext()
        Loop

        rsFDAdo.Close()
        rsFDAdo = Nothing


        'From aufbauen

        PlanerLaden()


    End Sub

    ''' <summary>
    ''' Saves the planner input controls as a new tblArbeit task and logs it as 'Neu'. It serves
    ''' both fresh tasks and entries that Button48 took out for editing. An empty task text saves
    ''' and logs nothing, but the controls are still reset and the grid reloaded.
    ''' </summary>
    Private Sub Button42_Click(sender As System.Object, e As System.EventArgs) Handles Button42.Click

        Dim cDatum As Date
        Dim DatumID As Double
        Dim DisplayText As String
        Dim BemerkungText As String = ""
        ' The recurrence code is the first letter of the combo caption. English captions can start
        ' with a letter other than the stored code, so they are translated below; for example, "Q
        ' = quarterly" gives Q, which is stored as V. The letters 3, 4 and 5, and any unlisted
        ' letter, stay as they are.
        Dim Whg As String = Strings.Left(cbPlanerWhg.Text, 1)

        If Sprache = "e" Then


            If Whg = "N" Then
                Whg = "K"
            ElseIf Whg = "D" Then
                Whg = "T"
            ElseIf Whg = "W" Then
                Whg = "W"
            ElseIf Whg = "M" Then
                Whg = "M"
            ElseIf Whg = "Q" Then
                Whg = "V"
            ElseIf Whg = "H" Then
                Whg = "H"
            ElseIf Whg = "A" Then
                Whg = "J"
            ElseIf Whg = "2" Then
                Whg = "Z"
            ElseIf Whg = "3" Then
                Whg = "3"
            ElseIf Whg = "4" Then
                Whg = "4"
            ElseIf Whg = "5" Then
                Whg = "5"
            End If

        End If

        DisplayText = txtTermin.Text
        cDatum = dtpPlanerTermin.Value

        DatumID = cDatum.ToOADate
        'bei Monatsfester dtpPlanerTermin prüfen, ob 29,30,31


        If Whg = "M" Then
            ' A monthly task on day 29, 30 or 31 is refused before anything is written, because
            ' some months lack those days.
            If dtpPlanerTermin.Value.Day = "29" Or dtpPlanerTermin.Value.Day = "30" Or dtpPlanerTermin.Value.Day = "31" Then

                If Sprache = "e" Then


                    MsgBox("Not all months have 29, 30, or 31 days" & vbNewLine & _
                           "The monthly recurrence for these days is therefore not possible !", MsgBoxStyle.Information)

                Else
                    MsgBox("Nicht alle Monate haben 29, 30, oder 31 Tage" & vbNewLine & _
                           "Die 'monatliche Wiederholung' für diese Tage ist deshalb nicht möglich!", MsgBoxStyle.Information)
                End If


                Exit Sub
            End If
        End If


        Try

            ' Nothing is inserted without task text.
            If Not DisplayText = "" Then
                rsTBAdo = dbOpenRsTBL(Cn, "tblArbeit", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

                rsTBAdo.AddNew()

                ' The picker date is stored as an OA date number in text form with a comma
                ' separator, which Button48 relies on when it parses the value back.
                rsTBAdo.Fields("DatumID").Value = Replace(DatumID.ToString, ".", ",")

                rsTBAdo.Fields("Zeitraum").Value = Whg & ""
                rsTBAdo.Fields("FeldA").Value = cbErsteller.Text & ""
                rsTBAdo.Fields("Weisung").Value = DisplayText.ToString & ""
                rsTBAdo.Fields("SchichtID").Value = "0"
                ' Re-saving a completed entry: the completion date and value kept by Button48
                ' replace the picker date, SchichtID is set to 1 again, and the flag is cleared.
                ' Both the flag and the checkbox must be set; if the checkbox is cleared, the flag
                ' stays set.
                If PlanerErledigtFlag And cbPlanerErlTermAnz.Checked Then

                    rsTBAdo.Fields("DatumID").Value = AlterErledigtTermin
                    rsTBAdo.Fields("DatumWert").Value = AlterTermin
                    AlterErledigtTermin = ""
                    rsTBAdo.Fields("SchichtID").Value = "1"
                    PlanerErledigtFlag = False


                    rsTBAdo.Fields("PlanerBemerkungen").Value = txErledigtBemerkungen.Text & ""
                    rsTBAdo.Fields("WeisungPerson").Value = cbErledigtName.Text & ""

                End If
                rsTBAdo.Update()

                rsTBAdo.Close()
                rsTBAdo = Nothing

            End If
        Catch EaddNew As Exception
            ' A failed insert ends the handler before logging and before the reset, so the input
            ' stays in the controls.
            Exit Sub
        End Try

        'ÄNderungen nachtragen
        Try

            ' The audit text is cut to its first 249 characters, so a 300-character task logs only
            ' 249.
            If Len(DisplayText) >= 249 Then
                BemerkungText = Strings.Left(DisplayText, 249)
            Else
                BemerkungText = DisplayText
            End If

            If Not DisplayText = "" Then
                rsAenderung = dbOpenRs(Cn, "tblÄnderungen", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

                rsAenderung.AddNew()
                rsAenderung.Fields("cDatum").Value = Format(Now.Date, "dd.MM.yyyy")
                ' cDatumWert holds the day number of the picker date, even for a completed entry
                ' whose stored DatumID was replaced above.
                rsAenderung.Fields("cDatumWert").Value = CStr(CLng(Int(DatumID)))
                rsAenderung.Fields("dblAnderungszeitpunkt").Value = CStr(Now.ToOADate)
                rsAenderung.Fields("cParameter").Value = BemerkungText
                rsAenderung.Fields("cBerichtName").Value = "Aufgabenplaner"
                rsAenderung.Fields("cNeuerWert").Value = ""
                rsAenderung.Fields("cAlterWert").Value = ""

                ' Same person rule as in Button48 but without the empty-creator case, so a blank
                ' creator with a login gives " (Login:login)".
                If frmMain.ZugangPerson = "" Then
                    rsAenderung.Fields("cPerson").Value = cbErsteller.Text
                ElseIf frmMain.ZugangPerson = cbErsteller.Text Then
                    rsAenderung.Fields("cPerson").Value = cbErsteller.Text
                Else
                    rsAenderung.Fields("cPerson").Value = cbErsteller.Text & " (Login:" & frmMain.ZugangPerson & ")"
                End If
                rsAenderung.Fields("cVorgang").Value = "Neu"
                rsAenderung.Update()

                rsAenderung.Close()
                rsAenderung = Nothing

            End If
        Catch EAEintrag As Exception

        End Try

        ' Resets the inputs on every run that reaches this point, empty text included, and the
        ' creator defaults back to the logged-in person.
        cbErsteller.Text = frmMain.ZugangPerson & ""
        txtTermin.Text = ""
        txErledigtBemerkungen.Text = ""
        cbErledigtName.Text = ""


        BemerkungText = ""

        dtpPlanerTermin.Value = Now

        ' Reloads the grid so a newly saved task shows up.
        PlanerLaden()


    End Sub

    ''' <summary>
    ''' Deletes the focused planner entry after a Yes/No confirmation in the current language, then
    ''' logs it as 'Gelöscht'.
    ''' </summary>
    Private Sub Button44_Click(sender As System.Object, e As System.EventArgs) Handles Button44.Click
        Dim x, y As Integer
        Dim Bemerkung As String = ""
        Dim cDatum As Date
        Dim DatumID As Double

        x = GridPlaner.FocusCell.X
        y = GridPlaner.FocusCell.Y

        ' Clears any completion data left pending by Button48, so a later save does not apply it
        ' to a different task.
        PlanerErledigtFlag = False

        Dim markfeld As String

        ' Column 8 holds the tblArbeit ID. As in Button48, Val turns a blank cell into 0 for the
        ' query.
        markfeld = GridPlaner.Cells(8, y).Value
        'ID der Zeile in 'tblArbeit'

        If Sprache = "e" Then
            If MsgBoxResult.No = MsgBox("Delete selected entry ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Delete") Then
                Exit Sub
            End If

        Else
            If MsgBoxResult.No = MsgBox("Markierten Eintrag löschen ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Löschen") Then
                Exit Sub
            End If
        End If

        'Eintrag aus 'tblArbeit' entfernen


        rsFDAdo = dbOpenRs(Cn, "SELECT * from tblArbeit WHERE ID = " & CLng(Val(markfeld)) & " ", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)


        If Not rsFDAdo.EOF Then
            rsFDAdo.MoveFirst()
        End If

        Do Until rsFDAdo.EOF
            rsFDAdo.Delete()
            rsFDAdo.MoveNext()
        Loop

        rsFDAdo.Close()
        rsFDAdo = Nothing

        'ÄNderungen nachtragen
        Try
            ' The log uses grid column 4 and the picker's current date, not the deleted record's
            ' date. With an empty column 4 nothing is logged, although the row has already been
            ' deleted.
            Bemerkung = GridPlaner.Cells(4, y).Value
            cDatum = dtpPlanerTermin.Value
            DatumID = cDatum.ToOADate

            If Not Bemerkung = "" Then
                rsAenderung = dbOpenRs(Cn, "tblÄnderungen", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

                rsAenderung.AddNew()
                rsAenderung.Fields("cDatum").Value = Format(Now.Date, "dd.MM.yyyy")
                rsAenderung.Fields("cDatumWert").Value = CStr(CLng(Int(DatumID)))
                rsAenderung.Fields("dblAnderungszeitpunkt").Value = CStr(Now.ToOADate)
                rsAenderung.Fields("cParameter").Value = Bemerkung
                rsAenderung.Fields("cBerichtName").Value = "Aufgabenplaner"
                rsAenderung.Fields("cNeuerWert").Value = ""
                rsAenderung.Fields("cAlterWert").Value = ""
                If frmMain.ZugangPerson = "" Then
                    rsAenderung.Fields("cPerson").Value = cbErsteller.Text
                ElseIf frmMain.ZugangPerson = cbErsteller.Text Then
                    rsAenderung.Fields("cPerson").Value = cbErsteller.Text
                Else
                    rsAenderung.Fields("cPerson").Value = cbErsteller.Text & " (Login:" & frmMain.ZugangPerson & ")"
                End If
                rsAenderung.Fields("cVorgang").Value = "Gelöscht"
                rsAenderung.Update()

                rsAenderung.Close()
                rsAenderung = Nothing

            End If
        Catch EAEintrag As Exception

        End Try

        ' Rebuilds the grid so the deleted row disappears.
        PlanerLaden()


    End Sub


#End Region

End Class
#End Region
