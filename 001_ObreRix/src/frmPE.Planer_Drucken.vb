' Prints the task planner grid directly through the KHPE1 print component and then shows its
' preview form. Planer_Drucken first copies the first ten grid columns of each row into a string
' array and reads the plant name from tblKA. It also derives one horizontal scale factor from the
' grid's column widths and the paper width. A Do loop then builds one page per pass: heading,
' legend, a header row from grid row 0, and as many data rows as fit under a height budget, with
' rc and RowCounter carrying the next unprinted row into the following pass. The orientation
' choice decides which columns get a printed width and how tall the page budget is, and the last
' page receives the page number, date and signature line before the print is closed.
Imports Dorsatix

Partial Public Class frmPE
    Inherits System.Windows.Forms.Form

#Region "Aufgabenplaner"
    ''' <summary>
    ''' Takes no parameters and returns nothing; it reads GridPlaner on frmModule, ComboAusrichtung,
    ''' CBLogo, PictureboxLOGO, Sprache and the connection Cn, and writes to the KHPE1 print job.
    ''' The page loop is left through a jump to Weiter12, which is taken once a pass's row loop runs
    ''' to its end without hitting the height limit.
    ''' </summary>
    Public Sub Planer_Drucken()
        'Planer direkt drucken

        Dim h(10, 5000) As String

        ' True means portrait; it is set from ComboAusrichtung below and picks between the two
        ' table layouts inside the page loop.
        Dim lgBreite As Boolean = True

        'Kläranlagenname
        Dim KlaName As String
        Dim NBNr As String
        Dim VTextstr As String = ""
        'Spaltenbreiten zuordnen
        Dim ColumnList As New ArrayList
        Dim RowList As New ArrayList
        ' Index of the last grid row; row 0 is the header, so data rows run from 1 to this value.
        Dim gwZeilen As Integer = frmModule.GridPlaner.Rows.Count - 1
        ' yy becomes the sum of all grid column widths and is the divisor for the scale factor
        ' min.
        Dim yy As Long, yy2 As Long

        Dim RowCounter As Integer
        ' rc is the first data row of the current page: 1 on the first page, then the row that
        ' overflowed the previous page.
        Dim rc As Integer
        Dim imp As Integer
        Dim z As Integer

        Dim Tab As KHPE50.Tables.Table 'Konvert Dorsatix PrintGrid

        ' When the last index exceeds 5000, which would run past the second bound of h, it is cut
        ' to 4995, so rows after index 4995 are neither copied nor printed; a last index of
        ' exactly 5000 is kept and still fits the array.
        If gwZeilen > 5000 Then
            gwZeilen = 4995
        End If

        ' Running sum of the printed heights of the data rows on the current page; it is compared
        ' with the page budget and reset to 0 at each page break.
        Dim PrtHeight As Long = 0
        yy = 0
        yy2 = 0
        rc = 1
        ' Number of pages closed inside the page loop; the final page is numbered Count + 1.
        Dim Count As Integer = 0

        ' Any text other than these two portrait labels, including an empty box, selects the
        ' landscape layout.
        If ComboAusrichtung.Text = "Hoch" Or ComboAusrichtung.Text = "Portrait" Then
            lgBreite = True
        Else
            lgBreite = False
        End If

        'Werte aus dem Grid übernehmen
        For RowCounter = 0 To gwZeilen
            ' Only columns 0 to 9 are copied, so further grid columns are never printed, though
            ' their widths still count towards yy below.
            For z = 0 To 9
                VTextstr = CStr(frmModule.GridPlaner.Cells(z, RowCounter).Value) & ""
                VTextstr = VTextstr.Trim()
                ' Cells are trimmed so surrounding blanks do not shift left-aligned text. & ""
                ' turns an empty cell into "".
                h(z, RowCounter) = VTextstr
            Next z
        Next RowCounter

        'Kläranlagenname
        rsKAAdo = dbOpenRsTBL(Cn, "tblKA", CType(ADODB.CursorTypeEnum.adOpenDynamic, ADODB.CursorTypeEnum), CType(ADODB.LockTypeEnum.adLockOptimistic, ADODB.LockTypeEnum), CType(ADODB.CursorLocationEnum.adUseClient, ADODB.CursorLocationEnum))
        ' The recordset is moved to its first record before each Find because Find searches
        ' forward from the current record, so the second lookup must not depend on where the first
        ' one stopped.
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'KläranlagenName' ")
        KlaName = rsKAAdo.Fields("GdWerte").Value & ""
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'NBNr' ")
        NBNr = rsKAAdo.Fields("GdWerte").Value & ""
        ' The recordset is closed and released before printing starts, so it is not held open
        ' while the page loop runs.
        rsKAAdo.Close()
        rsKAAdo = Nothing
        With KHPE1
            ' Sets up the preview form: info and mail options off, grey form colours and a zoom
            ' value of 4.
            .C_FormShowInfo = False
            .C_FormShowMail = False
            .C_FormColor = Color.LightGray
            .C_FormColor1 = Color.Gray
            .C_FormZoom = 4 '%
            For z = 0 To frmModule.GridPlaner.Cols.Count - 1
                'Total mm von Spalten
                yy = yy + frmModule.GridPlaner.Cols(z).Width
                ColumnList.Add(frmModule.GridPlaner.Cols(z).Width)
            Next z
            For RowCounter = 0 To frmModule.GridPlaner.Rows.Count - 1
                ' Row heights are stored by grid row index, so RowList(RowCounter) in the page
                ' loop lines up with h(z, RowCounter).
                RowList.Add(frmModule.GridPlaner.Rows(RowCounter).Height)
            Next RowCounter
            ' The same value sets the left table position through Tab.X and is subtracted twice
            ' from the paper width when the scale factor is computed.
            imp = 200 'min. linker/rechter Rand in mm

            Dim min As Double 'Zoomfaktor links rechts
            Dim Druckbreite As Double

            min = 0
            Druckbreite = 0

            Druckbreite = .gPrinter.PaperX_zmm
            ' Scale factor from grid width to paper units: usable width divided by total grid
            ' width. For example, a paper width of 2100, margins of 200 each and columns summing
            ' to 850 give (2100 - 400) / 850 = 2, so a 120-wide grid column prints 240 wide.
            min = (Druckbreite - 2 * imp) / yy

            ' Each pass prints one page; passes repeat until a pass's row loop reaches gwZeilen
            ' without exceeding the height budget.
            Do

                ' The logo is placed at the top right, 10 units inside the right margin and 10
                ' below the top margin, using the picture box's own width and height.
                If CBLogo.Checked = True Then
                    .pPicture(PictureboxLOGO, .gPrinter.PaperX_zmm - .gPrinter.right_zmm - PictureboxLOGO.Width - 10, .gPrinter.top_zmm + 10, PictureboxLOGO.Width, PictureboxLOGO.Height)
                End If

                ' Sprache = "e" selects the English heading and legend; any other value prints the
                ' German texts, and the same test chooses the page and footer texts further down.
                If Sprache = "e" Then
                    .sSetFontEasy("Arial", 12, 1, 0, 0)
                    .pTextOut("Task scheduler", CInt(.gPrinter.PaperX_zmm / 2), 100, KHPE50.KHPE.gTO.cTO_CENTER)
                    .sSetFontEasy("Arial", 12, 0, 0, 0)
                    .pTextOut("Plant: " & KlaName, CInt(.gPrinter.PaperX_zmm / 2), 170, KHPE50.KHPE.gTO.cTO_CENTER)
                    .sSetFontEasy("Arial", 6, 0, 0, 0)
                    .pTextOut("Recurrence legend:  N = no,  D = daily,  W = weekly,  M = monthly,  Q = quarterly,  H = half-yearly,  A = annually,  2 = two Years  ", CInt(.gPrinter.PaperX_zmm / 2), 290, KHPE50.KHPE.gTO.cTO_CENTER)
                Else
                    .sSetFontEasy("Arial", 12, 1, 0, 0)
                    .pTextOut("Aufgabenplaner", CInt(.gPrinter.PaperX_zmm / 2), 100, KHPE50.KHPE.gTO.cTO_CENTER)
                    .sSetFontEasy("Arial", 12, 0, 0, 0)
                    .pTextOut("Anlage: " & KlaName, CInt(.gPrinter.PaperX_zmm / 2), 170, KHPE50.KHPE.gTO.cTO_CENTER)
                    .sSetFontEasy("Arial", 6, 0, 0, 0)
                    .pTextOut("Wiederholungen Legende:  K = keine, T = täglich, W = wöchentlich, M = monatlich, V = vierteljährlich, H = halbjährlich, J = jährlich, 2 = 2 Jahre, 3 = 3 Jahre ...  ", CInt(.gPrinter.PaperX_zmm / 2), 290, KHPE50.KHPE.gTO.cTO_CENTER)

                End If
                ' Portrait layout: grid columns 0 to 5 are printed at scaled width and columns 6
                ' to 9 get width 0, with a page budget of 2400 for data rows.
                If lgBreite Then
                    ' A new table is built on every pass, so each page starts with its own header
                    ' row.
                    Tab = New KHPE50.Tables.Table
                    'Tabellen Kopf
                    Tab.Width = .gPrinter.PaperSize
                    Tab.Height = .gPrinter.PaperY_zmm / 2

                    Tab.X = imp
                    Tab.Y = 330

                    Tab.LinesColor(Color.Black)

                    Dim TableRow As New KHPE50.Tables.TableRow
                    Dim TableCell As KHPE50.Tables.TableCell

                    ' The header row is twice the height of grid row 0 and holds the texts of h(z,
                    ' 0) in bold 8-point type on a grey background.
                    TableRow.Height = frmModule.GridPlaner.Rows(0).Height * 2
                    TableRow.Width = Tab.Width
                    TableRow.VCenter = True

                    'Kopfwerte 1. Seite
                    For z = 0 To 9
                        ' Every header cell is centred, so the branches below differ only in width
                        ' and, for column 3, in switching off vertical centring.
                        TableCell = New KHPE50.Tables.TableCell
                        TableCell.Backcolor = Color.Gainsboro
                        TableCell.Font.Bold = 255
                        TableCell.Font.Size = 8
                        TableCell.TextAligment = KHPE50.Tables.Table.gTableFormat.Center
                        If z = 0 Then
                            TableCell.TextAligment = KHPE50.Tables.Table.gTableFormat.Center
                            TableCell.Width = CInt((min * ColumnList(z)))
                        ElseIf z = 1 Then
                            TableCell.TextAligment = KHPE50.Tables.Table.gTableFormat.Center
                            TableCell.Width = CInt((min * ColumnList(z)))
                        ElseIf z = 2 Then
                            TableCell.TextAligment = KHPE50.Tables.Table.gTableFormat.Center
                            TableCell.Width = CInt((min * ColumnList(z)))
                        ElseIf z = 3 Then
                            TableCell.TextAligment = KHPE50.Tables.Table.gTableFormat.Center
                            TableCell.Width = CInt((min * ColumnList(z)))
                            TableCell.VCenter = False
                        ElseIf z = 4 Then
                            TableCell.TextAligment = KHPE50.Tables.Table.gTableFormat.Center
                            TableCell.Width = CInt((min * ColumnList(z)))
                        ElseIf z = 5 Then
                            TableCell.TextAligment = KHPE50.Tables.Table.gTableFormat.Center
                            TableCell.Width = CInt((min * ColumnList(z)))
                        ElseIf z = 6 Then
                            TableCell.TextAligment = KHPE50.Tables.Table.gTableFormat.Center
                            TableCell.Width = 0
                        ElseIf z = 7 Then
                            TableCell.TextAligment = KHPE50.Tables.Table.gTableFormat.Center
                            TableCell.Width = 0
                        ElseIf z = 8 Then
                            TableCell.TextAligment = KHPE50.Tables.Table.gTableFormat.Center
                            TableCell.Width = 0
                        ElseIf z = 9 Then
                            TableCell.TextAligment = KHPE50.Tables.Table.gTableFormat.Center
                            TableCell.Width = 0
                        End If
                        TableCell.Text = h(z, 0)
                        TableRow.Add(TableCell, False)
                    Next
                    Tab.Add(TableRow, False)

                    '_________________huge Spalten ________________________________
                    For RowCounter = rc To gwZeilen

                        ' The fixed height 24 is replaced a few lines later by the grid row height
                        ' times 3.2, so a grid row of 20 prints 64 high.
                        TableRow = New KHPE50.Tables.TableRow
                        TableRow.Height = 24
                        TableRow.Width = Tab.Width
                        TableRow.VCenter = False
                        TableRow.Height = RowList(RowCounter) * 3.2
                        ' The height is added before the check, so the row that crosses 2400 is
                        ' not added to this table; RowCounter still points at it, and the next
                        ' page starts with that row. Example: with rows of 64, rows 1 to 37 sum to
                        ' 2368, row 38 brings the sum to 2432 and moves to the next page.
                        PrtHeight = PrtHeight + TableRow.Height
                        If PrtHeight >= 2400 Then
                            GoTo Weiter
                        End If

                        For z = 0 To 9
                            TableCell = New KHPE50.Tables.TableCell
                            TableCell.Font.Size = 9
                            TableCell.VCenter = False

                            ' Data cells use 9-point text; columns 0 and 3 are centred, the others
                            ' left-aligned, and columns 6 to 9 again get width 0.
                            If z = 0 Then
                                TableCell.TextAligment = KHPE50.Tables.Table.gTableFormat.Center
                                TableCell.Width = CInt((min * ColumnList(z)))
                            ElseIf z = 1 Then
                                TableCell.TextAligment = KHPE50.Tables.Table.gTableFormat.Left
                                TableCell.Width = CInt((min * ColumnList(z)))
                            ElseIf z = 2 Then
                                TableCell.TextAligment = KHPE50.Tables.Table.gTableFormat.Left
                                TableCell.Width = CInt((min * ColumnList(z)))
                            ElseIf z = 3 Then
                                TableCell.TextAligment = KHPE50.Tables.Table.gTableFormat.Center
                                TableCell.Width = CInt((min * ColumnList(z))) ' Task
                                TableCell.VCenter = False
                            ElseIf z = 4 Then
                                TableCell.TextAligment = KHPE50.Tables.Table.gTableFormat.Left
                                TableCell.Width = CInt((min * ColumnList(z))) ' Datum
                            ElseIf z = 5 Then
                                TableCell.TextAligment = KHPE50.Tables.Table.gTableFormat.Left
                                TableCell.Width = CInt((min * ColumnList(z)))  'wiederholt
                            ElseIf z = 6 Then
                                TableCell.TextAligment = KHPE50.Tables.Table.gTableFormat.Left
                                TableCell.Width = 0
                            ElseIf z = 7 Then
                                TableCell.TextAligment = KHPE50.Tables.Table.gTableFormat.Left
                                TableCell.Width = 0
                            ElseIf z = 8 Then
                                TableCell.TextAligment = KHPE50.Tables.Table.gTableFormat.Left
                                TableCell.Width = 0
                            ElseIf z = 9 Then
                                TableCell.TextAligment = KHPE50.Tables.Table.gTableFormat.Left
                                TableCell.Width = 0

                            End If

                            TableCell.Text = h(z, RowCounter)
                            TableRow.Add(TableCell, False)
                        Next
                        'Tabelle hinzufügen
                        Tab.Add(TableRow, False)
                    Next

