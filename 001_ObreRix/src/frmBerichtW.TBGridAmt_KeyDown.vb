' Saves a value typed into the in-place editors of the GridAmt grid to the tblAmt table, then
' moves to the next column. The handler is shared by the text box and the date picker. Arrow keys
' close the editor. Enter copies the editor text into the focused cell and reads the row's
' measurement number, type and date from columns 0–2. It then converts English labels to the
' German keys the table uses and writes the value to the field chosen by the column index. The
' record is looked up by year, measurement number and type, inserted if none matches and updated
' otherwise.
Imports System.Windows.Forms.DataVisualization
Imports System.Windows.Forms.DataVisualization.Charting


Partial Public Class frmBerichtW
    Inherits System.Windows.Forms.Form

    Private Sub TBGridAmt_KeyDown(sender As Object, e As KeyEventArgs) Handles tbGridAmt.KeyDown, dtpGridAmt.KeyDown
        Dim Zeit As String
        Dim Wert As String
        Dim Jahr As Integer
        Dim Zelle As Point
        Dim X As Integer
        Dim Y As Integer
        Dim FeldName As String
        Dim MessNr As String
        Dim Typ As String
        Dim Parameter As String
        Dim Datum As String
        Dim Ort As String

        ' X is the column and Y the row of the focused cell. Column 2 holds the date, 3–18 the
        ' measurement values and 19 the remarks. Rows 0 and 1 are read as location and parameter
        ' labels.
        Zelle = GridAmt.FocusCell
        X = Zelle.X
        Y = Zelle.Y

        Zeit = ""

        Wert = ""
        Parameter = ""

        ' Left and Right close the editor only when the text box is empty, so inside non-empty
        ' text the arrows still move the caret. Up and Down always close it.
        If (e.KeyCode = Keys.Right Or e.KeyCode = Keys.Left) And tbGridAmt.Text = "" Then
            GridAmt.EndEdit()
            GridAmt.ControlEditInfo.Control = Nothing
        End If

        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
            GridAmt.EndEdit()
            GridAmt.ControlEditInfo.Control = Nothing
        End If


        If e.KeyCode = Keys.Enter Then
            ' Stops the Enter key press from being passed on to the editor control after this
            ' handler.
            e.SuppressKeyPress = True

            ' Column 2 is edited with the date picker and every other column with the text box, so
            ' the text is taken from whichever editor belongs to the column.
            If X = 2 Then
                GridAmt.Cells(X, Y).Value = dtpGridAmt.Text
            Else
                GridAmt.Cells(X, Y).Value = tbGridAmt.Text
            End If

            Parameter = ""
            Datum = ""
            Wert = ""
            Ort = ""
            MessNr = ""

            ' The year comes from the up-down control, not from the grid, so the same grid row
            ' maps to a different record for each selected year.
            Jahr = udDTPWeitere.Value
            MessNr = GridAmt.Cells(0, Y).Value
            Typ = GridAmt.Cells(1, Y).Value
            ' Appending "" turns an empty (Nothing) cell into an empty string. Commas are then
            ' swapped for dots, so the date is stored in dotted form.
            Datum = GridAmt.Cells(2, Y).Value & ""
            Datum = Replace(Datum, ",", ".")
            Ort = GridAmt.Cells(X, 0).Value & ""
            Parameter = GridAmt.Cells(X, 1).Value
            Wert = GridAmt.Cells(X, Y).Value
            ' Measurement values (columns 3–18) are stored with a decimal comma, so "7.5" is saved
            ' as "7,5". The grid cell is rewritten with this form before saving.
            If X >= 3 And X <= 18 Then Wert = Replace(Wert, ".", ",")

            ' With the English interface the grid shows English labels, but the table keys are
            ' German. For example, row "Meas.3" with type "Self" is looked up as "Messung3" with
            ' type "Eigen". Labels not listed here pass through unchanged.
            If Sprache = "e" Then
                If MessNr = "Meas.1" Then
                    MessNr = "Messung1"
                ElseIf MessNr = "Meas.2" Then
                    MessNr = "Messung2"
                ElseIf MessNr = "Meas.3" Then
                    MessNr = "Messung3"
                ElseIf MessNr = "Meas.4" Then
                    MessNr = "Messung4"
                ElseIf MessNr = "Meas.5" Then
                    MessNr = "Messung5"
                ElseIf MessNr = "Meas.6" Then
                    MessNr = "Messung6"
                ElseIf MessNr = "Meas.7" Then
                    MessNr = "Messung7"
                ElseIf MessNr = "Meas.8" Then
                    MessNr = "Messung8"
                ElseIf MessNr = "Meas.9" Then
                    MessNr = "Messung9"
                ElseIf MessNr = "Meas.10" Then
                    MessNr = "Messung10"
                ElseIf MessNr = "Meas.11" Then
                    MessNr = "Messung11"
                ElseIf MessNr = "Meas.12" Then
                    MessNr = "Messung12"
                ElseIf MessNr = "Meas.13" Then
                    MessNr = "Messung13"
                ElseIf MessNr = "Meas.14" Then
                    MessNr = "Messung14"
                ElseIf MessNr = "Meas.15" Then
                    MessNr = "Messung15"
                ElseIf MessNr = "Meas.16" Then
                    MessNr = "Messung16"
                ElseIf MessNr = "Meas.17" Then
                    MessNr = "Messung17"
                ElseIf MessNr = "Meas.18" Then
                    MessNr = "Messung18"
                End If

                If Typ = "Auth." Then
                    Typ = "Amt"
                ElseIf Typ = "Certif." Then
                    Typ = "DIN"
                ElseIf Typ = "Self" Then
                    Typ = "Eigen"
                End If

                If Ort = "Influent" Then
                    Ort = "Zulauf"
                ElseIf Ort = "Effluent" Then
                    Ort = "Auslauf"
                End If

                If Parameter = "BOD5" Then
                    Parameter = "BSB5"
                ElseIf Parameter = "COD" Then
                    Parameter = "CSB"
                ElseIf Parameter = "Ninorg" Then
                    Parameter = "Nges"
                ElseIf Parameter = "Ntot_(TN)" Then
                    Parameter = "GesN"
                ElseIf Parameter = "Ptot" Then
                    Parameter = "Pges"
                End If
            End If

            ' Without a date nothing is written to the database. The cell keeps the entered text
            ' and focus still advances.
            If Datum = "" Then
            Else
                ' Longer date text, such as text with a trailing time part, is cut to its first 10
                ' characters.
                If Len(Datum) > 10 Then Datum = Microsoft.VisualBasic.Left(Datum, 10)
                ' Single quotes in the measurement number and type are doubled so they stay inside
                ' the SQL string literals. The recordset is opened with a dynamic cursor and
                ' optimistic locking on the client side so rows can be edited and added.
                rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM tblAmt WHERE AmtJahr = '" & Jahr & "' and AmtMessungNr = '" & Replace(MessNr, "'", "''") & "'  and AmtTyp = '" & Replace(Typ, "'", "''") & "'", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
                Try
                ' Puts the comma-converted value back into the cell before it is written, so the
                ' grid shows the stored form.
                GridAmt.Cells(X, Y).Value = Wert
                ' EOF right after opening means no record matched. A new one is added with the key
                ' fields, the date and the single value for this column.
                If rsDatenAdo.EOF Then
                    rsDatenAdo.AddNew()
                    rsDatenAdo.Fields("AmtJahr").Value = Jahr.ToString
                    rsDatenAdo.Fields("AmtMessungNr").Value = MessNr
                    rsDatenAdo.Fields("AmtTyp").Value = Typ
                    rsDatenAdo.Fields("AmtDatum").Value = Datum
                    ' Columns 3–10 map to the influent (Zul) fields and 11–18 to the effluent
                    ' (Abl) fields in the same parameter order, and column 19 maps to remarks. Any
                    ' other column, such as the date column 2, writes only the key fields and the
                    ' date.
                    If X = 3 Then
                        rsDatenAdo.Fields("AmtBSB5Zul").Value = Wert
                    ElseIf X = 4 Then
                        rsDatenAdo.Fields("AmtCSBZul").Value = Wert
                    ElseIf X = 5 Then
                        rsDatenAdo.Fields("AmtNH4NZul").Value = Wert
                    ElseIf X = 6 Then
                        rsDatenAdo.Fields("AmtNO3NZul").Value = Wert
                    ElseIf X = 7 Then
                        rsDatenAdo.Fields("AmtNO2NZul").Value = Wert
                    ElseIf X = 8 Then
                        rsDatenAdo.Fields("AmtgesNZul").Value = Wert
                    ElseIf X = 9 Then
                        rsDatenAdo.Fields("AmtPgesZul").Value = Wert
                    ElseIf X = 10 Then
                        rsDatenAdo.Fields("AmtTOCZul").Value = Wert
                    ElseIf X = 11 Then
                        rsDatenAdo.Fields("AmtBSB5Abl").Value = Wert
                    ElseIf X = 12 Then
                        rsDatenAdo.Fields("AmtCSBAbl").Value = Wert
                    ElseIf X = 13 Then
                        rsDatenAdo.Fields("AmtNH4NAbl").Value = Wert
                    ElseIf X = 14 Then
                        rsDatenAdo.Fields("AmtNO3NAbl").Value = Wert
                    ElseIf X = 15 Then
                        rsDatenAdo.Fields("AmtNO2NAbl").Value = Wert
                    ElseIf X = 16 Then
                        rsDatenAdo.Fields("AmtNgesAbl").Value = Wert
                    ElseIf X = 17 Then
                        rsDatenAdo.Fields("AmtPgesAbl").Value = Wert
                    ElseIf X = 18 Then
                        rsDatenAdo.Fields("AmtTOCAbl").Value = Wert
                    ElseIf X = 19 Then
                        rsDatenAdo.Fields("AmtBemerkungen").Value = Wert
                    End If
                    rsDatenAdo.Update()
                Else
                    ' For an existing record the key fields and the date are written again, so
                    ' editing the date cell of a row also changes the date of its stored record.
                    rsDatenAdo.Fields("AmtJahr").Value = Jahr.ToString
                    rsDatenAdo.Fields("AmtMessungNr").Value = MessNr.ToString
                    rsDatenAdo.Fields("AmtTyp").Value = Typ.ToString
                    rsDatenAdo.Fields("AmtDatum").Value = Datum.ToString
                    ' Same column-to-field mapping as in the insert branch. Both branches must be
                    ' kept in step when a column is added or moved.
                    If X = 3 Then
                        rsDatenAdo.Fields("AmtBSB5Zul").Value = Wert
                    ElseIf X = 4 Then
                        rsDatenAdo.Fields("AmtCSBZul").Value = Wert
                    ElseIf X = 5 Then
                        rsDatenAdo.Fields("AmtNH4NZul").Value = Wert
                    ElseIf X = 6 Then
                        rsDatenAdo.Fields("AmtNO3NZul").Value = Wert
                    ElseIf X = 7 Then
                        rsDatenAdo.Fields("AmtNO2NZul").Value = Wert
                    ElseIf X = 8 Then
                        rsDatenAdo.Fields("AmtgesNZul").Value = Wert
                    ElseIf X = 9 Then
                        rsDatenAdo.Fields("AmtPgesZul").Value = Wert
                    ElseIf X = 10 Then
                        rsDatenAdo.Fields("AmtTOCZul").Value = Wert
                    ElseIf X = 11 Then
                        rsDatenAdo.Fields("AmtBSB5Abl").Value = Wert
                    ElseIf X = 12 Then
                        rsDatenAdo.Fields("AmtCSBAbl").Value = Wert
                    ElseIf X = 13 Then
                        rsDatenAdo.Fields("AmtNH4NAbl").Value = Wert
                    ElseIf X = 14 Then
                        rsDatenAdo.Fields("AmtNO3NAbl").Value = Wert
                    ElseIf X = 15 Then
                        rsDatenAdo.Fields("AmtNO2NAbl").Value = Wert
                    ElseIf X = 16 Then
                        rsDatenAdo.Fields("AmtNgesAbl").Value = Wert
                    ElseIf X = 17 Then
                        rsDatenAdo.Fields("AmtPgesAbl").Value = Wert
                    ElseIf X = 18 Then
                        rsDatenAdo.Fields("AmtTOCAbl").Value = Wert
                    ElseIf X = 19 Then
                        rsDatenAdo.Fields("AmtBemerkungen").Value = Wert
                    End If
                    rsDatenAdo.Update()

                End If
                Finally
                ' If Update failed, the pending edit or added row is still open. It is cancelled
                ' here so the recordset can be closed while the error propagates.
                If rsDatenAdo.EditMode <> ADODB.EditModeEnum.adEditNone Then rsDatenAdo.CancelUpdate()
                rsDatenAdo.Close()

                ' rsDatenAdo is not local to this handler, so it is cleared so that no closed
                ' recordset is left in it.
                rsDatenAdo = Nothing
                End Try
            End If

            ' Moves focus one column to the right, e.g. from column 5 to 6, and leaves the row
            ' unchanged. On the last column focus stays where it is.
            If X < GridAmt.Cols.Count - 1 Then
                GridAmt.Cells(Zelle).Selected = False
                X = X + 1
                GridAmt.FocusCell = New Point(X, Y)
            End If
        End If

    End Sub


End Class
