' Prints the maintenance parameter list held in frmModule.GridWaka through the KHPE1 print engine,
' then shows the result in the engine's form. WakaListe first copies the grid's first nine columns
' into a string array, with row 0 serving as the column headings, and reads the plant name from
' tblKA over the shared connection Cn. A Do loop emits one page per pass, repeating the logo, the
' title block and the heading row, then adding data rows until their summed height reaches the
' page budget. The row where a page stopped becomes the first row of the next page, and the last
' page gets the date, signature line and footer.
Imports System.Windows.Forms
Imports System.TimeSpan
Imports System.Data.SqlClient
Imports System.Data.SqlDbType
Imports System.IO.FileInfo
Imports Dorsatix.KHPE50.KHPE

Partial Public Class frmPE
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Texts follow Sprache: "e" gives English and any other value gives German. Column widths are
    ''' multiples of spx, and the status code in column 0 decides the font colour of column 8.
    ''' </summary>
    Public Sub WakaListe()
        ' Index of the last data row copied; rows 1 to maxWaka are data and row 0 holds the
        ' headings, so maxWaka is also the record count printed in the header. With Rows.Count =
        ' 12 it is 10, and the grid row at index 11 is not read.
        Dim maxWaka As Integer = frmModule.GridWaka.Rows.Count - 2
        Dim z As Integer
        Dim KlaeranlagenName, Nr As String

        ' Buffer indexed as ZW(column, row), nine columns by rows 0 to 5000; the cap below keeps
        ' the copy loop inside that bound.
        Dim ZW(8, 5000) As String

        ' Grids with more than 5000 data rows are cut to 4995 rows, and the header then reports
        ' 4995.
        If maxWaka > 5000 Then maxWaka = 4995
        ' Running height of the data rows placed on the current page, compared with 1500 below; y
        ' is the first grid row for the current page and Seite counts finished pages.
        Dim runnr As Long = 0
        Dim y As Integer = 1
        Dim Seite As Integer = 0

        ' The grid is copied once, so every page reads this array rather than the live grid.
        For z = 0 To maxWaka
            For sp = 0 To 8
                ZW(sp, z) = frmModule.GridWaka.Cells(sp, z).Value
            Next
        Next

        ' tblKA is read as key/value pairs, with the key in Grunddaten and the value in GdWerte.
        rsKAAdo = dbOpenRsTBL(Cn, "tblKA", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        rsKAAdo.MoveFirst()
        ' Find searches forward from the current record, so MoveFirst before each lookup lets
        ' every search cover the whole table whatever order the lookups come in. Both keys are
        ' expected to exist in tblKA.
        rsKAAdo.Find("Grunddaten = 'KläranlagenName' ")
        KlaeranlagenName = rsKAAdo.Fields("GdWerte").Value & ""
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'NBNr' ")
        Nr = rsKAAdo.Fields("GdWerte").Value & ""
        ' The recordset is closed and released before any printing starts.
        rsKAAdo.Close()
        rsKAAdo = Nothing

        Dim XP As Integer
        ' Left edge of the table; with the 400 subtracted when spx is computed, the table has 200
        ' free on each side.
        XP = 200

        Dim spx As Integer

        With KHPE1
            .C_FormShowInfo = False
            .C_FormShowMail = False
            .C_FormColor = Color.LightGray
            .C_FormColor1 = Color.Gray
            .C_FormZoom = 4
            ' Width unit for the columns, one hundredth of the paper width minus 400. The nine
            ' column multiples (3, 3, 13, 13, 20, 8, 6, 6, 28) sum to 100, so with PaperX_zmm =
            ' 2100 spx is 17 and the columns cover 1700 starting at X = 200. Assigning to an
            ' Integer rounds the quotient.
            spx = (.gPrinter.PaperX_zmm - 400) / 100
            Dim tab As Dorsatix.KHPE50.Tables.Table, tr As Dorsatix.KHPE50.Tables.TableRow, tc As Dorsatix.KHPE50.Tables.TableCell
            ' Each pass builds and draws one page; the loop is left only at the check after the
            ' table is drawn, once every row has been placed.
            Do
                If CBLogo.Checked = True Then
                    ' Logo at the top right, inside the right margin, sized by the picture box
                    ' itself.
                    .pPicture(PictureboxLOGO, .gPrinter.PaperX_zmm - .gPrinter.right_zmm - PictureboxLOGO.Width - 10, .gPrinter.top_zmm + 10, PictureboxLOGO.Width, PictureboxLOGO.Height)
                End If

                ' Title at 100, plant at 170 and selection line at 230, all centred on the page.
                If Sprache = "e" Then

                    .sSetFontEasy("Arial", 12, 1, 0, 0)
                    .pTextOut("Maintenance tab, parameter list", .gPrinter.PaperX_zmm / 2, 100, gTO.cTO_CENTER)

                    .sSetFontEasy("Arial", 12, 0, 0, 0)
                    .pTextOut("Plant: " & KlaeranlagenName, .gPrinter.PaperX_zmm / 2, 170, gTO.cTO_CENTER)

                    .sSetFontEasy("Arial", 9, 0, 0, 0)
                    ' The selection line only describes the choice made on frmModule; with
                    ' CheckBox2 cleared it repeats the day limit from TextBox3 and the hour limit
                    ' from TextBox4 as typed.
                    If frmModule.CheckBox2.Checked = True Then
                        .pTextOut("Selection = All parameters of the maintenance tab" & "        determined records = " & maxWaka, .gPrinter.PaperX_zmm / 2, 230, gTO.cTO_CENTER)
                    Else
                        .pTextOut("Selection = Parameters with remaining " & " maturity < " & frmModule.TextBox3.Text & " days " & " and " & " remaining time < " & frmModule.TextBox4.Text & " hr" & "          determined records = " & maxWaka, .gPrinter.PaperX_zmm / 2, 230, gTO.cTO_CENTER)
                    End If
                Else


                    .sSetFontEasy("Arial", 12, 1, 0, 0)
                    .pTextOut("Wartungskartei, Parameterliste", .gPrinter.PaperX_zmm / 2, 100, gTO.cTO_CENTER)

                    .sSetFontEasy("Arial", 12, 0, 0, 0)
                    .pTextOut("Anlage: " & KlaeranlagenName, .gPrinter.PaperX_zmm / 2, 170, gTO.cTO_CENTER)

                    .sSetFontEasy("Arial", 9, 0, 0, 0)
                    If frmModule.CheckBox2.Checked = True Then
                        .pTextOut("Auswahl = Alle Parameter der Wartungskartei" & "        " & " Ermittelte Datensätze = " & maxWaka, .gPrinter.PaperX_zmm / 2, 230, gTO.cTO_CENTER)
                    Else
                        .pTextOut("Auswahl = Parameter mit Restlaufzeit < " & frmModule.TextBox3.Text & " Tage " & " und " & " Restlaufzeit < " & frmModule.TextBox4.Text & " Bh" & "          Ermittelte Datensätze = " & maxWaka, .gPrinter.PaperX_zmm / 2, 230, gTO.cTO_CENTER)
                    End If
                End If
                ' A new table for each page, placed at Y = 330 below the title block.
                tab = New Dorsatix.KHPE50.Tables.Table
                tab.Width = .gPrinter.PaperSize
                tab.Height = .gPrinter.PaperY_zmm / 2
                tab.X = XP
                tab.Y = 330
                tab.LinesColor(Color.Black)

                tr = New Dorsatix.KHPE50.Tables.TableRow
                ' The heading row is 2.5 times the grid's first row height and is repeated on
                ' every page from ZW row 0.
                tr.Height = frmModule.GridWaka.Rows(0).Height * 2.5
                tr.Width = tab.Width
                tr.VCenter = True
                ' Heading cells share a grey background, bold 8-point text and centring; only the
                ' width varies, and it must match the same column in the data rows or the columns
                ' will not line up.
                For i = 0 To 8
                    tc = New Dorsatix.KHPE50.Tables.TableCell
                    tc.Backcolor = Color.Gainsboro
                    tc.Font.Bold = 255
                    tc.Font.Size = 8
                    If i = 0 Then
                        tc.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Center
                        tc.Width = spx * 3
                        tc.VCenter = True
                    ElseIf i = 1 Then
                        tc.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Center
                        tc.Width = spx * 3
                        tc.VCenter = True
                    ElseIf i = 2 Then
                        tc.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Center
                        tc.Width = spx * 13
                        tc.VCenter = True
                    ElseIf i = 3 Then
                        tc.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Center
                        tc.Width = spx * 13
                        tc.VCenter = True
                    ElseIf i = 4 Then
                        tc.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Center
                        tc.Width = spx * 20
                        tc.VCenter = True
                    ElseIf i = 5 Then
                        tc.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Center
                        tc.Width = spx * 8
                        tc.VCenter = True
                    ElseIf i = 6 Then
                        tc.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Center
                        tc.Width = spx * 6
                        tc.VCenter = True
                    ElseIf i = 7 Then
                        tc.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Center
                        tc.Width = spx * 6
                        tc.VCenter = True
                    ElseIf i = 8 Then
                        tc.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Center
                        tc.Width = spx * 28
                        tc.VCenter = True
                    End If
                    tc.Text = ZW(i, 0)
                    tr.Add(tc)
                Next
                tab.Add(tr)

                ' Starts at y, the first row not yet printed; when this For runs to its end, z is
                ' left at maxWaka + 1.
                For z = y To maxWaka
                    tr = New Dorsatix.KHPE50.Tables.TableRow
                    tr.Height = 24
                    ' Reset for each row, so a row whose column 0 is not "1", "2" or "3" keeps the
                    ' default font colour in column 8 rather than the previous row's.
                    Dim colo As String = ""
                    tr.Width = tab.Width
                    tr.VCenter = False
                    ' Data rows are 4.2 times their grid row height; the 24 set above is
                    ' overwritten.
                    tr.Height = frmModule.GridWaka.Rows(z).Height * 4.2
                    runnr = runnr + tr.Height

                    ' Page budget: the row that brings the sum to 1500 or more is not added, and z
                    ' keeps its index so the next page begins with it. With every row 100 high, 14
                    ' rows fit (1400) and the 15th moves to the next page.
                    If runnr >= 1500 Then Exit For

                    For i = 0 To 8
                        tc = New Dorsatix.KHPE50.Tables.TableCell
                        tc.Font.Size = 8
                        tc.VCenter = False
                        If i = 0 Then
                            tc.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Center
                            ' Column 0 holds a status code: "1" pink, "2" gold, "3" green; colo
                            ' keeps it for column 8 of the same row.
                            If ZW(i, z) = "1" Then
                                tc.Backcolor = Color.Pink
                                colo = "Rot"
                            ElseIf ZW(i, z) = "2" Then
                                tc.Backcolor = Color.Gold
                                colo = "Gelb"
                            ElseIf ZW(i, z) = "3" Then
                                tc.Backcolor = Color.LimeGreen
                                colo = "Grün"
                            End If
                            tc.Width = spx * 3
                            tc.VCenter = True
                        ElseIf i = 1 Then
                            tc.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Center
                            tc.Width = spx * 3
                            tc.VCenter = True
                        ElseIf i = 2 Then
                            tc.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Left
                            tc.Width = spx * 13
                            tc.VCenter = False
                        ElseIf i = 3 Then
                            tc.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Left
                            tc.Width = spx * 13
                            tc.VCenter = False
                        ElseIf i = 4 Then
                            tc.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Left
                            tc.Width = spx * 20
                            tc.VCenter = False
                        ElseIf i = 5 Then
                            tc.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Center
                            tc.Width = spx * 8
                            tc.VCenter = True
                        ElseIf i = 6 Then
                            tc.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Center
                            tc.Width = spx * 6
                            tc.VCenter = True
                        ElseIf i = 7 Then
                            tc.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Center
                            tc.Width = spx * 6
                            tc.VCenter = True
                        ElseIf i = 8 Then
                            tc.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Left
                            tc.Font.Bold = 255
                            ' Column 8 text is bold and coloured by the row's status: red for "1",
                            ' green for "3", black for "2".
                            If colo = "Rot" Then
                                tc.Font.Color = Color.Red
                            ElseIf colo = "Grün" Then
                                tc.Font.Color = Color.Green
                            ElseIf colo = "Gelb" Then
                                tc.Font.Color = Color.Black
                            End If
                            tc.Width = spx * 28
                            tc.VCenter = True
                        End If
                        tc.Text = ZW(i, z)
                        tr.Add(tc)
                    Next
                    tab.Add(tr)
                Next
                .pTableDraw(tab)

                ' z passes maxWaka only when the inner loop ran out of rows, so the final footer
                ' is written after the loop on this same page. With no data rows (maxWaka 0) z is
                ' 1 and only the headings are printed.
                If z > maxWaka Then Exit Do

                ' Otherwise the page is full: the height budget restarts and the next pass begins
                ' at the row that did not fit.
                runnr = 0
                y = z
                .pTableDraw(tab)
                ' Seite counts completed pages, so the number printed here starts at 1.
                Seite = Seite + 1
                .sSetFontEasy("Arial", 8, 0, 0, 0)
                If Sprache = "e" Then
                    .pTextOut("Page: " & Seite, .gPrinter.PaperX_zmm - 200, .gPrinter.PaperY_zmm - 80, gTO.cTO_right)
                Else
                    .pTextOut("Seite: " & Seite, .gPrinter.PaperX_zmm - 200, .gPrinter.PaperY_zmm - 80, gTO.cTO_right)
                End If
                ' Closes this page and opens the next, which the following pass fills.
                .C_EndPage()
                .C_NewPage()
            Loop

            ' Footer of the last page: its number is Seite + 1 because Seite was not incremented
            ' for it, and the date and signature line appear only here.
            If Sprache = "e" Then
                .sSetFontEasy("Arial", 8, 0, 0, 0)
                .pTextOut("Page: " & Seite + 1, .gPrinter.PaperX_zmm - 200, .gPrinter.PaperY_zmm - 80, gTO.cTO_right)
                .sSetFontEasy("Arial", 9, 0, 0, 0)
                ' The date is printed as day.month.year in both languages.
                .pTextOut("Date:  " & Microsoft.VisualBasic.Strings.Format(Date.Now, "dd.MM.yyyy") & "    Signature: _____________________________  ", 150, .gPrinter.PaperY_zmm - 180, gTO.cTO_LEFT)
                .sSetFontEasy("Arial", 5, 0, 0, 0)
                .pTextOut("(C)Rentetix DALTETEC Operating Log NG", 150, .gPrinter.PaperY_zmm - 60, gTO.cTO_LEFT)
            Else
                .sSetFontEasy("Arial", 8, 0, 0, 0)
                .pTextOut("Seite: " & Seite + 1, .gPrinter.PaperX_zmm - 200, .gPrinter.PaperY_zmm - 80, gTO.cTO_right)
                .sSetFontEasy("Arial", 9, 0, 0, 0)
                .pTextOut("Datum:  " & Microsoft.VisualBasic.Strings.Format(Date.Now, "dd.MM.yyyy") & "    Unterschrift: _____________________________  ", 150, .gPrinter.PaperY_zmm - 180, gTO.cTO_LEFT)
                .sSetFontEasy("Arial", 5, 0, 0, 0)
                .pTextOut("(C)Rentetix DALTETEC Betriebstagebuch NG", 150, .gPrinter.PaperY_zmm - 60, gTO.cTO_LEFT)
            End If
            ' Ends the last page and the print job, then shows the engine's form and brings it to
            ' the front.
            .C_EndPage()

            .C_EndPrint()
            .C_FormSetForeground()
            .C_FormShow()
            .C_FormSetForeground()


            ' Releases the table built for the last page.
            tab.Dispose()
        End With
    End Sub

End Class