' Reached both by the overflow jump and by the row loop finishing; in the second case RowCounter
' ends at gwZeilen + 1, which makes the following test fall through to the final page.
Weiter:
                    'Daten in den Printer zeichnen
                    .pTableDraw(Tab)

                    'Neue Seite

                    If RowCounter <= gwZeilen Then
                        'neue seite
                        PrtHeight = 0
                        ' Storing the overflow row in rc makes the next pass resume exactly there,
                        ' and PrtHeight is reset so the new page's budget starts from zero.
                        rc = RowCounter
                        .pTableDraw(Tab)
                        ' Count is raised before the number is printed, so the first broken page
                        ' shows 1.
                        Count = Count + 1
                        .sSetFontEasy("Arial", 8, 0, 0, 0)
                        If Sprache = "e" Then
                            .pTextOut("Page: " & Count, .gPrinter.PaperX_zmm - 200, .gPrinter.PaperY_zmm - 80, KHPE50.KHPE.gTO.cTO_right)
                        Else
                            .pTextOut("Seite: " & Count, .gPrinter.PaperX_zmm - 200, .gPrinter.PaperY_zmm - 80, KHPE50.KHPE.gTO.cTO_right)
                        End If
                        'Drucker neu start auf erste seite
                        .C_EndPage()
                        ' After the page is closed, the loop returns to the top, where the
                        ' heading, legend and a fresh header row are drawn again on the new page.
                        .C_NewPage()
                    Else
                        ' On the last page the table is drawn once above and then disposed; the
                        ' page number and footer are added at Weiter12 before that page is ended.
                        Tab.Dispose()
                        GoTo Weiter12
                    End If

                Else 'Tabelle 1:2
                    ' Landscape layout: columns 0 to 6 and column 9 get scaled widths, columns 7
                    ' and 8 get width 0, and the data budget is 1500 instead of 2400.
                    Tab = New KHPE50.Tables.Table
                    'Tabellen Kopf
                    Tab.Width = .gPrinter.PaperSize
                    Tab.Height = .gPrinter.PaperY_zmm / 2

                    Tab.X = imp
                    Tab.Y = 330

                    Tab.LinesColor(Color.Black)

                    'Kopfzeile
                    Dim TableRow As New KHPE50.Tables.TableRow
                    Dim TableCell As KHPE50.Tables.TableCell

                    ' Built the same way as the portrait header, except that columns 6 and 9 keep
                    ' their scaled widths here.
                    TableRow.Height = frmModule.GridPlaner.Rows(0).Height * 2
                    TableRow.Width = Tab.Width
                    TableRow.VCenter = True

                    'Kopfwerte 1. Seite
                    For z = 0 To 9
                        TableCell = New KHPE50.Tables.TableCell
                        TableCell.Backcolor = Color.Gainsboro
                        TableCell.Font.Bold = 255
                        TableCell.Font.Size = 8
                        TableCell.TextAligment = KHPE50.Tables.Table.gTableFormat.Center
                        If z = 0 Then
                            TableCell.TextAligment = KHPE50.Tables.Table.gTableFormat.Center
                            TableCell.Width = CInt((min * ColumnList(z)))
                        ElseIf z = 1 Then
                            TableCell.TextAligment = KHPE50.Tables.Table.gTableFormat.Center
                            TableCell.Width = CInt((min * ColumnList(z)))
                        ElseIf z = 2 Then
                            TableCell.TextAligment = KHPE50.Tables.Table.gTableFormat.Center
                            TableCell.Width = CInt((min * ColumnList(z)))
                        ElseIf z = 3 Then
                            TableCell.TextAligment = KHPE50.Tables.Table.gTableFormat.Center
                            TableCell.Width = CInt((min * ColumnList(z)))
                            TableCell.VCenter = False
                        ElseIf z = 4 Then
                            TableCell.TextAligment = KHPE50.Tables.Table.gTableFormat.Center
                            TableCell.Width = CInt((min * ColumnList(z)))
                        ElseIf z = 5 Then
                            TableCell.TextAligment = KHPE50.Tables.Table.gTableFormat.Center
                            TableCell.Width = CInt((min * ColumnList(z)))
                        ElseIf z = 6 Then
                            TableCell.TextAligment = KHPE50.Tables.Table.gTableFormat.Center
                            TableCell.Width = CInt((min * ColumnList(z)))
                        ElseIf z = 7 Then
                            TableCell.TextAligment = KHPE50.Tables.Table.gTableFormat.Center
                            TableCell.Width = 0
                        ElseIf z = 8 Then
                            TableCell.TextAligment = KHPE50.Tables.Table.gTableFormat.Center
                            TableCell.Width = 0
                        ElseIf z = 9 Then
                            TableCell.TextAligment = KHPE50.Tables.Table.gTableFormat.Center
                            TableCell.Width = CInt((min * ColumnList(z)))
                        End If
                        TableCell.Text = h(z, 0)
                        TableRow.Add(TableCell, False)
                    Next
                    Tab.Add(TableRow, False)
                    'Kopfzeile Ende 

                    'Werte Tabelle 1:2
                    For RowCounter = rc To gwZeilen
                        TableRow = New KHPE50.Tables.TableRow
                        TableRow.Height = 24
                        TableRow.Width = Tab.Width
                        TableRow.VCenter = False
                        ' Landscape rows use a factor of 3.3 instead of 3.2, so a grid row of 20
                        ' prints 66 high and 22 such rows fit in the budget of 1500, since the
                        ' 23rd would bring the sum to 1518.
                        TableRow.Height = RowList(RowCounter) * 3.3
                        PrtHeight = PrtHeight + TableRow.Height
                        ' As in the portrait branch, the row that reaches the budget is left out
                        ' of this table and begins the next page.
                        If PrtHeight >= 1500 Then
                            GoTo Weiter1
                        End If

                        For z = 0 To 9
                            TableCell = New KHPE50.Tables.TableCell
                            TableCell.Font.Size = 9
                            TableCell.VCenter = False
                            If z = 0 Then
                                TableCell.TextAligment = KHPE50.Tables.Table.gTableFormat.Center
                                TableCell.Width = CInt((min * ColumnList(z)))
                            ElseIf z = 1 Then
                                TableCell.TextAligment = KHPE50.Tables.Table.gTableFormat.Left
                                TableCell.Width = CInt((min * ColumnList(z)))
                            ElseIf z = 2 Then
                                TableCell.TextAligment = KHPE50.Tables.Table.gTableFormat.Left
                                TableCell.Width = CInt((min * ColumnList(z)))
                            ElseIf z = 3 Then
                                TableCell.TextAligment = KHPE50.Tables.Table.gTableFormat.Center
                                TableCell.Width = CInt((min * ColumnList(z))) ' Task
                                TableCell.VCenter = False
                            ElseIf z = 4 Then
                                TableCell.TextAligment = KHPE50.Tables.Table.gTableFormat.Left
                                TableCell.Width = CInt((min * ColumnList(z))) ' Datum
                            ElseIf z = 5 Then
                                TableCell.TextAligment = KHPE50.Tables.Table.gTableFormat.Left
                                TableCell.Width = CInt((min * ColumnList(z))) 'wiederholt
                            ElseIf z = 6 Then
                                TableCell.TextAligment = KHPE50.Tables.Table.gTableFormat.Left
                                TableCell.Width = CInt((min * ColumnList(z))) 'Name
                            ElseIf z = 7 Then
                                TableCell.TextAligment = KHPE50.Tables.Table.gTableFormat.Left
                                TableCell.Width = 0
                            ElseIf z = 8 Then
                                TableCell.TextAligment = KHPE50.Tables.Table.gTableFormat.Left
                                TableCell.Width = 0
                            ElseIf z = 9 Then
                                TableCell.TextAligment = KHPE50.Tables.Table.gTableFormat.Left
                                TableCell.Width = CInt((min * ColumnList(z))) 'erledigt

                            End If

                            TableCell.Text = h(z, RowCounter)
                            TableRow.Add(TableCell, False)
                        Next
                        'Tabelle hinzufügen
                        Tab.Add(TableRow, False)
                    Next
