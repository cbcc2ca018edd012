' Prints the single-parameter table shown on frmBerichtW as a multi-page report through KHPE1. The
' grid's cell texts are first copied into a string array, and the plant name is read from tblKA.
' Column widths are then scaled so the table spans the paper between equal side margins. A Do loop
' draws one page per pass: logo, title block, a header row taken from grid row 0, and as many data
' rows as fit a fixed height budget, remembering where the next page must resume. After the last
' page, a footer with date, signature line and page number is added and the print form is shown.
Imports Dorsatix.KHPE50
Imports Dorsatix.KHPE50.Tables
Imports ADODB

Partial Public Class frmPE
    Inherits System.Windows.Forms.Form


    Public Sub Einzelparameter_Drucken()

        ' Holds columns 0 to 5 and rows 0 to 35100 as text; the upper bound equals the largest row
        ' cap below, so the copy loop stays inside the array.
        Dim StrGridE(5, 35100) As String
        Dim dblFaktor As Double, grid1 As Integer, lColSum As Long, intRowsAnz As Integer
        Dim listColW, listRowH As New ArrayList
        Dim strParaE, strMW, strMMin, strMMax, strSMW, strAnzSMW As String
        Dim lAnlage As String, lNBNr As String, dblPapierX As Double

        Dim lRowSumText As Long, intPapierAnz As Integer

        Dim grid2 As Integer, intStartZeile As Integer, lStartTab As Integer
        Dim TB1 As Table


        '#####Anlagedaten
        strParaE = "R"
        strMMin = frmBerichtW.lbEPMinWert.Text
        strMW = frmBerichtW.lbEPMittelWert.Text
        strMMax = frmBerichtW.lbEPMaxWert.Text
        strSMW = frmBerichtW.lbEPSumWert.Text
        strAnzSMW = frmBerichtW.lbEPAnzWerte.Text
        ' This is the index of the last grid row, not the count; row 0 is the header, so data rows
        ' run from 1 to this value.
        intRowsAnz = frmBerichtW.GridEinzParameter.Rows.Count - 1
        '!!!!!!!Max Anzahl Zeilen!!!!!!
        If frmBerichtW.rbEinzParaTagesbericht.Checked = True Then
            ' A daily report allows 35100 as the last row index, any other selection 400; a grid
            ' whose last index is 999 prints only up to row 400 in the second case.
            If intRowsAnz > 35100 Then intRowsAnz = 35100
        Else
            If intRowsAnz > 400 Then intRowsAnz = 400
        End If

        lRowSumText = 0
        lColSum = 0
        intStartZeile = 1
        intPapierAnz = 0


        ' Copies the header and data rows, including intRowsAnz, so each page pass reads from
        ' StrGridE rather than from the live grid.
        For grid2 = 0 To intRowsAnz
            For grid1 = 0 To 5
                StrGridE(grid1, grid2) = frmBerichtW.GridEinzParameter.Cells(grid1, grid2).Value
            Next
        Next
        '################
        rsKAAdo = dbOpenRsTBL(Cn, "tblKA", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        ' Find searches forward from the current record, so the cursor returns to the first record
        ' before each search; appending an empty string turns the field value into a String.
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'KläranlagenName' ")
        lAnlage = rsKAAdo.Fields("GdWerte").Value & ""
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'NBNr' ")
        lNBNr = rsKAAdo.Fields("GdWerte").Value & ""
        rsKAAdo.Close()
        rsKAAdo = Nothing


        Const Textgrösse As Double = 8
        lStartTab = 200

        With KHPE1
            .C_FormShowInfo = False
            .C_FormShowMail = False
            .C_FormColor = Color.LightGray
            .C_FormColor1 = Color.Gray
            .C_FormZoom = 4

            ' Sums the on-screen widths of all grid columns and keeps each width; the listColW
            ' index matches the grid column index used when cells are sized.
            For grid1 = 0 To frmBerichtW.GridEinzParameter.Cols.Count - 1
                lColSum = lColSum + frmBerichtW.GridEinzParameter.Cols.Item(grid1).Width 'Spaltenbreite
                listColW.Add(frmBerichtW.GridEinzParameter.Cols.Item(grid1).Width) 'Spaltenbreite In Liste speichern
            Next
            ' listRowH(grid2) is the screen height of the same row that StrGridE(., grid2) holds.
            For grid2 = 0 To frmBerichtW.GridEinzParameter.Rows.Count - 1
                listRowH.Add(frmBerichtW.GridEinzParameter.Rows.Item(grid2).Height) 'Zeilenhöhe In Liste Speichern
            Next


            lStartTab = 200
            dblFaktor = 0
            dblPapierX = 0
            dblPapierX = .gPrinter.PaperX_zmm
            ' Scales screen widths to the printable width between two margins of lStartTab: with
            ' PaperX 2100 and widths summing to 850, the factor is (2100 - 400) / 850 = 2, so a
            ' 150-wide column prints 300 wide.
            dblFaktor = (dblPapierX - (2 * lStartTab)) / lColSum 'Errechnet Faktor Breite Tabelle
            ' Each pass prints one page; the loop exits only when the row loop reached the last
            ' row without hitting the height budget.
            Do
                If CBLogo.Checked = True Then
                    ' The logo is placed at the top right, 10 units inside the right margin and 10
                    ' below the top margin.
                    .pPicture(PictureboxLOGO, CInt(.gPrinter.PaperX_zmm - .gPrinter.right_zmm - PictureboxLOGO.Width - 10), .gPrinter.top_zmm + 10, PictureboxLOGO.Width, PictureboxLOGO.Height)
                End If

                .sSetFontEasy("Arial", 12, 1, 0, 0)

                ' English centres the title and plant lines; German left-aligns them and also
                ' prints the min, mean, max, sum and count labels in a column 700 units from the
                ' right edge.
                If Sprache = "e" Then 'e-English
                    .pTextOut("Single Parameter:  " & frmBerichtW.cbxParaAuswahl.Text, CInt(.gPrinter.PaperX_zmm / 2), 100, .gTO.cTO_CENTER)
                    .sSetFontEasy("Arial", 12, 0, 0, 0)
                    .pTextOut("Plant: " & lAnlage, CInt(.gPrinter.PaperX_zmm / 2), 170, .gTO.cTO_CENTER)
                    .sSetFontEasy("Arial", 8, 0, 0, 0)
                    .pTextOut(frmBerichtW.GroupBox19.Text, lStartTab, 255, .gTO.cTO_LEFT)
                Else
                    .pTextOut("Einzelparameter:  " & frmBerichtW.cbxParaAuswahl.Text, lStartTab, 100, .gTO.cTO_LEFT)
                    .sSetFontEasy("Arial", 12, 0, 0, 0)
                    .pTextOut("Anlage: " & lAnlage, lStartTab, 170, .gTO.cTO_LEFT)
                    .sSetFontEasy("Arial", 8, 1, 0, 0)
                    .pTextOut(frmBerichtW.GroupBox19.Text, lStartTab, 240, .gTO.cTO_LEFT)
                    .sSetFontEasy("Arial", 8, 0, 0, 0)
                    .pTextOut(strMMin, CInt(.gPrinter.PaperX_zmm - 700), 120, .gTO.cTO_LEFT)
                    .pTextOut(strMW, CInt(.gPrinter.PaperX_zmm - 700), 150, .gTO.cTO_LEFT)
                    .pTextOut(strMMax, CInt(.gPrinter.PaperX_zmm - 700), 180, .gTO.cTO_LEFT)
                    .pTextOut(strSMW, CInt(.gPrinter.PaperX_zmm - 700), 210, .gTO.cTO_LEFT)
                    .pTextOut(strAnzSMW, CInt(.gPrinter.PaperX_zmm - 700), 240, .gTO.cTO_LEFT)
                End If

                '######Tabelle 1#############
                TB1 = New Table
                TB1.Width = .gPrinter.PaperSize
                TB1.Height = CInt(.gPrinter.PaperY_zmm / 2)
                TB1.X = lStartTab
                TB1.Y = 300
                TB1.LinesColor(Color.Black)

                Dim row1 As New TableRow
                ' The header row is rebuilt on every pass from grid row 0, so each page starts
                ' with the column titles, printed 2.5 times the screen height of that row.
                row1.Height = CInt(frmBerichtW.GridEinzParameter.Rows(0).Height * 2.5) 'Kopfzeile
                row1.Width = TB1.Width
                row1.VCenter = True
                For grid1 = 0 To 5
                    Dim cell As New TableCell
                    cell.Backcolor = Color.Gainsboro
                    cell.Font.Bold = True
                    cell.Font.Size = CInt(Textgrösse)
                    cell.TextAligment = Table.gTableFormat.Center
                    If grid1 = 0 Then
                        cell.TextAligment = Table.gTableFormat.Center
                        cell.Width = dblFaktor * listColW(grid1)
                    ElseIf grid1 = 1 Then
                        cell.TextAligment = Table.gTableFormat.Center
                        ' strParaE is set to "R" above, so the else branch applies and column 1
                        ' keeps its scaled width; the same holds for the alignment choice of
                        ' column 2.
                        If strParaE = "0" Then
                            cell.Width = dblFaktor * listColW(grid1) * 2
                        Else
                            cell.Width = dblFaktor * listColW(grid1)
                        End If
                    ElseIf grid1 = 2 Then
                        If strParaE = "0" Then
                            cell.TextAligment = Table.gTableFormat.Left
                        Else
                            cell.TextAligment = Table.gTableFormat.Right
                        End If
                        cell.Width = dblFaktor * listColW(grid1)
                    ElseIf grid1 = 3 Then
                        cell.TextAligment = Table.gTableFormat.Center
                        cell.Width = dblFaktor * listColW(grid1)
                    ElseIf grid1 = 4 Then
                        cell.TextAligment = Table.gTableFormat.Right
                        cell.Width = dblFaktor * listColW(grid1)
                    ElseIf grid1 = 5 Then
                        cell.TextAligment = Table.gTableFormat.Left
                        cell.Width = dblFaktor * listColW(grid1)
                    End If
                    cell.Text = StrGridE(grid1, 0)
                    row1.Add(cell, False)
                Next
                TB1.Add(row1, False)

                ' Starts at the first row not yet printed; intStartZeile is 1 on the first page
                ' and moves forward after each page break.
                For grid2 = intStartZeile To intRowsAnz
                    row1 = New TableRow
                    ' The fixed 24 is overwritten just below by the scaled screen height.
                    row1.Height = 24
                    row1.Width = TB1.Width
                    row1.VCenter = False
                    If strParaE = "0" Then
                        row1.Height = listRowH.Item(grid2) * 3
                    Else
                        row1.Height = listRowH.Item(grid2) * 2.0
                    End If

                    lRowSumText = lRowSumText + row1.Height
                    ' The height budget per page is 2400. With rows 20 high on screen (40
                    ' printed), rows 1 to 59 reach 2360, and row 60 brings the sum to 2400. The
                    ' loop then exits with grid2 = 60 before that row is added, so it opens the
                    ' next page.
                    If lRowSumText >= 2400 Then Exit For

                    ' Data cells reuse the header widths so the columns line up; columns 4 and 5
                    ' print bold in blue.
                    For grid1 = 0 To 5
                        Dim cell As New TableCell
                        cell.Font.Size = CInt(Textgrösse)
                        cell.VCenter = False
                        cell.Font.Bold = False
                        cell.Font.Color = Color.Black
                        cell.TextAligment = Table.gTableFormat.Left
                        If grid1 = 0 Then
                            cell.TextAligment = Table.gTableFormat.Center
                            cell.Width = dblFaktor * listColW(grid1)
                        ElseIf grid1 = 1 Then
                            cell.TextAligment = Table.gTableFormat.Center
                            If strParaE = "0" Then
                                cell.Width = dblFaktor * listColW(grid1) * 2
                            Else
                                cell.Width = dblFaktor * listColW(grid1)
                            End If
                        ElseIf grid1 = 2 Then
                            If strParaE = "0" Then
                                cell.TextAligment = Table.gTableFormat.Left
                            Else
                                cell.TextAligment = Table.gTableFormat.Right
                            End If
                            cell.Width = dblFaktor * listColW(grid1)
                        ElseIf grid1 = 3 Then
                            cell.TextAligment = Table.gTableFormat.Left
                            cell.Width = dblFaktor * listColW(grid1)
                            cell.VCenter = False
                        ElseIf grid1 = 4 Then
                            cell.TextAligment = Table.gTableFormat.Right
                            cell.Font.Color = Color.Blue
                            cell.Font.Bold = True
                            cell.Width = dblFaktor * listColW(grid1)
                        ElseIf grid1 = 5 Then
                            cell.TextAligment = Table.gTableFormat.Left
                            cell.Font.Color = Color.Blue
                            cell.Font.Bold = True
                            cell.Width = dblFaktor * listColW(grid1)
                        End If
                        cell.Text = StrGridE(grid1, grid2)
                        row1.Add(cell, False)
                    Next
                    TB1.Add(row1, False)
                Next

                .pTableDraw(TB1)

                ' grid2 is at most intRowsAnz only when the height budget ended the row loop
                ' early; a completed For leaves it at intRowsAnz + 1, which ends the Do loop.
                If grid2 <= intRowsAnz Then
                    lRowSumText = 0
                    ' Resets the height sum and records the row left out, so the next pass resumes
                    ' there with a fresh budget.
                    intStartZeile = grid2

                    .pTableDraw(TB1)
                    ' Pages closed inside the loop are numbered 1, 2 and so on; the last page gets
                    ' intPapierAnz + 1 in the footer, so a three-page report prints 1, 2 and 3.
                    intPapierAnz += 1

                    .sSetFontEasy("Arial", 8, 0, 0, 0)
                    If Sprache = "e" Then 'e-English
                        .pTextOut("Page: " & intPapierAnz, CInt(.gPrinter.PaperX_zmm - 200), CInt(.gPrinter.PaperY_zmm - 90), .gTO.cTO_right)
                    Else
                        .pTextOut("Seite: " & intPapierAnz, CInt(.gPrinter.PaperX_zmm - 200), CInt(.gPrinter.PaperY_zmm - 90), .gTO.cTO_right)
                    End If

                    ' Closing and opening a page here lets the next pass draw the logo, titles and
                    ' header row onto a fresh sheet.
                    .C_EndPage()
                    .C_NewPage()
                Else
                    Exit Do
                End If
            Loop

            '######Fusszeile###########
            If Sprache = "e" Then 'e-English
                .sSetFontEasy("Arial", 8, 0, 0, 0)
                .pTextOut("Page: " & intPapierAnz + 1, CInt(.gPrinter.PaperX_zmm - 200), CInt(.gPrinter.PaperY_zmm - 90), .gTO.cTO_right)
                .sSetFontEasy("Arial", 9, 0, 0, 0)
                .pTextOut("Date:  " & Format(Date.Now, "dd.MM.yyyy") & "    signature: _____________________________  ", 150, CInt(.gPrinter.PaperY_zmm - 180), .gTO.cTO_LEFT)
                .sSetFontEasy("Arial", 5, 0, 0, 0)
                .pTextOut("(C)Rentetix DALTETEC Operating Log NG", 150, CInt(.gPrinter.PaperY_zmm - 60), .gTO.cTO_LEFT)
            Else
                .sSetFontEasy("Arial", 8, 0, 0, 0)
                .pTextOut("Seite: " & intPapierAnz + 1, CInt(.gPrinter.PaperX_zmm - 200), CInt(.gPrinter.PaperY_zmm - 80), .gTO.cTO_right)
                .sSetFontEasy("Arial", 9, 0, 0, 0)
                .pTextOut("Datum:  " & Format(Date.Now, "dd.MM.yyyy") & "    Unterschrift: _____________________________  ", 150, CInt(.gPrinter.PaperY_zmm - 180), .gTO.cTO_LEFT)
                .sSetFontEasy("Arial", 5, 0, 0, 0)
                .pTextOut("(C)Rentetix DALTETEC Betriebstagebuch NG", 150, CInt(.gPrinter.PaperY_zmm - 60), .gTO.cTO_LEFT)
            End If

            '##Drucken starten
            .C_EndPage()
            .C_EndPrint()
            .C_FormShow()
            .C_FormSetForeground()
            TB1.Dispose()
        End With
    End Sub
End Class
