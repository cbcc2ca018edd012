' Prints the measuring program held in frmBerichtW's grid as a paged report through the KHPE1
' print engine. The plant name is first looked up in tblKA through ADODB. Then every cell of grid
' columns 0 to 7 is copied into a string array, so the printing loop works on a snapshot. Each
' page repeats the optional logo, a German or English title block chosen by Sprache, the two grid
' heading rows as their own table, a slice of the data rows and a page footer. After the paging
' loop a date and signature line is printed, the job is ended and the engine's form is shown.
Imports ADODB 'muss am Anfang von jeder Datei stehen, wo ADODB-Variablen verwendet werden!!!!!!
Imports Dorsatix.KHPE50
Imports Dorsatix.KHPE50.Tables

Partial Public Class frmPE
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Needs frmBerichtW's grid to be filled, with rows 0 and 1 holding the column headings, and
    ''' the connection Cn to be open. The page ranges come from the grid's row count, and the column
    ''' widths come from the printer's paper width.
    ''' </summary>
    Public Sub Messprogramm_Drucken()
        Dim TextA As String
        Dim i As Integer
        Dim j As Integer

        ' Holds columns 0 to 7 and one row index per grid row.
        Dim Wert(10, frmBerichtW.GridAmt3.Rows.Count - 1) As String


        'Kopfdaten aus Tabelle lesen
        rsKAAdo = dbOpenRsTBL(Cn, "tblKA", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

        ' ADODB Find searches forward from the current record, so the cursor goes back to the
        ' start before each lookup. Otherwise the second search would miss a record that lies
        ' before the first match.
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'KläranlagenName' ")
        ' Appending an empty string turns a null field value into text before CStr, so a missing
        ' value prints as nothing.
        TextA = CStr(rsKAAdo.Fields("GdWerte").Value & "")
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'NBNr' ")
        Dim NBN As String = CStr(rsKAAdo.Fields("GdWerte").Value & "")
        rsKAAdo.Close()
        rsKAAdo = Nothing


        ' Grid rows 0 and 1 are the heading rows and data starts at index 2. xStart is also the
        ' number of rows in the header table.
        Dim xStart As Integer = 2
        Dim xMax As Integer = frmBerichtW.GridAmt3.Rows.Count - 1
        Dim xMaxNeu As Integer
        Dim xDiv As Double
        Dim xDiv2 As Integer

        ' The first page prints data rows 2 to 41, which is 40 rows. The clamp below ends it at
        ' the last row when the grid is shorter.
        xMaxNeu = 41

        If xMaxNeu > xMax Then : xMaxNeu = xMax : End If
        ' Page count for the footer: the first page and then one page per 42 further rows (a
        ' later page runs from its start to start + 41), e.g. xMax = 125: 1 + (125 - 41) / 42 = 3.
        xDiv = CDbl((xMax - xMaxNeu) / 42)
        xDiv = Math.Ceiling(xDiv)
        xDiv2 = (CInt(xDiv)) + 1
        If xDiv2 < 1 Then : xDiv2 = 1 : End If
        ' The grid is copied once, before printing. Every page then reads from Wert, and the
        ' heading rows 0 and 1 can be reprinted on each page.
        For j = 0 To xMax
            For i = 0 To 7
                Wert(i, j) = CStr(frmBerichtW.GridAmt3.Cells(i, j).Value())
            Next i
        Next j

        Dim tstart As Integer = 220
        With KHPE1
            ' Display options for the engine's form, which is shown once printing ends.
            .C_FormShowInfo = False
            .C_FormShowMail = False
            .C_FormColor = Color.LightGray
            .C_FormColor1 = Color.Gray
            .C_FormZoom = 4

            ' The eight columns take 1, 2 and 1 units, then 2.2 units five times, 15 units in all.
            ' With PaperX_zmm = 2100, XGrad = CInt(1750 / 16) = 109. That gives widths 109, 218,
            ' 109 and 240, 1636 in total starting at X = 220.
            Dim XGrad As Integer = CInt((.gPrinter.PaperX_zmm - 350) / 16)
            ' xStart2 and xMaxNeu2 hold the first and last data row of the page being printed, and
            ' Seite is its number for the footer.
            Dim xStart2 As Integer = xStart
            Dim xMaxNeu2 As Integer = xMaxNeu
            Dim Seite As Integer = 1
            Dim j3 As Integer


            ' j3 only bounds the loop. Each pass prints one page, and the page range is moved at
            ' the end of the pass rather than by j3.
            For j3 = 0 To xMax
                If CBLogo.Checked Then
                    ' Places the logo at the top right, 10 units inside the right and top margins.
                    .pPicture(PictureboxLOGO, CInt(.gPrinter.PaperX_zmm - .gPrinter.right_zmm - PictureboxLOGO.Width - 10), CInt(.gPrinter.top_zmm + 10), PictureboxLOGO.Width, PictureboxLOGO.Height)
                End If

                If Sprache = "e" Then
                    'SeitenDruck Kopfzeile einfügen
                    .sSetFontEasy("Arial", 12, 1, 0, 0)
                    .pTextOut("--  Measuring program: " & frmBerichtW.ComboBox1.Text & "  --", CInt(.gPrinter.PaperX_zmm / 2), 100, KHPE.gTO.cTO_CENTER)

                    .sSetFontEasy("Arial", 10, 1, 0, 0)
                    .pTextOut(frmBerichtW.GroupBox11.Text, CInt(.gPrinter.PaperX_zmm / 2), 190, KHPE.gTO.cTO_CENTER)

                    .sSetFontEasy("Arial", 10, 1, 0, 0)
                    .pTextOut("Plant: " & CStr(TextA), CInt(.gPrinter.PaperX_zmm / 2), 240, KHPE.gTO.cTO_CENTER)


                Else
                    'SeitenDruck Kopfzeile einfügen
                    .sSetFontEasy("Arial", 12, 1, 0, 0)
                    .pTextOut("--  Messprogramm: " & frmBerichtW.ComboBox1.Text & "  --", CInt(.gPrinter.PaperX_zmm / 2), 100, KHPE.gTO.cTO_CENTER)

                    .sSetFontEasy("Arial", 10, 1, 0, 0)
                    .pTextOut(frmBerichtW.GroupBox11.Text, CInt(.gPrinter.PaperX_zmm / 2), 190, KHPE.gTO.cTO_CENTER)

                    .sSetFontEasy("Arial", 10, 1, 0, 0)
                    .pTextOut("Anlage: " & CStr(TextA), CInt(.gPrinter.PaperX_zmm / 2), 240, KHPE.gTO.cTO_CENTER)


                End If

                ' The header table is rebuilt and drawn on every page at a fixed Y of 330, below
                ' the title block.
                Dim Tabelle4 As New Table
                Dim TR4 As TableRow
                Dim TC4 As TableCell

                Dim TR As TableRow
                Dim TC As TableCell
                'Table erstellen
                Tabelle4.Width = .gPrinter.PaperSize
                Tabelle4.Height = CInt(.gPrinter.PaperY_zmm / 2)
                Tabelle4.X = tstart
                Tabelle4.Y = 330

                Tabelle4.LinesColor(Color.Black)

                For j = 0 To xStart - 1
                    'Höhe in 0.1mm
                    TR4 = New TableRow
                    TR4.Height = 55
                    TR4.Width = Tabelle4.Width
                    'Zellen einfügen
                    For i = 0 To 7
                        TC4 = New TableCell
                        'Zellen Formatieren
                        TC4.Font.Size = 9
                        TC4.VCenter = True
                        ' Column 0 is shaded. Column 4 gets a left line three times as wide as
                        ' that of columns 3, 5, 6 and 7, which sets off the columns from 4 onward.
                        If i = 0 Then
                            TC4.TextAligment = Table.gTableFormat.Center
                            TC4.Backcolor = Color.Gainsboro
                            TC4.Width = CInt(XGrad * 1)
                        ElseIf i = 1 Then
                            TC4.TextAligment = Table.gTableFormat.Center
                            TC4.Width = CInt(XGrad * 2)
                        ElseIf i = 2 Then
                            TC4.TextAligment = Table.gTableFormat.Center
                            TC4.Width = CInt(XGrad * 1)
                        ElseIf i >= 3 And i <= 7 Then
                            TC4.TextAligment = Table.gTableFormat.Center
                            TC4.Width = CInt(XGrad * 2.2)
                            If i = 4 Then
                                TC4.LineWidthLeft = 3
                            Else
                                TC4.LineWidthLeft = 1
                            End If

                        End If

                        ' Both heading rows are bold and shaded. Row 1 is raised to a height of
                        ' 120 and is not vertically centred.
                        If j = 0 Or j = 1 Then
                            TC4.Font.Bold = 255
                            TC4.Backcolor = Color.Gainsboro
                            TC4.TextAligment = Table.gTableFormat.Center
                            If j = 1 Then
                                TC4.VCenter = False
                                TR4.Height = 120
                            End If
                        End If
                        TC4.Text = Wert(i, j)
                        TR4.Add(TC4, False)
                    Next

                    'Zeile hinzufügen
                    Tabelle4.Add(TR4, False)
                Next j
                .pTableDraw(Tabelle4)


                '-----Und next Table----------
                'Table erstellen
                Dim Tabelle As New Table
                Tabelle.Width = .gPrinter.PaperSize
                Tabelle.Height = CInt(.gPrinter.PaperY_zmm / 2)
                Tabelle.X = tstart
                ' The body table starts at the engine's current table Y, read after the header
                ' table is drawn, so it follows that table's actual height.
                Tabelle.Y = .gCurrentY_Table
                Tabelle.LinesColor(Color.Black)


                ' Uses the same column widths and lines as the header table, so the columns of
                ' both tables line up.
                For j = xStart2 To xMaxNeu2
                    'Höhe in 0.1mm
                    TR = New TableRow
                    TR.Height = 55
                    TR.Width = Tabelle.Width
                    'Zellen einfügen
                    For i = 0 To 7
                        TC = New TableCell
                        'Zellen Formatieren
                        TC.Font.Size = 9
                        TC.VCenter = True
                        If i = 0 Then
                            TC.TextAligment = Table.gTableFormat.Center
                            TC.Backcolor = Color.Gainsboro
                            TC.Width = CInt(XGrad * 1)
                        ElseIf i = 1 Then
                            TC.TextAligment = Table.gTableFormat.Center
                            TC.Width = CInt(XGrad * 2)
                        ElseIf i = 2 Then
                            TC.TextAligment = Table.gTableFormat.Center
                            TC.Width = CInt(XGrad * 1)
                        ElseIf i >= 3 And i <= 7 Then
                            TC.TextAligment = Table.gTableFormat.Center
                            TC.Width = CInt(XGrad * 2.2)
                            If i = 4 Then
                                TC.LineWidthLeft = 3
                            Else
                                TC.LineWidthLeft = 1
                            End If

                        End If

                        If j = 0 Or j = 1 Then
                            TC.Font.Bold = 255
                            TC.Backcolor = Color.Gainsboro
                            TC.TextAligment = Table.gTableFormat.Center
                        End If
                        TC.Text = Wert(i, j)
                        'Zelle hinzufügen
                        TR.Add(TC, False)
                    Next
                    'Zeile hinzufügen
                    Tabelle.Add(TR, False)
                Next j
                .pTableDraw(Tabelle)


                .sSetFontEasy("Arial", 8, 0, 0, 0)
                If Sprache = "e" Then
                    ' The total xDiv2 was computed up front from the row count, using the same
                    ' split as the paging below: 40 rows on the first page, then up to 42 per
                    ' page.
                    .pTextOut("Page " & Seite & " von " & xDiv2, CInt(.gPrinter.PaperX_zmm - 200), CInt(.gPrinter.PaperY_zmm - 180), KHPE.gTO.cTO_right)
                Else
                    .pTextOut("Seite " & Seite & " von " & xDiv2, CInt(.gPrinter.PaperX_zmm - 200), CInt(.gPrinter.PaperY_zmm - 180), KHPE.gTO.cTO_right)
                End If
                .C_EndPage()
                Tabelle.Dispose()
                Tabelle4.Dispose()

                ' With xMax = 125 the pages cover rows 2 to 41, 42 to 83 and 84 to 125. Each later
                ' page starts after the previous end and runs to start + 41, clamped to the last
                ' row.
                If xMaxNeu2 < xMax Then

                    .C_NewPage()
                    Seite = Seite + 1
                    xStart2 = xMaxNeu2 + 1
                    xMaxNeu2 = xStart2 + xMaxNeu
                    If xMaxNeu2 > xMax Then : xMaxNeu2 = xMax : End If

                Else
                    ' Setting the counter to its limit ends the loop after this pass, once the
                    ' last row has been printed.
                    j3 = xMax
                End If

            Next j3

            ' Printed once after the paging loop, at the footer's height but from the left edge at
            ' X = 150.
            If Sprache = "e" Then
                .sSetFontEasy("Arial", 9, 0, 0, 0)
                .pTextOut(("Date:  " & Format(DateTime.Now, "dd.MM.yyyy") & "    Signature: _____________________________  "), 150, CInt(.gPrinter.PaperY_zmm - 180), KHPE.gTO.cTO_LEFT)
                .sSetFontEasy("Arial", 5, 0, 0, 0)
                .pTextOut(("(C)Rentetix DALTETEC Operating Log NG"), 150, CInt(.gPrinter.PaperY_zmm - 60), KHPE.gTO.cTO_LEFT)

            Else
                .sSetFontEasy("Arial", 9, 0, 0, 0)
                .pTextOut(("Datum:  " & Format(DateTime.Now, "dd.MM.yyyy") & "    Unterschrift: _____________________________  "), 150, CInt(.gPrinter.PaperY_zmm - 180), KHPE.gTO.cTO_LEFT)

                .sSetFontEasy("Arial", 5, 0, 0, 0)
                .pTextOut(("(C)Rentetix DALTETEC Betriebstagebuch NG"), 150, CInt(.gPrinter.PaperY_zmm - 60), KHPE.gTO.cTO_LEFT)

            End If
            ' The job is ended first. Then the engine's form is shown, with C_FormSetForeground
            ' called both before and after C_FormShow.
            .C_EndPrint()

            .C_FormSetForeground()
            .C_FormShow()
            .C_FormSetForeground()
        End With
    End Sub
End Class
