' Prints a one-page EKVN report: plant master data read from tblKA, then an 18-column by 26-row
' table copied cell by cell from frmBerichtW.GridEKVO. Header boxes, captions and thick separator
' lines are then drawn over the finished table. Positions share one horizontal unit i1 on a
' 30-unit grid starting at x = 200. Vertical positions come from the grid's own row heights times
' 2.5, starting at y = 340. The overlays must come after pTableDraw, and the page and print job
' are ended before the preview form is shown.
Imports ADODB
Imports Dorsatix.KHPE50.Tables

Partial Public Class frmPE
    Inherits System.Windows.Forms.Form


#Region "EKVO"
    ''' <summary>
    ''' Reads everything it prints from frmBerichtW, so that form's grid must already hold at least
    ''' 26 rows and 18 columns; Sprache = "e" selects English labels and any other value German.
    ''' </summary>
    Public Sub EKVO_Drucken()

        ' ''Print: EKVO

        Dim i1 As Integer
        Dim yL As Double() = New Double(20) {}
        Dim s1, sKA, sRW, sRH As String
        Dim i, ix As Integer

        ' Raises the progress bar by 20 only while it is below 80, so it never passes 100;
        ' DoEvents lets it repaint before the database and print work.
        If ToolStripProgressBar1.Value < 80 Then ToolStripProgressBar1.Value += 20
        System.Windows.Forms.Application.DoEvents()

        ' Each lookup rewinds with MoveFirst before Find, because Find searches forward from the
        ' current record and could otherwise skip a key that lies above the previous hit.
        rsKAAdo = dbOpenRsTBL(Cn, "tblKA", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'KläranlagenName' ")
        ' Appending "" turns a database Null into an empty string, so the label concatenations
        ' below get text in every case.
        sKA = rsKAAdo.Fields("GdWerte").Value & ""
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'KFZ_Landkreis' ")
        sRH = rsKAAdo.Fields("GdWerte").Value & ""
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'AusbauEW' ")
        s1 = rsKAAdo.Fields("GdWerte").Value & ""
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'RealeEW' ")
        sRW = rsKAAdo.Fields("GdWerte").Value & ""
        ' The recordset is closed once the four values are read; nothing later in this method uses
        ' it.
        rsKAAdo.Close()
        rsKAAdo = Nothing

        With KHPE1
            .C_FormShowInfo = False
            .C_FormShowMail = False
            .C_FormColor = System.Drawing.Color.LightGray
            .C_FormColor1 = System.Drawing.Color.Gray
            .C_FormZoom = 4


            .sSetFontEasy("Arial", 12, 1, 0, 0)
            ' The title line is placed at half the paper width and combines fixed text with the
            ' date picker value from frmBerichtW.
            .pTextOut("EKVN - Bericht " & frmBerichtW.udDTPWeitere.Value, CInt(.gPrinter.PaperX_zmm / 2), 100, 6)

            'Logo
            i1 = (.gPrinter.PaperX_zmm - 350) / 30
            If CBLogo.Checked = True Then

                .pPicture(PictureboxLOGO, .gPrinter.PaperX_zmm - .gPrinter.right_zmm - PictureboxLOGO.Width - 10, .gPrinter.top_zmm + 10, PictureboxLOGO.Width, PictureboxLOGO.Height)
            End If


            ' ''Anlagedaten
            .sSetFontEasy("Arial", 10, 1, 0, 0)
            ' Only the label words differ between the two branches; both print the same four
            ' values at the same position.
            If Sprache = "e" Then
                .pTextOut("Plant: " & sKA & "          County: " & sRH & "            Plant capacity: " & s1 & "         Connected inhabitants: " & sRW, .gPrinter.PaperX_zmm / 2, 170, 6)
            Else
                .pTextOut("Anlage: " & sKA & "          Landkreis: " & sRH & "            Ausbaugröße: " & s1 & "         Angeschlossene EZ: " & sRW, .gPrinter.PaperX_zmm / 2, 170, 6)
            End If


            'GroupBox Text
            .pTextOut(frmBerichtW.GroupBoxEKVO.Text, .gPrinter.PaperX_zmm / 2, 240, 6)

            ' ''Tabelle oben 2h------------------------------------------------------------------------------------------

            Dim tabHeadPE As New Dorsatix.KHPE50.Tables.Table
            Dim trHeadPE As TableRow  'Zeilen
            Dim tabCellHeadPE As TableCell  'Zelle


            tabHeadPE.Width = .gPrinter.PaperSize
            tabHeadPE.Height = .gPrinter.PaperY_zmm / 2

            'Maße an der Position des Zeichnens
            tabHeadPE.X = 200
            ' X and Y must stay equal to G1A = 200 and the start value 340 used by the overlays
            ' below, or the boxes and lines drift off the cells.
            tabHeadPE.Y = 340


            tabHeadPE.LinesColor(Color.Black)


            'Kopf
            For i = 0 To 25
                trHeadPE = New TableRow
                ' Each printed row is the on-screen grid row height times 2.5; the loops further
                ' down sum the same expression to find row positions, so both must change
                ' together.
                trHeadPE.Height = frmBerichtW.GridEKVO.Rows(i).Height * 2.5
                trHeadPE.Width = tabHeadPE.Width
                For ix = 0 To 17
                    tabCellHeadPE = New TableCell
                    ' Columns 0 and 1 are left-aligned shaded label cells, vertically centred only
                    ' in rows 0–3, 14 and 15; all other columns are right-aligned and always
                    ' centred.
                    If ix = 0 Or ix = 1 Then
                        tabCellHeadPE.Font.Size = 8
                        tabCellHeadPE.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Left
                        tabCellHeadPE.Backcolor = Color.Gainsboro
                        If i = 0 Or i = 1 Or i = 2 Or i = 3 Or i = 14 Or i = 15 Then
                            tabCellHeadPE.VCenter = True
                        End If
                    Else
                        tabCellHeadPE.Font.Size = 8
                        tabCellHeadPE.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Right
                        tabCellHeadPE.VCenter = True
                    End If
                    ' Rows 0, 1, 2, 14 and 15 are shaded across every column, and row 3 uses a
                    ' smaller font.
                    If i = 0 Or i = 1 Or i = 2 Or i = 14 Or i = 15 Then tabCellHeadPE.Backcolor = Color.Gainsboro
                    If i = 3 Then tabCellHeadPE.Font.Size = 6

                    'Feature Größe der Zellen
                    If ix = 0 Or ix = 1 Or ix = 2 Or ix = 3 Or ix = 4 Or ix = 6 Or ix = 8 Or ix = 10 Or ix = 11 Or ix = 13 Or ix = 15 Or ix = 17 Then
                        ' i1 = (PaperX_zmm - 350) / 30 stored as Integer. Twelve columns get 2
                        ' units and columns 5, 7, 9, 12, 14 and 16 get 1, totalling 30 units, the
                        ' span the overlays use. For PaperX_zmm = 2100, i1 = 58 and a row is 1740
                        ' wide.
                        tabCellHeadPE.Width = 2 * i1
                    Else
                        tabCellHeadPE.Width = i1
                    End If

                    ' Thick bottom borders under rows 3, 13 and 15 split the table into blocks.
                    If i = 3 Then tabCellHeadPE.LineWidthButtom = 5
                    If i = 13 Then tabCellHeadPE.LineWidthButtom = 5
                    If i = 15 Then tabCellHeadPE.LineWidthButtom = 5

                    ' Row 0 of columns 4 to 10 stays empty; that span lies under the header box
                    ' drawn later from unit 6 to 19.
                    If (ix = 4 Or ix = 5 Or ix = 6 Or ix = 7 Or ix = 8 Or ix = 9 Or ix = 10) And i = 0 Then
                        tabCellHeadPE.Text = ""
                    Else
                        ' The grid's Cells is indexed column first, then row.
                        tabCellHeadPE.Text = frmBerichtW.GridEKVO.Cells(ix, i).Value & ""
                    End If

                    trHeadPE.Add(tabCellHeadPE, False)
                Next ix
                tabHeadPE.Add(trHeadPE, False)
            Next i


            .pTableDraw(tabHeadPE)


            'Grafik
            Dim G1A As Integer = 200  'X

            .sSetFontEasy("Arial", 9, 0, 0, 0)

            Dim G1B As Integer 'Y

            'Überschriften


            G1B = 340
            ' From the column widths, the edges in units are 0, 2, 4, 6, 8, 10, 11, 13, 14, 16,
            ' 17, 19, 21, 22, 24, 25, 27, 28, 30. So the boxes span columns 0–1, 3–10 and 11–17 of
            ' row 0, and column 2 stays uncovered.
            .pRectangle(G1A, G1B, G1A + 4 * i1, G1B + frmBerichtW.GridEKVO.Rows(0).Height * 2.5, Color.Gainsboro, Color.Black)
            .pRectangle(G1A + 6 * i1, G1B, G1A + 19 * i1, G1B + frmBerichtW.GridEKVO.Rows(0).Height * 2.5, Color.Gainsboro, Color.Black)
            .pRectangle(G1A + 19 * i1, G1B, G1A + 30 * i1, G1B + frmBerichtW.GridEKVO.Rows(0).Height * 2.5, Color.Gainsboro, Color.Black)

            ' Captions sit at fixed unit offsets from each box's left edge and 30 below its top;
            ' they are not measured against text width.
            .pTextOut("Parameter", G1A + i1, G1B + 30, 0)
            .pTextOut("qualifizierte Stichprobe / 2h Probe", G1A + 6 * i1 + 3 * i1, G1B + 30, 0)
            .pTextOut("24h-Probe", G1A + 19 * i1 + 4 * i1, G1B + 30, 0)


            'Berechnung

            'Boxen
            G1B = 340 + (frmBerichtW.GridEKVO.Rows(0).Height * 2.5)
            ' Row 1 sub-headers for the 2h block split at units 6, 10, 13, 16 and 19, matching
            ' column pairs 3–4, 5–6, 7–8 and 9–10.
            .pRectangle(G1A + 6 * i1, G1B, G1A + 10 * i1, G1B + frmBerichtW.GridEKVO.Rows(1).Height * 2.5, Color.Gainsboro, Color.Black)
            .pRectangle(G1A + 10 * i1, G1B, G1A + 13 * i1, G1B + frmBerichtW.GridEKVO.Rows(1).Height * 2.5, Color.Gainsboro, Color.Black)
            .pRectangle(G1A + 13 * i1, G1B, G1A + 16 * i1, G1B + frmBerichtW.GridEKVO.Rows(1).Height * 2.5, Color.Gainsboro, Color.Black)
            .pRectangle(G1A + 16 * i1, G1B, G1A + 19 * i1, G1B + frmBerichtW.GridEKVO.Rows(1).Height * 2.5, Color.Gainsboro, Color.Black)


            .pTextOut("Anzahl", CInt(G1A + 6 * i1 + 1.5 * i1), G1B + 16, 0)
            .pTextOut("Mittelwert", CInt(G1A + 10 * i1 + 0.8 * i1), G1B + 16, 0)
            .pTextOut("50-Percentil", CInt(G1A + 13 * i1 + 0.5 * i1), G1B + 16, 0)
            .pTextOut("90-Percentil", CInt(G1A + 16 * i1 + 0.5 * i1), G1B + 16, 0)

            'Berechnung Box
            .pRectangle(G1A + 19 * i1, G1B, G1A + 21 * i1, G1B + frmBerichtW.GridEKVO.Rows(1).Height * 2.5, Color.Gainsboro, Color.Black)
            ' The 24h block splits at 19, 21, 24, 27 and 30: column 11 alone, then pairs 12–13,
            ' 14–15 and 16–17.
            .pRectangle(G1A + 21 * i1, G1B, G1A + 24 * i1, G1B + frmBerichtW.GridEKVO.Rows(1).Height * 2.5, Color.Gainsboro, Color.Black)
            .pRectangle(G1A + 24 * i1, G1B, G1A + 27 * i1, G1B + frmBerichtW.GridEKVO.Rows(1).Height * 2.5, Color.Gainsboro, Color.Black)
            .pRectangle(G1A + 27 * i1, G1B, G1A + 30 * i1, G1B + frmBerichtW.GridEKVO.Rows(1).Height * 2.5, Color.Gainsboro, Color.Black)

            .pTextOut("Anzahl", CInt(G1A + 19 * i1 + 0.5 * i1), G1B + 16, 0)
            .pTextOut("Mittelwert", CInt(G1A + 21 * i1 + 0.8 * i1), G1B + 16, 0)
            .pTextOut("50-Percentil", CInt(G1A + 24 * i1 + 0.5 * i1), G1B + 16, 0)
            .pTextOut("90-Percentil", CInt(G1A + 27 * i1 + 0.5 * i1), G1B + 16, 0)



            ' ''Tabelle oben24h------------------------------------------------------------------------------------------

            G1B = 340
            Dim ym24 As Integer
            ' Summing rows 0–13 leaves G1B at the top of row 14. At i = 3 the sum covers rows 0–3,
            ' so ym24 is the top of row 4. With every grid row 20 tall (50 printed), ym24 = 540
            ' and yMP1 = 1040.
            For i = 0 To 13 'Reihen

                G1B = G1B + (frmBerichtW.GridEKVO.Rows(i).Height * 2.5)

                If i = 3 Then ym24 = G1B

            Next
            Dim yMP1 As Integer = G1B

            ' The same label boxes are repeated at the top of row 14 for the lower block; their
            ' height is still taken from row 1.
            .pRectangle(G1A + 6 * i1, G1B, G1A + 10 * i1, G1B + frmBerichtW.GridEKVO.Rows(1).Height * 2.5, Color.Gainsboro, Color.Black)
            .pRectangle(G1A + 10 * i1, G1B, G1A + 13 * i1, G1B + frmBerichtW.GridEKVO.Rows(1).Height * 2.5, Color.Gainsboro, Color.Black)
            .pRectangle(G1A + 13 * i1, G1B, G1A + 16 * i1, G1B + frmBerichtW.GridEKVO.Rows(1).Height * 2.5, Color.Gainsboro, Color.Black)
            .pRectangle(G1A + 16 * i1, G1B, G1A + 19 * i1, G1B + frmBerichtW.GridEKVO.Rows(1).Height * 2.5, Color.Gainsboro, Color.Black)

            .pTextOut("Anzahl", CInt(G1A + 6 * i1 + 1.5 * i1), G1B + 16, 0)
            .pTextOut("Mittelwert", CInt(G1A + 10 * i1 + 0.8 * i1), G1B + 16, 0)
            .pTextOut("50-Percentil", CInt(G1A + 13 * i1 + 0.5 * i1), G1B + 16, 0)
            .pTextOut("90-Percentil", CInt(G1A + 16 * i1 + 0.5 * i1), G1B + 16, 0)


            .pRectangle(G1A + 19 * i1, G1B, G1A + 21 * i1, G1B + frmBerichtW.GridEKVO.Rows(1).Height * 2.5, Color.Gainsboro, Color.Black)
            .pRectangle(G1A + 21 * i1, G1B, G1A + 24 * i1, G1B + frmBerichtW.GridEKVO.Rows(1).Height * 2.5, Color.Gainsboro, Color.Black)
            .pRectangle(G1A + 24 * i1, G1B, G1A + 27 * i1, G1B + frmBerichtW.GridEKVO.Rows(1).Height * 2.5, Color.Gainsboro, Color.Black)
            .pRectangle(G1A + 27 * i1, G1B, G1A + 30 * i1, G1B + frmBerichtW.GridEKVO.Rows(1).Height * 2.5, Color.Gainsboro, Color.Black)

            .pTextOut("Anzahl", CInt(G1A + 19 * i1 + 0.5 * i1), G1B + 16, 0)
            .pTextOut("Mittelwert", CInt(G1A + 21 * i1 + 0.8 * i1), G1B + 16, 0)
            .pTextOut("50-Percentil", CInt(G1A + 24 * i1 + 0.5 * i1), G1B + 16, 0)
            .pTextOut("90-Percentil", CInt(G1A + 27 * i1 + 0.5 * i1), G1B + 16, 0)


            'Linien

            'Überschriften
            G1B = 340

            ' These lines span the full 30-unit width with line width 6: below row 0, at the top
            ' of row 4 and at the top of row 14.
            .pLineX(0, 6, Color.Black, G1B + (frmBerichtW.GridEKVO.Rows(0).Height * 2.5), G1A, G1A + 30 * i1)
            .pLineX(0, 6, Color.Black, ym24, G1A, G1A + 30 * i1)
            .pLineX(0, 6, Color.Black, yMP1, G1A, G1A + 30 * i1)

            'Linien vertikal
            G1B = 340
            ' Summing all 26 row heights gives the table's bottom edge for the vertical lines.
            Dim YN1 As Integer = G1B
            For i = 0 To 25 'Reihen
                YN1 = YN1 + (frmBerichtW.GridEKVO.Rows(i).Height * 2.5)
            Next
            ' The vertical lines at units 4, 6 and 19 separate the label columns, column 2, and
            ' the 2h block from the 24h block over the whole table height.
            .pLineY(0, 6, Color.Black, G1A + (4 * i1), G1B, YN1)
            .pLineY(0, 6, Color.Black, G1A + (6 * i1), G1B, YN1)
            .pLineY(0, 6, Color.Black, G1A + (19 * i1), G1B, YN1)

            'Speicher freigeben
            tabHeadPE.Dispose()

            'Unterschrift
            If Sprache = "e" Then
                .sSetFontEasy("Arial", 9, 0, 0, 0)
                .pTextOut("Date and signature: _______________________________________________________  ", 150, .gPrinter.PaperY_zmm - 160, 0)

                .sSetFontEasy("Arial", 5, 0, 0, 0)
                .pTextOut("(C)Rentetix DALTETEC Operating Log NG", 150, .gPrinter.PaperY_zmm - 60, 0)
            Else
                .sSetFontEasy("Arial", 9, 0, 0, 0)
                .pTextOut("Datum und Unterschrift: _______________________________________________________  ", 150, .gPrinter.PaperY_zmm - 160, 0)

                .sSetFontEasy("Arial", 5, 0, 0, 0)
                .pTextOut("(C)Rentetix DALTETEC Betriebstagebuch NG", 150, .gPrinter.PaperY_zmm - 60, 0)
            End If

            ' The page and print job are ended before C_FormShow, and C_FormSetForeground is
            ' called both before and after showing the form.
            .C_EndPage()
            .C_EndPrint()
            .C_FormSetForeground()

            .C_FormShow()
            .C_FormSetForeground()
        End With
    End Sub
#End Region


End Class
