' Runs the logbook part of the form: a searchable grid of tblTagebuch entries, taking an entry out
' for editing, deleting entries, and keeping the category list in tblTagebuchSetup. Each grid row
' carries its record ID in hidden column 6, and the edit and delete handlers read it from the
' focused row to find the record. Edit and delete both remove the record from tblTagebuch, append
' an audit row to tblÄnderungen when the record had text, and then reload through LogbuchDBLaden.
' The recordset variables are shared fields, so each handler opens, walks, closes and releases its
' own before the next one uses them. Sprache switches captions between English and German and
' shows "Allgemein" as "Generally".
Imports ADODB

Partial Public Class frmModule
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies the focused logbook entry into the editing controls (category, creator, date/time
    ''' picker, text) and then deletes it from tblTagebuch. After this handler the entry exists only
    ''' in those controls.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim Rowwahl As Integer
        Dim Cellwahl As Integer
        Dim Mittext As String
        Dim Bezeichnung As String
        Dim Stichwort As String
        Dim ID1 As String
        Dim uhrzeit As String
        Dim uhrZeit1 As String
        Dim TextNeu As String
        Dim AEZeit As Double
        Dim AEZeit1 As Double
        Dim Datum As Date
        Dim Zeit As Date

        ' FocusCell.Y is the grid row index here, because Cells takes the column first and the row
        ' second.
        Rowwahl = GridWeitere.FocusCell.X
        Cellwahl = GridWeitere.FocusCell.Y

        ID1 = GridWeitere.Cells(6, Cellwahl).Value

        ' Val turns the hidden ID text into a number. An empty cell therefore queries ID 0 instead
        ' of producing broken SQL.
        rsFDAdo = dbOpenRs(Cn, "SELECT * from tblTagebuch WHERE ID = " & Val(ID1) & " ", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

        If rsFDAdo.EOF = False Then
            rsFDAdo.MoveFirst()
        End If

        ' If more than one row matched, the controls end up with the values of the last row read.
        Do While rsFDAdo.EOF = False
            Mittext = rsFDAdo.Fields("Stichwort").Value & ""
            txLogErsteller.Text = rsFDAdo.Fields("PersonA").Value & ""

            uhrzeit = rsFDAdo.Fields("Uhrzeit").Value

            ' Uhrzeit holds an OLE date number as text. Its decimal separator is changed to the
            ' one used for the current language before CDbl parses it, for example "45000,5"
            ' becomes "45000.5" in English mode.
            If Sprache = "e" Then
                If Mittext = "Allgemein" Then Mittext = "Generally"
                uhrzeit = Replace(uhrzeit, ",", ".")
            Else
                uhrzeit = Replace(uhrzeit, ".", ",")
            End If

            ComboBox1.Text = Mittext
            ' FromOADate reads the integer part as the day and the fraction as the time of day, so
            ' a fraction of .5 puts the picker at 12:00.
            Datum = Date.FromOADate(CDbl(uhrzeit))
            DateTimePicker1.Value = Datum

            txTagTextMemo.Text = rsFDAdo.Fields("TagTextMemo").Value
            rsFDAdo.MoveNext()
        Loop
        rsFDAdo.Close()
        rsFDAdo = Nothing

        ' The same record is opened a second time and deleted, but only after its values are
        ' safely in the controls.
        rsFDAdo = dbOpenRs(Cn, "SELECT * from tblTagebuch WHERE ID = " & Val(ID1) & " ", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        If rsFDAdo.EOF = False Then
            rsFDAdo.MoveFirst()
        End If
        Do While rsFDAdo.EOF = False
            rsFDAdo.Delete()
            rsFDAdo.MoveNext()
        Loop
        rsFDAdo.Close()
        rsFDAdo = Nothing

        TextNeu = ""
        ' An audit row is written only when the entry had text. The text is taken from the memo
        ' control filled above.
        If txTagTextMemo.Text <> "" Then
            rsAenderung = dbOpenRs(Cn, "tblÄnderungen", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
            rsAenderung.AddNew()
            rsAenderung.Fields("cDatum").Value = Format(Now.Date, "dd.MM.yyyy")
            ' cDatumWert stores the date number as a whole Long. dblAnderungszeitpunkt keeps the
            ' full number, including the time-of-day fraction.
            rsAenderung.Fields("cDatumWert").Value = CLng(Now.ToOADate).ToString
            rsAenderung.Fields("dblAnderungszeitpunkt").Value = ((Now).ToOADate).ToString
            ' Long texts are cut to their first and last 40 characters. A 100-character text
            ' becomes 40 + "..." + 40 = 83 characters, while an 80-character text is kept whole.
            If Len(txTagTextMemo.Text) > 80 Then
                TextNeu = Strings.Left(txTagTextMemo.Text, 40) & "..." & Strings.Right(txTagTextMemo.Text, 40)
            Else
                TextNeu = txTagTextMemo.Text
            End If
            rsAenderung.Fields("cParameter").Value = TextNeu
            rsAenderung.Fields("cBerichtName").Value = "Logbuch"
            rsAenderung.Fields("cNeuerWert").Value = ""
            rsAenderung.Fields("cAlterWert").Value = ""
            ' Without a login the entry's creator is recorded. If the login matches the chosen
            ' creator, the creator alone is recorded. Otherwise the chosen creator is recorded
            ' with the login in brackets.
            If frmMain.ZugangPerson = "" Then
                rsAenderung.Fields("cPerson").Value = txLogErsteller.Text
            ElseIf frmMain.ZugangPerson = cbErsteller.Text Then
                rsAenderung.Fields("cPerson").Value = (txLogErsteller.Text)
            Else
                rsAenderung.Fields("cPerson").Value = cbErsteller.Text & " (Login:" & frmMain.ZugangPerson & ")"
            End If
            rsAenderung.Fields("cVorgang").Value = "Änderung"
            rsAenderung.Update()
            rsAenderung.Close()
            rsAenderung = Nothing
        End If
        ' Rebuilds the logbook view so the removed entry disappears from the grid.
        LogbuchDBLaden()
    End Sub

    ''' <summary>
    ''' Deletes the focused logbook entry after confirmation and records the deletion in
    ''' tblÄnderungen.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Dim Rowwahl As Integer
        Dim Cellwahl As Integer
        Dim Mittext As String
        Dim LOErsteller As String
        Dim ID1 As String
        Dim AEZeit As Double
        Dim AEZeit1 As Double
        Dim Datum As Date
        Dim Zeit As Date

        Mittext = ""
        LOErsteller = ""
        Rowwahl = GridWeitere.FocusCell.X
        Cellwahl = GridWeitere.FocusCell.Y
        ID1 = GridWeitere.Cells(6, Cellwahl).Value

        If Sprache = "e" Then
            ' Answering No leaves the database untouched.
            If MsgBoxResult.No = MsgBox("Delete selected entry from the logbook ?", vbQuestion + vbYesNo, "Delete") Then Exit Sub
        Else
            If MsgBoxResult.No = MsgBox("Markierten Eintrag aus Logbuch löschen ?", vbQuestion + vbYesNo, "Löschen") Then Exit Sub
        End If
        rsFDAdo = dbOpenRs(Cn, "SELECT * from tblTagebuch WHERE ID = " & Val(ID1) & " ", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        If rsFDAdo.EOF = False Then
            rsFDAdo.MoveFirst()
        End If
        ' Text and creator are read before Delete, because the audit row below needs them after
        ' the record is gone.
        Do While rsFDAdo.EOF = False
            Mittext = rsFDAdo.Fields("TagTextMemo").Value
            LOErsteller = rsFDAdo.Fields("PersonA").Value & ""
            rsFDAdo.Delete()
            rsFDAdo.MoveNext()
        Loop
        rsFDAdo.Close()
        rsFDAdo = Nothing

        If Mittext <> "" Then
            rsAenderung = dbOpenRs(Cn, "tblÄnderungen", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
            rsAenderung.AddNew()
            rsAenderung.Fields("cDatum").Value = Format(Now.Date, "dd.MM.yyyy")
            rsAenderung.Fields("cDatumWert").Value = CLng(Now.ToOADate).ToString
            rsAenderung.Fields("dblAnderungszeitpunkt").Value = ((Now).ToOADate).ToString
            ' Uses the same 40 + "..." + 40 shortening as the edit handler, applied in place to
            ' the deleted text.
            If Len(Mittext) > 80 Then
                Mittext = Strings.Left(Mittext, 40) & "..." & Strings.Right(Mittext, 40)
            End If
            rsAenderung.Fields("cParameter").Value = Mittext
            rsAenderung.Fields("cBerichtName").Value = "Logbuch"
            rsAenderung.Fields("cNeuerWert").Value = ""
            rsAenderung.Fields("cAlterWert").Value = ""
            ' Works like the edit handler's creator rule, but compares the login with
            ' txLogErsteller rather than cbErsteller.
            If frmMain.ZugangPerson = "" Then
                rsAenderung.Fields("cPerson").Value = LOErsteller
            ElseIf frmMain.ZugangPerson = txLogErsteller.Text Then
                rsAenderung.Fields("cPerson").Value = (txLogErsteller.Text)
            Else
                rsAenderung.Fields("cPerson").Value = txLogErsteller.Text & " (Login:" & frmMain.ZugangPerson & ")"
            End If
            rsAenderung.Fields("cVorgang").Value = "Gelöscht"
            rsAenderung.Update()
            rsAenderung.Close()
            rsAenderung = Nothing
        End If
        LogbuchDBLaden()
    End Sub


    ''' <summary>
    ''' Rebuilds the logbook grid from tblTagebuch for the current search text, optionally limited
    ''' to the picker's year. Newest entries come first.
    ''' </summary>
    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs)

        Dim rFirma As String
        Dim ID1 As String
        Dim Mittext As String
        Dim Datum As Date
        Dim Zeit As Date
        Dim ZeitDatum As Date
        Dim uhrZeit_Datum As String
        Dim uhrzeit As String
        Dim Stichwort As String
        Dim PersonA As String
        Dim TagTextMemo As String
        Dim Suchtext As String
        Dim Suchtext2 As String
        Dim RowNr As Integer
        Dim SQL As String
        Dim bolTextgefunden As Boolean

        ' The reports-comments category has its own loader, so the grid is not built from
        ' tblTagebuch in that case.
        If Sprache = "e" Then
            If ComboBox1.Text = "Comments from the reports" Then
                BemerkungenBerichteLaden() : Exit Sub
            End If
        Else
            If ComboBox1.Text = "Bemerkungen aus den Berichten" Then
                BemerkungenBerichteLaden() : Exit Sub
            End If
        End If
        ' Single quotes are doubled so the search text stays inside the SQL string literal of both
        ' LIKE conditions.
        Suchtext = Replace(TextBox2.Text, "'", "''")
        RowNr = 1
        ' Row 0 becomes the fixed header, so data rows start at index 1.
        GridWeitere.Cols.Clear()
        GridWeitere.Rows.Clear()
        GridWeitere.SelectionType = 1
        GridWeitere.SelectionMode = 0

        GridWeitere.AddCols(8)
        GridWeitere.AddRows(1)
        GridWeitere.Rows(0).Fixed = True
        GridWeitere.Cols(3).CellBorderList.Add(New dalneVia.GridCellBorder(dalneVia.eCellBorderSide.Right, Color.Black, 1, 0))
        If Sprache = "e" Then
            GridWeitere.Cells(0, 0).Value = "Day"
            GridWeitere.Cells(1, 0).Value = "Date"
            GridWeitere.Cells(2, 0).Value = "Time"
            GridWeitere.Cells(3, 0).Value = "Text"
            GridWeitere.Cells(4, 0).Value = "Category"
            GridWeitere.Cells(5, 0).Value = "Creator"
            GridWeitere.Cells(6, 0).Value = "ID"
            GridWeitere.Cells(7, 0).Value = "DatumZeit"
        Else
            GridWeitere.Cells(0, 0).Value = "Tag"
            GridWeitere.Cells(1, 0).Value = "Datum"
            GridWeitere.Cells(2, 0).Value = "Uhrzeit"
            GridWeitere.Cells(3, 0).Value = "Text"
            GridWeitere.Cells(4, 0).Value = "Kategorie"
            GridWeitere.Cells(5, 0).Value = "Ersteller"
            GridWeitere.Cells(6, 0).Value = "ID"
            GridWeitere.Cells(7, 0).Value = "DatumZeit"
        End If
        GridWeitere.Rows(0).StringAlignHorz = dalneVia.eContentAlign.Center
        GridWeitere.Rows(0).Font = New Font("Microsoft Sans Serif", 9, FontStyle.Bold)
        GridWeitere.Rows(0).BackColorFixed = Color.Gray
        GridWeitere.Rows(0).ForeColorFixed = Color.White
        GridWeitere.Rows(0).Height = 25
        GridWeitere.Cols(0).Width = 40
        GridWeitere.Cols(1).Width = 90
        GridWeitere.Cols(2).Width = 65
        GridWeitere.Cols(3).Width = 380
        GridWeitere.Cols(4).Width = 100
        GridWeitere.Cols(5).Width = 100
        ' Columns 6 and 7 have zero width. They hold the record ID and the raw time number, which
        ' the edit and delete handlers read back.
        GridWeitere.Cols(6).Width = 0
        GridWeitere.Cols(7).Width = 0
        GridWeitere.Cols(0).Font = New Font("Microsoft Sans Serif", 9, FontStyle.Bold)
        GridWeitere.Cols(1).Font = New Font("Microsoft Sans Serif", 9, FontStyle.Bold)
        GridWeitere.Cols(2).Font = New Font("Microsoft Sans Serif", 9, FontStyle.Bold)
        ' The year filter runs from 1 January of the picked year up to 1 January of the next
        ' year, both as OLE date numbers. The lower end is inclusive and the upper end exclusive.
        If CheckBox1.Checked = True Then
            ' Example: a picked date in 2023 gives the bounds 44927 (1 Jan 2023) and 45292 (1 Jan
            ' 2024), so the filter keeps Datum values from 44927 up to but not including 45292.
            uhrZeit_Datum = CDate("1.1." & Format(DateTimePicker1.Value, "yyyy")).ToString
            uhrzeit = CDate("1.1." & CLng(Format(DateTimePicker1.Value, "yyyy")) + 1).ToString
            uhrZeit_Datum = CDate(uhrZeit_Datum).ToOADate
            uhrzeit = CDate(uhrzeit).ToOADate
            rsTBAdo = dbOpenRs(Cn, "SELECT * FROM tblTagebuch WHERE  Datum >= '" & uhrZeit_Datum & "' and Datum < '" & uhrzeit & "' and (TagTextMemo LIKE '%" & Suchtext & "%' or Stichwort LIKE '%" & Suchtext & "%') ORDER by Uhrzeit desc ", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        Else
            ' Without the year filter, only the text search on memo and category limits the rows.
            rsTBAdo = dbOpenRs(Cn, "SELECT * FROM tblTagebuch WHERE (TagTextMemo LIKE '%" & Suchtext & "%' or Stichwort LIKE '%" & Suchtext & "%') ORDER by Uhrzeit desc ", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        End If
        If rsTBAdo.EOF = False Then
            rsTBAdo.MoveFirst()
        End If
        Do While rsTBAdo.EOF = False
            ID1 = rsTBAdo.Fields("ID").Value & ""
            uhrzeit = rsTBAdo.Fields("Uhrzeit").Value & ""
            Stichwort = rsTBAdo.Fields("Stichwort").Value & ""
            PersonA = rsTBAdo.Fields("PersonA").Value & ""
            If Sprache = "e" Then
                If Stichwort = "Allgemein" Then Stichwort = "Generally"
                uhrzeit = Replace(uhrzeit, ",", ".")
            Else
                uhrzeit = Replace(uhrzeit, ".", ",")
            End If
            TagTextMemo = rsTBAdo.Fields("TagTextMemo").Value & ""

            ' Rows whose time is not a number are skipped. RowNr is not advanced for them, so the
            ' grid has no gaps.
            If IsNumeric(uhrzeit) = False Then
            Else
                ' Formatting to text and parsing back drops the seconds. ZeitDatum keeps only the
                ' day and Zeit only hours and minutes.
                ZeitDatum = CDate(Format(Date.FromOADate(CDbl(uhrzeit)), "yyyy-MM-dd"))
                Zeit = CDate(Format(Date.FromOADate(CDbl(uhrzeit)), "HH:mm"))
                Datum = CDate(Format(Date.FromOADate(CDbl(uhrzeit)), "yyyy-MM-dd HH:mm"))
                GridWeitere.AddRows(1)
                GridWeitere.Rows(RowNr).StringAlignHorz = dalneVia.eContentAlign.Near
                GridWeitere.Cells(0, RowNr).Value = Format(ZeitDatum, "ddd")
                GridWeitere.Cells(1, RowNr).Value = Format(ZeitDatum, "dd.MM.yyy")
                GridWeitere.Cells(2, RowNr).Value = Format(Zeit, "HH:mm")
                GridWeitere.Cells(3, RowNr).Value = TagTextMemo
                GridWeitere.Cells(4, RowNr).Value = Stichwort
                GridWeitere.Cells(5, RowNr).Value = PersonA
                ' The ID stored here is what Button4 and Button5 read from column 6 of the focused
                ' row.
                GridWeitere.Cells(6, RowNr).Value = ID1
                ' Column 7 receives the time number with the language's decimal separator already
                ' applied.
                GridWeitere.Cells(7, RowNr).Value = uhrzeit
                GridWeitere.Rows(RowNr).AutoHeight = dalneVia.eHeightType.None
                RowNr = RowNr + 1
            End If

            rsTBAdo.MoveNext()
        Loop
        rsTBAdo.Close()
        rsTBAdo = Nothing
        ' Selects the first data row when at least one entry was found. The header row is never
        ' selected.
        If GridWeitere.Rows.Count > 1 Then GridWeitere.Rows(1).Selected = True
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        TextBox2.Text = ""
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        DateTimePicker1.Value = Now
    End Sub

    ''' <summary>
    ''' Adds a new category to tblTagebuchSetup, then selects it in ComboBox1.
    ''' </summary>
    Private Sub btnTBneu_Click(sender As Object, e As EventArgs) Handles btnTBneu.Click
        Dim NeueTB As String
        Dim AlteTB As String

        If Sprache = "e" Then
            NeueTB = InputBox("Enter a name for the new category", "Create a new category")
            ' An empty input (including Cancel) and the built-in category names of the current
            ' language are rejected without a message.
            If NeueTB = "" Or NeueTB = "Generally" Or NeueTB = "Comments from the reports" Then
                Exit Sub
            End If
        Else
            NeueTB = InputBox("Geben Sie einen Namen für die neue Kategorie ein.", "Neue Kategorie anlegen")
            If NeueTB = "" Or NeueTB = "Allgemein" Or NeueTB = "Bemerkungen aus den Berichten" Then
                Exit Sub
            End If
        End If

        rsTBAdo = dbOpenRsTBL(Cn, "tblTagebuchSetup", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

        ' Scans every setup row. An exact match shows a note and leaves the table unchanged.
        Do While rsTBAdo.EOF = False
            AlteTB = rsTBAdo.Fields("TBStichwort").Value & ""
            If AlteTB = NeueTB Then
                If Sprache = "e" Then
                    MsgBox("Entry already exists", vbInformation, "Note")
                Else
                    MsgBox("Eintrag bereits vorhanden", vbInformation, "Hinweis")
                End If
                rsTBAdo.Close()
                rsTBAdo = Nothing
                Exit Sub
            End If
            rsTBAdo.MoveNext()
        Loop

        rsTBAdo.AddNew()
        rsTBAdo.Fields("TBStichwort").Value = NeueTB
        rsTBAdo.Update()
        rsTBAdo.Close()
        rsTBAdo = Nothing
        ' Calls the logbook radio button's handler with no sender so the category list is refilled
        ' before the new name is put into ComboBox1.
        RBLogbuch_MouseUp(Nothing, Nothing)

        ComboBox1.Text = NeueTB
    End Sub

    ''' <summary>
    ''' Removes the selected category from tblTagebuchSetup after confirmation.
    ''' </summary>
    Private Sub btnTBlöschen_Click(sender As Object, e As EventArgs) Handles btnTBlöschen.Click

        ' Index 0 and the reports-comments entry cannot be deleted.
        If ComboBox1.SelectedIndex = 0 Or ComboBox1.Text = "Bemerkungen aus den Berichten" Or ComboBox1.Text = "Comments from the reports" Then Exit Sub

        If Sprache = "e" Then
            If MsgBoxResult.No = MsgBox("Category '" & ComboBox1.Text & "' delete?   ", vbQuestion + vbYesNo, "Delete Category") Then Exit Sub
        Else
            If MsgBoxResult.No = MsgBox("Kategorie '" & ComboBox1.Text & "' löschen?   ", vbQuestion + vbYesNo, "Kategorie löschen") Then Exit Sub
        End If
        rsTBAdo = dbOpenRsTBL(Cn, "tblTagebuchSetup", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        rsTBAdo.MoveFirst()
        ' Find searches forward from the first row. When nothing matches, the recordset is at EOF,
        ' and the handler closes and leaves.
        rsTBAdo.Find("TBStichwort = '" & Replace(ComboBox1.Text, "'", "''") & "' ")

        If rsTBAdo.EOF = False Then
            ' Only the setup row is deleted. Logbook entries keep their category text, and the
            ' category list is refreshed below.
            rsTBAdo.Delete()
            rsTBAdo.Close()
            rsTBAdo = Nothing
        Else
            rsTBAdo.Close()
            rsTBAdo = Nothing
            Exit Sub
        End If
        RBLogbuch_MouseUp(Nothing, Nothing)
    End Sub


End Class
