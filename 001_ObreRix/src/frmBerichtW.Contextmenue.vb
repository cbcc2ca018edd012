' Handles clicks on the form's context menu and turns the grid now on screen into tab-separated
' clipboard text, a semicolon-separated CSV file or an XML file. The action that runs is the menu
' item that is selected when the click happens. The grid that is read is chosen by the string
' frmMain.DSF, so the same actions repeat once for each known grid. Every branch reads cells
' through Cells(column, row) and builds its output by string concatenation. The file dialogs share
' a start folder taken from frmMain's archive settings, with an INI value as fallback.
Imports ObreRix.Daten
Imports ObreRix.INI
Imports System.Math
Imports ObreRix.Tools
Imports System.Text

Imports System.Windows.Forms.DataVisualization.Charting

Imports System.IO
Imports dalneVia

Partial Public Class frmBerichtW
    Inherits System.Windows.Forms.Form

#Region " Contextmenü "

    ''' <summary>
    ''' The handler reacts to a click anywhere on the strip and finds the chosen command by testing
    ''' each named item's Selected state in turn; the first selected item wins, and if none is
    ''' selected only the path lookup runs. Each branch hides the strip itself before doing its
    ''' work.
    ''' </summary>
    Private Sub ContextMenuStrip1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenuStrip1.Click

        ' The DataSet and its single table "MB_Export" are created fresh on every click, but only
        ' the XML export branch fills them and writes them out.
        Dim ds As New DataSet
        Dim dt As DataTable = ds.Tables.Add("MB_Export")
        Dim Platz As String

        Dim Pfad As String
        Dim RowLast As Integer
        Dim ColLast As Integer
        Dim RowFirst As Integer
        Dim ColFirst As Integer
        Dim CellBack As GridCell
        Dim RowBack As Integer
        Dim ColBack As Integer
        Dim dr As DataRow

        ' Platz is appended to Pfad to form the starting folder of both save dialogs.
        Platz = frmMain.ArchivAnlagenName
        Pfad = frmMain.ArchivPfad

        ' When frmMain has no archive path, the "ArchivPfad" key of the "My.Settings" section in
        ' INIDatei is read through iniR and the result is taken from the shared buffer sb; if that
        ' is empty too, Pfad stays empty and the dialogs start in the application directory.
        If Pfad = "" Then
            iniR("My.Settings", "ArchivPfad", "", sb, sb.Capacity, INIDatei)
            Pfad = sb.ToString
        End If


        ' Copies the whole visible grid as tab-separated text with a carriage return after each
        ' row's last cell, so it can be pasted into a spreadsheet.
        If ContextMenuStrip1.Items("MBkopieren").Selected = True Then
            ContextMenuStrip1.Visible = False

            'Daten in Zwischenablage kopieren######################################
            Clipboard.Clear()

            ' The clipboard was cleared just above, so a grid that yields an empty string leaves
            ' the clipboard empty instead of holding its old contents.
            Dim MBKopieren As String = ""
            Dim MBKopieren1 As String = ""
            Dim MBKopieren2 As String = ""
            Dim MBKopieren3 As String = ""
            Dim MBKopieren4 As String = ""

            ' Sets the shared BtnFlag whenever any of the three flags equals 1, before any grid is
            ' read and whichever grid is shown.
            If JB365Flag = 1 Or JBAuswertungFlag = 1 Or TBAuswertungFlag = 1 Then
                BtnFlag = "Monat"
            End If

            ' Each DSF value selects one grid; "Weitere_Amt" and "Weitere_AmtMessungen" both read
            ' GridAmt, and "AbGEK" and "AbGEK2" both read GridAbGEK. A value that matches no
            ' branch copies nothing.
            If frmMain.DSF = "Weitere_Messprogramm" Then 'Messprogramm 3

                ' Row 0 is skipped here, as it is for GridAmt, GridEKVO, GridWeitere and GridFW,
                ' so only rows from index 1 reach the clipboard; GridEinzParameter and GridAbGEK
                ' start at row 0 instead.
                For k = 1 To GridAmt3.Rows.Count - 1

                    For c = 0 To GridAmt3.Cols.Count - 1

                        ' The last column gets Chr(13) instead of Chr(9). Example: a row holding
                        ' 5, 7 and 9 in a three-column grid becomes "5" Tab "7" Tab "9" CR.
                        If c < GridAmt3.Cols.Count - 1 Then
                            MBKopieren3 = MBKopieren3 & GridAmt3.Cells(c, k).Value & Chr(9)
                        Else
                            MBKopieren3 = MBKopieren3 & GridAmt3.Cells(c, k).Value & Chr(13)
                        End If

                    Next

                Next

                If MBKopieren3 <> "" Then Clipboard.SetText(MBKopieren3)

            ElseIf frmMain.DSF = "Weitere_AmtMessungen" Then

                For k = 1 To GridAmt.Rows.Count - 1

                    For c = 0 To GridAmt.Cols.Count - 1

                        If c < GridAmt.Cols.Count - 1 Then
                            MBKopieren = MBKopieren & GridAmt.Cells(c, k).Value & Chr(9)
                        Else
                            MBKopieren = MBKopieren & GridAmt.Cells(c, k).Value & Chr(13)
                        End If

                    Next

                Next

                If MBKopieren <> "" Then Clipboard.SetText(MBKopieren)

            ElseIf frmMain.DSF = "EKVO" Then

                For k = 1 To GridEKVO.Rows.Count - 1

                    For c = 0 To GridEKVO.Cols.Count - 1

                        If c < GridEKVO.Cols.Count - 1 Then
                            MBKopieren = MBKopieren & GridEKVO.Cells(c, k).Value & Chr(9)
                        Else
                            MBKopieren = MBKopieren & GridEKVO.Cells(c, k).Value & Chr(13)
                        End If

                    Next

                Next

                If MBKopieren <> "" Then Clipboard.SetText(MBKopieren)

            ElseIf frmMain.DSF = "Weitere_EinzelParameter" Then

                ' This grid is read from row 0, and only its columns 0 to 3 are used whatever its
                ' column count.
                For k = 0 To GridEinzParameter.Rows.Count - 1

                    For c = 0 To 3

                        If c < 3 Then
                            MBKopieren2 = MBKopieren2 & GridEinzParameter.Cells(c, k).Value & Chr(9)
                        Else
                            MBKopieren2 = MBKopieren2 & GridEinzParameter.Cells(c, k).Value & Chr(13)
                        End If

                    Next

                Next

                If MBKopieren2 <> "" Then Clipboard.SetText(MBKopieren2)


            ElseIf frmMain.DSF = "Weitere_Amt" Then

                For k = 1 To GridAmt.Rows.Count - 1

                    For c = 0 To GridAmt.Cols.Count - 1

                        If c < GridAmt.Cols.Count - 1 Then
                            MBKopieren = MBKopieren & GridAmt.Cells(c, k).Value & Chr(9)
                        Else
                            MBKopieren = MBKopieren & GridAmt.Cells(c, k).Value & Chr(13)
                        End If

                    Next

                Next

                If MBKopieren <> "" Then Clipboard.SetText(MBKopieren)


            ElseIf frmMain.DSF = "Weitere_FWGM" Then

                For k = 1 To GridWeitere.Rows.Count - 1

                    For c = 0 To GridWeitere.Cols.Count - 1

                        If c < GridWeitere.Cols.Count - 1 Then
                            MBKopieren = MBKopieren & GridWeitere.Cells(c, k).Value & Chr(9)
                        Else
                            MBKopieren = MBKopieren & GridWeitere.Cells(c, k).Value & Chr(13)
                        End If

                    Next

                Next

                If MBKopieren <> "" Then Clipboard.SetText(MBKopieren)

            ElseIf frmMain.DSF = "Weitere_FW" Then

                For k = 1 To GridFW.Rows.Count - 1

                    For c = 0 To GridFW.Cols.Count - 1

                        If c < GridFW.Cols.Count - 1 Then
                            MBKopieren = MBKopieren & GridFW.Cells(c, k).Value & Chr(9)
                        Else
                            MBKopieren = MBKopieren & GridFW.Cells(c, k).Value & Chr(13)
                        End If

                    Next

                Next

                If MBKopieren <> "" Then Clipboard.SetText(MBKopieren)

            ElseIf frmMain.DSF = "AbGEK" Then

                ' GridAbGEK is copied from row 0; the "AbGEK" and "AbGEK2" values are handled only
                ' by this whole-grid copy, not by the selection copy or the file exports.
                For k = 0 To GridAbGEK.Rows.Count - 1

                    For c = 0 To GridAbGEK.Cols.Count - 1

                        If c < GridAbGEK.Cols.Count - 1 Then
                            MBKopieren = MBKopieren & GridAbGEK.Cells(c, k).Value & Chr(9)
                        Else
                            MBKopieren = MBKopieren & GridAbGEK.Cells(c, k).Value & Chr(13)
                        End If

                    Next

                Next

                If MBKopieren <> "" Then Clipboard.SetText(MBKopieren)

            ElseIf frmMain.DSF = "AbGEK2" Then

                For k = 0 To GridAbGEK.Rows.Count - 1

                    For c = 0 To GridAbGEK.Cols.Count - 1

                        If c < GridAbGEK.Cols.Count - 1 Then
                            MBKopieren = MBKopieren & GridAbGEK.Cells(c, k).Value & Chr(9)
                        Else
                            MBKopieren = MBKopieren & GridAbGEK.Cells(c, k).Value & Chr(13)
                        End If

                    Next

                Next

                If MBKopieren <> "" Then Clipboard.SetText(MBKopieren)
            End If


        ElseIf ContextMenuStrip1.Items("MBAuswahlKopieren").Selected = True Then

            ' Copies only the selected cells, and only for the EKVO, Weitere_FWGM and Weitere_FW
            ' grids; any other DSF value leaves the clipboard empty after the clear below.
            ContextMenuStrip1.Visible = False

            Dim MBKopieren As String = ""
            Dim MBKopieren1 As String = ""
            ' Zaehler1 holds the row index of the previously appended cell; the first cell
            ' overwrites its starting value before any comparison uses it.
            Dim Zaehler1 As Integer = 1000

            If JB365Flag = 1 Or JBAuswertungFlag = 1 Or TBAuswertungFlag = 1 Then
                BtnFlag = "Monat"
            End If

            Clipboard.Clear()

            If frmMain.DSF = "EKVO" Then


                ' The guard requires at least three selected cells: with two cells, Count - 1 is
                ' 1, which is below 2, so the handler exits. The clipboard was already cleared
                ' above, so such an exit leaves it empty.
                If GridEKVO.Selection.Cells.Count - 1 < 2 Then Exit Sub 'Anzahl gewählte Zellen, first bei Spaltenbreite Autosize
                ' Cells are appended in the order the selection returns them. The separator
                ' depends only on whether a cell's row differs from the previous cell's row, so
                ' the text forms a table only when the cells arrive grouped row by row.
                For i = 0 To GridEKVO.Selection.Cells.Count - 1

                    'Ermittlung der Spalten und Reihen des Auswahlbereichs
                    CellBack = GridEKVO.Selection.Cells(i)
                    ' RowBack and ColBack are the selected cell's row and column indices, read
                    ' back through its Row and Column objects.
                    RowBack = CellBack.Row.Row
                    ColBack = CellBack.Column.Column

                    ' The first value is written without a separator. Example: cells at (row 2,
                    ' col 1), (2, 2) and (3, 1) holding a, b and c yield "a" Tab "b" CR "c".
                    ' Because the test checks for empty text, a first cell with an empty value
                    ' makes the next cell count as first too.
                    If MBKopieren = "" Then
                        MBKopieren = MBKopieren & GridEKVO.Cells(ColBack, RowBack).Value

                        Zaehler1 = RowBack
                    Else
                        ' Entscheidung, nächste Spalte oder nächste Reihe
                        If RowBack <> Zaehler1 Then
                            MBKopieren = MBKopieren & Chr(13) & GridEKVO.Cells(ColBack, RowBack).Value
                            Zaehler1 = RowBack
                        Else
                            MBKopieren = MBKopieren & Chr(9) & GridEKVO.Cells(ColBack, RowBack).Value
                            Zaehler1 = RowBack
                        End If
                    End If

                Next

            ElseIf frmMain.DSF = "Weitere_FWGM" Then

                ' Same three-cell minimum and row-change logic as for GridEKVO.
                If GridWeitere.Selection.Cells.Count - 1 < 2 Then Exit Sub

                For i = 0 To GridWeitere.Selection.Cells.Count - 1

                    CellBack = GridWeitere.Selection.Cells(i)
                    RowBack = CellBack.Row.Row
                    ColBack = CellBack.Column.Column

                    If MBKopieren = "" Then
                        MBKopieren = MBKopieren & GridWeitere.Cells(ColBack, RowBack).Value

                        Zaehler1 = RowBack
                    Else
                        If RowBack <> Zaehler1 Then
                            MBKopieren = MBKopieren & Chr(13) & GridWeitere.Cells(ColBack, RowBack).Value
                            Zaehler1 = RowBack
                        Else
                            MBKopieren = MBKopieren & Chr(9) & GridWeitere.Cells(ColBack, RowBack).Value
                            Zaehler1 = RowBack
                        End If
                    End If

                Next

            ElseIf frmMain.DSF = "Weitere_FW" Then

                ' Same three-cell minimum and row-change logic as for GridEKVO.
                If GridFW.Selection.Cells.Count - 1 < 2 Then Exit Sub

                For i = 0 To GridFW.Selection.Cells.Count - 1

                    CellBack = GridFW.Selection.Cells(i)
                    RowBack = CellBack.Row.Row
                    ColBack = CellBack.Column.Column

                    If MBKopieren = "" Then
                        MBKopieren = MBKopieren & GridFW.Cells(ColBack, RowBack).Value
                        Zaehler1 = RowBack
                    Else
                        If RowBack <> Zaehler1 Then
                            MBKopieren = MBKopieren & Chr(13) & GridFW.Cells(ColBack, RowBack).Value
                            Zaehler1 = RowBack
                        Else
                            MBKopieren = MBKopieren & Chr(9) & GridFW.Cells(ColBack, RowBack).Value
                            Zaehler1 = RowBack
                        End If
                    End If

                Next

            End If

            ' Text goes onto the clipboard only when it is not empty.
            If MBKopieren <> "" Then Clipboard.SetText(MBKopieren)


        ElseIf ContextMenuStrip1.Items("ExportXML").Selected = True Then 'Export der ganzen Tabelle#########################
            ' Copies the whole grid, including row 0, into the DataSet table with one string
            ' column per grid column, then writes the DataSet to an XML file the user picks.
            ContextMenuStrip1.Visible = False

            ' erstellt Tabellen in Dataset
            If frmMain.DSF = "EKVO" Then

                ' erstellt Spalten der Tabellen in Dataset
                For c = 0 To GridEKVO.Cols.Count - 1
                    ' The integer index is converted to text for the column name, so the columns
                    ' are named "0", "1" and so on, in grid order.
                    dt.Columns.Add(c, GetType(String))
                Next

                ' erstellt Zeilen in Tabelle
                For k = 0 To GridEKVO.Rows.Count - 1
                    ' Each grid row becomes one DataRow, which is filled cell by cell before it is
                    ' added to the table.
                    dr = dt.NewRow
                    ' Schreibt jede Zelle in Tabelle
                    For c = 0 To GridEKVO.Cols.Count - 1
                        dr(c) = GridEKVO.Cells(c, k).Value
                    Next
                    dt.Rows.Add(dr)
                Next

            ElseIf frmMain.DSF = "Weitere_AmtMessungen" Then

                ' erstellt Spalten der Tabellen in Dataset
                For c = 0 To GridAmt.Cols.Count - 1
                    dt.Columns.Add(c, GetType(String))
                Next
                ' erstellt Zeilen in Tabelle
                For k = 0 To GridAmt.Rows.Count - 1
                    dr = dt.NewRow
                    ' Schreibt jede Zelle in Tabelle
                    For c = 0 To GridAmt.Cols.Count - 1
                        dr(c) = GridAmt.Cells(c, k).Value
                    Next
                    dt.Rows.Add(dr)
                Next
            ElseIf frmMain.DSF = "Weitere_Amt" Then
                ' erstellt Spalten der Tabellen in Dataset
                For c = 0 To GridAmt.Cols.Count - 1
                    dt.Columns.Add(c, GetType(String))
                Next

                ' erstellt Zeilen in Tabelle
                For k = 0 To GridAmt.Rows.Count - 1
                    dr = dt.NewRow
                    ' Schreibt jede Zelle in Tabelle
                    For c = 0 To GridAmt.Cols.Count - 1
                        dr(c) = GridAmt.Cells(c, k).Value
                    Next
                    dt.Rows.Add(dr)
                Next

            ElseIf frmMain.DSF = "Weitere_EinzelParameter" Then
                ' erstellt Spalten der Tabellen in Dataset
                For c = 0 To 3
                    ' As in the clipboard copy, only the first four columns of GridEinzParameter
                    ' are exported.
                    dt.Columns.Add(c, GetType(String))
                Next
                ' erstellt Zeilen in Tabelle
                For k = 0 To GridEinzParameter.Rows.Count - 1
                    dr = dt.NewRow
                    ' Schreibt jede Zelle in Tabelle
                    For c = 0 To 3
                        dr(c) = GridEinzParameter.Cells(c, k).Value
                    Next
                    dt.Rows.Add(dr)
                Next

            ElseIf frmMain.DSF = "Weitere_Messprogramm" Then
                ' erstellt Spalten der Tabellen in Dataset
                For c = 0 To GridAmt3.Cols.Count - 1
                    dt.Columns.Add(c, GetType(String))
                Next
                ' erstellt Zeilen in Tabelle
                For k = 0 To GridAmt3.Rows.Count - 1
                    dr = dt.NewRow
                    ' Schreibt jede Zelle in Tabelle
                    For c = 0 To GridAmt3.Cols.Count - 1
                        dr(c) = GridAmt3.Cells(c, k).Value
                    Next
                    dt.Rows.Add(dr)
                Next
            ElseIf frmMain.DSF = "Weitere_FWGM" Then
                ' erstellt Spalten der Tabellen in Dataset
                For c = 0 To GridWeitere.Cols.Count - 1
                    dt.Columns.Add(c, GetType(String))
                Next
                ' erstellt Zeilen in Tabelle
                For k = 0 To GridWeitere.Rows.Count - 1
                    dr = dt.NewRow
                    ' Schreibt jede Zelle in Tabelle
                    For c = 0 To GridWeitere.Cols.Count - 1
                        dr(c) = GridWeitere.Cells(c, k).Value
                    Next
                    dt.Rows.Add(dr)
                Next
            ElseIf frmMain.DSF = "Weitere_FW" Then
                ' erstellt Spalten der Tabellen in Dataset
                For c = 0 To GridFW.Cols.Count - 1
                    dt.Columns.Add(c, GetType(String))
                Next
                ' erstellt Zeilen in Tabelle
                For k = 0 To GridFW.Rows.Count - 1
                    dr = dt.NewRow
                    ' Schreibt jede Zelle in Tabelle
                    For c = 0 To GridFW.Cols.Count - 1
                        dr(c) = GridFW.Cells(c, k).Value
                    Next
                    dt.Rows.Add(dr)
                Next
            End If

            ' sFilename stays empty when the dialog is cancelled, and the check after the dialog
            ' uses that to stop the export.
            Dim sFilename As String = ""

            With SaveFileDialog1
                .Filter = "Export (XML-Datei)|*.xml"
                .FilterIndex = 1
                ' Pfad and Platz are joined without adding a separator, so the folder resolves as
                ' intended only when Pfad ends with one.
                If Pfad = "" Then
                    .InitialDirectory = My.Application.Info.DirectoryPath
                Else
                    .InitialDirectory = Pfad & Platz
                End If
                .Title = "Export als XML - Datei"
                If .ShowDialog() = DialogResult.OK Then
                    sFilename = .FileName
                End If
            End With

            ' When DSF matched no grid, the table has no columns or rows, yet the dialog is still
            ' shown and an XML file without data rows is written.
            If sFilename = "" Then Exit Sub

            ' WriteXml with only a file name writes the table's data without an inline schema.
            ds.WriteXml(sFilename)

        ElseIf ContextMenuStrip1.Items("ExportCSV").Selected = True Then 'CSV Export #############################################

            ' Writes each grid row, including row 0, as one line of semicolon-terminated values.
            ' The file is chosen first, so cancelling creates no file.
            ContextMenuStrip1.Visible = False

            Dim sFilename As String = ""

            With SaveFileDialog1
                .Filter = "Export (CSV-Datei)|*.csv"
                .FilterIndex = 1
                If Pfad = "" Then
                    .InitialDirectory = My.Application.Info.DirectoryPath
                Else
                    .InitialDirectory = Pfad & Platz
                End If
                .Title = "Export als CSV - Datei"
                If .ShowDialog() = DialogResult.OK Then
                    sFilename = .FileName
                End If
            End With

            If sFilename = "" Then Exit Sub
            ' The writer overwrites any existing file because append is False. Encoding.UTF8 makes
            ' StreamWriter put a byte order mark at the start of the file.
            Using objWriter As New System.IO.StreamWriter(sFilename, False, System.Text.Encoding.UTF8)

            Dim MBKopieren As String = ""
            Dim MBKopieren1 As String = ""
            Dim MBKopieren2 As String = ""
            Dim MBKopieren3 As String = ""
            Dim MBKopieren4 As String = ""

            ' BtnFlag is set only after a file name has been chosen, so cancelling the CSV dialog
            ' leaves it unchanged, unlike in the two clipboard actions.
            If JB365Flag = 1 Or JBAuswertungFlag = 1 Or TBAuswertungFlag = 1 Then
                BtnFlag = "Monat"
            End If

            If frmMain.DSF = "Weitere_Messprogramm" Then 'Messprogramm 3

                ' The DSF checks match the XML export, so "AbGEK" and "AbGEK2" produce an empty
                ' file here.
                For k = 0 To GridAmt3.Rows.Count - 1

                    For c = 0 To GridAmt3.Cols.Count - 1
                        ' Every value, including the last one in the row, is followed by ";", so a
                        ' row holding 5, 7 and 9 is written as "5;7;9;". Values are written
                        ' without quoting or escaping.
                        MBKopieren3 = MBKopieren3 & GridAmt3.Cells(c, k).Value & ";"
                    Next
                    objWriter.WriteLine(MBKopieren3)
                    ' The line buffer is reset after each row so that rows do not pile up in later
                    ' lines.
                    MBKopieren3 = ""

                Next


            ElseIf frmMain.DSF = "EKVO" Then
                For k = 0 To GridEKVO.Rows.Count - 1

                    For c = 0 To GridEKVO.Cols.Count - 1
                        MBKopieren = MBKopieren & GridEKVO.Cells(c, k).Value & ";"
                    Next
                    objWriter.WriteLine(MBKopieren)
                    MBKopieren = ""

                Next


            ElseIf frmMain.DSF = "Weitere_Amt" Then

                For k = 0 To GridAmt.Rows.Count - 1

                    For c = 0 To GridAmt.Cols.Count - 1
                        MBKopieren = MBKopieren & GridAmt.Cells(c, k).Value & ";"
                    Next
                    objWriter.WriteLine(MBKopieren)
                    MBKopieren = ""

                Next

            ElseIf frmMain.DSF = "Weitere_AmtMessungen" Then

                For k = 0 To GridAmt.Rows.Count - 1

                    For c = 0 To GridAmt.Cols.Count - 1
                        MBKopieren = MBKopieren & GridAmt.Cells(c, k).Value & ";"
                    Next
                    objWriter.WriteLine(MBKopieren)
                    MBKopieren = ""

                Next

            ElseIf frmMain.DSF = "Weitere_EinzelParameter" Then

                For k = 0 To GridEinzParameter.Rows.Count - 1

                    ' Only columns 0 to 3 are written for GridEinzParameter, as in the other
                    ' actions.
                    For c = 0 To 3
                        MBKopieren2 = MBKopieren2 & GridEinzParameter.Cells(c, k).Value & ";"
                    Next
                    objWriter.WriteLine(MBKopieren2)
                    MBKopieren2 = ""

                Next


            ElseIf frmMain.DSF = "Weitere_FWGM" Then

                For k = 0 To GridWeitere.Rows.Count - 1

                    For c = 0 To GridWeitere.Cols.Count - 1
                        MBKopieren = MBKopieren & GridWeitere.Cells(c, k).Value & ";"
                    Next
                    objWriter.WriteLine(MBKopieren)
                    MBKopieren = ""

                Next

            ElseIf frmMain.DSF = "Weitere_FW" Then

                For k = 0 To GridFW.Rows.Count - 1

                    For c = 0 To GridFW.Cols.Count - 1
                        MBKopieren = MBKopieren & GridFW.Cells(c, k).Value & ";"
                    Next
                    objWriter.WriteLine(MBKopieren)
                    MBKopieren = ""

                Next
            End If

            objWriter.Close()
            End Using

        End If

    End Sub

#End Region

End Class