' Same page-break handling as at Weiter, using the landscape table.
Weiter1:

                    'Daten in den Printer zeichnen 
                    .pTableDraw(Tab)

                    'Neue Seite

                    If RowCounter <= gwZeilen Then
                        'neue seite
                        PrtHeight = 0
                        ' rc carries the first unprinted row into the next pass of the Do loop,
                        ' which rebuilds the landscape table from the header row onward.
                        rc = RowCounter
                        .pTableDraw(Tab)
                        Count = Count + 1
                        .sSetFontEasy("Arial", 8, 0, 0, 0)
                        If Sprache = "e" Then
                            .pTextOut("Page: " & Count, .gPrinter.PaperX_zmm - 200, .gPrinter.PaperY_zmm - 80, KHPE50.KHPE.gTO.cTO_right)
                        Else
                            .pTextOut("Seite: " & Count, .gPrinter.PaperX_zmm - 200, .gPrinter.PaperY_zmm - 80, KHPE50.KHPE.gTO.cTO_right)
                        End If
                        'Drucker neu start auf erste seite
                        .C_EndPage()
                        .C_NewPage()
                    Else
                        ' This jump and the one in the portrait branch are the two exits from the
                        ' Do loop.
                        Tab.Dispose()
                        GoTo Weiter12
                    End If
                End If

            Loop

