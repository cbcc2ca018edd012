Imports Dorsatix.KHPE50.KHPE
Imports Dorsatix.KHPE50.Tables
Imports System.Drawing.Color

Partial Public Class frmPE
    Inherits System.Windows.Forms.Form

    'Überlaufauswertung basierend auf GridSB
    Public Sub RUEB()

        ' Left indent for the header text; it is also the X of the event table. It is set to 200
        ' again before printing begins.
        Dim x As Integer  'Punkt im Blatt
        ' Base Y for the header block. The plant data lines sit at 170 to 370 in steps of 40, the
        ' legend at 430, and the event table begins below it at 460.
        Const y As Integer = 200 'Start Y
        ' Width unit for every table column, derived from the paper width in the printer's units.
        Dim Spalten As Integer
        Dim col, row As Integer  'x=Sallten y=Zeilen
        ' Snapshot of GridSB: 16 columns by up to 5001 rows. The row count is capped below so the
        ' copy stays inside this array.
        Dim Grid(15, 5000) As String
        ' Snapshot of the 5x5 summary grid; only indices 0 to 4 are filled.
        Dim GridProtokoll(5, 5) As String
        Dim KopfZeile() As String
        ' Column 0 holds the notes heading (row 0) and the notes text (row 1).
        Dim BemerkungText(,) As String
        Dim Monat As String
        Dim Jahr As String
        Dim iRowCnt As Integer
        Dim SeitenZaehler As Integer
        Dim KAname As String
        Dim NBNr As String
        ' Running sum of the event row heights on the current page, checked against the page limit
        ' of 1300.
        Dim Zeile As Long  'Zeilen Höhe
        Dim ZeileNotiz As Integer
        ' Index of the first GridSB row to print on the current page.
        Dim durchlauf As Integer
        Dim rowEnde As Integer
        Dim TableEvent As Table

        ReDim KopfZeile(200)
        ReDim BemerkungText(2, 1)
        ' Builds a day-first date string from the chosen month and year and formats it as the full
        ' month name, for the monthly title.
        Monat = Format(CDate("1." & frmModule.udSBWMonatsZahl.Value & "." & frmModule.udSBWMonatJahr.Value), "MMMM")
        Jahr = frmModule.udSBWMonatJahr.Value

        'Zeilenanzahl bestimmen ########################################################################################################################
        rowEnde = frmModule.GridSB.Rows.Count - 2 ' the last event: only the entry row follows it (Count - 3 dropped that event)
        ' Caps the last row so the copy loop below never indexes past the 5000 rows of Grid.
        If rowEnde > 5000 Then
            rowEnde = 4995
        End If

        Zeile = 0
        ' Data starts at row 3. Rows 1 and 2 are printed as the event table's header on each page,
        ' and row 0 is never printed.
        durchlauf = 3
        SeitenZaehler = 0

        'Copy GridSBAuswertung
        For row = 0 To 4
            For col = 0 To 4
                GridProtokoll(col, row) = frmModule.GridSBAuswertung.Cells(col, row).Value
            Next col
        Next row

        'Copy GridSB
        For row = 0 To rowEnde
            For col = 0 To 15
                Grid(col, row) = frmModule.GridSB.Cells(col, row).Value
            Next col
        Next row

        ' Opens tblKA only to read two key-value rows, then closes it at once.
        Me.rsKAAdo = dbOpenRsTBL(Me.Cn, "tblKA", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        ' Each lookup first rewinds to the first record so the forward Find scans the whole table.
        ' An empty recordset skips the Find.
        If Not (rsKAAdo.BOF And rsKAAdo.EOF) Then rsKAAdo.MoveFirst() : rsKAAdo.Find("Grunddaten = 'KläranlagenName' ", , ADODB.SearchDirectionEnum.adSearchForward)
        ' A missing key leaves the recordset at EOF, and the value falls back to an empty string.
        ' Concatenating "" turns a DBNull field into a string.
        KAname = If(rsKAAdo.EOF, "", rsKAAdo.Fields("GdWerte").Value & "")
        If Not (rsKAAdo.BOF And rsKAAdo.EOF) Then rsKAAdo.MoveFirst() : rsKAAdo.Find("Grunddaten = 'NBNr' ", , ADODB.SearchDirectionEnum.adSearchForward)
        NBNr = If(rsKAAdo.EOF, "", rsKAAdo.Fields("GdWerte").Value & "")
        rsKAAdo.Close() : rsKAAdo = Nothing


        x = 200  'pre Text Einzug

        With KHPE1

            ' Preview form options and zoom for the KHPE1 print output.
            .C_FormShowInfo = False : .C_FormShowMail = False
            .C_FormColor = LightGray : .C_FormColor1 = Gray
            .C_FormZoom = 4
            ' Worked example: a paper width of 2100 gives CInt((2100 - 400) / 25) = 68. The widest
            ' event column (6 units) is then 408, and a 1.5 unit column is 102.
            Spalten = CInt((.gPrinter.PaperX_zmm - 400) / 25)

            ' One pass per printed page. The loop ends through Exit While once every event row has
            ' been placed.
            While True

                'LOGO in Druck
                If CBLogo.Checked Then .pPicture(PictureboxLOGO, (.gPrinter.PaperX_zmm - (.gPrinter.right_zmm) - PictureboxLOGO.Width) - 10, .gPrinter.top_zmm + 10, PictureboxLOGO.Width, PictureboxLOGO.Height)

                ' The header block is printed only when Sprache is not "e"; the English case
                ' prints no header text.
                If Sprache = "e" Then
                Else
                    .sSetFontEasy("Arial", 14, FontStyle.Bold)
                    ' The title names either the month and year or the from-to date range,
                    ' depending on the monthly option in frmModule.
                    If frmModule.rbSB_Monat.Checked Then
                        .pTextOut(frmModule.cbSB_AnlagenName.Text & "   -   Auswertungszeitraum:  " & Monat & " " & Jahr, (.gPrinter.PaperX_zmm / 2), 100, Dorsatix.KHPE50.KHPE.gTO.cTO_CENTER)
                    Else
                        .pTextOut(frmModule.cbSB_AnlagenName.Text & "   -   Auswertungszeitraum:  " & frmModule.dtpSBvon.Text & "  bis  " & frmModule.dtpSBbis.Text, (.gPrinter.PaperX_zmm / 2), 100, Dorsatix.KHPE50.KHPE.gTO.cTO_CENTER)
                    End If

                    ' Horizontal rule below the centered title, running from x - 100 to 100 short
                    ' of the paper's right edge.
                    .pLineX(0, 1, Color.Black, 155, x - 100, .gPrinter.PaperX_zmm - 100)

                    .sSetFontEasy("Arial", 8, Bold:=1) : .pTextOut("Anlage: " & frmModule.cbSB_AnlagenName.Text, x, y - 30)
                    .sSetFontEasy("Arial", 8, Bold:=0) : .pTextOut("Anlagenart: " & frmModule.txAnlagenArt.Text, x, y + 10)
                    .pTextOut("Träger: " & frmModule.txTräger.Text, x, y + 50)
                    .pTextOut("AnlagenNr: " & frmModule.txNr.Text, x, y + 90)
                    .pTextOut("Standort: " & frmModule.txStandOrt.Text, x, y + 130)
                    .pTextOut("Straße: " & frmModule.txStrasse.Text, x, y + 170)

                    .sSetFontEasy("Arial", 8, Bold:=1)
                    ' The right-hand data column starts at a quarter of the paper width, on the
                    ' same Y steps as the left column.
                    .pTextOut("Messeinrichtung überprüft am: " & frmModule.txGeprüftAm.Text, (.gPrinter.PaperX_zmm / 4), y - 30)
                    .sSetFontEasy("Arial", 8, Bold:=0)
                    .pTextOut("Überlauf, Schwellenlänge [m]: " & frmModule.txSchwellenL.Text, (.gPrinter.PaperX_zmm / 4), y + 10)
                    .pTextOut("Überlauf, Schwellenhöhe [m] (Beckentiefe): " & frmModule.txSchwellenH.Text, (.gPrinter.PaperX_zmm / 4), y + 50)
                    .pTextOut("Entlastungsvolumen laut WR-Erlaubnis [m³/a]: " & frmModule.txEntlastungMax.Text, (.gPrinter.PaperX_zmm / 4), y + 90)
                    .pTextOut("Anzahl Vorentlastungen (RÜ) vor der Anlage: " & frmModule.txAnzEntlastung.Text, (.gPrinter.PaperX_zmm / 4), y + 130)
                    .pTextOut("Anzahl Vorentlastungen (RÜB) vor der Anlage: " & frmModule.txAnzRUB.Text, (.gPrinter.PaperX_zmm / 4), y + 170)

                    .sSetFontEasy("Arial", 6, Underline:=1) : .pTextOut("BE = Beckeneinstau,   KÜ = Klärüberlauf,   BÜ = Beckenüberlauf", x, y + 230)
                    .sSetFontEasy("Arial", 8, Bold:=0)

                End If

                ' The notes are converted from RTF to plain text. The notes table is skipped when
                ' the text is empty or a single space.
                Dim strMemo As String = ConvertRtfToText(frmModule.rtfNotiz.Rtf)
                If strMemo = "" Or strMemo = " " Then
                Else
                    strMemo = strMemo.Trim
                    ' The text is trimmed and then ends in exactly one newline before it goes into
                    ' the table cell.
                    strMemo = strMemo & vbNewLine

                    iRowCnt = 0
                    BemerkungText(0, 0) = "Bemerkungen zur Anlage:"
                    BemerkungText(0, 1) = strMemo
                    ' Fixed height of the notes text row; the heading row above it is 30.
                    ZeileNotiz = 230

                    Dim TableNotiz As New Table
                    TableNotiz.Width = 200
                    TableNotiz.Height = .gPrinter.PaperY_zmm / 2
                    ' Places the notes box just right of the middle of the page, at the same top Y
                    ' (170) as the first header line.
                    TableNotiz.X = .gPrinter.PaperX_zmm / 2.11
                    TableNotiz.Y = y - 30
                    TableNotiz.LinesColor(Gainsboro)

                    For row = 0 To 1
                        Dim Insertrow As New TableRow
                        If row = 0 Then Insertrow.Height = 30 Else Insertrow.Height = ZeileNotiz
                        Insertrow.Width = TableNotiz.Width
                        Insertrow.VCenter = False

                        For col = 0 To 0
                            Dim Insertcell As New TableCell
                            If row = 0 Then Insertcell.Backcolor = Gainsboro
                            Insertcell.Font.Size = 8
                            If col = 0 Then
                                Insertcell.TextAligment = Table.gTableFormat.Left
                                ' The notes box is 5 Spalten units wide, for example 340 when
                                ' Spalten is 68.
                                Insertcell.Width = (Spalten * 5)
                                Insertcell.VCenter = False
                            End If

                            Insertcell.Text = BemerkungText(col, row)
                            Insertrow.Add(Insertcell)
                        Next col
                        TableNotiz.Add(Insertrow)
                    Next row
                    .pTableDraw(TableNotiz)
                End If

                ' The summary table is rebuilt and drawn on every page. It is anchored 1010 units
                ' left of the paper's right edge.
                Dim TableKopf As New Table
                TableKopf.Width = .gPrinter.PaperSize
                TableKopf.Height = .gPrinter.PaperY_zmm / 2
                TableKopf.X = .gPrinter.PaperX_zmm - 1010
                TableKopf.Y = y - 30
                TableKopf.LinesColor(Gainsboro)

                For row = 0 To 4
                    Dim Insertrow As New TableRow
                    Insertrow.Height = 20
                    Insertrow.Width = TableKopf.Width
                    Insertrow.VCenter = False
                    ' This overrides the height of 20 set above. Each printed row is 2.5 times the
                    ' height of the matching on-screen summary row.
                    Insertrow.Height = (frmModule.GridSBAuswertung.Rows(row).Height * 2.5)

                    For col = 0 To 4
                        Dim Insertcell As New TableCell
                        Insertcell.Font.Size = 8
                        Insertcell.VCenter = False
                        If row = 0 Then Insertcell.Backcolor = Gainsboro
                        ' Column widths are 3, 1.5, 1, 1.5 and 1.5 Spalten units. The first column
                        ' is right-aligned and bold in the top row.
                        If col = 0 Then
                            Insertcell.TextAligment = Table.gTableFormat.Right
                            If row = 0 Then Insertcell.Font.Bold = True
                            Insertcell.Width = (Spalten * 3)
                        ElseIf col = 1 Then
                            Insertcell.TextAligment = Table.gTableFormat.Center
                            Insertcell.Width = (Spalten * 1.5)
                        ElseIf col = 2 Then
                            Insertcell.TextAligment = Table.gTableFormat.Center
                            Insertcell.Width = Spalten
                        ElseIf col = 3 Then
                            Insertcell.TextAligment = Table.gTableFormat.Center
                            Insertcell.VCenter = False
                            Insertcell.Width = (Spalten * 1.5)
                        ElseIf col = 4 Then
                            Insertcell.TextAligment = Table.gTableFormat.Center
                            Insertcell.VCenter = False
                            Insertcell.Width = (Spalten * 1.5)
                        End If

                        Insertcell.Text = GridProtokoll(col, row)
                        ' The top-left cell gets a fixed caption in place of the grid's own value.
                        If col = 0 And row = 0 Then Insertcell.Text = "Auswertung (Summen)"
                        Insertrow.Add(Insertcell)
                    Next col
                    TableKopf.Add(Insertrow)
                Next row
                .pTableDraw(TableKopf)

                ' A new event table is built on each page, so the two header rows repeat on every
                ' page.
                TableEvent = New Table
                TableEvent.Width = .gPrinter.PaperSize
                TableEvent.Height = .gPrinter.PaperY_zmm / 2
                TableEvent.X = x
                TableEvent.Y = 460
                TableEvent.LinesColor(Gainsboro)

                ' Rows 1 and 2 of Grid form the gray header. Their heights come from GridSB row 0,
                ' scaled by 2.3 and 1.4.
                For row = 1 To 2
                    Dim Insertrow As New TableRow
                    If row = 1 Then Insertrow.Height = (frmModule.GridSB.Rows(0).Height * 2.3) Else Insertrow.Height = (frmModule.GridSB.Rows(0).Height * 1.4)
                    Insertrow.Width = TableEvent.Width
                    Insertrow.VCenter = True

                    For col = 0 To 15
                        Dim Insertcell As New TableCell
                        Insertcell.Backcolor = Gainsboro

                        If row = 1 Then
                            Insertcell.Font.Bold = True : Insertcell.Font.Size = 8
                        Else
                            Insertcell.Font.Bold = False : Insertcell.Font.Size = 7
                        End If
                        ' This sets size 8 for both header rows after the branch above, so the two
                        ' rows differ only in bold.
                        Insertcell.Font.Size = 8

                        If col = 0 Then
                            Insertcell.TextAligment = Table.gTableFormat.Center
                            ' Column 0 gets zero width, so its grid value does not take up space
                            ' in the print.
                            Insertcell.Width = 0
                        ElseIf col = 1 Then
                            Insertcell.TextAligment = Table.gTableFormat.Center
                            Insertcell.Width = (Spalten * 1.5)
                        ElseIf col = 2 Then
                            Insertcell.TextAligment = Table.gTableFormat.Center
                            Insertcell.Width = (Spalten * 1.5)
                        ElseIf col = 3 Then
                            Insertcell.TextAligment = Table.gTableFormat.Center
                            Insertcell.VCenter = False
                            Insertcell.Width = (Spalten * 1.3)
                        ElseIf col = 4 Then
                            Insertcell.TextAligment = Table.gTableFormat.Center
                            Insertcell.Width = (Spalten * 1.3)
                        ElseIf col = 5 Then
                            Insertcell.TextAligment = Table.gTableFormat.Center
                            Insertcell.Width = (Spalten * 1.5)
                            ' Thicker right borders after columns 5, 9 and 13 split the columns
                            ' into blocks. The same borders are set in the data rows below.
                            Insertcell.LineWidthRight = 7
                        ElseIf col = 6 Then
                            Insertcell.TextAligment = Table.gTableFormat.Center
                            Insertcell.Width = (Spalten * 1.5)
                        ElseIf col = 7 Then
                            Insertcell.TextAligment = Table.gTableFormat.Center
                            Insertcell.Width = (Spalten * 1.5)
                        ElseIf col = 8 Then
                            Insertcell.TextAligment = Table.gTableFormat.Center
                            Insertcell.Width = (Spalten * 1.3)
                        ElseIf col = 9 Then
                            Insertcell.TextAligment = Table.gTableFormat.Center
                            Insertcell.Width = (Spalten * 1.3)
                            Insertcell.LineWidthRight = 7
                        ElseIf col = 10 Then
                            Insertcell.TextAligment = Table.gTableFormat.Center
                            Insertcell.Width = (Spalten * 1.5)
                        ElseIf col = 11 Then
                            Insertcell.TextAligment = Table.gTableFormat.Center
                            Insertcell.Width = (Spalten * 1.5)
                        ElseIf col = 12 Then
                            Insertcell.TextAligment = Table.gTableFormat.Center
                            Insertcell.Width = (Spalten * 1.3)
                        ElseIf col = 13 Then
                            Insertcell.TextAligment = Table.gTableFormat.Center
                            Insertcell.Width = (Spalten * 1.3)
                            Insertcell.LineWidthRight = 7
                        ElseIf col = 14 Then
                            Insertcell.TextAligment = Table.gTableFormat.Center
                            Insertcell.Width = (Spalten * 1.3)
                        ElseIf col = 15 Then
                            Insertcell.TextAligment = Table.gTableFormat.Center
                            ' Column 15 is the wide last column at 6 units. The widths of columns
                            ' 1 to 15 add up to 25.6 Spalten units.
                            Insertcell.Width = (Spalten * 6)
                        End If

                        Insertcell.Text = Grid(col, row)
                        Insertrow.Add(Insertcell)
                    Next col
                    TableEvent.Add(Insertrow)
                Next row

                'einzelne Rows in Table hinzufügen
                For row = durchlauf To rowEnde
                    Dim Insertrow As New TableRow
                    Insertrow.Height = 24
                    Insertrow.Width = TableEvent.Width
                    Insertrow.VCenter = False
                    ' This overrides the 24 set above. Each row is 4.2 times its on-screen height.
                    ' Worked example: with rows 20 high, each adds 84. Fifteen rows reach 1260,
                    ' the sixteenth would reach 1344, and so it opens the next page.
                    Insertrow.Height = (frmModule.GridSB.Rows(row).Height * 4.2)

                    Zeile = Zeile + Insertrow.Height
                    ' The row that crosses the limit is not added here. The jump leaves row
                    ' pointing at it, so the next pass starts with it.
                    If Zeile >= 1300 Then
                        GoTo bottom
                    End If

                    For col = 0 To 15
                        Dim Insertcell As New TableCell
                        Insertcell.Font.Size = 8
                        Insertcell.VCenter = False

                        ' Data columns use the same widths and thick borders as the header. Text
                        ' columns are left-aligned and the narrower numeric columns are centered.
                        If col = 0 Then
                            Insertcell.TextAligment = Table.gTableFormat.Left
                            Insertcell.Width = 0
                        ElseIf col = 1 Then
                            Insertcell.TextAligment = Table.gTableFormat.Left
                            Insertcell.Width = (Spalten * 1.5)
                        ElseIf col = 2 Then
                            Insertcell.TextAligment = Table.gTableFormat.Left
                            Insertcell.Width = (Spalten * 1.5)
                        ElseIf col = 3 Then
                            Insertcell.TextAligment = Table.gTableFormat.Center
                            Insertcell.VCenter = False
                            Insertcell.Width = (Spalten * 1.3)
                        ElseIf col = 4 Then
                            Insertcell.TextAligment = Table.gTableFormat.Center
                            Insertcell.Width = (Spalten * 1.3)
                        ElseIf col = 5 Then
                            Insertcell.TextAligment = Table.gTableFormat.Left
                            Insertcell.Width = (Spalten * 1.5)
                            Insertcell.LineWidthRight = 7
                        ElseIf col = 6 Then
                            Insertcell.TextAligment = Table.gTableFormat.Left
                            Insertcell.Width = (Spalten * 1.5)
                        ElseIf col = 7 Then
                            Insertcell.TextAligment = Table.gTableFormat.Left
                            Insertcell.Width = (Spalten * 1.5)
                        ElseIf col = 8 Then
                            Insertcell.TextAligment = Table.gTableFormat.Center
                            Insertcell.Width = (Spalten * 1.3)
                        ElseIf col = 9 Then
                            Insertcell.TextAligment = Table.gTableFormat.Center
                            Insertcell.Width = (Spalten * 1.3)
                            Insertcell.LineWidthRight = 7
                        ElseIf col = 10 Then
                            Insertcell.TextAligment = Table.gTableFormat.Left
                            Insertcell.Width = (Spalten * 1.5)
                        ElseIf col = 11 Then
                            Insertcell.TextAligment = Table.gTableFormat.Left
                            Insertcell.Width = (Spalten * 1.5)
                        ElseIf col = 12 Then
                            Insertcell.TextAligment = Table.gTableFormat.Center
                            Insertcell.Width = (Spalten * 1.3)
                        ElseIf col = 13 Then
                            Insertcell.TextAligment = Table.gTableFormat.Center
                            Insertcell.Width = (Spalten * 1.3)
                            Insertcell.LineWidthRight = 7
                        ElseIf col = 14 Then
                            Insertcell.TextAligment = Table.gTableFormat.Center
                            Insertcell.Width = (Spalten * 1.3)
                        ElseIf col = 15 Then
                            Insertcell.TextAligment = Table.gTableFormat.Left
                            Insertcell.Width = (Spalten * 6)
                        End If

                        Insertcell.Text = Grid(col, row)
                        Insertrow.Add(Insertcell)
                    Next col
                    TableEvent.Add(Insertrow)
                Next row
bottom:
                .pTableDraw(TableEvent)

                ' After a full For loop, row equals rowEnde + 1, so only a finished table ends the
                ' paging. An early jump leaves row at or below rowEnde.
                If row > rowEnde Then Exit While

                ' Resets the height sum and moves the start row to the row that did not fit, ready
                ' for the next pass.
                Zeile = 0
                durchlauf = row
                .pTableDraw(TableEvent)
                ' The counter is raised before the page number is printed, so the first page shows
                ' 1.
                SeitenZaehler += 1

                'fußzeile rechte untere ecke
                .sSetFontEasy("Arial", 8, Bold:=0)
                If Sprache = "e" Then
                    .pTextOut("Page: " & SeitenZaehler, .gPrinter.PaperX_zmm - 200, .gPrinter.PaperY_zmm - 80, Dorsatix.KHPE50.KHPE.gTO.cTO_right)
                Else
                    .pTextOut("Seite: " & SeitenZaehler, .gPrinter.PaperX_zmm - 200, .gPrinter.PaperY_zmm - 80, Dorsatix.KHPE50.KHPE.gTO.cTO_right)
                End If

                ' Closes the full page and opens a new one. The next pass draws its header and
                ' tables on the new page.
                .C_EndPage() : .C_NewPage()

            End While

            If Sprache = "e" Then
                .sSetFontEasy("Arial", 8, Bold:=0) : .pTextOut("Page: " & SeitenZaehler + 1, .gPrinter.PaperX_zmm - 200, .gPrinter.PaperY_zmm - 80, Dorsatix.KHPE50.KHPE.gTO.cTO_right)
                ' Today's date is always printed as day.month.year, in both languages.
                .sSetFontEasy("Arial", 9, Bold:=0) : .pTextOut("Date:  " & Format(Date.Now, "dd.MM.yyyy") & "    Signature: _____________________________  ", 150, .gPrinter.PaperY_zmm - 180, Dorsatix.KHPE50.KHPE.gTO.cTO_LEFT)

                'fußzeile rechte untere ecke
                .sSetFontEasy("Arial", 5, Bold:=0)

                .pTextOut("(C)Rentetix DALTETEC Operating Log NG", 150, .gPrinter.PaperY_zmm - 60, Dorsatix.KHPE50.KHPE.gTO.cTO_LEFT)
            Else

                .sSetFontEasy("Arial", 8, Bold:=0) : .pTextOut("Seite: " & SeitenZaehler + 1, .gPrinter.PaperX_zmm - 200, .gPrinter.PaperY_zmm - 80, Dorsatix.KHPE50.KHPE.gTO.cTO_right)
                .sSetFontEasy("Arial", 9, Bold:=0) : .pTextOut("Datum:  " & Format(Date.Now, "dd.MM.yyyy") & "    Unterschrift: _____________________________  ", 150, .gPrinter.PaperY_zmm - 180, Dorsatix.KHPE50.KHPE.gTO.cTO_LEFT)

                'fußzeile rechte untere ecke
                .sSetFontEasy("Arial", 5, Bold:=0)
                .pTextOut("(C)Rentetix DALTETEC Betriebstagebuch NG", 150, .gPrinter.PaperY_zmm - 60, Dorsatix.KHPE50.KHPE.gTO.cTO_LEFT)

            End If

            ' Ends the last page and the print job, then shows the preview form and brings it to
            ' the front.
            .C_EndPage() : .C_EndPrint() : .C_FormSetForeground() : .C_FormShow() : .C_FormSetForeground()
            TableEvent.Dispose()
        End With
    End Sub
End Class
