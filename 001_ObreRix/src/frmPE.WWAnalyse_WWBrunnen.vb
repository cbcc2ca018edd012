' Builds two paged print previews through the KHPE1 print object: WWAnalyse from the rows of
' frmModule.lvAnalyse and WWBrunnen from the rows of frmModule.lvBrunnen. Both routines first read
' the plant name from table tblKA over the connection Cn into Name, which heads every page. Both
' then work out the page count from the list row count and loop over the pages. Each page gets an
' optional logo, a title, a table built from the list view, and a footer with date, signature line
' and page number. Every page is closed with C_EndPage, print ends once with C_EndPrint, and only
' then is the preview shown. Sprache = "e" switches all fixed texts to English, and any other
' value gives German.
Imports ADODB
Imports System.Security.Permissions
Imports System.Drawing.Color
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic
Imports Dorsatix.KHPE50
Partial Public Class frmPE
    Inherits System.Windows.Forms.Form

#Region "Analyse"
    ''' <summary>
    ''' Prints the analysis list as a table of ten columns, with 20 data rows per page under a
    ''' header row that is repeated on each page.
    ''' </summary>
    Private Sub WWAnalyse()
        Dim R As Integer
        Dim I As Integer
        Dim cZahl As Double
        Dim iZeilen As Integer
        Dim C As Integer
        Dim NummerWW As Integer
        Dim firstline As Boolean
        Dim Ro As Integer
        Dim LE, LET1, LET2, LS As Integer
        Dim txtKuerzel As String
        rsKAAdo = dbOpenRsTBL(Cn, "tblKA", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        ' Find searches forward from the current record, so the recordset is rewound before each
        ' lookup; without MoveFirst the second Find could start past its row. If no row matches,
        ' the cursor ends at EOF and reading Fields then raises an error.
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'KläranlagenName' ")
        ' Concatenating with "" turns a DBNull field into an empty string instead of failing.
        Name = rsKAAdo.Fields("GdWerte").Value & ""
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'Unternehmensträger' ")
        txtKuerzel = rsKAAdo.Fields("GdWerte").Value & ""
        rsKAAdo.Close()
        rsKAAdo = Nothing
        '-----------------------------
        iZeilen = 20
        R = 0
        LET1 = 0
        NummerWW = 0
        ' R is the number of data rows to print, and it drives both the page count and the row
        ' guard below.
        R = frmModule.lvAnalyse.Items.Count        'Analyse i.O.
        LE = 1 : LS = 150
        Ro = -1
        LET2 = 0
        firstline = True
        '' Anzahl der Seiten ermitteln
        cZahl = R / iZeilen
        ' The page count is R / 20 rounded up, with at least one page. For example, R = 45 gives
        ' 2.25, which becomes 3 pages; R = 40 gives exactly 2 pages; R = 10 or R = 0 gives 1 page.
        If cZahl < 1 Then
            NummerWW = 1
        Else
            Dim iZahl As Integer
            iZahl = Math.Ceiling(cZahl)
            If cZahl > iZahl Then
                NummerWW = NummerWW + 1
            Else
                NummerWW = iZahl
            End If
        End If

        '' neue Seite KHPE instanzieren
        With KHPE1
            .C_FormShowInfo = False '' Info beim Start des Programm Infofenster nicht anzeigen
            .C_FormShowMail = False '' kein Feedbackformular anzeigen
            .C_FormColor = LightGray        '' Farben
            .C_FormColor1 = Gray
            .C_FormZoom = 4

            '' Die Schleife für die Seiten
            For LET2 = 1 To NummerWW
                ' The logo sits at the top right, 10 units inside the right and top margins of the
                ' page.
                If CBLogo.Checked = True Then
                    .pPicture(PictureboxLOGO, CInt(.gPrinter.PaperX_zmm - .gPrinter.right_zmm - PictureboxLOGO.Width - 10), _
                    .gPrinter.top_zmm + 10, PictureboxLOGO.Width, PictureboxLOGO.Height)
                End If
                ''  >>>>> Programm: legt die Nr der Seite fest
                If LET2 > 1 Then
                    ' Pages after the first are opened explicitly, the row offset moves on by one
                    ' page of rows, and the header flag is set again so the column captions
                    ' repeat. On these pages the logo call above comes before C_NewPage, so it is
                    ' drawn again here on the newly opened page.
                    .C_NewPage()
                    Ro = Ro + iZeilen
                    firstline = True
                    If CBLogo.Checked = True Then
                        .pPicture(PictureboxLOGO, CInt(.gPrinter.PaperX_zmm - .gPrinter.right_zmm - PictureboxLOGO.Width - 10), _
                        .gPrinter.top_zmm + 10, PictureboxLOGO.Width, PictureboxLOGO.Height)
                    End If
                End If
                ''-----------Kopfdaten festlegen
                .sSetFontEasy("Arial", 10, 1, 0, 0)
                ' This second call replaces the 10-point setting just made, so the plant name line
                ' uses the 12-point settings.
                .sSetFontEasy("Arial", 12, 1, 0, 0)
                .pTextOut("---------- " & Name & " ----------", CInt(.gPrinter.PaperX_zmm / 2), 40, KHPE.gTO.cTO_CENTER)
                If Sprache = "e" Then
                    .sSetFontEasy("Arial", 10, 1, 0, 0)
                    .pTextOut("Drinking water analysis and monitoring", CInt(.gPrinter.PaperX_zmm / 2), 105, KHPE.gTO.cTO_CENTER)
                    ' The analysis date line appears only when the rbA_Avom option is chosen and
                    ' the list has rows. CDate(...).Date drops the time part.
                    If frmModule.rbA_Avom.Checked = True And frmModule.lvAnalyse.Items.Count > 0 Then
                        .pTextOut("Analysis of:  " & CDate(frmModule.DTPAnalyse.Value).Date, LS, 200, KHPE.gTO.cTO_LEFT)
                    End If
                Else
                    .sSetFontEasy("Arial", 10, 1, 0, 0)
                    .pTextOut("Trinkwasseranalyse und -Überwachung", CInt(.gPrinter.PaperX_zmm / 2), 105, KHPE.gTO.cTO_CENTER)
                    If frmModule.rbA_Avom.Checked = True And frmModule.lvAnalyse.Items.Count > 0 Then
                        .pTextOut("Analyse vom:  " & CDate(frmModule.DTPAnalyse.Value).Date, LS, 200, KHPE.gTO.cTO_LEFT)
                    End If
                End If

                '' eine neue table instanzieren
                Dim T As New Dorsatix.KHPE50.Tables.Table
                '' die breite der table
                T.Width = .gPrinter.PaperSize
                '' die höhe der table
                T.Height = CInt(.gPrinter.PaperY_zmm / 2)
                ' The table starts at the left indent LS and below the title block. Its width is
                ' set from PaperSize, and its height from half of PaperY_zmm.
                T.X = LS
                T.Y = 250
                T.LinesColor(Gainsboro)
                ' This runs 21 slots per page, the header in slot 0 plus up to 20 data rows.
                For I = 0 To iZeilen
                    ' This skips slots past the last list row, so the last page may be short. With
                    ' R = 0, slot 0 still passes because -1 < 0, so an empty list prints a
                    ' header-only table.
                    If (I + Ro) < R Then
                        Dim Tr As New Dorsatix.KHPE50.Tables.TableRow
                        Tr.Height = 70
                        Tr.Width = T.Width
                        Tr.VCenter = True
                        ' Ten cells per row, with widths 180, 340, 50, 140, 140, 140, 340, 340,
                        ' 340 and 630, which add up to 2640.
                        For C = 0 To 9
                            Dim Ic As New Dorsatix.KHPE50.Tables.TableCell
                            Ic.Font.Size = 8
                            If C = 0 Then
                                Ic.TextAligment = Tables.Table.gTableFormat.Left
                                Ic.Width = 180
                                Ic.VCenter = True
                            ElseIf C = 1 Or C = 6 Or C = 7 Or C = 8 Then
                                Ic.TextAligment = Tables.Table.gTableFormat.Left
                                Ic.Width = 340
                                Ic.VCenter = False
                            ElseIf C = 2 Then
                                Ic.TextAligment = Tables.Table.gTableFormat.Center
                                Ic.Width = 50
                                Ic.VCenter = True
                            ElseIf C = 3 Or C = 4 Or C = 5 Then
                                Ic.TextAligment = Tables.Table.gTableFormat.Right
                                Ic.Width = 140
                                Ic.VCenter = True
                            ElseIf C = 9 Then
                                Ic.TextAligment = Tables.Table.gTableFormat.Left
                                Ic.Width = 630
                                Ic.VCenter = False
                            End If
                            ' A header row keeps the widths from above but overrides the alignment
                            ' to centred with a Gainsboro background, and it takes its text from
                            ' the column captions.
                            If firstline = True Then        'erste Zeile als Überschrift Formatieren
                                Ic.TextAligment = Tables.Table.gTableFormat.Center
                                Ic.VCenter = False
                                Ic.Backcolor = Gainsboro
                                Ic.Text = frmModule.lvAnalyse.Columns.Item(C).Text
                            Else
                                ' This needs lvAnalyse to have at least ten columns and each item
                                ' at least ten sub-items. Otherwise Item(C) is out of range.
                                Ic.Text = frmModule.lvAnalyse.Items.Item(I + Ro).SubItems.Item(C).Text
                            End If
                            Tr.Add(Ic, False)
                        Next

                        T.Add(Tr, False)       '' zeile der Tabelle zuweisen
                        ' Only the first row added after the flag is set becomes a header. Later
                        ' rows on the page are data.
                        firstline = False
                    End If

                Next
                ' The table is drawn only after all its rows are built, so rows added afterwards
                ' would not appear.
                .pTableDraw(T)

                If Sprache = "e" Then
                    .sSetFontEasy("Arial", 9, 0, 0, 0)
                    .pTextOut("Date:  " & Format(Date.Now, "dd.MM.yyyy") & "    Signature: _____________________________  ", 150, .gPrinter.PaperY_zmm - 180, KHPE.gTO.cTO_LEFT)
                    .pTextOut("Page " & LET2 & " von " & NummerWW, .gPrinter.PaperX_zmm - 150, .gPrinter.PaperY_zmm - 80, KHPE.gTO.cTO_right)
                    .sSetFontEasy("Arial", 5, 0, 0, 0)
                    .pTextOut("(C)Rentetix DALTETEC Operating Log NG", 150, .gPrinter.PaperY_zmm - 60, KHPE.gTO.cTO_LEFT)
                Else
                    .sSetFontEasy("Arial", 9, 0, 0, 0)
                    .pTextOut("Datum:  " & Format(Date.Now, "dd.MM.yyyy") & "    Unterschrift: _____________________________  ", 150, .gPrinter.PaperY_zmm - 180, KHPE.gTO.cTO_LEFT)
                    .pTextOut("Seite " & LET2 & " von " & NummerWW, .gPrinter.PaperX_zmm - 150, .gPrinter.PaperY_zmm - 80, KHPE.gTO.cTO_right)
                    .sSetFontEasy("Arial", 5, 0, 0, 0)
                    .pTextOut("(C)Rentetix DALTETEC Betriebstagebuch NG", 150, .gPrinter.PaperY_zmm - 60, KHPE.gTO.cTO_LEFT)
                End If
                ' Each page is closed here. The next iteration opens a new one with C_NewPage.
                .C_EndPage()
            Next
            ' Printing is finished once after the page loop, and then the preview window is
            ' brought forward and shown.
            .C_EndPrint()
            .C_FormSetForeground()
            .C_FormShow()                        'Vorschau anzeigen
            .C_FormSetForeground()
        End With
    End Sub

#End Region
#Region "Wasserwerke"
    ''' <summary>
    ''' Prints the well list with 46 data rows per page. The number of columns and their widths
    ''' depend on the first four characters of frmModule.cbBQE_BQKennzahl.
    ''' </summary>
    Private Sub WWBrunnen()
        Dim R As Integer
        Dim I As Integer
        Dim cZahl As Double
        Dim iZeilen As Integer
        Dim C As Integer
        Dim NummerWW As Integer
        Dim firstline As Boolean
        Dim Ro As Integer
        Dim LE, LET1, LET2, LS, iPictureX As Integer
        Dim iMA As Integer
        Dim txtKuerzel As String
        rsKAAdo = dbOpenRsTBL(Cn, "tblKA", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'KläranlagenName' ")
        Name = rsKAAdo.Fields("GdWerte").Value & ""
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'Unternehmensträger' ")
        txtKuerzel = rsKAAdo.Fields("GdWerte").Value & ""
        rsKAAdo.Close()
        rsKAAdo = Nothing
        '-----------------------------
        iZeilen = 46
        R = 0
        LET1 = 0
        NummerWW = 0
        iMA = 0
        ' With 46 rows per page, R = 100 gives 100 / 46 = 2.17, which becomes 3 pages holding list
        ' indexes 0..45, 46..91 and 92..99.
        R = frmModule.lvBrunnen.Items.Count
        ' LS = 200 sets the left edge of the subtitle line and of the table.
        LE = 1 : LS = 200
        Ro = -1
        LET2 = 0
        firstline = True
        '' Anzahl der Seiten ermitteln
        cZahl = R / iZeilen
        If cZahl < 1 Then
            NummerWW = 1
        Else
            Dim iZahl As Integer
            iZahl = Math.Ceiling(cZahl)
            If cZahl > iZahl Then
                NummerWW = NummerWW + 1
            Else
                NummerWW = iZahl
            End If
        End If

        '' neue Seite KHPE instanzieren
        With KHPE1
            .C_FormShowInfo = False '' Info beim Start des Programm Infofenster nicht anzeigen
            .C_FormShowMail = False '' kein Feedbackformular anzeigen
            .C_FormColor = LightGray        '' Farben
            .C_FormColor1 = Gray
            .C_FormZoom = 4

            '' Die Schleife für die Seiten
            For LET2 = 1 To NummerWW
                If CBLogo.Checked = True Then
                    .pPicture(PictureboxLOGO, CInt(.gPrinter.PaperX_zmm - .gPrinter.right_zmm - PictureboxLOGO.Width - 10), _
                    .gPrinter.top_zmm + 10, PictureboxLOGO.Width, PictureboxLOGO.Height)
                End If
                ''  >>>>> Programm: legt die Nr der Seite fest
                If LET2 > 1 Then
                    .C_NewPage()
                    Ro = Ro + iZeilen
                    firstline = True
                    If CBLogo.Checked = True Then
                        .pPicture(PictureboxLOGO, CInt(.gPrinter.PaperX_zmm - .gPrinter.right_zmm - PictureboxLOGO.Width - 10), _
                        .gPrinter.top_zmm + 10, PictureboxLOGO.Width, PictureboxLOGO.Height)
                    End If
                End If
                ''-----------Kopfdaten festlegen
                .sSetFontEasy("Arial", 10, 1, 0, 0)
                .sSetFontEasy("Arial", 12, 1, 0, 0)
                .pTextOut("---------- " & Name & " ----------", CInt(.gPrinter.PaperX_zmm / 2), 50, KHPE.gTO.cTO_CENTER)
                If Sprache = "e" Then
                    .sSetFontEasy("Arial", 10, 1, 0, 0)
                    ' Prefix "4110" selects six columns, with the base width set to one twelfth of
                    ' (PaperX_zmm - 300). For example, a PaperX_zmm of 2100 gives 150, so the
                    ' first column is 195 and the others 300 each.
                    If Microsoft.VisualBasic.Left(frmModule.cbBQE_BQKennzahl.Text, 4) = "4110" Then
                        .pTextOut("Wells and springs", CInt(.gPrinter.PaperX_zmm / 2), 105, KHPE.gTO.cTO_CENTER)
                        iPictureX = CInt((.gPrinter.PaperX_zmm - 300) / 12)
                        iMA = 6
                    ElseIf Microsoft.VisualBasic.Left(frmModule.cbBQE_BQKennzahl.Text, 4) = "4120" Or Microsoft.VisualBasic.Left(frmModule.cbBQE_BQKennzahl.Text, 4) = "1230" Or Microsoft.VisualBasic.Left(frmModule.cbBQE_BQKennzahl.Text, 4) = "1131" Then
                        .pTextOut("Wells and springs  (deduction)", CInt(.gPrinter.PaperX_zmm / 2), 105, KHPE.gTO.cTO_CENTER)
                        iPictureX = CInt((.gPrinter.PaperX_zmm - 300) / 12 * 1.5)
                        iMA = 4
                    End If
                    ' The subtitle names the chosen entry from cbBQ_Bez, marked as daily or
                    ' monthly values depending on the rbBQ_TagWerte option.
                    If frmModule.rbBQ_TagWerte.Checked = True Then
                        .pTextOut("Daily  values: " & frmModule.cbBQ_Bez.Text, LS, 200, KHPE.gTO.cTO_LEFT)
                    Else
                        .pTextOut("Monthly values: " & frmModule.cbBQ_Bez.Text, LS, 200, KHPE.gTO.cTO_LEFT)
                    End If

                Else
                    .sSetFontEasy("Arial", 10, 1, 0, 0)
                    If Microsoft.VisualBasic.Left(frmModule.cbBQE_BQKennzahl.Text, 4) = "4110" Then
                        .pTextOut("Brunnen und Quellen", CInt(.gPrinter.PaperX_zmm / 2), 105, KHPE.gTO.cTO_CENTER)
                        iPictureX = CInt((.gPrinter.PaperX_zmm - 300) / 12)
                        iMA = 6
                    ElseIf Microsoft.VisualBasic.Left(frmModule.cbBQE_BQKennzahl.Text, 4) = "4120" Or Microsoft.VisualBasic.Left(frmModule.cbBQE_BQKennzahl.Text, 4) = "1230" Or Microsoft.VisualBasic.Left(frmModule.cbBQE_BQKennzahl.Text, 4) = "1131" Then
                        .pTextOut("Brunnen, Quellen (Ableitung), Pegel", CInt(.gPrinter.PaperX_zmm / 2), 105, KHPE.gTO.cTO_CENTER)
                        iPictureX = CInt((.gPrinter.PaperX_zmm - 300) / 12 * 1.5)
                        iMA = 4
                    End If
                    ' This is the German counterpart of the daily or monthly subtitle above, with
                    ' the same condition.
                    If frmModule.rbBQ_TagWerte.Checked = True Then
                        .pTextOut("Tageswerte: " & frmModule.cbBQ_Bez.Text, LS, 200, KHPE.gTO.cTO_LEFT)
                    Else
                        .pTextOut("Monatswerte: " & frmModule.cbBQ_Bez.Text, LS, 200, KHPE.gTO.cTO_LEFT)
                    End If
                End If

                '' eine neue table instanzieren
                Dim T As New Dorsatix.KHPE50.Tables.Table
                '' die breite der table
                T.Width = .gPrinter.PaperSize
                '' die höhe der table
                T.Height = CInt(.gPrinter.PaperY_zmm / 2)
                T.X = LS
                T.Y = 250
                T.LinesColor(Gainsboro)
                ' This runs 47 slots per page, the header in slot 0 plus up to 46 data rows,
                ' indexed through Ro as in WWAnalyse.
                For I = 0 To iZeilen
                    If (I + Ro) < R Then
                        Dim Tr As New Dorsatix.KHPE50.Tables.TableRow
                        ' Slot 0 is always the header on every page, because Ro advances by the
                        ' same 46 that the loop covers, so header rows are 75 high and data rows
                        ' 50.
                        If I = 0 Then
                            Tr.Height = 75
                        Else
                            Tr.Height = 50
                        End If
                        Tr.Width = T.Width
                        Tr.VCenter = True
                        ' Only the first iMA columns of the list view are printed. When iMA is 0
                        ' this loop adds no cells, and the rows stay empty.
                        For C = 0 To (iMA - 1)
                            Dim Ic As New Dorsatix.KHPE50.Tables.TableCell
                            Ic.Font.Size = 8
                            ' The first column is 1.3 times the base width and the rest are twice
                            ' the base width, all right-aligned except the first. The cases for C
                            ' = 4..6 apply only when iMA is 6.
                            If C = 0 Then
                                Ic.TextAligment = Tables.Table.gTableFormat.Left
                                Ic.Width = CInt(iPictureX * 1.3)
                                Ic.VCenter = True
                            ElseIf C = 1 Then
                                Ic.TextAligment = Tables.Table.gTableFormat.Right
                                Ic.Width = iPictureX * 2
                                Ic.VCenter = True
                            ElseIf C = 2 Then
                                Ic.TextAligment = Tables.Table.gTableFormat.Right
                                Ic.Width = iPictureX * 2
                                Ic.VCenter = True
                            ElseIf C = 3 Then
                                Ic.TextAligment = Tables.Table.gTableFormat.Right
                                Ic.Width = iPictureX * 2
                                Ic.VCenter = True
                            ElseIf C = 4 Then
                                Ic.TextAligment = Tables.Table.gTableFormat.Right
                                Ic.Width = iPictureX * 2
                                Ic.VCenter = True
                            ElseIf C = 5 Then
                                Ic.TextAligment = Tables.Table.gTableFormat.Right
                                Ic.Width = iPictureX * 2
                                Ic.VCenter = True
                            ElseIf C = 6 Then
                                Ic.TextAligment = Tables.Table.gTableFormat.Right
                                Ic.Width = iPictureX * 2
                                Ic.VCenter = True
                            End If
                            If firstline = True Then        'erste Zeile als Überschrift Formatieren
                                Ic.TextAligment = Tables.Table.gTableFormat.Center
                                Ic.VCenter = False
                                Ic.Backcolor = Gainsboro
                                Ic.Text = frmModule.lvBrunnen.Columns.Item(C).Text
                            Else
                                ' This needs each lvBrunnen item to carry at least iMA sub-items,
                                ' and the list to have at least iMA columns for the header.
                                Ic.Text = frmModule.lvBrunnen.Items.Item(I + Ro).SubItems.Item(C).Text
                            End If
                            Tr.Add(Ic, False)
                        Next

                        T.Add(Tr, False)       '' zeile der Tabelle zuweisen
                        firstline = False
                    End If

                Next
                .pTableDraw(T)

                If Sprache = "e" Then
                    .sSetFontEasy("Arial", 9, 0, 0, 0)
                    .pTextOut("Date:  " & Format(Date.Now, "dd.MM.yyyy") & "    Signature: _____________________________  ", 150, .gPrinter.PaperY_zmm - 180, KHPE.gTO.cTO_LEFT)
                    .pTextOut("Page " & LET2 & " von " & NummerWW, .gPrinter.PaperX_zmm - 150, .gPrinter.PaperY_zmm - 80, KHPE.gTO.cTO_right)
                    .sSetFontEasy("Arial", 5, 0, 0, 0)
                    .pTextOut("(C)Rentetix DALTETEC Operating Log NG", 150, .gPrinter.PaperY_zmm - 60, KHPE.gTO.cTO_LEFT)
                Else
                    .sSetFontEasy("Arial", 9, 0, 0, 0)
                    .pTextOut("Datum:  " & Format(Date.Now, "dd.MM.yyyy") & "    Unterschrift: _____________________________  ", 150, .gPrinter.PaperY_zmm - 180, KHPE.gTO.cTO_LEFT)
                    .pTextOut("Seite " & LET2 & " von " & NummerWW, .gPrinter.PaperX_zmm - 150, .gPrinter.PaperY_zmm - 80, KHPE.gTO.cTO_right)
                    .sSetFontEasy("Arial", 5, 0, 0, 0)
                    .pTextOut("(C)Rentetix DALTETEC Betriebstagebuch NG", 150, .gPrinter.PaperY_zmm - 60, KHPE.gTO.cTO_LEFT)
                End If
                ' Each page is closed here. C_NewPage for the next page happens at the top of the
                ' loop.
                .C_EndPage()
            Next
            ' Printing ends once after all pages have been emitted. Showing the preview before
            ' this point would show an unfinished document.
            .C_EndPrint()
            .C_FormSetForeground()
            .C_FormShow()                        'Vorschau anzeigen
            .C_FormSetForeground()
        End With
    End Sub

#End Region

End Class
