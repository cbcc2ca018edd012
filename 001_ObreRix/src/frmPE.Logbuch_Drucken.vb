' Prints the logbook grid of frmModule as a table split over pages through KHPE1. Logbuch_Drucken
' first copies the first six columns of GridWeitere into a string array and reads the plant name
' from table tblKA. It then scales the grid's column widths to the printable paper width. Each
' pass of its main loop prints one page with the logo, title, filter line and header row, then
' adds data rows until their summed height reaches a limit, and remembers where the next page
' starts. The last page gets the page number, date and signature line, and the print form is then
' shown.
Partial Public Class frmPE
    Inherits System.Windows.Forms.Form

#Region "Logbuch drucken"

    Sub Logbuch_Drucken()


        ' ATy holds the grid text as (column, row), the order in which the table loops below read
        ' it; row 0 is the header text and data rows start at 1.
        Dim ATy(5, 5000) As String
        Dim Feld As New ArrayList
        Dim FeldH As New ArrayList
        Dim ABreite As Double
        Dim ListenLetzter As Integer
        ' ListenLetzter is the last row index, so with a header in row 0 it equals the number of
        ' data rows. For example, 11 grid rows give 10, which is also the count printed as the
        ' record total.
        ListenLetzter = frmModule.GridWeitere.Rows.Count - 1
        Dim AnlagenName, NBNr As String
        Dim ALeng As Long
        ' Caps the copy so row indices stay inside ATy's bound of 5000; above that, rows past 4995
        ' are not printed.
        If ListenLetzter > 5000 Then
            ListenLetzter = 4995
        End If
        Dim Zaehler As Long
        Dim BreiteGes As Double
        Dim Seite As Integer
        Dim Seitenzahl, Startposition As Integer
        Dim TC As Dorsatix.KHPE50.Tables.TableCell
        Dim TR As Dorsatix.KHPE50.Tables.TableRow
        Dim TA As Dorsatix.KHPE50.Tables.Table
        ' Startposition is the first data row of the current page and Seitenzahl the count of
        ' pages already closed; both advance in the page loop.
        Startposition = 1
        Seitenzahl = 0
        Dim R, z As Integer
        For z = 0 To ListenLetzter
            For R = 0 To 5
                ATy(R, z) = frmModule.GridWeitere.Cells(R, z).Value
            Next R
        Next z

        '========= Anlagenname einlesen ==========

        rsKAAdo = dbOpenRsTBL(Cn, "tblKA", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        ' Each setting is a row of tblKA found by its Grunddaten text, with the value read from
        ' GdWerte.
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'KläranlagenName' ")
        AnlagenName = rsKAAdo.Fields("GdWerte").Value & ""

        ' Returning to the first record matters because Find searches forward from the current
        ' position, which is still on the previous match.
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'NBNr' ")
        NBNr = rsKAAdo.Fields("GdWerte").Value & ""

        ' The recordset is closed before printing starts; nothing below reads from it.
        rsKAAdo.Close()
        rsKAAdo = Nothing
        Seite = 200

        With KHPE1
            .C_FormShowInfo = False
            .C_FormShowMail = False
            .C_FormColor = Color.LightGray
            .C_FormColor1 = Color.Gray
            .C_FormZoom = 4

            ' ALeng sums the widths of all grid columns and Feld keeps each one, so printed cell
            ' widths stay proportional to the screen columns.
            For R = 0 To frmModule.GridWeitere.Cols.Count - 1
                ALeng = ALeng + frmModule.GridWeitere.Cols(R).Width
                Feld.Add(frmModule.GridWeitere.Cols(R).Width)
            Next R

            ' FeldH keeps the screen height of every grid row, indexed like the rows themselves,
            ' for the page-break measure below.
            For z = 0 To frmModule.GridWeitere.Rows.Count - 1
                FeldH.Add(frmModule.GridWeitere.Rows(z).Height)
            Next z

            Seite = 200
            ABreite = 0
            BreiteGes = 0

            BreiteGes = .gPrinter.PaperX_zmm
            ' ABreite scales grid widths to the paper width minus a margin of Seite on each side.
            ' For example, a width of 2100 and columns summing 1700 give (2100 - 400) / 1700 =
            ' 1.0, so a column 300 wide prints 300 wide.
            ABreite = (BreiteGes - 2 * Seite) / ALeng
            ' Each pass prints one page: the title block and header row are repeated on every
            ' page, followed by as many data rows as fit.
            Do

                ' The logo is placed at the top right, 10 units inside the right and top margins.
                If CBLogo.Checked Then
                    .pPicture(Me.PictureboxLOGO, CInt(.gPrinter.PaperX_zmm - .gPrinter.right_zmm - PictureboxLOGO.Width - 10), .gPrinter.top_zmm + 10, PictureboxLOGO.Width, PictureboxLOGO.Height)
                End If

                .sSetFontEasy("Arial", 12, 1, 0, 0)      'vorher 10 normale Schift
                If Sprache = "e" Then
                    .pTextOut("Logbook", CInt(.gPrinter.PaperX_zmm / 2), 100, 6)
                    .sSetFontEasy("Arial", 12, 0, 0, 0)
                    .pTextOut("Plant: " & AnlagenName, CInt(.gPrinter.PaperX_zmm / 2), 170, 6)
                    .sSetFontEasy("Arial", 8, 0, 0, 0)
                    ' The filter line covers the four combinations of the year checkbox CheckBox1
                    ' and the text in TextBox2, adding the year from DateTimePicker1 and the text
                    ' when they apply.
                    If frmModule.CheckBox1.Checked = False And frmModule.TextBox2.Text = "" Then
                        .pTextOut("Filter = off          determined records = " & ListenLetzter, CInt(.gPrinter.PaperX_zmm / 2), 230, 6)
                    ElseIf frmModule.CheckBox1.Checked = False And Not frmModule.TextBox2.Text = "" Then
                        .pTextOut("Filter = '" & frmModule.TextBox2.Text & "'          determined records = " & CStr(ListenLetzter), CInt(.gPrinter.PaperX_zmm / 2), 230, 6)
                    ElseIf frmModule.CheckBox1.Checked = True And frmModule.TextBox2.Text = "" Then
                        .pTextOut("Filter = year " & Format(frmModule.DateTimePicker1.Value, "yyyy") & "          determined records = " & CStr(ListenLetzter), CInt(.gPrinter.PaperX_zmm / 2), 230, 6)
                    ElseIf frmModule.CheckBox1.Checked = True And Not frmModule.TextBox2.Text = "" Then
                        .pTextOut("Filter1 = year " & Format(frmModule.DateTimePicker1.Value, "yyyy") & "     Filter2 = '" & frmModule.TextBox2.Text & "'          determined records = " & CStr(ListenLetzter), CInt(.gPrinter.PaperX_zmm / 2), 230, 6)
                    End If
                Else
                    .pTextOut("Logbuch", CInt(.gPrinter.PaperX_zmm / 2), 100, 6)
                    .sSetFontEasy("Arial", 12, 0, 0, 0)
                    .pTextOut("Anlage: " & AnlagenName, CInt(.gPrinter.PaperX_zmm / 2), 170, 6)
                    .sSetFontEasy("Arial", 8, 0, 0, 0)
                    If frmModule.CheckBox1.Checked = False And frmModule.TextBox2.Text = "" Then
                        ' The German variant starts the filter line at the left margin Seite and
                        ' 260 down, rather than at the page centre and 230 as in the English one.
                        .pTextOut("Filter = aus          Ermittelte Datensätze = " & ListenLetzter, Seite, 260, 0)
                    ElseIf frmModule.CheckBox1.Checked = False And Not frmModule.TextBox2.Text = "" Then
                        .pTextOut("Filter = '" & frmModule.TextBox2.Text & "'          Ermittelte Datensätze = " & CStr(ListenLetzter), Seite, 260, 0)
                    ElseIf frmModule.CheckBox1.Checked = True And frmModule.TextBox2.Text = "" Then
                        .pTextOut("Filter = Jahr " & Format(frmModule.DateTimePicker1.Value, "yyyy") & "          Ermittelte Datensätze = " & CStr(ListenLetzter), Seite, 260, 0)
                    ElseIf frmModule.CheckBox1.Checked = True And Not frmModule.TextBox2.Text = "" Then
                        .pTextOut("Filter1 = Jahr " & Format(frmModule.DateTimePicker1.Value, "yyyy") & "     Filter2 = '" & frmModule.TextBox2.Text & "'          Ermittelte Datensätze = " & CStr(ListenLetzter), Seite, 260, 0)
                    End If
                End If


                ' A new table is built for each page, placed at the left margin and 300 down,
                ' below the title lines.
                TA = New Dorsatix.KHPE50.Tables.Table
                With TA
                    .Width = KHPE1.gPrinter.PaperSize
                    .Height = CInt(KHPE1.gPrinter.PaperY_zmm / 2)
                    .X = Seite
                    .Y = 300
                    .LinesColor(Color.Black)
                End With

                TR = New Dorsatix.KHPE50.Tables.TableRow
                ' The header row is 2.5 times the height of grid row 0, so a row 20 high gives 50.
                TR.Height = frmModule.GridWeitere.Rows(0).Height * 2.5
                TR.Width = TA.Width
                TR.VCenter = True
                ' All six header cells are centred and take the scaled width of their grid column;
                ' their text comes from row 0 of ATy.
                For R = 0 To 5
                    TC = New Dorsatix.KHPE50.Tables.TableCell
                    TC.Backcolor = Color.Gainsboro
                    TC.Font.Bold = 255
                    TC.Font.Size = 8
                    TC.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Center

                    If R = 0 Then
                        TC.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Center
                        TC.Width = CInt(ABreite * Feld(R))
                    ElseIf R = 1 Then
                        TC.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Center
                        TC.Width = CInt(ABreite * Feld(R))
                    ElseIf R = 2 Then
                        TC.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Center
                        TC.Width = CInt(ABreite * Feld(R))
                    ElseIf R = 3 Then
                        TC.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Center
                        TC.Width = CInt(ABreite * Feld(R))
                        TC.VCenter = False
                    ElseIf R = 4 Then
                        TC.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Center
                        TC.Width = CInt(ABreite * Feld(R))
                    ElseIf R = 5 Then
                        TC.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Center
                        TC.Width = CInt(ABreite * Feld(R))
                    End If

                    TC.Text = ATy(R, 0)
                    TR.Add(TC, False)
                Next R
                TA.Add(TR, False)

                ' Adds rows from Startposition on; Zaehler sums their printed heights to decide
                ' where the page breaks.
                For z = Startposition To ListenLetzter
                    TR = New Dorsatix.KHPE50.Tables.TableRow
                    TR.Height = 24
                    TR.Width = TA.Width
                    TR.VCenter = False
                    ' The printed height is the grid row height times 3.6. A row 20 high prints
                    ' 72, so 33 such rows fit (2376) and the 34th reaches 2448, past the 2400
                    ' limit.
                    TR.Height = CInt(FeldH(z) * 3.6)


                    Zaehler = Zaehler + TR.Height

                    ' Unless it is the first row on the page, the row that reaches the limit is not
                    ' added to this page. z still points to
                    ' it, so it starts the next page. For example, with rows 100 high, 23 rows fit
                    ' and the 24th moves on.
                    If Zaehler >= 2400 And z > Startposition Then
                        Exit For
                    End If

                    ' Data cells use the same scaled widths as the header so the columns line up;
                    ' columns 0 to 2 are centred and 3 to 5 left-aligned.
                    For R = 0 To 5
                        TC = New Dorsatix.KHPE50.Tables.TableCell
                        TC.Font.Size = 8
                        TC.VCenter = False

                        If R = 0 Then
                            TC.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Center
                            TC.Width = CInt(ABreite * Feld(R))
                        ElseIf R = 1 Then
                            TC.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Center
                            TC.Width = CInt(ABreite * Feld(R))
                        ElseIf R = 2 Then
                            TC.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Center
                            TC.Width = CInt(ABreite * Feld(R))
                        ElseIf R = 3 Then
                            TC.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Left
                            TC.Width = CInt(ABreite * Feld(R))
                            TC.VCenter = False
                        ElseIf R = 4 Then
                            TC.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Left
                            TC.Width = CInt(ABreite * Feld(R))
                        ElseIf R = 5 Then
                            TC.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Left
                            TC.Width = CInt(ABreite * Feld(R))
                        End If

                        TC.Text = ATy(R, z)
                        TR.Add(TC, False)

                    Next R
                    TA.Add(TR, False)
                Next z

                ' Draws the page's table once it holds all the rows that fit.
                .pTableDraw(TA)


                ' After Exit For, z is the row that did not fit; after a complete loop it is
                ' ListenLetzter + 1. This test therefore tells whether rows remain for another
                ' page.
                If z <= ListenLetzter Then
                    ' Setting Zaehler to Nothing resets the Long to 0, so the next page measures
                    ' its height from scratch.
                    Zaehler = Nothing
                    Startposition = z
                    .pTableDraw(TA)

                    ' The page number is printed before the page is closed and a new one is
                    ' started for the remaining rows.
                    Seitenzahl = Seitenzahl + 1

                    .sSetFontEasy("Arial", 8, 0, 0, 0)

                    If Sprache = "e" Then
                        .pTextOut("Page: " & CStr(Seitenzahl), CInt(.gPrinter.PaperX_zmm - 200), CInt(.gPrinter.PaperY_zmm - 90), 2)
                    Else
                        .pTextOut("Seite: " & CStr(Seitenzahl), CInt(.gPrinter.PaperX_zmm - 200), CInt(.gPrinter.PaperY_zmm - 90), 2)
                    End If

                    .C_EndPage()
                    .C_NewPage()

                Else
                    Exit Do
                End If
            Loop

            ' The final page number is Seitenzahl + 1 because Seitenzahl counts only the pages
            ' already closed; after two full pages the last one is numbered 3.
            If Sprache = "e" Then
                .sSetFontEasy("Arial", 8, 0, 0, 0)
                .pTextOut("Page: " & CStr(Seitenzahl + 1), CInt(.gPrinter.PaperX_zmm - 200), CInt(.gPrinter.PaperY_zmm - 90), 2)
                .sSetFontEasy("Arial", 9, 0, 0, 0)
                ' Only the last page carries the print date and the signature line.
                .pTextOut("Date:  " & Format(Date.Now, "dd.MM.yyyy") & "    signature: _____________________________  ", 150, CInt(.gPrinter.PaperY_zmm - 180), 0)
                .sSetFontEasy("Arial", 5, 0, 0, 0)
                .pTextOut("(C)Rentetix DALTETEC Operating Log NG", 150, CInt(.gPrinter.PaperY_zmm - 60), 0)
            Else
                .sSetFontEasy("Arial", 8, 0, 0, 0)
                .pTextOut("Seite: " & CStr(Seitenzahl + 1), CInt(.gPrinter.PaperX_zmm - 200), CInt(.gPrinter.PaperY_zmm - 80), 2)
                .sSetFontEasy("Arial", 9, 0, 0, 0)
                .pTextOut("Datum:  " & Format(Date.Now, "dd.MM.yyyy") & "    Unterschrift: _____________________________  ", 150, CInt(.gPrinter.PaperY_zmm - 180), 0)
                .sSetFontEasy("Arial", 5, 0, 0, 0)
                .pTextOut("(C)Rentetix DALTETEC Betriebstagebuch NG", 150, CInt(.gPrinter.PaperY_zmm - 60), 0)
            End If

            ' The last page is closed here because the loop leaves through Exit Do without
            ' C_EndPage; C_EndPrint then finishes the job before the form is shown.
            .C_EndPage()

            .C_EndPrint()

            .C_FormSetForeground()

            .C_FormShow()          'Muß mit diesem Befehl aufgerufen werden um in das Formular zu schreiben.

            .C_FormSetForeground()

            ' Releases the table built for the final page.
            TA.Dispose()
        End With
    End Sub

#End Region


End Class
