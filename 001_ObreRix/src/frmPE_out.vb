' Prints the maintenance grid of the module form as a table report with several pages, using the
' KHPE print engine. The text is in English when Sprache is "e" and in German otherwise. The
' single routine first copies the grid into a string array and reads the plant name from the tblKA
' table. It then loops page by page: each page gets a header with title, plant and filter summary,
' a table of the grid's first row plus as many data rows as fit, and a page-number footer. The
' last page also gets a date and signature line, then the print job ends and the preview form is
' shown. Paging state lives in the locals t2 (first data row of the current page), testprint (row
' height used so far) and ts (pages closed).
Option Strict Off
Option Explicit On

Imports Dorsatix.KHPE50
Imports Dorsatix.KHPE50.Tables
Imports ADODB

Partial Public Class frmPE
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds and shows the report. It reads GridWaka2, ComboBox6, CheckBox4, TextBox8 and DTPJahr
    ''' on frmModule, and uses this form's KHPE1, Sprache, CBLogo, PictureboxLOGO and
    ''' ToolStripProgressBar1.
    ''' </summary>
    Sub WakaGemachteWartungen()
        Dim t2 As Integer
        Dim testprint As Long
        ' Indexed as (column, row): nine columns 0 to 8 and rows 0 to 5000. Row 0 is the grid's
        ' first row, which is printed in bold on grey at the top of every page.
        Dim printline(8, 5000) As String
        Dim ende As Integer
        Dim Anlage As String = ""
        Dim NBNr As String = ""
        Dim cellB As Integer
        Dim rowZ As Integer
        Dim colZ As Integer
        Dim ts As Integer
        Dim y As Integer
        Dim righttable As Integer
        Dim t As TableCell
        Dim tr As TableRow
        Dim tt As Table
        Dim pe As KHPE

        ' Last grid row index to print, also shown as the record count. With 11 grid rows, ende is
        ' 9, so data rows 1 to 9 print under row 0 and the header says 9 records.
        ende = frmModule.GridWaka2.Rows.Count - 2
        ' Keeps the index within the array's upper bound of 5000. Larger values are cut to 4995,
        ' so grid rows past 4995 are not printed.
        If ende > 5000 Then
            ende = 4995
        End If
        '***************************************************************
        testprint = 0
        ' Data rows start at 1 because row 0 is printed as the table heading on each page.
        t2 = 1
        ts = 0
        y = 0

        '*****************************************************************
        'Drucken , über KhPE
        '*****************************************************************
        'gird in array 

        For rowZ = 0 To ende
            For cellB = 0 To 8
                ' Snapshot of the grid, so the page loop below reads only from the array and not
                ' from the control.
                printline(cellB, rowZ) = CStr(frmModule.GridWaka2.Item(cellB, rowZ).Value)   'alle Daten vom Grid in array
            Next cellB
        Next rowZ

        '*****************************************************************
        rsKAAdo = dbOpenRsTBL(Cn, "tblKA", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        ' MoveFirst comes before each Find because ADO's Find searches forward from the current
        ' record. Without it, the second lookup could start past its target.
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'KläranlagenName' ")
        ' Appending "" turns a Null field into an empty string, so the assignment to a String does
        ' not fail.
        Anlage = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'NBNr' ")
        NBNr = rsKAAdo.Fields("GdWerte").Value & ""

        ' The recordset is only needed for the two lookups and is closed before any drawing
        ' starts.
        rsKAAdo.Close()
        rsKAAdo = Nothing
        '***************************************
        righttable = 200
        '****************************
        'Page draw start
        '****************************
        pe = KHPE1
        pe.C_FormShowInfo = False 'no info about file
        pe.C_FormShowMail = False

        pe.C_FormColor = Color.LightGray
        pe.C_FormColor1 = Color.Gray
        pe.C_FormZoom = 4
        ' Width unit for the columns, which use 15+15+3+10+10+10+18+9+15 = 105 units. With
        ' PaperX_zmm of 2100, colZ is (2100-400)/100 = 17, so the table spans 1785 and, starting
        ' at X 200, ends at 1985.
        colZ = (pe.gPrinter.PaperX_zmm - 400) / 100
        '*** HEADER ****************************************************
        While True 'bis zum Ende der Tabelle
            ' The logo sits at the picture box's own size in the top right corner, 10 inside the
            ' right and top margins.
            If CBLogo.Checked = True Then
                pe.pPicture(Me.PictureboxLOGO, pe.gPrinter.PaperX_zmm - pe.gPrinter.right_zmm - PictureboxLOGO.Width - 10, pe.gPrinter.top_zmm + 10, PictureboxLOGO.Width, PictureboxLOGO.Height)
            End If
            ' Both language branches have the same layout and differ only in their texts. Titles
            ' go at y 100 and 170 and the selection line at 230. The selection line has eight
            ' variants: the parameter from ComboBox6 (empty means all), a year filter from
            ' CheckBox4 with DTPJahr, and a text filter from TextBox8. When both filters are set
            ' they appear as Filter1 and Filter2.
            If Sprache = "e" Then
                pe.sSetFontEasy("Arial", 12, 1, 0, 0)
                pe.pTextOut("Maintenance tab, completed maintenance", pe.gPrinter.PaperX_zmm / 2, 100, KHPE.gTO.cTO_CENTER)
                pe.sSetFontEasy("Arial", 12, 0, 0, 0)
                pe.pTextOut("Plant: " & Anlage, pe.gPrinter.PaperX_zmm / 2, 170, KHPE.gTO.cTO_CENTER)
                pe.sSetFontEasy("Arial", 9, 0, 0, 0)
                If frmModule.ComboBox6.Text = "" Then
                    If frmModule.CheckBox4.Checked = False And frmModule.TextBox8.Text = "" Then
                        pe.pTextOut("Selection = all Parameter          Filter = off          determined records = " & CStr(ende), pe.gPrinter.PaperX_zmm / 2, 230, KHPE.gTO.cTO_CENTER)
                    ElseIf frmModule.CheckBox4.Checked = False And frmModule.TextBox8.Text <> "" Then
                        pe.pTextOut("Selection = all Parameter          Filter = '" & frmModule.TextBox8.Text & "'          determined records = " & CStr(ende), pe.gPrinter.PaperX_zmm / 2, 230, KHPE.gTO.cTO_CENTER)
                    ElseIf frmModule.CheckBox4.Checked = True And frmModule.TextBox8.Text = "" Then
                        pe.pTextOut("Selection = all Parameter          Filter = Year " & Format(frmModule.DTPJahr.Value, "yyyy") & "          determined records = " & CStr(ende), pe.gPrinter.PaperX_zmm / 2, 230, KHPE.gTO.cTO_CENTER)
                    ElseIf frmModule.CheckBox4.Checked = True And frmModule.TextBox8.Text <> "" Then
                        pe.pTextOut("Selection = all Parameter          Filter1 = Year " & Format(frmModule.DTPJahr.Value, "yyyy") & "     Filter2 = '" & frmModule.TextBox8.Text & "'          determined records = " & CStr(ende), pe.gPrinter.PaperX_zmm / 2, 230, KHPE.gTO.cTO_CENTER)
                    End If
                Else
                    If frmModule.CheckBox4.Checked = False And frmModule.TextBox8.Text = "" Then
                        pe.pTextOut("Parameter = " & frmModule.ComboBox6.Text & "          Filter = off          determined records = " & CStr(ende), pe.gPrinter.PaperX_zmm / 2, 230, KHPE.gTO.cTO_CENTER)
                    ElseIf frmModule.CheckBox4.Checked = False And frmModule.TextBox8.Text <> "" Then
                        pe.pTextOut("Parameter = " & frmModule.ComboBox6.Text & "          Filter = '" & frmModule.TextBox8.Text & "'          determined records = " & CStr(ende), pe.gPrinter.PaperX_zmm / 2, 230, KHPE.gTO.cTO_CENTER)
                    ElseIf frmModule.CheckBox4.Checked = True And frmModule.TextBox8.Text = "" Then
                        pe.pTextOut("Parameter = " & frmModule.ComboBox6.Text & "          Filter = Year " & Format(frmModule.DTPJahr.Value, "yyyy") & "         determined records = " & CStr(ende), pe.gPrinter.PaperX_zmm / 2, 230, KHPE.gTO.cTO_CENTER)
                    ElseIf frmModule.CheckBox4.Checked = True And frmModule.TextBox8.Text <> "" Then
                        pe.pTextOut("Parameter = " & frmModule.ComboBox6.Text & "          Filter1 = Year " & Format(frmModule.DTPJahr.Value, "yyyy") & "     Filter2 = '" & frmModule.TextBox8.Text & "'          determined records = " & CStr(ende), pe.gPrinter.PaperX_zmm / 2, 230, KHPE.gTO.cTO_CENTER)
                    End If
                End If
            Else
                pe.sSetFontEasy("Arial", 12, 1, 0, 0)
                pe.pTextOut("Wartungskartei, durchgeführte Wartungen", pe.gPrinter.PaperX_zmm / 2, 100, KHPE.gTO.cTO_CENTER)
                pe.sSetFontEasy("Arial", 12, 0, 0, 0)
                pe.pTextOut("Anlage: " & Anlage, pe.gPrinter.PaperX_zmm / 2, 170, KHPE.gTO.cTO_CENTER)
                pe.sSetFontEasy("Arial", 9, 0, 0, 0)
                If frmModule.ComboBox6.Text = "" Then
                    If frmModule.CheckBox4.Checked = False And frmModule.TextBox8.Text = "" Then
                        pe.pTextOut("Auswahl = Alle Parameter          Filter = aus          Ermittelte Datensätze = " & CStr(ende), pe.gPrinter.PaperX_zmm / 2, 230, KHPE.gTO.cTO_CENTER)
                    ElseIf frmModule.CheckBox4.Checked = False And frmModule.TextBox8.Text <> "" Then
                        pe.pTextOut("Auswahl = Alle Parameter          Filter = '" & frmModule.TextBox8.Text & "'          Ermittelte Datensätze = " & CStr(ende), pe.gPrinter.PaperX_zmm / 2, 230, KHPE.gTO.cTO_CENTER)
                    ElseIf frmModule.CheckBox4.Checked = True And frmModule.TextBox8.Text = "" Then
                        pe.pTextOut("Auswahl = Alle Parameter          Filter = Jahr " & Format(frmModule.DTPJahr.Value, "yyyy") & "          Ermittelte Datensätze = " & CStr(ende), pe.gPrinter.PaperX_zmm / 2, 230, KHPE.gTO.cTO_CENTER)
                    ElseIf frmModule.CheckBox4.Checked = True And frmModule.TextBox8.Text <> "" Then
                        pe.pTextOut("Auswahl = Alle Parameter          Filter1 = Jahr " & Format(frmModule.DTPJahr.Value, "yyyy") & "     Filter2 = '" & frmModule.TextBox8.Text & "'          Ermittelte Datensätze = " & CStr(ende), pe.gPrinter.PaperX_zmm / 2, 230, KHPE.gTO.cTO_CENTER)
                    End If
                Else
                    If frmModule.CheckBox4.Checked = False And frmModule.TextBox8.Text = "" Then
                        pe.pTextOut("Parameter = " & frmModule.ComboBox6.Text & "          Filter = aus          Ermittelte Datensätze = " & CStr(ende), pe.gPrinter.PaperX_zmm / 2, 230, KHPE.gTO.cTO_CENTER)
                    ElseIf frmModule.CheckBox4.Checked = False And frmModule.TextBox8.Text <> "" Then
                        pe.pTextOut("Parameter = " & frmModule.ComboBox6.Text & "          Filter = '" & frmModule.TextBox8.Text & "'          Ermittelte Datensätze = " & CStr(ende), pe.gPrinter.PaperX_zmm / 2, 230, KHPE.gTO.cTO_CENTER)
                    ElseIf frmModule.CheckBox4.Checked = True And frmModule.TextBox8.Text = "" Then
                        pe.pTextOut("Parameter = " & frmModule.ComboBox6.Text & "          Filter = Jahr " & Format(frmModule.DTPJahr.Value, "yyyy") & "          Ermittelte Datensätze = " & CStr(ende), pe.gPrinter.PaperX_zmm / 2, 230, KHPE.gTO.cTO_CENTER)
                    ElseIf frmModule.CheckBox4.Checked = True And frmModule.TextBox8.Text <> "" Then
                        pe.pTextOut("Parameter = " & frmModule.ComboBox6.Text & "          Filter1 = Jahr " & Format(frmModule.DTPJahr.Value, "yyyy") & "     Filter2 = '" & frmModule.TextBox8.Text & "'          Ermittelte Datensätze = " & CStr(ende), pe.gPrinter.PaperX_zmm / 2, 230, KHPE.gTO.cTO_CENTER)
                    End If
                End If
            End If
            ' The bar gets 20 more per page only while it is below 80, so from here it never goes
            ' above 99.
            If Me.ToolStripProgressBar1.Value < 80 Then
                Me.ToolStripProgressBar1.Value = Me.ToolStripProgressBar1.Value + 20
            End If
            ' Lets the window repaint the progress bar while the pages are being built.
            Application.DoEvents()
            '*************************************************************
            'Tabelle Draw
            '*************************************************************
            tt = New Table

            tt.Width = pe.gPrinter.PaperSize
            tt.Height = pe.gPrinter.PaperY_zmm / 2

            tt.X = righttable
            ' Starts the table below the header texts, which end at y 230.
            tt.Y = 330

            tt.LinesColor(Color.Black)
            '************************************************************
            tr = New TableRow
            ' The heading row is 2.5 times the on-screen height of the grid's first row.
            tr.Height = frmModule.GridWaka2.Rows(0).Height * 2.5
            tr.Width = tt.Width
            tr.VCenter = True

            ' Widths and alignments here must match the data-row loop below, or heading and data
            ' columns would not line up. Columns 0, 1, 6, 7 and 8 are left-aligned and columns 2
            ' to 5 are centered.
            For cellB = 0 To 8

                t = New TableCell
                t.Backcolor = Color.Gainsboro
                t.Font.Bold = 255
                t.Font.Size = 8
                If cellB = 0 Then
                    t.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.left
                    t.Width = colZ * 15
                ElseIf cellB = 1 Then
                    t.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.left
                    t.Width = colZ * 15
                ElseIf cellB = 2 Then
                    t.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.center
                    t.Width = colZ * 3
                ElseIf cellB = 3 Then
                    t.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.center
                    t.Width = colZ * 10
                ElseIf cellB = 4 Then
                    t.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.center
                    t.Width = colZ * 10
                ElseIf cellB = 5 Then
                    t.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.center
                    t.Width = colZ * 10
                ElseIf cellB = 6 Then
                    t.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.left
                    t.Width = colZ * 18
                    t.VCenter = False
                ElseIf cellB = 7 Then
                    t.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.left
                    t.Width = colZ * 9
                ElseIf cellB = 8 Then
                    t.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.left
                    t.Width = colZ * 15
                End If

                ' Heading texts come from array row 0 on every page.
                t.Text = printline(cellB, 0)

                tr.Add(t, False)
            Next cellB

            tt.Add(tr, False)
            '****************************************************************
            For rowZ = t2 To ende
                ' Rows start at t2, where the previous page stopped.
                tr = New TableRow
                tr.Height = 24
                tr.Width = tt.Width
                tr.VCenter = False
                ' Row height is 3.7 times the grid row height, so rows whose grid cells are taller
                ' get more paper space.
                tr.Height = frmModule.GridWaka2.Rows(rowZ).Height * 3.7

                testprint = testprint + tr.Height

                ' Page break rule: the row that brings the running total to 2300 or more is not
                ' added, and it starts the next page. With a grid row height of 22, each row is
                ' about 81; 28 rows total about 2279 and the 29th passes 2300, so 28 rows fit.
                If testprint >= 2300 Then Exit For

                'zelle erzeugen
                For cellB = 0 To 8

                    t = New TableCell

                    t.Font.Size = 8

                    t.VCenter = False

                    If cellB = 0 Then
                        t.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.left
                        t.Width = colZ * 15
                    ElseIf cellB = 1 Then
                        t.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.left
                        t.Width = colZ * 15
                    ElseIf cellB = 2 Then
                        t.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.center
                        t.Width = colZ * 3
                    ElseIf cellB = 3 Then
                        t.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.center
                        t.Width = colZ * 10
                    ElseIf cellB = 4 Then
                        t.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.center
                        t.Width = colZ * 10
                    ElseIf cellB = 5 Then
                        t.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.center
                        t.Width = colZ * 10
                    ElseIf cellB = 6 Then
                        t.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.left
                        t.Width = colZ * 18
                        t.VCenter = False
                    ElseIf cellB = 7 Then
                        t.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.left
                        t.Width = colZ * 9
                    ElseIf cellB = 8 Then
                        t.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.left
                        t.Width = colZ * 15
                    End If

                    ' Cell text comes from the snapshot, using the same column order as the
                    ' heading.
                    t.Text = printline(cellB, rowZ)

                    tr.Add(t, False)
                Next cellB

                tt.Add(tr, False)
            Next rowZ
            '************************************************************************
            pe.pTableDraw(tt)
            ' The For loop leaves rowZ at ende + 1 only when every remaining row fitted. In that
            ' case the page loop ends with the last page still open, and its footer is written
            ' after the loop. If the grid holds only row 0 (ende 0), this happens on the first
            ' pass.
            If rowZ > ende Then Exit While

            testprint = 0
            ' The row that did not fit becomes the first data row of the next page.
            t2 = rowZ

            pe.pTableDraw(tt)

            ' ts counts the pages closed so far, so the first page prints as 1.
            ts = ts + 1

            '*** FOOTER ****************************************************
            pe.sSetFontEasy("Arial", 8, 0, 0, 0)
            ' The page number is right-aligned at 200 from the paper's right edge and 80 above its
            ' bottom.
            If Sprache = "e" Then
                pe.pTextOut("Page: " & ts, pe.gPrinter.PaperX_zmm - 200, pe.gPrinter.PaperY_zmm - 80, KHPE.gTO.cTO_right)
            Else
                pe.pTextOut("Seite: " & ts, pe.gPrinter.PaperX_zmm - 200, pe.gPrinter.PaperY_zmm - 80, KHPE.gTO.cTO_right)
            End If
            ' Closes this page and opens the next; the next pass of the loop draws the header
            ' again.
            pe.C_EndPage()
            pe.C_NewPage()


        End While
        '*** letzte Seite *****************************************************
        If Sprache = "e" Then
            pe.sSetFontEasy("Arial", 8, 0, 0, 0)
            ' The last page number is ts + 1 because ts counts only pages closed inside the loop;
            ' after two page breaks it prints 3. The + binds tighter than &, so the sum is taken
            ' before joining the text.
            pe.pTextOut("Page: " & ts + 1, pe.gPrinter.PaperX_zmm - 200, pe.gPrinter.PaperY_zmm - 80, KHPE.gTO.cTO_right)

            pe.sSetFontEasy("Arial", 9, 0, 0, 0)
            ' Today's date and a blank signature line sit 180 above the paper bottom, with the
            ' small note below at 60.
            pe.pTextOut("Date:  " & Format(Date.Now, "dd.MM.yyyy") & "    Signature: _____________________________  ", 150, pe.gPrinter.PaperY_zmm - 180, KHPE.gTO.cTO_LEFT)
            pe.sSetFontEasy("Arial", 5, 0, 0, 0)
            pe.pTextOut("(C)Rentetix DALTETEC Operating Log NG", 150, pe.gPrinter.PaperY_zmm - 60, KHPE.gTO.cTO_LEFT)


        Else
            pe.sSetFontEasy("Arial", 8, 0, 0, 0)
            pe.pTextOut("Seite: " & ts + 1, pe.gPrinter.PaperX_zmm - 200, pe.gPrinter.PaperY_zmm - 80, KHPE.gTO.cTO_right)

            pe.sSetFontEasy("Arial", 9, 0, 0, 0)
            pe.pTextOut("Datum:  " & Format(Date.Now, "dd.MM.yyyy") & "    Unterschrift: _____________________________  ", 150, pe.gPrinter.PaperY_zmm - 180, KHPE.gTO.cTO_LEFT)
            pe.sSetFontEasy("Arial", 5, 0, 0, 0)
            pe.pTextOut("(C)Rentetix DALTETEC Betriebstagebuch NG", 150, pe.gPrinter.PaperY_zmm - 60, KHPE.gTO.cTO_LEFT)
        End If
        ' Ends the final page and the print job, then brings the preview form to the front and
        ' shows it.
        pe.C_EndPage()
        pe.C_EndPrint()
        pe.C_FormSetForeground()
        pe.C_FormShow()

        pe.C_FormSetForeground()

        ' Disposes only the last page's table. Setting pe to Nothing drops just the local
        ' reference; KHPE1 stays on the form.
        tt.Dispose()
        pe = Nothing

    End Sub

End Class
