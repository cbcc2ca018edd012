' Prints the change list from the report form's change grid as a paged table through the KHPE1
' print engine. The grid is first copied into a string array, and the plant name is read from the
' tblKA key/value table. Each pass of the page loop writes the title block, builds a new table
' with the grid's first row as header, and adds data rows until a height budget is used up. The
' row where a page stopped becomes the first row of the next page. The last page also gets the
' page number, a signature line and a footer before the preview is shown.
Option Strict Off
Option Explicit On

Imports ObreRix.modFunctionsPublic
Imports ObreRix.ModDBOpen
Imports ADODB
Imports ObreRix.GeneralTools
Imports ObreRix.modA
Imports Dorsatix
Imports Dorsatix.KHPE50


Partial Public Class frmPE
    Inherits System.Windows.Forms.Form


    Sub Aenderungen_Drucken()

        Dim gRowCount As Integer
        Dim gColCount As Integer
        Dim RowCountMax As Integer
        ' Werte's first index is the grid column (0 to 10) and its second is the grid row, so the
        ' loop variables named gRowCount and gColCount actually walk columns and rows
        ' respectively.
        Dim Werte(10, 5000) As String

        Dim LastPage As Integer
        Dim SumForPage As Long
        Dim CounterRowOK As Integer

        Dim AnlageName As String
        Dim NBNr As String

        Dim RandLinks As Integer
        Dim gTable As KHPE50.Tables.Table

        RowCountMax = frmBericht.GridAenderungen.Rows.Count - 1
        ' RowCountMax is the last grid row index; above 5000 it is clamped to 4995, so Werte's
        ' second dimension (0 to 5000) is not exceeded.
        If RowCountMax > 5000 Then RowCountMax = 4995

        SumForPage = 0 '- Anzahl Wert
        ' CounterRowOK is the first grid row to print on the current page; it starts at 1 because
        ' grid row 0 is used as the table header.
        CounterRowOK = 1
        LastPage = 0

        '* Alle Werte einlesen
        For gColCount = 0 To RowCountMax
            For gRowCount = 0 To 10
                ' Each cell value is converted with CStr and copied once, so the page loop below
                ' reads only Werte and never the grid cells.
                Werte(gRowCount, gColCount) = CStr(frmBericht.GridAenderungen.Cells(gRowCount, gColCount).Value)
            Next
        Next

        '* Konstanten
        rsKAAdo = dbOpenRsTBL(Cn, "tblKA", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        rsKAAdo.MoveFirst()
        ' Find searches forward from the current record, so MoveFirst before each lookup keeps it
        ' independent of record order; appending "" turns a DBNull value into an empty string.
        rsKAAdo.Find("Grunddaten = 'KläranlagenName' ")
        AnlageName = rsKAAdo.Fields("GdWerte").Value & ""
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'NBNr' ")
        NBNr = rsKAAdo.Fields("GdWerte").Value & ""
        rsKAAdo.Close()
        rsKAAdo = Nothing

        '- 150 rand links
        RandLinks = 150
        With KHPE1
            .C_FormShowInfo = False
            .C_FormShowMail = False
            .C_FormColor = System.Drawing.Color.LightGray
            .C_FormColor1 = System.Drawing.Color.Gray
            .C_FormZoom = 4

            Dim mmPerZeich As Integer

            ' The paper width minus 400 is split into 12 units; assigning to Integer rounds, e.g.
            ' PaperX_zmm 2100 gives 1700 / 12 ≈ 141.7, stored as 142.
            mmPerZeich = (.gPrinter.PaperX_zmm - 400) / 12

            While True

                ' The logo is placed in the top right corner, 10 units inside the right and top
                ' margins.
                If CBLogo.Checked = True Then .pPicture(PictureboxLOGO, .gPrinter.PaperX_zmm - .gPrinter.right_zmm - PictureboxLOGO.Width - 10, .gPrinter.top_zmm + 10, PictureboxLOGO.Width, PictureboxLOGO.Height)

                .sSetFontEasy("Arial", 12, 1, 0, 0)
                .pTextOut("Vorgenommene Änderungen im Monatsbericht", .gPrinter.PaperX_zmm / 2, 100, KHPE.gTO.cTO_CENTER)
                .sSetFontEasy("Arial", 12, 0, 0, 0)
                .pTextOut("Anlage: " & AnlageName, .gPrinter.PaperX_zmm / 2, 170, KHPE.gTO.cTO_CENTER)

                .sSetFontEasy("Arial", 10, 0, 0, 0)
                .pTextOut("Zeitraum: " & frmBericht.dtpAenderungen.Text, .gPrinter.PaperX_zmm / 2, 230, KHPE.gTO.cTO_CENTER)


                ' Every page gets a fresh table, and the previous page's table is disposed first.
                If gTable IsNot Nothing Then gTable.Dispose()
                gTable = New KHPE50.Tables.Table
                Dim gTableCell As KHPE50.Tables.TableCell
                Dim gTableRow As KHPE50.Tables.TableRow

                gTable.Width = .gPrinter.PaperSize
                gTable.Height = .gPrinter.PaperY_zmm / 2
                gTable.X = RandLinks
                gTable.Y = 330

                gTable.LinesColor(System.Drawing.Color.Black)

                '-- Überschrift Tabelle generieren
                gTableRow = New KHPE50.Tables.TableRow
                ' The header row is 2.8 times the height of the grid's first row.
                gTableRow.Height = CInt(frmBericht.GridAenderungen.Rows(0).Height * 2.8)
                gTableRow.Width = gTable.Width
                gTableRow.VCenter = True
                For gRowCount = 0 To 10
                    gTableCell = New KHPE50.Tables.TableCell

                    gTableCell.Backcolor = System.Drawing.Color.Gainsboro
                    gTableCell.Font.Bold = 255
                    gTableCell.Font.Size = 8
                    gTableCell.TextAligment = Tables.Table.gTableFormat.Center

                    ' The width multipliers add up to 12.6 units; columns 7 and 8 have no branch,
                    ' so they keep the cell's default width.
                    If gRowCount = 0 Then
                        gTableCell.TextAligment = Tables.Table.gTableFormat.Center
                        gTableCell.Width = mmPerZeich * 1.1
                    ElseIf gRowCount = 1 Then
                        gTableCell.TextAligment = Tables.Table.gTableFormat.Center
                        gTableCell.Width = mmPerZeich * 2.4
                    ElseIf gRowCount = 2 Or gRowCount = 3 Or gRowCount = 4 Then
                        gTableCell.TextAligment = Tables.Table.gTableFormat.Center
                        gTableCell.Width = mmPerZeich * 1
                    ElseIf gRowCount = 5 Then
                        gTableCell.TextAligment = Tables.Table.gTableFormat.Center
                        gTableCell.Width = mmPerZeich * 1.2
                        gTableCell.VCenter = False
                    ElseIf gRowCount = 6 Then
                        gTableCell.TextAligment = Tables.Table.gTableFormat.Center
                        gTableCell.Width = mmPerZeich * 1.3
                        gTableCell.VCenter = False
                    ElseIf gRowCount = 9 Then
                        gTableCell.TextAligment = Tables.Table.gTableFormat.Center
                        gTableCell.Width = mmPerZeich * 2.1
                        gTableCell.VCenter = False
                    ElseIf gRowCount = 10 Then
                        gTableCell.TextAligment = Tables.Table.gTableFormat.Center
                        gTableCell.Width = mmPerZeich * 1.5
                        gTableCell.VCenter = False
                    End If


                    ' Header texts come from grid row 0, the same for every page.
                    gTableCell.Text = Werte(gRowCount, 0)
                    gTableRow.Add(gTableCell, False)
                Next
                gTable.Add(gTableRow, False)

                ' Rows are added until the summed heights reach 2300; the row that overflows is
                ' counted but not added, and gColCount keeps its index. Example: grid rows 20 high
                ' give 70 each, 32 rows sum to 2240, the 33rd reaches 2310, so 32 rows fit on the
                ' page.
                For gColCount = CounterRowOK To RowCountMax
                    gTableRow = New KHPE50.Tables.TableRow
                    gTableRow.Width = gTable.Width
                    ' Data rows are 3.5 times their grid row height, taller than the header's
                    ' factor.
                    gTableRow.Height = CInt(frmBericht.GridAenderungen.Rows(gColCount).Height * 3.5)

                    '- SumOfPage erheben
                    SumForPage = SumForPage + gTableRow.Height

                    '- SumOfPage erreicht
                    If SumForPage >= 2300 Then Exit For

                    For gRowCount = 0 To 10

                        gTableCell = New KHPE50.Tables.TableCell
                        gTableCell.Font.Size = 8
                        gTableCell.VCenter = True

                        ' These widths repeat the header's, so data columns line up under their
                        ' titles; text columns are left-aligned and columns 2 to 4 centered.
                        If gRowCount = 0 Then
                            gTableCell.TextAligment = Tables.Table.gTableFormat.Left
                            gTableCell.Width = mmPerZeich * 1.1
                        ElseIf gRowCount = 1 Then
                            gTableCell.TextAligment = Tables.Table.gTableFormat.Left
                            gTableCell.Width = mmPerZeich * 2.4
                        ElseIf gRowCount = 2 Or gRowCount = 3 Or gRowCount = 4 Then
                            gTableCell.TextAligment = Tables.Table.gTableFormat.Center
                            gTableCell.Width = mmPerZeich * 1
                        ElseIf gRowCount = 5 Then
                            gTableCell.TextAligment = Tables.Table.gTableFormat.Left
                            gTableCell.Width = mmPerZeich * 1.2
                            gTableCell.VCenter = False
                        ElseIf gRowCount = 6 Then
                            gTableCell.TextAligment = Tables.Table.gTableFormat.Left
                            gTableCell.Width = mmPerZeich * 1.3
                            gTableCell.VCenter = False
                        ElseIf gRowCount = 9 Then
                            gTableCell.TextAligment = Tables.Table.gTableFormat.Left
                            gTableCell.Width = mmPerZeich * 2.1
                            gTableCell.VCenter = False
                        ElseIf gRowCount = 10 Then
                            gTableCell.TextAligment = Tables.Table.gTableFormat.Left
                            gTableCell.Width = mmPerZeich * 1.5
                            gTableCell.VCenter = False

                        End If

                        ' Cell text is taken from Werte at the current column and grid row.
                        gTableCell.Text = Werte(gRowCount, gColCount)
                        gTableRow.Add(gTableCell, False)
                    Next
                    gTable.Add(gTableRow, False)
                Next

                .pTableDraw(gTable)

                ' When the For loop ran to its end, gColCount is RowCountMax + 1, so every row has
                ' been placed and the last page is completed after the loop.
                If gColCount > RowCountMax Then Exit While

                SumForPage = 0
                ' The next page starts at the row that did not fit on this one.
                CounterRowOK = gColCount

                .pTableDraw(gTable)

                '- Seitenzahl
                LastPage = LastPage + 1
                .sSetFontEasy("Arial", 8, 0, 0, 0)
                ' The page number is right-aligned 200 units from the right paper edge, near the
                ' bottom.
                .pTextOut("Seite: " & LastPage, .gPrinter.PaperX_zmm - 200, .gPrinter.PaperY_zmm - 80, KHPE.gTO.cTO_right)
                '- Seitenzahl

                .C_EndPage()
                ' The next pass of the loop writes its title block onto this new blank page.
                .C_NewPage()
            End While

            '- Seitenzahl
            .sSetFontEasy("Arial", 8, 0, 0, 0)
            ' The last page's number is one more than the number of pages closed inside the loop.
            .pTextOut("Seite: " & LastPage + 1, .gPrinter.PaperX_zmm - 200, .gPrinter.PaperY_zmm - 80, KHPE.gTO.cTO_right)
            '- Seitenzahl

            '- Unterschrift-Bereich
            .sSetFontEasy("Arial", 9, 0, 0, 0)
            ' The signature line carries the current date formatted as dd.MM.yyyy.
            .pTextOut("Datum:  " & Format(Date.Now, "dd.MM.yyyy") & "    Unterschrift: _____________________________  ", 150, .gPrinter.PaperY_zmm - 180, KHPE.gTO.cTO_LEFT)

            '- Copyrightbereich
            .sSetFontEasy("Arial", 5, 0, 0, 0)
            .pTextOut("(C)Rentetix DALTETEC Betriebstagebuch NG", 150, .gPrinter.PaperY_zmm - 60, KHPE.gTO.cTO_LEFT)

            .C_EndPage()
            ' The print job is ended after the final page is closed and before the preview form is
            ' shown.
            .C_EndPrint()
            '* Report anzeigen
            .C_FormSetForeground()
            .C_FormShow()
            .C_FormSetForeground()
            ' The last page's table is disposed only after the preview has been shown.
            gTable.Dispose()

        End With

    End Sub


End Class
