' Builds a print preview of the 'Gleitendes Minimum' infiltration-water report through the print
' engine held in KHPE1. FWGMBY_Drucken reads four plant master values from the table tblKA and
' copies the already computed results as text from controls on frmBerichtW. It lays them out on a
' first page together with a captured image of the chart CharGMBY. When cbVorderseiteDrucken is
' checked, the rows of GridGMBY follow as a paged six-column table. Nothing is calculated here, so
' frmBerichtW must already hold the finished evaluation before this method runs.
Partial Public Class frmPE
    Inherits System.Windows.Forms.Form

    '******************************************************************************************************
    'DATUM:          22.11.2009            Investition ist das halbe Leben....
    '******************************************************************************************************
    Sub FWGMBY_Drucken()
        ' The bar only moves while it is below 80, so it can never pass 100: 60 becomes 80, and 79
        ' becomes 99, but a bar already at 80 or above stays where it is.
        If ToolStripProgressBar1.Value < 80 Then
            ToolStripProgressBar1.Value = ToolStripProgressBar1.Value + 20
        End If
        ' Lets the bar repaint before the database reads and page drawing below hold the UI
        ' thread.
        Application.DoEvents()

        Dim txtJahr, txtGMin, txtSWAbfluss, txtGMAWerte, txtFWAbflussErg, txtTWAnteilErg, txtTWWerte As String
        Dim txtQMMischwasser, txtQrKgAujz, txtQrKgBujz, txtQrKgAuwj, txtQrKgBuwj, txtAnlage As String
        Dim txtLandkreis_PLZ, txtEWAusbau, txtEWReal, txtEWBemINSplan As String


        ' tblKA is read as a key/value list: Grunddaten holds the key and GdWerte the value. The
        ' recordset is closed and released right after the four lookups.
        rsKAAdo = dbOpenRsTBL(Cn, "tblKA", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        ' Find searches forward from the current record, so every lookup first rewinds with
        ' MoveFirst. Without the rewind, a key stored before the previous match would not be
        ' found.
        rsKAAdo.MoveFirst()

        rsKAAdo.Find("Grunddaten = 'KläranlagenName' ")
        ' Appending "" turns a DBNull value into an empty string, so a missing plant name prints
        ' as blank text.
        txtAnlage = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'KFZ_Landkreis' ")
        txtLandkreis_PLZ = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'AusbauEW' ")
        txtEWAusbau = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'RealeEW' ")
        txtEWReal = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.Close()
        rsKAAdo = Nothing

        Dim txtSeite As String
        Dim GMinAbfluss As String

        '---------------------------------------------
        'Daten aus Forms-Variablen auslesen:
        txtJahr = frmBerichtW.lbGMBYJahr.Text

        ' Every value is taken over as display text, so its number format and units are exactly
        ' what the labels on frmBerichtW show.
        txtGMAWerte = frmBerichtW.lbGMBYAnzGültigeWerte.Text
        txtSWAbfluss = frmBerichtW.lbGMBYSWAbfluss.Text
        txtTWWerte = frmBerichtW.lbGMBYAnzTWTageErg.Text
        txtFWAbflussErg = frmBerichtW.lbGMBYFWAbflussErg.Text
        txtTWAnteilErg = frmBerichtW.lbGMBYTWAnteilErg.Text

        txtQrKgAujz = frmBerichtW.Label36.Text

        txtQrKgBujz = frmBerichtW.Label30.Text
        txtQrKgAuwj = frmBerichtW.Label31.Text


        'speziell für den Vergleich zum SWA
        txtEWBemINSplan = frmBerichtW.Label85.Text
        txtQMMischwasser = frmBerichtW.Label86.Text

        'weitere Berechnungen (Formeln nicht per gespeichert in der Datenbank)
        GMinAbfluss = frmBerichtW.Label87.Text
        txtSeite = frmBerichtW.Label88.Text

        txtQMMischwasser = frmBerichtW.tbQMMischwasserabfluss.Text
        txtGMin = frmBerichtW.TextBox2.Text

        '****************************************************************************
        'Öffnen der Seite
        KHPE1.C_FormUnload()
        ' These preview-form settings come after C_FormUnload and before any drawing call. The
        ' form itself only appears through C_FormShow at the very end of the method.
        KHPE1.C_FormShowInfo = False
        KHPE1.C_FormShowMail = False

        KHPE1.C_FormColor = Color.LightGray
        KHPE1.C_FormColor1 = Color.Gray

        KHPE1.C_FormZoom = 4
        KHPE1.sSetFontEasy("Arial", 14, 1, 0, 0)
        ' The x value is half the paper width, used with centre alignment, so the title sits in
        ' the middle. All y positions use the same units as the gPrinter *_zmm properties.
        KHPE1.pTextOut("Fremdwasserbestimmung mit 'Gleitendem Minimum' ", KHPE1.gPrinter.PaperX_zmm / 2, 90, Dorsatix.KHPE50.KHPE.gTO.cTO_CENTER)

        KHPE1.sSetFontEasy("Arial", 12, 1, 0, 0)
        KHPE1.pTextOut("Anlage:  " & txtAnlage, KHPE1.gPrinter.PaperX_zmm / 2, 170, Dorsatix.KHPE50.KHPE.gTO.cTO_CENTER)

        If CBLogo.Checked = True Then
            ' The logo's right edge stays 10 units inside the right margin. For example, with
            ' PaperX 2100, right margin 100 and logo width 300, the logo starts at x = 2100 - 100
            ' - 300 - 10 = 1690.
            KHPE1.pPicture(PictureboxLOGO, KHPE1.gPrinter.PaperX_zmm - KHPE1.gPrinter.right_zmm - (PictureboxLOGO.Width) - 10, KHPE1.gPrinter.top_zmm + 10, PictureboxLOGO.Width, PictureboxLOGO.Height)
        End If

        KHPE1.sSetFontEasy("Arial", 12, 1, 0, 0)
        KHPE1.sSetFontColor(Color.DodgerBlue)
        ' Each text block sits at x 180 with y = 200 + offset, and offsets step by 50 so a value
        ' line falls just under its caption. Captions use 1 as the third font argument and values
        ' use 0.
        KHPE1.pTextOut("Eingesetzte Daten", 180, 200 + 300, Dorsatix.KHPE50.KHPE.gTO.cTO_LEFT)
        KHPE1.sSetFontColor(Color.Black)

        KHPE1.sSetFontEasy("Arial", 10, 1, 0, 0)
        KHPE1.pTextOut("Jahr", 180, 200 + 350, Dorsatix.KHPE50.KHPE.gTO.cTO_LEFT)
        KHPE1.sSetFontEasy("Arial", 10, 0, 0, 0)
        KHPE1.pTextOut(txtJahr, 180, 200 + 400, Dorsatix.KHPE50.KHPE.gTO.cTO_LEFT)

        KHPE1.sSetFontEasy("Arial", 10, 1, 0, 0)
        KHPE1.pTextOut("Anzahl der gültigen Werte der täglichen", 180, 200 + 450, Dorsatix.KHPE50.KHPE.gTO.cTO_LEFT)
        KHPE1.pTextOut("Abflussmenge (Qd-Werte):", 180, 200 + 500, Dorsatix.KHPE50.KHPE.gTO.cTO_LEFT)
        KHPE1.sSetFontEasy("Arial", 10, 0, 0, 0)
        KHPE1.pTextOut(txtGMAWerte, 180, 200 + 550, Dorsatix.KHPE50.KHPE.gTO.cTO_LEFT)

        KHPE1.sSetFontEasy("Arial", 10, 1, 0, 0)
        KHPE1.pTextOut("jährlicher Schmutzwasserabfluss (QS.a)", 180, 200 + 600, Dorsatix.KHPE50.KHPE.gTO.cTO_LEFT)
        KHPE1.sSetFontEasy("Arial", 10, 0, 0, 0)
        KHPE1.pTextOut(txtSWAbfluss, 180, 200 + 650, Dorsatix.KHPE50.KHPE.gTO.cTO_LEFT)


        KHPE1.sSetFontEasy("Arial", 12, 1, 0, 0)
        KHPE1.sSetFontColor(Color.DodgerBlue)
        KHPE1.pTextOut("Ergebnis", 180, 200 + 750, Dorsatix.KHPE50.KHPE.gTO.cTO_LEFT)
        KHPE1.sSetFontColor(Color.Black)

        KHPE1.sSetFontEasy("Arial", 10, 1, 0, 0)
        KHPE1.pTextOut("Anzahl der Trockenwettertage (TW-Tage)", 180, 200 + 800, Dorsatix.KHPE50.KHPE.gTO.cTO_LEFT)
        KHPE1.sSetFontEasy("Arial", 10, 0, 0, 0)
        KHPE1.pTextOut(txtTWWerte, 180, 200 + 850, Dorsatix.KHPE50.KHPE.gTO.cTO_LEFT)

        KHPE1.sSetFontEasy("Arial", 10, 1, 0, 0)
        KHPE1.pTextOut("Geschätzter jährlicher Fremdwasserabfluss", 180, 200 + 900, Dorsatix.KHPE50.KHPE.gTO.cTO_LEFT)
        KHPE1.pTextOut("(QF,a):", 180, 200 + 950, Dorsatix.KHPE50.KHPE.gTO.cTO_LEFT)
        KHPE1.sSetFontEasy("Arial", 10, 0, 0, 0)
        KHPE1.pTextOut(txtFWAbflussErg, 180, 200 + 1000, Dorsatix.KHPE50.KHPE.gTO.cTO_LEFT)

        KHPE1.sSetFontEasy("Arial", 10, 1, 0, 0)
        KHPE1.pTextOut("ermittelter Fremdwasseranteil", 180, 200 + 1050, Dorsatix.KHPE50.KHPE.gTO.cTO_LEFT)
        KHPE1.sSetFontEasy("Arial", 10, 0, 0, 0)
        KHPE1.pTextOut(txtTWAnteilErg, 180, 200 + 1100, Dorsatix.KHPE50.KHPE.gTO.cTO_LEFT)

        KHPE1.sSetFontEasy("Arial", 10, 1, 0, 0)
        KHPE1.pTextOut("Für den jährlichen Schmutzwasserabfluss wurden eingesetzt:", 180, 200 + 1550, Dorsatix.KHPE50.KHPE.gTO.cTO_LEFT)
        ' Only the first checked box in the order CheckBox5, 6, 7, 8 decides the printed source.
        ' If several are checked, the later ones are ignored, and if none is checked the text
        ' "K.A. ---" is printed.
        If frmBerichtW.CheckBox5.Checked Then
            KHPE1.sSetFontEasy("Arial", 10, 0, 0, 0)
            KHPE1.pTextOut("Gebührenpflichtiger Abwasseranfall des Veranlagungsjahres", 180, 200 + 1600, Dorsatix.KHPE50.KHPE.gTO.cTO_LEFT)
        ElseIf frmBerichtW.CheckBox6.Checked Then
            KHPE1.sSetFontEasy("Arial", 10, 0, 0, 0)
            KHPE1.pTextOut("Verkaufte Trinkwassermenge des Veranlagungsjahres x 0,9", 180, 200 + 1600, Dorsatix.KHPE50.KHPE.gTO.cTO_LEFT)
        ElseIf frmBerichtW.CheckBox7.Checked Then
            KHPE1.sSetFontEasy("Arial", 10, 0, 0, 0)
            KHPE1.pTextOut("Gebührenpflichtiger Abwasseranfall des Vorjahres", 180, 200 + 1600, Dorsatix.KHPE50.KHPE.gTO.cTO_LEFT)
        ElseIf frmBerichtW.CheckBox8.Checked Then
            KHPE1.sSetFontEasy("Arial", 10, 0, 0, 0)
            KHPE1.pTextOut("Verkaufte Trinkwassermenge des Vorjahres", 180, 200 + 1600, Dorsatix.KHPE50.KHPE.gTO.cTO_LEFT)
        Else
            KHPE1.sSetFontEasy("Arial", 10, 0, 0, 0)
            KHPE1.pTextOut("K.A. ---", 180, 200 + 1600, Dorsatix.KHPE50.KHPE.gTO.cTO_LEFT)
        End If

        '****************************************************************************************************
        'Grafik aufnehmen unde einfügen
        '****************************************************************************************************
        'Grafik reinkopieren:
        Dim X, Y, BildLinks, BildOben As Long
        Dim newBild As System.Drawing.Bitmap
        ' The image size is derived from the paper size. For example, X 2100 and Y 2970 give
        ' BildLinks = 2100 / 1.5 = 1400 and BildOben = 2970 / 1.65 = 1800.
        X = CLng(KHPE1.gPrinter.PaperX_zmm)
        Y = CLng(KHPE1.gPrinter.PaperY_zmm)
        'Bilddefinition (Breite und Höhe)
        BildLinks = CLng(X / 1.5)
        BildOben = CLng(Y / 1.65)
        ' The splitter is set to half the panel height before the screenshot, so the chart is
        ' captured at that size. It is reset to 450 afterwards, which means the capture must stay
        ' between these two assignments.
        frmBerichtW.SplitConWeitere.SplitterDistance = frmBerichtW.PanelWeitere.Height / 2

        newBild = Screenshot(frmBerichtW.CharGMBY)
        ' The bitmap is put into PictureBox3 because pPicture is handed a picture box rather than
        ' the bitmap itself.
        frmBericht.PictureBox3.Image = newBild
        ' The chart is drawn at x 880, y 400, to the right of the text column that starts at x
        ' 180.
        KHPE1.pPicture(frmBericht.PictureBox3, 880, 400, BildLinks, BildOben, Me.Left)

        frmBerichtW.SplitConWeitere.SplitterDistance = 450

        KHPE1.sSetFontEasy("Arial", 8, 0, 0, 0)
        ' The summary page is always page 1, and the table pages are numbered from 2 onward.
        KHPE1.pTextOut("Seite: " & "1", KHPE1.gPrinter.PaperX_zmm - 200, KHPE1.gPrinter.PaperY_zmm - 90, Dorsatix.KHPE50.KHPE.gTO.cTO_right)

        KHPE1.sSetFontEasy("Arial", 5, 0, 0, 0)
        KHPE1.pTextOut("(C)Rentetix DALTETEC Betriebstagebuch NG", 150, KHPE1.gPrinter.PaperY_zmm - 80, Dorsatix.KHPE50.KHPE.gTO.cTO_LEFT)


        'Auswertung - Tabelle auf Rückseite des Tagesfreien Blatts

        '*********************************************************************************************************************
        Dim MaxZeilen As Integer
        ' When the box is unchecked, no table pages are made, and the signature line and footer
        ' below end up on page 1.
        If cbVorderseiteDrucken.Checked = False Then
        Else
            ' Closes the summary page so the table starts on a fresh page.
            KHPE1.C_EndPage()
            KHPE1.C_NewPage()

            'Der PE-Array
            Dim PEArray(5, 5000) As String
            ' PEArray is indexed as column 0..5 by row 0..5000, but only rows up to MaxZeilen, at
            ' most 400, are ever filled.
            Dim ColWidthArray As New ArrayList()
            Dim ColWidthCountArray As New ArrayList()

            'PE_Array einlesen und mit Cells-Werten der Tabelle einfüllen.
            MaxZeilen = frmBerichtW.GridGMBY.Rows.Count - 1

            ' The cap keeps at most 401 grid rows: row 0 plus data rows 1 to 400. A grid with no
            ' rows gives MaxZeilen = -1, and nothing is copied.
            If MaxZeilen > 400 Then
                MaxZeilen = 400
            End If

            Dim i, EndZeile, SpaltenBreiteSumme, CntAZeileCountAA As Long
            Dim row, n, seiten, Cntr As Integer
            EndZeile = 0
            CntAZeileCountAA = 0
            SpaltenBreiteSumme = 0
            seiten = 1
            n = 1

            ' Row 0 holds the grid's heading texts, which become the table header on every page.
            ' Rows 1 and up are data.
            For i = 0 To MaxZeilen
                For Cntr = 0 To 5
                    PEArray(Cntr, i) = frmBerichtW.GridGMBY.Cells(Cntr, CInt(i)).Value
                Next Cntr
            Next i

            ' The sum covers every grid column, including any beyond the six that are printed, so
            ' the width factor is based on the grid's total width.
            For Cntr = 0 To frmBerichtW.GridGMBY.Cols.Count - 1
                SpaltenBreiteSumme = SpaltenBreiteSumme + frmBerichtW.GridGMBY.Cols(Cntr).Width
                ColWidthArray.Add(frmBerichtW.GridGMBY.Cols(Cntr).Width)
            Next Cntr

            'Und jetzt die Tabelle mit den Werten auf das FREIEBLATT eintragen und
            'so aufteilen.

            'Voreinstellung der Werte
            Dim WGrenzeN As Double = 0
            Dim MaxWidthOne As Double = 0

            'Maße für das Drucken
            Dim TableAbstand As Integer
            TableAbstand = 200
            WGrenzeN = 0
            MaxWidthOne = 0

            MaxWidthOne = KHPE1.gPrinter.PaperX_zmm
            ' WGrenzeN scales grid widths to the paper width minus 200 on each side. For example,
            ' with a paper width of 2100 and a column total of 1700, the factor is (2100 - 400) /
            ' 1700 = 1.0, so a 200-wide grid column prints 200 wide.
            WGrenzeN = (MaxWidthOne - (2 * TableAbstand)) / SpaltenBreiteSumme

            ' Each pass draws one table page. The loop is left only once every row up to MaxZeilen
            ' has been placed.
            Do

                If CBLogo.Checked = True Then
                    KHPE1.pPicture(PictureboxLOGO, KHPE1.gPrinter.PaperX_zmm - KHPE1.gPrinter.right_zmm - (PictureboxLOGO.Width) - 10, KHPE1.gPrinter.top_zmm + 10, PictureboxLOGO.Width, PictureboxLOGO.Height)
                End If

                KHPE1.sSetFontEasy("Arial", 12, 1, 0, 0)
                KHPE1.pTextOut("Fremdwasserbestimmung mit 'Gleitendem Minimum' ", KHPE1.gPrinter.PaperX_zmm / 2, 80, Dorsatix.KHPE50.KHPE.gTO.cTO_CENTER)

                KHPE1.sSetFontEasy("Arial", 10, 1, 0, 0)
                KHPE1.pTextOut("Anlage:  " & txtAnlage, KHPE1.gPrinter.PaperX_zmm / 2, 130, Dorsatix.KHPE50.KHPE.gTO.cTO_CENTER)


                ' A new table object is made for each page, so each page draws only its own rows
                ' beneath a repeated header.
                Dim table1 As New Dorsatix.KHPE50.Tables.Table()
                Dim newRow As Dorsatix.KHPE50.Tables.TableRow
                Dim newCell As Dorsatix.KHPE50.Tables.TableCell

                table1.Width = KHPE1.gPrinter.PaperSize
                table1.X = TableAbstand
                table1.Y = 180
                table1.LinesColor(Color.Black)

                'Table Kopf
                newRow = New Dorsatix.KHPE50.Tables.TableRow()
                ' The header row is 1.5 times the grid's first row height, and its cells are bold,
                ' size 9, on a grey background.
                newRow.Height = CInt(frmBerichtW.GridGMBY.Rows(0).Height * 1.5)
                newRow.Width = table1.Width
                newRow.VCenter = True

                Cntr = 0
                ' All six header cells are built the same way except column 5, which is left
                ' aligned. Each cell's width is its grid width times WGrenzeN.
                Do While Cntr <= 5 'Ende aller Spalten
                    newCell = New Dorsatix.KHPE50.Tables.TableCell
                    newCell.Backcolor = Color.Gainsboro
                    newCell.Font.Bold = &HFF 'Fett
                    newCell.Font.Size = 9

                    newCell.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Center
                    If Cntr = 0 Then
                        newCell.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Center
                        newCell.Width = WGrenzeN * ColWidthArray(Cntr)
                        newCell.VCenter = True
                    ElseIf Cntr = 1 Then
                        newCell.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Center
                        newCell.Width = WGrenzeN * ColWidthArray(Cntr)
                        newCell.VCenter = True
                    ElseIf Cntr = 2 Then
                        newCell.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Center
                        newCell.Width = WGrenzeN * ColWidthArray(Cntr)
                        newCell.VCenter = True
                    ElseIf Cntr = 3 Then
                        newCell.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Center
                        newCell.Width = WGrenzeN * ColWidthArray(Cntr)
                        newCell.VCenter = True
                    ElseIf Cntr = 4 Then
                        newCell.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Center
                        newCell.Width = WGrenzeN * ColWidthArray(Cntr)
                        newCell.VCenter = True
                    ElseIf Cntr = 5 Then
                        newCell.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Left
                        newCell.Width = WGrenzeN * ColWidthArray(Cntr)
                        newCell.VCenter = True
                    End If
                    'Spaltenzeilen die identisch sind in die Kopfzeile eintragen
                    newCell.Text = PEArray(Cntr, 0)

                    newRow.Add(newCell, False)

                    Cntr = Cntr + 1 'Nächste Spalte
                Loop

                table1.Add(newRow, False)

                ' n is the first data row of the current page: 1 on the first table page, and
                ' afterwards the row that did not fit on the page before.
                For row = n To MaxZeilen
                    newRow = New Dorsatix.KHPE50.Tables.TableRow()
                    newRow.Height = 30
                    newRow.Width = table1.Width
                    newRow.VCenter = True

                    ' Row heights are added up before the row is filled. With rows of 30, the 57th
                    ' row brings the total to 1710, and the 58th would reach 1740, at or above
                    ' 1720, so it exits and each page holds 57 data rows.
                    EndZeile = EndZeile + newRow.Height
                    If EndZeile >= 1720 Then Exit For 'schon über einer Seite, also neue Seite erzeugen

                    'Drucken der weiteren Eintragungen
                    Cntr = 0 : Do While Cntr <= 5 'Ende aller Spalten

                        ' Data cells use the same column widths and alignment as the header but in
                        ' size 7 and not bold, so columns line up under their headings.
                        newCell = New Dorsatix.KHPE50.Tables.TableCell
                        newCell.Font.Size = 7

                        newCell.VCenter = True
                        newCell.Font.Bold = &H0 'NichtFett
                        newCell.Font.Color = Color.Black

                        newCell.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Center
                        If Cntr = 0 Then
                            newCell.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Center
                            newCell.Width = WGrenzeN * ColWidthArray(Cntr)
                        ElseIf Cntr = 1 Then
                            newCell.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Center
                            newCell.Width = WGrenzeN * ColWidthArray(Cntr)
                        ElseIf Cntr = 2 Then
                            newCell.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Center
                            newCell.Width = WGrenzeN * ColWidthArray(Cntr)
                        ElseIf Cntr = 3 Then
                            newCell.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Center
                            newCell.Width = WGrenzeN * ColWidthArray(Cntr)
                        ElseIf Cntr = 4 Then
                            newCell.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Center
                            newCell.Width = WGrenzeN * ColWidthArray(Cntr)
                        ElseIf Cntr = 5 Then
                            newCell.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Left
                            newCell.Width = WGrenzeN * ColWidthArray(Cntr)
                        End If

                        newCell.Text = PEArray(Cntr, row)

                        newRow.Add(newCell, False)

                        Cntr = Cntr + 1 'Nächste Spalte
                    Loop

                    table1.Add(newRow, False)

                Next row 'Nächste Row laufender Eintrag


                ' Draws the rows collected for this page.
                KHPE1.pTableDraw(table1)

                ' If the For loop ran to its end, row is MaxZeilen + 1 and this is the last page.
                ' Otherwise row is the index of the row that was turned away by the height check.
                If row > MaxZeilen Then Exit Do

                EndZeile = 0
                ' Restarting at the turned-away row means no row is lost or printed twice at a
                ' page break, and the height counter starts again at zero.
                n = row
                KHPE1.pTableDraw(table1)

                'PE-Werte
                seiten = seiten + 1

                ' Only pages followed by another table page get their number, legend and footer
                ' inside the loop; the last table page gets them after the loop.
                KHPE1.sSetFontEasy("Arial", 8, 0, 0, 0)
                KHPE1.pTextOut("Seite: " & seiten, KHPE1.gPrinter.PaperX_zmm - 200, KHPE1.gPrinter.PaperY_zmm - 120, Dorsatix.KHPE50.KHPE.gTO.cTO_right)

                KHPE1.sSetFontEasy("Arial", 8, 0, 0, 0)
                KHPE1.pTextOut("Legende: (Qd = tägl. gemessene Abflussmenge) - (Qdmin = ermittelter, minimaler tägl. Abfluss) - (Qdmin20 = um 20%-erhöhter, minimaler tägl. Abfluss) - (QF,d = ermittelter, tägl. FW-Abfluss)", 150, KHPE1.gPrinter.PaperY_zmm - 120, Dorsatix.KHPE50.KHPE.gTO.cTO_LEFT)

                KHPE1.sSetFontEasy("Arial", 5, 0, 0, 0)
                KHPE1.pTextOut("(C)Rentetix DALTETEC Betriebstagebuch NG", 150, KHPE1.gPrinter.PaperY_zmm - 80, Dorsatix.KHPE50.KHPE.gTO.cTO_LEFT)

                KHPE1.C_EndPage()
                KHPE1.C_NewPage()

            Loop

            'PE-Werte
            KHPE1.sSetFontEasy("Arial", 8, 0, 0, 0)
            ' The last table page is one past seiten because the loop exits before incrementing.
            ' For example, a single table page exits with seiten = 1 and prints "Seite: 2".
            KHPE1.pTextOut("Seite: " & (seiten + 1), KHPE1.gPrinter.PaperX_zmm - 200, KHPE1.gPrinter.PaperY_zmm - 120, Dorsatix.KHPE50.KHPE.gTO.cTO_right)

            KHPE1.sSetFontEasy("Arial", 8, 0, 0, 0)
            KHPE1.pTextOut("Legende: (Qd = tägl. gemessene Abflussmenge) - (Qdmin = ermittelter, minimaler tägl. Abfluss) - (Qdmin20 = um 20%-erhöhter, minimaler tägl. Abfluss) - (QF,d = ermittelter, tägl. FW-Abfluss)", 150, KHPE1.gPrinter.PaperY_zmm - 120, Dorsatix.KHPE50.KHPE.gTO.cTO_LEFT)

            KHPE1.sSetFontEasy("Arial", 5, 0, 0, 0)
            KHPE1.pTextOut("(C)Rentetix DALTETEC Betriebstagebuch NG", 150, KHPE1.gPrinter.PaperY_zmm - 80, Dorsatix.KHPE50.KHPE.gTO.cTO_LEFT)
        End If

        KHPE1.sSetFontEasy("Arial", 9, 0, 0, 0)
        ' This is drawn on whatever page is open at this point: page 1 when the table is skipped,
        ' or else the last table page.
        KHPE1.pTextOut("Datum und Unterschrift: _______________________________________________________  ", 150, KHPE1.gPrinter.PaperY_zmm - 180, Dorsatix.KHPE50.KHPE.gTO.cTO_LEFT)

        KHPE1.sSetFontEasy("Arial", 5, 0, 0, 0)
        KHPE1.pTextOut("(C)Rentetix DALTETEC Betriebstagebuch NG", 150, KHPE1.gPrinter.PaperY_zmm - 80, Dorsatix.KHPE50.KHPE.gTO.cTO_LEFT)

        ' C_EndPage, C_EndPrint and C_FormShow close the open page, finish the print job and then
        ' show the preview. They run in this order as the last steps, after all drawing is done.
        KHPE1.C_FormSetForeground()
        KHPE1.C_EndPage()
        KHPE1.C_EndPrint()
        KHPE1.C_FormShow()

    End Sub


End Class
