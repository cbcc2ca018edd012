' Prints a one-page maintenance card for the row that has focus in frmModule.GridWaka, in English
' when Sprache is "e" and in German otherwise. The row's cells are turned into a six-row
' label/value table, and the type-plate, manufacturer and work-instruction texts come from three
' rich text boxes on frmModule. Each text's row height is estimated from its line count. The plant
' name is read from tblKA, and KHPE1 draws a header, the two tables and a footer, ends the print
' and brings its preview form forward. The second table is positioned from where KHPE1 reports the
' first one ended, so the drawing order matters.
Imports ADODB
Imports Dorsatix

Partial Public Class frmPE
    Inherits System.Windows.Forms.Form

    Sub WakaEinzelParameter()
        Dim Seite As Integer
        Dim strTyp As String = ""
        Dim strHst As String = ""
        Dim strAnw As String = ""
        Dim a As Integer
        Dim PaperSizeZ1 As Integer
        Dim PaperSizeZ2 As Integer
        Dim PaperSizeZ3 As Integer
        Dim br As String
        Dim strT(200) As String
        Dim strH(200) As String
        Dim strA(200) As String
        Dim Anz As Integer
        Dim Anz1 As Integer
        Dim Anz2 As Integer
        Dim Anz3 As Integer
        Dim Anlage As String
        Dim NBNr As String
        Dim Page As Integer
        Dim WH3 As Integer

        Dim waka As String

        Dim Position As Integer
        Dim KAIndex As String
        Dim Bauteil As String
        Dim LetzteWartungam As String
        Dim RestTageZurWartung As String
        Dim RestZeitZurWartung As String
        ' Indexed as (column, row): column 0 holds the labels and column 1 the values, for six
        ' rows that match the first table's row loop.
        Dim WakaTab(0 To 1, 0 To 5) As String
        ' Same (column, row) layout with three rows: type plate, manufacturer and maintenance
        ' work.
        Dim WakaSammelTab(0 To 2, 0 To 2) As String

        ' FocusCell.Y is the selected grid row, and its cells are read by fixed column index;
        ' column 3 is not read.
        Position = frmModule.GridWaka.FocusCell.Y
        waka = frmModule.GridWaka.Cells(0, Position).Value
        KAIndex = frmModule.GridWaka.Cells(1, Position).Value
        Dim GrundDaten As String = frmModule.GridWaka.Cells(2, Position).Value
        Bauteil = frmModule.GridWaka.Cells(4, Position).Value
        LetzteWartungam = frmModule.GridWaka.Cells(5, Position).Value
        RestTageZurWartung = frmModule.GridWaka.Cells(6, Position).Value
        RestZeitZurWartung = frmModule.GridWaka.Cells(7, Position).Value

        If Sprache = "e" Then
            WakaTab(0, 0) = "Status: "
            WakaTab(0, 1) = "Component No.: "
            WakaTab(0, 2) = "Component, maintenance work: "
            WakaTab(0, 3) = "Last interval maintenance on: "
            WakaTab(0, 4) = "Rest days to maintenance: "
            WakaTab(0, 5) = "Rest hours to maintenance: "

            ' Only status codes "1", "2" and "3" get a text; for any other value WakaTab(1, 0)
            ' stays unset and the status value cell prints empty.
            If waka = "1" Then
                WakaTab(1, 0) = " " & waka & "    (Maintenance interval expired)"
            ElseIf waka = "2" Then
                WakaTab(1, 0) = " " & waka & "    (Maintenance interval inactiv)"
            ElseIf waka = "3" Then
                WakaTab(1, 0) = " " & waka & " = OK    (Maintenance interval runs)"
            End If
        Else
            WakaTab(0, 0) = "Status: "
            WakaTab(0, 1) = "BauteilNr: "
            WakaTab(0, 2) = "Bauteil, Wartungsarbeit: "
            WakaTab(0, 3) = "Letzte Intervallwartung am: "
            WakaTab(0, 4) = "Rest-Tage bis zur Wartung: "
            WakaTab(0, 5) = "Rest-Bh bis zur Wartung: "

            If waka = "1" Then
                WakaTab(1, 0) = " " & waka & "    (Wartungsintervall abgelaufen)"
            ElseIf waka = "2" Then
                WakaTab(1, 0) = " " & waka & "    (Wartungsintervall inaktiv)"
            ElseIf waka = "3" Then
                WakaTab(1, 0) = " " & waka & " = OK    (Wartungsintervall läuft)"
            End If
        End If

        WakaTab(1, 1) = " " & KAIndex
        WakaTab(1, 2) = " " & Bauteil
        WakaTab(1, 3) = " " & LetzteWartungam
        WakaTab(1, 4) = " " & RestTageZurWartung
        WakaTab(1, 5) = " " & RestZeitZurWartung

        rsBtAdo = dbOpenRs(Cn, "SELECT * FROM tblBt", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        rsBtAdo.MoveFirst()
        ' Quotes in GrundDaten are doubled so the Find criterion stays a well-formed string
        ' literal; MoveFirst comes first because ADO Find searches forward from the current
        ' record.
        rsBtAdo.Find("Parameter = '" & Replace(GrundDaten, "'", "''") & "' ")

        strTyp = ConvertRtfToText(frmModule.RTBTypenschild.Rtf)
        strHst = ConvertRtfToText(frmModule.RTBHerstellerdaten.Rtf)
        strAnw = ConvertRtfToText(frmModule.RTBArbeitsanweisung.Rtf)

        ' Trimming and then appending one CRLF leaves each text ending in exactly one line break,
        ' so the line-feed counts below are at least 1.
        strTyp = strTyp.Trim
        strTyp = strTyp & Chr(13) + Chr(10)
        strHst = strHst.Trim
        strHst = strHst & Chr(13) + Chr(10)
        strAnw = strAnw.Trim
        strAnw = strAnw & Chr(13) + Chr(10)

        Anz1 = 0 : Anz2 = 0 : Anz3 = 0

        ' Example: with PaperX_zmm = 2100, PaperSizeZ1 = 1700 / 20 = 85, which gives a label
        ' column of 425 and a value column of 1275, together the paper width minus 400.
        PaperSizeZ1 = (KHPE1.gPrinter.PaperX_zmm - 400) / 20

        ' Split returns a new array that replaces the 201-element one, and Anz is the number of
        ' line feeds. Each piece wider than the value column (PaperSizeZ1 * 15) adds one extra
        ' line, however many times it would actually wrap.
        strT = Split(strTyp, Chr(10))
        Anz = UBound(strTyp.Split(Chr(10)))
        For a = 0 To Anz
            br = strT(a)
            If (KHPE1.gstr_Len_ZMM(br) > PaperSizeZ1 * 15) Then
                Anz1 += 1
            End If
        Next

        strH = Split(strHst, Chr(10))
        Anz = UBound(strHst.Split(Chr(10)))

        For a = 0 To Anz
            br = strH(a)
            If (KHPE1.gstr_Len_ZMM(br) > PaperSizeZ1 * 15) Then
                Anz2 += 1
            End If
        Next

        strA = Split(strAnw, Chr(10))
        Anz = UBound(strAnw.Split(Chr(10)))

        For a = 0 To Anz
            br = strA(a)
            If (KHPE1.gstr_Len_ZMM(br) > PaperSizeZ1 * 15) Then
                Anz3 += 1
            End If
        Next

        ' Adding one per line feed makes each count equal to the line breaks plus the over-wide
        ' pieces. Example: "A" CRLF "B" CRLF with "B" too wide gives 2 + 1 = 3.
        For Each ch As Char In strTyp
            If ch = vbLf Then Anz1 += 1
        Next
        For Each ch As Char In strHst
            If ch = vbLf Then Anz2 += 1
        Next
        For Each ch As Char In strAnw
            If ch = vbLf Then Anz3 += 1
        Next

        rsBtAdo.Close()
        rsBtAdo = Nothing

        If Sprache = "e" Then
            WakaSammelTab(0, 0) = "Machine data plate: "
            WakaSammelTab(0, 1) = "Manufacturer: "
            WakaSammelTab(0, 2) = "Maintenance work: "
            WakaSammelTab(1, 0) = strTyp
            WakaSammelTab(1, 1) = strHst
            WakaSammelTab(1, 2) = strAnw
        Else
            WakaSammelTab(0, 0) = "Typenschild: "
            WakaSammelTab(0, 1) = "Hersteller: "
            WakaSammelTab(0, 2) = "Wartungsarbeiten: "
            WakaSammelTab(1, 0) = strTyp
            WakaSammelTab(1, 1) = strHst
            WakaSammelTab(1, 2) = strAnw
        End If

        ' Each estimated line gets 40 units of row height, so a count of 3 gives 120.
        PaperSizeZ2 = Anz1 * 40
        PaperSizeZ3 = Anz2 * 40
        WH3 = Anz3 * 40

        ' Sets a floor of one line height in case a count is 0.
        If PaperSizeZ2 < 40 Then PaperSizeZ2 = 40
        If PaperSizeZ3 < 40 Then PaperSizeZ3 = 40
        If WH3 < 40 Then WH3 = 40

        rsKAAdo = dbOpenRsTBL(Cn, "tblKA", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        rsKAAdo.MoveFirst()
        ' The & "" turns a DBNull value into an empty string. If no record matches, the recordset
        ' sits at EOF and reading Fields raises an error.
        rsKAAdo.Find("Grunddaten = 'KläranlagenName' ")
        Anlage = rsKAAdo.Fields("GdWerte").Value & ""

        ' The recordset has to be rewound again, since Find only searches forward from the record
        ' the previous Find stopped on.
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'NBNr' ")
        NBNr = rsKAAdo.Fields("GdWerte").Value & ""
        rsKAAdo.Close()
        rsKAAdo = Nothing

        ' Page serves as the left x coordinate for the header texts and both tables, not as a page
        ' number.
        Page = 200

        With KHPE1
            .C_FormShowInfo = False
            .C_FormShowMail = False
            .C_FormColor = Color.LightGray
            .C_FormColor1 = Color.Gray
            .C_FormZoom = 4

            If CBLogo.Checked = True Then
                ' Places the logo flush right, 10 units inside the right and top margins.
                .pPicture(PictureboxLOGO, .gPrinter.PaperX_zmm - .gPrinter.right_zmm - PictureboxLOGO.Width - 10, .gPrinter.top_zmm + 10, PictureboxLOGO.Width, PictureboxLOGO.Height)
            End If

            If Sprache = "e" Then
                .sSetFontEasy("Arial", 12, 1, 0, 0)
                ' The x position is half the paper width, so the title is centred over the page.
                .pTextOut("Maintenance tab ", .gPrinter.PaperX_zmm / 2, 100, KHPE50.KHPE.gTO.cTO_CENTER + KHPE50.KHPE.gTO.cTO_LEFT)

                .sSetFontEasy("Arial", 12, 1, 0, 0)
                .pTextOut(GrundDaten, Page, 175, KHPE50.KHPE.gTO.cTO_LEFT)

                .sSetFontEasy("Arial", 10, 0, 0, 0)
                .pTextOut("Plant: " & Anlage, Page, 230, KHPE50.KHPE.gTO.cTO_LEFT)
            Else
                .sSetFontEasy("Arial", 12, 1, 0, 0)
                .pTextOut("Wartungskartei ", .gPrinter.PaperX_zmm / 2, 100, KHPE50.KHPE.gTO.cTO_CENTER + KHPE50.KHPE.gTO.cTO_LEFT)

                .sSetFontEasy("Arial", 12, 1, 0, 0)
                .pTextOut(GrundDaten, Page, 175, KHPE50.KHPE.gTO.cTO_LEFT)

                .sSetFontEasy("Arial", 10, 0, 0, 0)
                .pTextOut("Anlage: " & Anlage, Page, 230, KHPE50.KHPE.gTO.cTO_LEFT)
            End If

            ' Starts at y = 300, below the header lines drawn at 100, 175 and 230.
            Dim table As New KHPE50.Tables.Table()
            table.Width = .gPrinter.PaperSize
            table.Height = .gPrinter.PaperY_zmm / 2
            table.X = Page
            table.Y = 300
            table.LinesColor(Color.Gainsboro)

            ' Each row reads WakaTab(colum, row), so the label goes in the left cell and the value
            ' in the right cell.
            For row As Integer = 0 To 5
                Dim tablerow As New KHPE50.Tables.TableRow()
                tablerow.Height = 50
                tablerow.Width = table.Width
                tablerow.VCenter = True

                For colum As Integer = 0 To 1
                    Dim tablecell As New KHPE50.Tables.TableCell()
                    tablecell.Font.Size = 8
                    If colum = 0 Then
                        tablecell.TextAligment = KHPE50.Tables.Table.gTableFormat.Left
                        ' The 5:15 split gives the label column a quarter of PaperSizeZ1 * 20, and
                        ' the value column width matches the wrap threshold used in the line
                        ' counts.
                        tablecell.Width = PaperSizeZ1 * 5
                        tablecell.VCenter = True
                    ElseIf colum = 1 Then
                        tablecell.TextAligment = KHPE50.Tables.Table.gTableFormat.Left
                        tablecell.Width = PaperSizeZ1 * 15
                        tablecell.VCenter = True
                    End If
                    tablecell.Text = WakaTab(colum, row)
                    tablerow.Add(tablecell, False)
                Next
                table.Add(tablerow, False)
            Next

            .pTableDraw(table)

            '--------------------------------

            Dim table2 As New KHPE50.Tables.Table()
            table2.Width = .gPrinter.PaperSize
            table2.Height = .gPrinter.PaperY_zmm / 2
            table2.X = Page
            ' gCurrentY_Table is read after the first pTableDraw, so this table continues directly
            ' below the first one.
            table2.Y = .gCurrentY_Table
            table2.LinesColor(Color.Gainsboro)

            For row As Integer = 0 To 2
                Dim tablerow As New KHPE50.Tables.TableRow()
                ' Each row's height comes from the line estimate of its own text, so long texts
                ' get taller rows instead of being cut off.
                If row = 0 Then
                    tablerow.Height = PaperSizeZ2
                ElseIf row = 1 Then
                    tablerow.Height = PaperSizeZ3
                ElseIf row = 2 Then
                    tablerow.Height = WH3
                End If

                ' table.Width equals table2.Width here, because both are set from PaperSize.
                tablerow.Width = table.Width
                tablerow.VCenter = False

                For colum As Integer = 0 To 1
                    Dim tablecell As New KHPE50.Tables.TableCell()
                    tablecell.Font.Size = 8
                    If colum = 0 Then
                        tablecell.TextAligment = KHPE50.Tables.Table.gTableFormat.Left
                        tablecell.Width = PaperSizeZ1 * 5
                        tablecell.VCenter = False
                    ElseIf colum = 1 Then
                        tablecell.TextAligment = KHPE50.Tables.Table.gTableFormat.Left
                        tablecell.Width = PaperSizeZ1 * 15
                        tablecell.VCenter = False
                    End If
                    tablecell.Text = WakaSammelTab(colum, row)

                    tablerow.Add(tablecell, False)
                Next
                table2.Add(tablerow, False)
            Next

            .pTableDraw(table2)

            If Sprache = "e" Then
                .sSetFontEasy("Arial", 8, 0, 0, 0)
                ' Seite is never assigned in this procedure, so it stays 0 and the footer shows
                ' page 1.
                .pTextOut("Page: " & Seite + 1, .gPrinter.PaperX_zmm - 200, .gPrinter.PaperY_zmm - 80, KHPE50.KHPE.gTO.cTO_right)

                .sSetFontEasy("Arial", 9, 0, 0, 0)
                ' The date is formatted as dd.MM.yyyy in both languages; only the labels change.
                .pTextOut("Date:  " & Format(Date.Now, "dd.MM.yyyy") & "    Signature: _____________________________  ", 150, .gPrinter.PaperY_zmm - 180, KHPE50.KHPE.gTO.cTO_LEFT)

                .sSetFontEasy("Arial", 5, 0, 0, 0)
                .pTextOut("(C)Rentetix DALTETEC Operating Log NG", 150, .gPrinter.PaperY_zmm - 60, KHPE50.KHPE.gTO.cTO_LEFT)
            Else
                .sSetFontEasy("Arial", 8, 0, 0, 0)
                .pTextOut("Seite: " & Seite + 1, .gPrinter.PaperX_zmm - 200, .gPrinter.PaperY_zmm - 80, KHPE50.KHPE.gTO.cTO_right)

                .sSetFontEasy("Arial", 9, 0, 0, 0)
                .pTextOut("Datum:  " & Format(Date.Now, "dd.MM.yyyy") & "    Unterschrift: _____________________________  ", 150, .gPrinter.PaperY_zmm - 180, KHPE50.KHPE.gTO.cTO_LEFT)

                .sSetFontEasy("Arial", 5, 0, 0, 0)
                .pTextOut("(C)Rentetix DALTETEC Betriebstagebuch NG", 150, .gPrinter.PaperY_zmm - 60, KHPE50.KHPE.gTO.cTO_LEFT)
            End If

            ' The page and the print job are ended before the preview form is shown, so the form
            ' receives the finished output. The form is brought to the front once before and once
            ' after it is shown.
            .C_EndPage()
            .C_EndPrint()
            .C_FormSetForeground()
            .C_FormShow()
            .C_FormSetForeground()

            ' The table objects are disposed only after the print has been completed.
            table.Dispose()
            table2.Dispose()
        End With

    End Sub
End Class
