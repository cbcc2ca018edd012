' Builds and previews a printed report for one overflow basin from data already on screen in
' frmModule. It copies the first sixteen rows of GridSB into an array and reads two values from
' table tblKA through an ADO recordset. It then calls the KHPE50.KHPE object in F to place a
' header block, an optional logo, an optional notes table, a grouped data table and footer lines.
' Positions are given in the units of F.gPrinter's PaperX_zmm and PaperY_zmm. Column widths are
' multiples of Luecken, which comes from the paper width. Pages are closed with C_EndPage before
' C_EndPrint, and only then is the preview form shown.
Imports System.Math
Imports ADODB.CursorTypeEnum
Imports ADODB.LockTypeEnum
Imports System.Data.OleDb
Imports Dorsatix
Partial Public Class frmPE
    Inherits System.Windows.Forms.Form

#Region "Report Ein und Ausganssumme"
    ''' <summary>
    ''' Takes no arguments and returns nothing; all input comes from frmModule controls and from
    ''' this form's CBLogo and PictureboxLOGO. It reads GridSB cells 0 to 10 of rows 0 to 15
    ''' unconditionally, so it relies on the grid having at least that many rows and columns.
    ''' </summary>
    Public Sub RUEBJB()


        Dim Slength As Integer
        Dim linieColor As Color

        Dim Monat As String
        Dim Jahr As String
        Dim items As Integer

        Dim Luecken As Integer
        Dim Kanaele As Integer
        ' Indexed as (column, row); only columns 0 to 10 and rows 0 to 15 are filled and printed.
        Dim PEMonatsArray(15, 5000) As String
        Dim jsb(5, 5) As String
        Dim tb(200) As String
        Dim Adr(2, 1) As String
        Dim RtFtext As String

        ' Builds a day-first date string and keeps only the month name in the current culture,
        ' e.g. month 3 gives "1.3.<year>" and a month name such as "März"; the string is parsed by
        ' CDate, so it depends on the culture accepting the day.month.year order.
        Monat = Strings.Format(CDate("1." & CStr(frmModule.udSBWMonatsZahl.Value) & "." & CStr(frmModule.udSBWMonatJahr.Value)), "MMMM")
        Jahr = frmModule.udSBWMonatJahr.Value
        ' Grid rows 0 to 2 are header rows, so items counts the data rows below them; it is used
        ' only in the page test after the table is drawn.
        items = frmModule.GridSB.Rows.Count - 3

        If items > 5000 Then items = 4995

        '*******************************************************************************

        Dim Seitenzaehler As Long ' Seitennummer
        ' Row counter for the header parts of the table: 0 for the group titles, 1 and 2 for the
        ' rows copied from the grid.
        Dim c As Integer

        Seitenzaehler = 0

        Dim Buchst As Integer

        Dim row As Integer
        Dim Index As Integer
        Dim X As Integer
        Dim Gridrows As Integer

        Dim Seite As Integer

        ' First grid row printed as data; rows 0 to 2 are taken by the header rows.
        Gridrows = 3
        Seite = 0

        Dim F As KHPE50.KHPE
        Dim T As KHPE50.Tables.Table
        Dim TR As KHPE50.Tables.TableRow
        Dim TC As KHPE50.Tables.TableCell

        Dim vierfach As KHPE50.KHPE.PrinterProperty
        Dim einfach As KHPE50.KHPE.PrinterProperty

        Dim Kawerte As String
        Dim NB As String

        'Grid-Inhalt in das Monatsarray übernehmen
        For row = 0 To 15
            For X = 0 To 10
                ' The cell value is passed through CStr, so every entry in the array is text ready
                ' to be set as TableCell.Text.
                PEMonatsArray(X, row) = CStr(frmModule.GridSB.Cells(X, row).Value)
            Next
        Next

        '----ANLAGENNAME
        rsKAAdo = dbOpenRsTBL(Cn, "tblKA", adOpenDynamic, adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

        ' Find searches forward from the current record, so the recordset is moved back to the
        ' first record before each search.
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'KläranlagenName' ")
        Kawerte = rsKAAdo.Fields("GdWerte").Value & ""


        '----NBNR
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'NBNr' ")
        NB = rsKAAdo.Fields("GdWerte").Value & ""


        ' The recordset is closed and released before any report output starts; nothing later
        ' reads from it.
        rsKAAdo.Close()
        rsKAAdo = Nothing


        ' Left X position shared by the info block, the main table and the footer lines.
        Buchst = 200

        '***************************************************************
        'Start Report
        '***************************************************************
        F = KHPE1 'initialisierung
        F.C_FormShowInfo = False 'Vorschauinfo
        F.C_FormShowMail = False 'mailbutton
        F.C_FormColor = Color.LightGray 'hintergrund formularclient (vorsch)

        F.C_FormColor1 = Color.Gray  'hintergrund formular (vorsch)

        'vorschauzoom einstellen 1...4
        F.C_FormZoom = 4


        einfach = F.gPrinter
        ' Unit for all column widths: the paper width minus 400, split into 25 parts. If
        ' PaperX_zmm were 2100, Luecken = CInt(1700 / 25) = 68, and a 2.2-wide column would be
        ' CInt(149.6) = 150.
        Luecken = CInt((einfach.PaperX_zmm - 400) / 25)

        ' Each pass lays out one page; the pass ends either by starting a new page or by leaving
        ' the loop.
        While True

            '*****************************************************************************************************
            'EINSTELLUNGEN (ALLE Teile)
            '*****************************************************************************************************

            If CBLogo.Checked = True Then
                vierfach = F.gPrinter
                ' Places the logo at its pixel size in the top right corner. If PaperX_zmm were
                ' 2100, right_zmm 100 and the picture 300 wide, X would be 2100 - 100 - 300 - 10 =
                ' 1690, and Y is the top margin plus 10.
                F.pPicture(PictureboxLOGO, CInt(vierfach.PaperX_zmm - vierfach.right_zmm - PictureboxLOGO.Width - 10), CInt(vierfach.top_zmm + 10), Me.PictureboxLOGO.Width, Me.PictureboxLOGO.Height)
            End If

            ' The header block and legend are written only in the non-"e" branch; when Sprache is
            ' "e" this part adds nothing to the page.
            If Sprache = "e" Then
                'englisch

            Else
                'deutsch
                F.sSetFontEasy("Arial", 14, 1, 0)

                ' The three radio buttons choose the period text for the title at Y 100 and half
                ' the paper width. If none of them is checked, no title line is written.
                If frmModule.rbSB_Monat.Checked = True Then
                    vierfach = F.gPrinter
                    F.pTextOut(frmModule.cbSB_AnlagenName.Text & "   -   Auswertungszeitraum:  " & Monat & " " & Jahr, vierfach.PaperX_zmm / 2, 100, 6)

                ElseIf frmModule.rbSB_Zeitraum.Checked = True Then
                    vierfach = F.gPrinter
                    F.pTextOut(frmModule.cbSB_AnlagenName.Text & "   -   Auswertungszeitraum:  " & frmModule.dtpSBvon.Text & "  bis  " & frmModule.dtpSBbis.Text, vierfach.PaperX_zmm / 2, 100, 6)

                ElseIf frmModule.rbSB_Jahresbericht.Checked = True Then
                    vierfach = F.gPrinter
                    F.pTextOut(frmModule.cbSB_AnlagenName.Text & "   -   Jahresbericht:  " & CStr(frmModule.udSBWJahresbericht.Value), vierfach.PaperX_zmm / 2, 100, 6)

                End If

                vierfach = F.gPrinter
                F.pLineX(0, 1, Color.Black, 157, 200, vierfach.PaperX_zmm - 250)
                F.sSetFontEasy("Arial", 9, 1, 0)

                ' Left info column at X Buchst, with lines at Y 170 to 390 spaced 40 apart.
                F.pTextOut("Anlage: " & frmModule.cbSB_AnlagenName.Text, Buchst, 170, 0)
                F.pTextOut("Beckenart: " & frmModule.txAnlagenArt.Text, Buchst, 210, 0)
                F.sSetFontEasy("Arial", 8, 0, 0)
                F.pTextOut("Träger: " & frmModule.txTräger.Text, Buchst, 270, 0)
                F.pTextOut("AnlagenNr: " & frmModule.txNr.Text, Buchst, 310, 0)
                F.pTextOut("Standort: " & frmModule.txStandOrt.Text, Buchst, 350, 0)

                F.pTextOut("Straße: " & frmModule.txStrasse.Text, Buchst, 390, 0)
                F.sSetFontEasy("Arial", 9, 1, 0)

                vierfach = F.gPrinter
                ' Right info column starts at one third of the paper width, using Y steps that
                ' match the left column.
                F.pTextOut("Messeinrichtung überprüft am: " & frmModule.txGeprüftAm.Text, vierfach.PaperX_zmm / 3, 170, 0)
                F.sSetFontEasy("Arial", 8, 0, 0)
                vierfach = F.gPrinter
                F.pTextOut("Überlauf, Schwellenlänge [m]: " & frmModule.txSchwellenL.Text, vierfach.PaperX_zmm / 3, 230, 0)
                vierfach = F.gPrinter
                F.pTextOut("Überlauf, Schwellenhöhe [m] (Beckentiefe): " & frmModule.txSchwellenH.Text, vierfach.PaperX_zmm / 3, 270, 0)
                vierfach = F.gPrinter
                F.pTextOut("Entlastungsvolumen laut WR-Erlaubnis [m³/a]: " & frmModule.txEntlastungMax.Text, vierfach.PaperX_zmm / 3, 310, 0)
                vierfach = F.gPrinter
                F.pTextOut("Anzahl Vorentlastungen (RÜ) vor der Anlage: " & frmModule.txAnzEntlastung.Text, vierfach.PaperX_zmm / 3, 350, 0)
                vierfach = F.gPrinter
                F.pTextOut("Anzahl Vorentlastungen (RÜB) vor der Anlage: " & frmModule.txAnzRUB.Text, vierfach.PaperX_zmm / 3, 390, 0)

                F.sSetFontEasy("Arial", 7, 0, 1)
                ' Legend at Y 460, just above the main table, which starts at Y 500.
                F.pTextOut("BE = Beckeneinstau,   KÜ = Klärüberlauf,   BÜ = Beckenüberlauf", Buchst, 460, 0)
                F.sSetFontEasy("Arial", 8, 0, 0)

            End If

            '****************************************************************
            'Bemerkungen
            '****************************************************************

            RtFtext = ConvertRtfToText(frmModule.rtfNotiz.Rtf)
            ' A blank note skips the notes table entirely, so no empty frame is drawn.
            If RtFtext = "" Or RtFtext = " " Then
                'keine Bemerkungen
            Else
                ' The text is trimmed and then given one trailing line break before it is placed
                ' in the body cell.
                RtFtext = RtFtext.Trim
                RtFtext = RtFtext & vbCrLf
                Kanaele = 0

                '---- Ausgabe von Kopfzeilen 
                Adr(0, 0) = "Bemerkungen zur Anlage:"
                ' Adr(0, 0) is the notes title and Adr(0, 1) is the notes text; the loop below
                ' reads them as Adr(Index, X), with X as the row.
                Adr(0, 1) = RtFtext

                ' Fixed height of the notes body row; the title row above it is 32.
                Slength = 230

                T = New KHPE50.Tables.Table
                T.Width = 200
                vierfach = F.gPrinter
                ' Table placed 750 from the right paper edge at Y 1600, with a height of half the
                ' paper height.
                T.Height = CInt(vierfach.PaperY_zmm / 2)
                vierfach = F.gPrinter
                T.X = CInt(vierfach.PaperX_zmm - 750)
                T.Y = 1600
                T.LinesColor(Color.Gainsboro)

                'schreiben erste zeile tabelle
                For X = 0 To 1
                    TR = New KHPE50.Tables.TableRow 'Zeile in Tabelle
                    If X = 0 Then
                        TR.Height = 32
                        TR.VCenter = True
                    Else
                        TR.Height = Slength
                    End If
                    TR.Width = T.Width
                    TR.VCenter = False 'abstand in reihe oben unten

                    For Index = 0 To 0

                        TC = New KHPE50.Tables.TableCell
                        'DIE TITELZEILE

                        If X = 0 Then
                            TC.Backcolor = Color.Gainsboro
                            TC.TextAligment = 1
                        End If

                        TC.Font.Size = 8 'Fontgroeße
                        If Index = 0 Then
                            TC.TextAligment = 0 'linksbündig text
                            ' The single column is five Luecken wide, e.g. 340 when Luecken is 68.
                            TC.Width = Luecken * 5
                            TC.VCenter = False 'vertikale ausrichtung
                        End If
                        TC.Text = Adr(Index, X)

                        TR.Add(TC, False) 'Zelle hinzufügen
                    Next
                    T.Add(TR, False) 'Zeile hinzufügen #add
                Next X

                ' The notes table is drawn at once; T is then reused for the main table.
                F.pTableDraw(T)
            End If

            '****************************************************************************
            '****************************************************************************
            '           TABELLE (Kopf + Feld)
            '****************************************************************************
            '****************************************************************************

            T = New KHPE50.Tables.Table
            vierfach = F.gPrinter

            T.Width = vierfach.PaperSize
            vierfach = F.gPrinter
            T.Height = CInt(vierfach.PaperY_zmm / 2)
            T.X = Buchst
            ' Main table starts at Y 500, below the legend at 460.
            T.Y = 500

            '*****************************************************
            '*****************************************************
            '   Die beiden Header Zeilen
            '*****************************************************
            '*****************************************************

            T.LinesColor(Color.Gainsboro)
            ' Runs once and builds the group-title row, twice the height of the first grid row.
            For c = 0 To 0

                TR = New KHPE50.Tables.TableRow 'Zeile in Tabelle

                'kopf tabelle
                If c = 0 Then
                    TR.Height = frmModule.GridSB.Rows(0).Height * 2
                    TR.Font.Bold = 255
                End If

                TR.Width = T.Width
                TR.VCenter = True 'abstand in Reihe oben unten

                'Kopf Tabelle 
                For X = 0 To 5

                    TC = New KHPE50.Tables.TableCell

                    'DIE TITELZEILE
                    TC.Backcolor = Color.Gainsboro
                    TC.Font.Bold = 255
                    TC.Font.Size = 8
                    TC.VCenter = True

                    ' Group-title widths line up with the 11 columns below: Niederschlag spans
                    ' column 1 (2.2), Beckeneinstau spans 2 and 3 (2.2 + 2.3 = 4.5), Häufigkeit
                    ' spans 4 and 5 (4.4, set as 4.41), Dauer spans 6 and 7 (4.41) and Volumen
                    ' spans 8 to 10 (2.2 + 2.2 + 2.5 = 6.9).
                    If X = 0 Then  '0.Spalte

                        TC.TextAligment = 2
                        TC.Width = CInt(Luecken * 2.2)
                        TC.LineWidthRight = 7
                        TC.Text = ""

                    ElseIf X = 1 Then

                        TC.TextAligment = 1
                        TC.Width = CInt(Luecken * 2.2)
                        TC.LineWidthRight = 7
                        TC.Text = "Niederschlag"

                    ElseIf X = 2 Then

                        TC.TextAligment = 1
                        TC.Width = CInt(Luecken * 4.5)
                        TC.LineWidthRight = 7
                        TC.Text = "Beckeneinstau"

                    ElseIf X = 3 Then


                        TC.TextAligment = 1
                        TC.Width = CInt(Luecken * 4.41)
                        TC.LineWidthRight = 7
                        TC.Text = "Entlastungshäufigkeit"

                    ElseIf X = 4 Then
                        TC.TextAligment = 1

                        TC.Width = CInt(Luecken * 4.41)
                        TC.LineWidthRight = 7

                        TC.Text = "Entlastungsdauer"
                    ElseIf X = 5 Then
                        TC.TextAligment = 1

                        TC.Width = CInt(Luecken * 6.9)

                        ' The last group has no thick right line; the table's outer edge closes
                        ' it.
                        TC.Text = "Entlastungsvolumen"
                    End If

                    TR.Add(TC, False) 'Zelle hinzufügen

                Next

                T.Add(TR, False) 'Zeile hinzufügen #add
            Next c

            'Kopf Nummern Zeile************************

            For c = 1 To 2

                ' Rows 1 and 2 of the grid are printed as the second and third header rows: row 1
                ' is bold and twice the grid row height, row 2 is plain and 1.5 times it.
                TR = New KHPE50.Tables.TableRow 'Zeile in Tabelle
                'Kopf Tabelle 
                If c = 1 Then
                    TR.Height = frmModule.GridSB.Rows(0).Height * 2
                Else
                    TR.Height = frmModule.GridSB.Rows(0).Height * 1.5
                End If

                TR.Width = T.Width

                TR.VCenter = True 'abstand in reihe oben unten

                ' Eleven columns, one for each copied grid column 0 to 10.
                For X = 0 To 10
                    TC = New KHPE50.Tables.TableCell

                    TC.Backcolor = Color.Gainsboro

                    If c = 1 Then
                        TC.Font.Bold = 255
                        TC.Font.Size = 8
                    Else
                        TC.Font.Bold = 0
                        TC.Font.Size = 8
                    End If

                    TC.VCenter = True

                    TC.Font.Size = 8

                    ' LineWidthRight 7 is set on columns 0, 1, 3, 5 and 7, which are the right
                    ' edges of the groups in the title row. This draws thick separators between
                    ' the groups. The widths add up to 24.6 Luecken, matching the 24.62 of the
                    ' title row.
                    If X = 0 Then

                        TC.TextAligment = 2
                        TC.Width = CInt(Luecken * 2.2)
                        TC.LineWidthRight = 7
                    ElseIf X = 1 Then
                        TC.TextAligment = 1

                        TC.Width = CInt(Luecken * 2.2)
                        TC.LineWidthRight = 7
                    ElseIf X = 2 Then
                        TC.TextAligment = 1
                        TC.Width = CInt(Luecken * 2.2)
                    ElseIf X = 3 Then
                        TC.TextAligment = 1
                        TC.Width = CInt(Luecken * 2.3)
                        TC.LineWidthRight = 7
                        TC.VCenter = True
                    ElseIf X = 4 Then
                        TC.TextAligment = 1
                        TC.Width = CInt(Luecken * 2.2)
                    ElseIf X = 5 Then
                        TC.TextAligment = 1
                        TC.Width = CInt(Luecken * 2.2)
                        TC.LineWidthRight = 7
                    ElseIf X = 6 Then
                        TC.TextAligment = 1
                        TC.Width = CInt(Luecken * 2.2)
                    ElseIf X = 7 Then
                        TC.TextAligment = 1
                        TC.Width = CInt(Luecken * 2.2)
                        TC.LineWidthRight = 7
                    ElseIf X = 8 Then
                        TC.TextAligment = 1
                        TC.Width = CInt(Luecken * 2.2)
                    ElseIf X = 9 Then
                        TC.TextAligment = 1
                        TC.Width = CInt(Luecken * 2.2)
                    ElseIf X = 10 Then
                        TC.TextAligment = 1
                        TC.Width = CInt(Luecken * 2.5)
                    End If

                    ' Header text comes straight from grid rows 1 and 2, not from fixed labels.
                    TC.Text = PEMonatsArray(X, c)
                    TR.Add(TC, False) 'Zelle hinzufügen
                Next
                T.Add(TR, False) 'Zeile hinzufügen #add
            Next c

            'Inhalt ab Zeile 3
            For row = Gridrows To 15
                ' Data rows are grid rows 3 to 15, built with the same widths and separators as
                ' the header rows so that the columns line up.
                TR = New KHPE50.Tables.TableRow 'Zeile in Tabelle

                'neue inhaltszeile definition
                TR.Height = 24
                TR.Width = T.Width
                TR.VCenter = False 'abstand in reihe oben unten

                ' Each data row is three times its grid row's height; the last row, 15, is four
                ' times as high.
                TR.Height = frmModule.GridSB.Rows(row).Height * 3
                If row = 15 Then
                    TR.Height = frmModule.GridSB.Rows(row).Height * 4
                End If
                'inhaltszeile schleife spalten
                For X = 0 To 10

                    TC = New KHPE50.Tables.TableCell
                    TC.Font.Size = 8

                    TC.VCenter = True
                    '--------------------------------- hier die zellen

                    If X = 0 Then

                        TC.TextAligment = 2
                        TC.Width = CInt(Luecken * 2.2)
                        TC.LineWidthRight = 7
                    ElseIf X = 1 Then
                        TC.TextAligment = 1

                        TC.Width = CInt(Luecken * 2.2)
                        TC.LineWidthRight = 7
                    ElseIf X = 2 Then
                        TC.TextAligment = 1
                        TC.Width = CInt(Luecken * 2.2)
                    ElseIf X = 3 Then
                        TC.TextAligment = 1
                        TC.Width = CInt(Luecken * 2.3)
                        TC.LineWidthRight = 7
                    ElseIf X = 4 Then
                        TC.TextAligment = 1
                        TC.Width = CInt(Luecken * 2.2)
                    ElseIf X = 5 Then
                        TC.TextAligment = 1
                        TC.Width = CInt(Luecken * 2.2)
                        TC.LineWidthRight = 7
                    ElseIf X = 6 Then
                        TC.TextAligment = 1
                        TC.Width = CInt(Luecken * 2.2)
                    ElseIf X = 7 Then
                        TC.TextAligment = 1
                        TC.Width = CInt(Luecken * 2.2)
                        TC.LineWidthRight = 7
                    ElseIf X = 8 Then
                        ' Columns 8 to 10 use TextAligment 2, unlike columns 1 to 7, which use 1.
                        TC.TextAligment = 2
                        TC.Width = CInt(Luecken * 2.2)
                    ElseIf X = 9 Then
                        TC.TextAligment = 2
                        TC.Width = CInt(Luecken * 2.2)
                    ElseIf X = 10 Then
                        TC.TextAligment = 2
                        TC.Width = CInt(Luecken * 2.5)
                    End If

                    ' Row 15 is shaded and bold like the header rows, which sets it apart from the
                    ' data rows above it.
                    If row = 15 Then

                        TC.Backcolor = Color.Gainsboro

                        TC.Font.Bold = 255
                        TC.Font.Size = 8
                    End If
                    ' Column 0 is bold in every data row, and its alignment is reset to 1,
                    ' overriding the 2 set for it above.
                    If X = 0 Then

                        TC.Font.Bold = 255
                        TC.Font.Size = 8


                        TC.VCenter = True
                        TC.TextAligment = 1
                    End If

                    TC.Text = PEMonatsArray(X, row)

                    TR.Add(TC, False) 'Zelle hinzufügen

                Next

                T.Add(TR, False) 'Zeile hinzufügen #add
            Next

            ' Draws the header rows and data rows as one table starting at Y 500.
            F.pTableDraw(T)

            ' After the For above, row is always 16, past the last copied row 15. So no further
            ' page is started; the loop ends and the closing text goes on this page.
            If row <= items And row <= 15 Then
                Seitenzaehler = 0
                Gridrows = row
                '--------------------------------------------------------------
                F.pTableDraw(T)
                Seite = Seite + 1

                F.sSetFontEasy("Arial", 8, 0, 0)

                If Sprache = "e" Then
                    'englisch
                    F.pTextOut("Page: " & Seite, F.gPrinter.PaperX_zmm - 200, F.gPrinter.PaperY_zmm - 80, 2)
                Else
                    F.pTextOut("Seite: " & Seite, F.gPrinter.PaperX_zmm - 200, F.gPrinter.PaperY_zmm - 80, 2)
                End If

                '--------------------------------------------------------------
                'SCHREIBE NEUE SEITE
                F.C_EndPage()
                F.C_NewPage()


            Else

                Exit While

            End If

        End While  '*************************************************************************************

        '------Untere Zeile
        F.sSetFontEasy("Arial", 8, 1, 0)

        ' Footer text at X Buchst, Y 1600 to 1740. It uses the Jahresbericht year control
        ' whichever period radio button is checked.
        F.pTextOut("Beurteilung für das Jahr " & frmModule.udSBWJahresbericht.Value & " an Hand von Ranking-Kurven ", Buchst, 1600, 0)
        F.sSetFontEasy("Arial", 8, 0, 0)
        F.pTextOut("Überlaufhäufigkeit:  " & frmModule.cbUberlaufhaufigkeit.Text & "       -       Überlaufdauer:  " & frmModule.cbUberlaufDauer.Text, Buchst, 1640, 0)

        F.sSetFontEasy("Arial", 8, 1, 0)
        F.pTextOut("Wetter im Jahr " & frmModule.udSBWJahresbericht.Value, Buchst, 1700, 0)
        F.sSetFontEasy("Arial", 8, 0, 0)
        F.pTextOut(frmModule.cbJahresWetter.Text, Buchst, 1740, 0)

        If Sprache = "e" Then
            F.sSetFontEasy("Arial", 8, 0, 0)

            ' Seite counts pages already closed inside the loop, so the last page prints Seite +
            ' 1; with a single pass this is 1.
            F.pTextOut("Page: " & Seite + 1, F.gPrinter.PaperX_zmm - 200, F.gPrinter.PaperY_zmm - 80, 2)

            F.sSetFontEasy("Arial", 9, 0, 0)
            ' Date printed as day.month.year from the current clock, followed by a blank line for
            ' a signature, placed 180 above the bottom edge.
            F.pTextOut("Date:  " & Strings.Format(Date.Now, "dd.MM.yyyy") & "    Signature: _____________________________  ", 150, F.gPrinter.PaperY_zmm - 180, 0)

            F.sSetFontEasy("Arial", 5, 0, 0)

            F.pTextOut("(C)Rentetix DALTETEC Operating Log NG", 150, F.gPrinter.PaperY_zmm - 60, 0)
        Else
            F.sSetFontEasy("Arial", 8, 0, 0)

            F.pTextOut("Seite: " & Seite + 1, F.gPrinter.PaperX_zmm - 200, F.gPrinter.PaperY_zmm - 80, 2)

            F.sSetFontEasy("Arial", 9, 0, 0)
            F.pTextOut("Datum:  " & Strings.Format(Date.Now, "dd.MM.yyyy") & "    Unterschrift: _____________________________  ", 150, F.gPrinter.PaperY_zmm - 180, 0)

            F.sSetFontEasy("Arial", 5, 0, 0)

            F.pTextOut("(C)Rentetix DALTETEC Betriebstagebuch NG", 150, F.gPrinter.PaperY_zmm - 60, 0)
        End If
        ' The last page is closed before printing is ended, and only then is the preview form
        ' brought forward and shown.
        F.C_EndPage()
        F.C_EndPrint()
        F.C_FormSetForeground()
        F.C_FormShow()

        F.C_FormSetForeground()

        ' Only the main table still held in T is disposed here; F is released afterwards.
        T.Dispose()
        F = Nothing

    End Sub
#End Region

End Class