' Finishes the last page, which the loop leaves open.
Weiter12:
            'Seitennummerierung
            If Sprache = "e" Then

                .sSetFontEasy("Arial", 8, 0, 0, 0)
                ' Count holds only the pages closed inside the loop, so the last page is Count +
                ' 1; with two page breaks the final page shows 3.
                .pTextOut("Page: " & Count + 1, .gPrinter.PaperX_zmm - 200, .gPrinter.PaperY_zmm - 80, KHPE50.KHPE.gTO.cTO_right)

                .sSetFontEasy("Arial", 9, 0, 0, 0)
                ' The date uses a fixed day.month.year pattern whatever Sprache is; the signature
                ' line sits 180 units above the bottom edge, above the page number at 80.
                .pTextOut("Date:  " & Format(Date.Now, "dd.MM.yyyy") & "    Signature: _____________________________  ", 150, .gPrinter.PaperY_zmm - 180, KHPE50.KHPE.gTO.cTO_LEFT)

                .sSetFontEasy("Arial", 5, 0, 0, 0)
                .pTextOut("(C)Rentetix DALTETEC Operating Log NG", 150, .gPrinter.PaperY_zmm - 60, KHPE50.KHPE.gTO.cTO_LEFT)

            Else

                .sSetFontEasy("Arial", 8, 0, 0, 0)
                .pTextOut("Seite: " & Count + 1, .gPrinter.PaperX_zmm - 200, .gPrinter.PaperY_zmm - 80, KHPE50.KHPE.gTO.cTO_right)

                .sSetFontEasy("Arial", 9, 0, 0, 0)
                .pTextOut("Datum:  " & Format(Date.Now, "dd.MM.yyyy") & "    Unterschrift: _____________________________  ", 150, .gPrinter.PaperY_zmm - 180, KHPE50.KHPE.gTO.cTO_LEFT)

                .sSetFontEasy("Arial", 5, 0, 0, 0)
                .pTextOut("(C)Rentetix DALTETEC Betriebstagebuch NG", 150, .gPrinter.PaperY_zmm - 60, KHPE50.KHPE.gTO.cTO_LEFT)
            End If

            ' The last page is ended and the print job closed before the preview form is shown,
            ' and the form is brought to the foreground both before and after it is shown.
            .C_EndPage()
            .C_EndPrint()
            .C_FormSetForeground()

            .C_FormShow()

            .C_FormSetForeground()
        End With
    End Sub
#End Region
End Class
