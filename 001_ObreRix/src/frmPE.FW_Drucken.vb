' Builds and previews a one-page extraneous-water report for the year chosen on frmBerichtW. Four
' plant master values are read from tblKA, and then everything is drawn through KHPE1 in order:
' the title and header line, a table copied from GridFW, the caption and chart screenshots, and
' the signature footer. Drawing positions depend on gCurrentY_Table and gCurrentY_Last_Text, so
' the order of the drawing calls matters. Charts are screenshotted one at a time into
' frmBericht.PictureBox3, because pPicture takes a PictureBox. frmBerichtW must already be filled,
' with GridFW holding at least 11 rows and 14 columns.
#Region "IMPORTS"
Imports Dorsatix
Imports Dorsatix.KHPE50
#End Region

Partial Public Class frmPE
    Inherits System.Windows.Forms.Form

#Region "Fremdwasserbericht"
    Sub FW_Drucken()

        Dim i As Integer, j As Integer

        Dim KlaeranlagenName As String
        Dim Kreis As String
        Dim Ausbau As String
        Dim Reale As String

        Dim d As Long
        Dim PaperXMM As Long
        Dim PaperYMM As Long
        Dim rTableCell As KHPE50.Tables.TableCell
        Dim rTableRow As KHPE50.Tables.TableRow
        Dim rTable As KHPE50.Tables.Table
        Dim TmpBild As System.Drawing.Bitmap
        ' The bar grows by 20 only while it is below 80, so it ends at 99 at most. DoEvents
        ' repaints it before the database work starts.
        If Me.ToolStripProgressBar1.Value < 80 Then
            ToolStripProgressBar1.Value += 20
        End If
        My.Application.DoEvents()


        ' Each lookup calls MoveFirst before Find because Find searches forward from the current
        ' record. Without it, a key stored before the previous match would not be found. Appending
        ' an empty string turns a DBNull value into text.
        rsKAAdo = dbOpenRsTBL(Cn, "tblKA", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        With rsKAAdo
            .MoveFirst()
            .Find("Grunddaten = 'KläranlagenName' ")
            KlaeranlagenName = .Fields("GdWerte").Value & ""

            .MoveFirst()
            .Find("Grunddaten = 'KFZ_Landkreis' ")
            Kreis = .Fields("GdWerte").Value & ""

            .MoveFirst()
            .Find("Grunddaten = 'AusbauEW' ")
            Ausbau = .Fields("GdWerte").Value & ""

            .MoveFirst()
            .Find("Grunddaten = 'RealeEW' ")
            Reale = .Fields("GdWerte").Value & ""

            .Close()
        End With
        ' The recordset is closed and released before printing, so no cursor stays open while the
        ' report is built.
        rsKAAdo = Nothing

        With Me.KHPE1
            .C_FormShowInfo = False
            .C_FormShowMail = False
            .C_FormColor = Color.LightGray 'Hintergundfarbe
            .C_FormColor1 = Color.Gray 'Zweite Hintergundfarbe
            .C_FormZoom = 4

            'Schriftart
            .sSetFontEasy("Arial", 14, 1, False, False)
            ' Sprache = "e" selects the English texts and any other value selects German. The same
            ' check is repeated for the header line and the footer.
            If Sprache = "e" Then
                .pTextOut("Extraneous water - Identification and Evaluation for the year " & frmBerichtW.udDTPWeitere.Value, .gPrinter.PaperX_zmm / 2, 100, KHPE.gTO.cTO_CENTER)
            Else
                .pTextOut("Fremdwasser - Ermittlung und Bewertung für das Jahr " & frmBerichtW.udDTPWeitere.Value, .gPrinter.PaperX_zmm / 2, 100, KHPE.gTO.cTO_CENTER)
            End If

            If CBLogo.Checked = True Then
                ' The logo is right-aligned: x is the paper width minus the right margin, minus
                ' the logo width, minus 10. It sits 10 units below the top margin.
                .pPicture(PictureboxLOGO, CInt(.gPrinter.PaperX_zmm - .gPrinter.right_zmm - PictureboxLOGO.Width - 10), CInt(.gPrinter.top_zmm + 10), CInt(PictureboxLOGO.Width), CInt(PictureboxLOGO.Height))
            End If

            .sSetFontEasy("Arial", 10, 1, False, False)
            If Sprache = "e" Then
                .pTextOut("Plant: " & KlaeranlagenName & "          County: " & Kreis & "            Plant capacity: " & Ausbau & "         Connected inhabitants: " & Reale, .gPrinter.PaperX_zmm / 2, 190, KHPE.gTO.cTO_CENTER)

            Else
                .pTextOut("Anlage: " & KlaeranlagenName & "          Landkreis: " & Kreis & "            Ausbaugröße: " & Ausbau & "         Angeschlossene EZ: " & Reale, .gPrinter.PaperX_zmm / 2, 190, KHPE.gTO.cTO_CENTER)
            End If
            'Tabelle zusammenstellen
            rTable = New KHPE50.Tables.Table
            rTable.Width = .gPrinter.PaperSize
            rTable.Height = .gPrinter.PaperY_zmm / 2
            rTable.X = 200
            rTable.Y = 290
            rTable.LinesColor(Color.Black)

            ' Rows 0 to 10 of GridFW become 11 table rows. Each row height is the grid row height
            ' scaled by 2.6.
            For j = 0 To 10

                rTableRow = New KHPE50.Tables.TableRow
                'Zeilenhöhe über den Grid berechnen
                rTableRow.Height = frmBerichtW.GridFW.Rows(j).Height * 2.6
                'Breite übernehmen
                rTableRow.Width = rTable.Width

                ' There are 14 cells per row. Column 0 holds the labels: it gets 9pt, left-aligned
                ' text, a gray fill and three times the grid width. The other columns get 3.5
                ' times the grid width and centred text.
                For i = 0 To 13

                    'Zellen aufbauen
                    rTableCell = New KHPE50.Tables.TableCell
                    'Breite über den Grid berechnen
                    If i = 0 Then
                        rTableCell.Font.Size = 9
                        rTableCell.TextAligment = KHPE50.Tables.Table.gTableFormat.Left
                        rTableCell.Width = frmBerichtW.GridFW.Cells(i, j).Column.Width * 3
                        rTableCell.Backcolor = Color.Gainsboro
                        ' Label cells are vertically centred only in rows 0, 1, 5, 6 and 9. Data
                        ' cells are always centred.
                        If j = 0 Or j = 1 Or j = 5 Or j = 6 Or j = 9 Then
                            rTableCell.VCenter = True
                        End If
                    Else
                        rTableCell.TextAligment = KHPE50.Tables.Table.gTableFormat.Center
                        rTableCell.Width = frmBerichtW.GridFW.Cells(i, j).Column.Width * 3.5
                        rTableCell.VCenter = True
                    End If
                    ' Rows 0 and 1 are shaded across every column as header rows.
                    If j = 0 Or j = 1 Then
                        rTableCell.Backcolor = Color.Gainsboro
                    End If
                    ' Rows 5 and 9 are bold. A thick line under row 5 and another above row 9 set
                    ' rows 6 to 8 apart.
                    If j = 5 Or j = 9 Then
                        If j = 5 Then
                            rTableCell.LineWidthButtom = 5
                        End If
                        If j = 9 Then
                            rTableCell.LineWidthTop = 5
                        End If
                        rTableCell.Font.Bold = 255
                    End If
                    'Text übernehmen
                    rTableCell.Text = frmBerichtW.GridFW.Cells(i, j).Value & ""
                    'Zelle anhängen
                    rTableRow.Add(rTableCell, False)
                Next
                'Zeile anhängen
                rTable.Add(rTableRow, False)
            Next


            'Tabelle drucken
            .pTableDraw(rTable)

            .sSetFontEasy("Arial", 14, 1, False, False)
            ' The caption is placed 40 units below the bottom of the table, which pTableDraw
            ' reports in gCurrentY_Table.
            .pTextOut(frmBerichtW.Label19.Text, .gPrinter.PaperX_zmm / 2, .gCurrentY_Table + 40, KHPE.gTO.cTO_CENTER)

            ' PaperYMM is reused below as the chart height, so after this point it no longer holds
            ' the paper height.
            PaperXMM = .gPrinter.PaperX_zmm
            PaperYMM = .gPrinter.PaperY_zmm

            ' With Chart5 hidden, three charts share the row. For a paper width of 2100, d =
            ' 2100/5*2 - 200 = 640, and the charts start at x = 100, 760 and 1400. The last one is
            ' 320 wide. For a paper height of 2970, the height is 2970/4 + 80 = 822.5, which the
            ' conversion to Long rounds to 822.
            If frmBerichtW.Chart5.Visible = False Then
                d = PaperXMM / 5 * 2 - 200
                PaperYMM = PaperYMM / 4 + 80

                TmpBild = Screenshot(frmBerichtW.Chart4)
                ' The previous image is disposed before it is replaced, so each earlier screenshot
                ' bitmap is released. The new bitmap then belongs to the PictureBox.
                If frmBericht.PictureBox3.Image IsNot Nothing Then frmBericht.PictureBox3.Image.Dispose()
                frmBericht.PictureBox3.Image = TmpBild

                ' Each chart's top is 100 below the last text drawn, which is the caption.
                .pPicture(frmBericht.PictureBox3, 100, .gCurrentY_Last_Text + 100, d, PaperYMM)

                TmpBild = Screenshot(frmBerichtW.Chart2)
                If frmBericht.PictureBox3.Image IsNot Nothing Then frmBericht.PictureBox3.Image.Dispose()
                frmBericht.PictureBox3.Image = TmpBild

                .pPicture(frmBericht.PictureBox3, 120 + d, .gCurrentY_Last_Text + 100, d, PaperYMM)

                TmpBild = Screenshot(frmBerichtW.Chart3)
                If frmBericht.PictureBox3.Image IsNot Nothing Then frmBericht.PictureBox3.Image.Dispose()
                frmBericht.PictureBox3.Image = TmpBild

                .pPicture(frmBericht.PictureBox3, 140 + d + d, .gCurrentY_Last_Text + 100, d / 2, PaperYMM)
            Else
                ' With Chart5 visible, only two charts are printed. For a width of 2100, d =
                ' 2100/5*4 - 200 = 1480, so Chart5 is 1480 wide and Chart3 starts at 1620 with a
                ' width of 370.
                d = PaperXMM / 5 * 4 - 200
                PaperYMM = PaperYMM / 4 + 80

                TmpBild = Screenshot(frmBerichtW.Chart5)
                If frmBericht.PictureBox3.Image IsNot Nothing Then frmBericht.PictureBox3.Image.Dispose()
                frmBericht.PictureBox3.Image = TmpBild

                .pPicture(frmBericht.PictureBox3, 100, .gCurrentY_Last_Text + 100, d, PaperYMM)

                TmpBild = Screenshot(frmBerichtW.Chart3)
                If frmBericht.PictureBox3.Image IsNot Nothing Then frmBericht.PictureBox3.Image.Dispose()
                frmBericht.PictureBox3.Image = TmpBild

                .pPicture(frmBericht.PictureBox3, 140 + d, .gCurrentY_Last_Text + 100, d / 4, PaperYMM)
            End If


            ' The table is disposed only after pTableDraw has used it.
            rTable.Dispose()

            If Sprache = "e" Then
                .sSetFontEasy("Arial", 9, 0, False, False)
                ' The signature line is placed 160 above the bottom edge of the paper and the
                ' footer 60 above it, both at a fixed x of 150.
                .pTextOut("Date and signature: _______________________________________________________  ", 150, CInt(.gPrinter.PaperY_zmm - 160), KHPE.gTO.cTO_LEFT)
                .sSetFontEasy("Arial", 5, 0, False, False)
                .pTextOut("(C)Rentetix DALTETEC Operating Log NG", 150, CInt(.gPrinter.PaperY_zmm - 60), KHPE.gTO.cTO_LEFT)
            Else
                .sSetFontEasy("Arial", 9, 0, False, False)
                .pTextOut("Datum und Unterschrift: _______________________________________________________  ", 150, CInt(.gPrinter.PaperY_zmm - 160), KHPE.gTO.cTO_LEFT)
                .sSetFontEasy("Arial", 5, 0, False, False)
                .pTextOut("(C)Rentetix DALTETEC Betriebstagebuch NG", 150, CInt(.gPrinter.PaperY_zmm - 60), KHPE.gTO.cTO_LEFT)
            End If

            ' The page is finished and the print job closed before the preview form is shown. The
            ' form is brought to the front both before and after it is shown.
            .C_EndPage()
            .C_EndPrint()
            .C_FormSetForeground()
            .C_FormShow()
            .C_FormSetForeground()
        End With


    End Sub
#End Region

End Class
