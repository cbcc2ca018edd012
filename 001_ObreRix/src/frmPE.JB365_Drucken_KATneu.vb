' Prints the report grid shown on frmBericht (GridTB for daily reports, Grid1 otherwise) through
' the print object KHPE1 as paged tables, each with a title, a plant line and a page footer, and
' adds a signature line after the last page. Page size and orientation come from the combo boxes,
' margins and scaling from the text boxes and numeric controls, and the plant header data from
' tblKA. Grid rows are split into row pages of iRow+1 rows. Within each row page the columns are
' split into horizontal bands, and every band repeats the date column 0. Row pages after the first
' repeat grid rows 0 to 3 as a header. ObreRix.frmMain.DSF selects the grid, titles and row
' markers, and On Error Resume Next skips any failing statement so printing carries on.
Imports ADODB
Imports Dorsatix.KHPE50

Partial Public Class frmPE
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Everything is read from frmBericht and frmMain at call time, so the grid contents, list box
    ''' selections, BtnFlag and DSF must already be set before this is called. Column 0 is treated
    ''' as the date column, and rows 0 to 3 get their own header formatting.
    ''' </summary>
    Public Sub JB365_Drucken_KATneu()
        '   Druckt BG Bericht 365 Tage

        '   Dims
        Dim DruckerSeite As Boolean
        Dim t As Integer

        Dim sAnlagenName As String
        Dim sAnlageName As String
        Dim sABGNummer As String

        ' iC is the last column index of the grid; iSpalte is reused as a loop variable and later
        ' counts passes of the band loop.
        Dim iC As Integer, iSpalte As Integer 'Columns
        ' iRow is the row-page size: each row page prints iRow+1 grid rows, for example rows 0 to
        ' 30 when iRow is 30.
        Dim iCol As Integer, iRow As Integer 'Colums Anzahl pro Seite
        ' iR is the last row index of the grid; iRowNr is the grid row currently being printed.
        Dim iR As Integer, iRowNr As Integer
        ' iT is the first data column of the current band, 1 for the first band.
        Dim iT As Integer

        Dim iZ As Integer
        Dim iSp As Integer
        Dim iTCol As Integer

        ' dC is the width that a band's column widths must fit into; dL is the printable height
        ' used to derive iRow.
        Dim dC As Double
        Dim dL As Double
        Dim dSp As Double
        ' dBreite holds one column's printed width while dWidht is filled; dFBreite is the date
        ' column width, counted at the start of every band.
        Dim dBreite As Double
        Dim dFBreite As Double
        ' dFaktor scales grid column widths to print widths and dSchF2 scales grid row heights;
        ' iR2 is the data font size and ir3 the smaller size for row 0.
        Dim dFaktor As Double
        Dim dSchF2 As Double
        Dim iR2 As Integer
        Dim ir3 As Integer
        ' iSeitenLeer2 is the number of row pages, at least 1.
        Dim iSeitenLeer2 As Integer

        ' Text of every grid cell, indexed (column, row), with bounds 0 to 500 in each dimension.
        Dim sInhalt(500, 500) As String

        Dim iAnzSeiten As Integer

        Dim AbstFeldtext As String

        Dim sSei As String
        Dim sPST As String
        Dim sSeiG As String

        Dim w(500) As Double
        ' dWidht holds the printed width of each column; bRahmen is 1 where the row-1 text differs
        ' from the column to its left, which gives a thick left line and a shading change.
        Dim dWidht(500) As Double
        Dim bRahmen(500) As Integer

        ' iSeite is the current row page; iZeile flips between 1 and 2 to alternate the row-2
        ' shading between groups of columns.
        Dim iSeite As Integer
        Dim iZeile As Integer

        Dim sZelleSave(500) As String
        Dim iZelleZGleich(500) As Integer

        ' gg remembers the iR_Grenze1 value seen at the previous date cell.
        Dim gg As Integer

        ' iS_zeile_pC is the total shown as "of N" in the footer, iR_Grenze1 the running page
        ' number, and dRow_Grenze2 and dRow_Grenze1 the first and last grid row of the current row
        ' page.
        Dim iS_zeile_pC As Integer
        Dim iR_Grenze1 As Integer
        Dim dRow_Grenze1 As Integer
        Dim dRow_Grenze2 As Integer
        Dim sAnlNr As String
        Dim iLine As Integer
        Dim dCheckBreite As Double
        Dim dREPL2 As Double
        Dim dREPL3 As Double

        ' bFarbig comes from CheckBox1; when it is True, grey and bold-black variants replace the
        ' PowderBlue, PaleGoldenrod and red cell colours.
        Dim bBalkenfarbe As Boolean
        Dim bFarbig As Boolean

        ' A single blank is appended after most cell texts.
        Dim LeerZeichen As String

        Dim Seitengröße As String
        Dim Ausrichtung As String

        LeerZeichen = " "

        Dim iLastZeile As Integer

        gg = 0
        iLastZeile = 0

        iT = 0

        'erste ANzahl Spalten ist Datumsspalte
        'daher gibt es ein Problem wenn nur eine Seite ausgewählt wurden, in dem JahresBericht
        'Es werden in dem Monatsbericht bei eine Seitee immer 0 Datensätze ausgegeben

        On Error Resume Next

        '   Einlesen aus Optionen

        Seitengröße = ""
        Ausrichtung = ""

        ' An empty selection ends as A4 and Quer either way, because the mappings below fall
        ' through to their Else branches.
        If Me.ComboSeitengröße.Text = "" Then
            Seitengröße = "A4"
        End If

        If Me.ComboAusrichtung.Text = "" Then
            Ausrichtung = "Quer"
        End If

        ' English and German labels map to three layouts: A3, A4, or the printer default. Any
        ' unknown text becomes A4.
        If Me.ComboSeitengröße.Text = "Tabloid" Or Me.ComboSeitengröße.Text = "A3" Or Me.ComboSeitengröße.Text = "DIN A3" Then
            Seitengröße = "A3"
        ElseIf Me.ComboSeitengröße.Text = "Letter" Or Me.ComboSeitengröße.Text = "A4" Or Me.ComboSeitengröße.Text = "DIN A4" Then
            Seitengröße = "A4"
        ElseIf Me.ComboSeitengröße.Text = "Printer default" Or Me.ComboSeitengröße.Text = "Druckervorgabe" Then
            Seitengröße = "Druckervorgabe"
        Else
            Seitengröße = "A4"
        End If

        ' Only Portrait or Hoch gives the portrait layout; any other text, including an empty one,
        ' prints landscape.
        If Me.ComboAusrichtung.Text = "Portrait" Or Me.ComboAusrichtung.Text = "Hoch" Then
            Ausrichtung = "Hoch"
        ElseIf Me.ComboAusrichtung.Text = "Landscape" Or Me.ComboAusrichtung.Text = "Quer" Then
            Ausrichtung = "Quer"
        Else
            Ausrichtung = "Quer"
        End If

        ' Loads the tblFD templates whose name matches the selected list entry for the report type
        ' T, M or J. Single quotes are doubled so a name containing one stays inside the SQL
        ' literal. If BtnFlag is none of the three, rsFDAdo keeps whatever it held before.
        If ObreRix.frmBericht.BtnFlag = "Tag" Then
            rsFDAdo = dbOpenRs(Cn, "SELECT * FROM tblFD WHERE FDBericht = 'T' and FDVorlagenname like '" & Replace(CStr(ObreRix.frmBericht.ListBoxTag.SelectedItem), "'", "''") & "' ", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        ElseIf ObreRix.frmBericht.BtnFlag = "Monat" Then
            rsFDAdo = dbOpenRs(Cn, "SELECT * FROM tblFD WHERE FDBericht = 'M' and FDVorlagenname like '" & Replace(CStr(ObreRix.frmBericht.ListBoxMonat.SelectedItem), "'", "''") & "' ", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        ElseIf ObreRix.frmBericht.BtnFlag = "Jahr" Then
            rsFDAdo = dbOpenRs(Cn, "SELECT * FROM tblFD WHERE FDBericht = 'J' and FDVorlagenname like '" & Replace(CStr(ObreRix.frmBericht.ListBoxJahr.SelectedItem), "'", "''") & "' ", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        End If


        t = 0
        dRow_Grenze2 = 0
        dRow_Grenze1 = 0

        Dim dLangstext As Double
        Dim dKurztext As Double

        Dim dDSH As Double

        Dim dTopKA As Double

        ' Bericht Test
        Dim sBericht As String
        Dim sDatumStufe As String

        Dim sZwischenBE As String
        Dim sZwischenNX As String

        Dim dF As Double

        Dim LeftText As Double

        'Tagesberichte arbeiten immer farbig von rechts nach links


        If ObreRix.frmMain.DSF = "Tagesbericht" Then

            ' sBericht is appended to the title: cell (0,2) of GridTB for daily reports, cell
            ' (0,1) of Grid1 otherwise.
            sBericht = ObreRix.frmBericht.GridTB.Cells(0, 2).Value

        Else

            sBericht = ObreRix.frmBericht.Grid1.Cells(0, 1).Value

            sDatumStufe = ObreRix.frmBericht.udMonat.Value.ToString

        End If

        bBalkenfarbe = False

        ' Margins entered in the text boxes are multiplied by 10 into print units. If CInt fails
        ' on non-numeric text, Resume Next skips the assignment and the margin stays 0.
        LeftText = CInt(Me.TextBox2.Text) * 10
        dTopKA = CInt(Me.TextBox1.Text) * 10

        ' CheckState Checked (1) or Indeterminate (2) converts to True; Unchecked gives False.
        bFarbig = Me.CheckBox1.CheckState


        ' The numeric control adds a twentieth of its value to the width factor. For example, 4
        ' gives 0.2, so the landscape A4 factor 2.3 becomes 2.5.
        dF = NUD_Spaltenbreite.Value
        If dF <> 0 Then
            dF = dF / 20
        End If


        ' The row-height control works the same way on dSchF2: a value of 10 adds 0.5.
        dDSH = NUD_Zeilenhoehe.Value
        If dDSH <> 0 Then
            dDSH = dDSH / 20
        End If
        '  Seiten Anzeige

        If Not rsFDAdo.EOF Then

            rsFDAdo.MoveLast()

            iAnzSeiten = rsFDAdo.RecordCount

            'Seitenanzahl
            sSeiG = rsFDAdo.Fields("FDDruckSeite").Value & ""

        End If


        ' Every call starting with a dot below goes to the print object KHPE1, up to C_FormShow at
        ' the end.
        With KHPE1

            '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
            '   Kopfdaten für Feldeintrag ermitteln
            '   AnlagenNummer
            '   AnlagenName
            '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~

            rsKAAdo = dbOpenRsTBL(Cn, "tblKA", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

            ' ADO Find searches forward from the current record, so each lookup starts at the
            ' first record. If a key is missing, the field read fails at EOF, Resume Next skips
            ' it, and the string stays unset, which prints as empty.
            rsKAAdo.MoveFirst()
            rsKAAdo.Find("Grunddaten = 'KläranlagenName' ")
            sAnlagenName = rsKAAdo.Fields("GdWerte").Value & ""

            rsKAAdo.MoveFirst()
            rsKAAdo.Find("Grunddaten = 'NBNr' ")
            sAnlageName = rsKAAdo.Fields("GdWerte").Value & ""

            rsKAAdo.MoveFirst()
            rsKAAdo.Find("Grunddaten = 'AbgabenNummer' ")
            sABGNummer = rsKAAdo.Fields("GdWerte").Value & ""

            ' The plant data is held in the three strings, so the recordset is closed before
            ' printing starts.
            rsKAAdo.Close()
            rsKAAdo = Nothing

            '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
            '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
            '   ANZAHL SPALTEN  P R O  Druck Spalte

            dC = 0

            ' Usable band width is the paper width minus the left margin twice, minus 130. For
            ' example, paper 2970 with margin 100 gives 2970 - 200 - 130 = 2640.
            dC = .gPrinter.PaperX_zmm - LeftText - LeftText - 130
            dL = .gPrinter.PaperY_zmm - 200


            If ObreRix.frmMain.DSF = "Tagesbericht" Then
                ' Indices of the last column and last row, so the loops below run from 0 to the
                ' count minus 1.
                iC = ObreRix.frmBericht.GridTB.Cols.Count - 1
                iR = ObreRix.frmBericht.GridTB.Rows.Count - 1

            Else
                iC = ObreRix.frmBericht.Grid1.Cols.Count - 1
                iR = ObreRix.frmBericht.Grid1.Rows.Count - 1

            End If

            iZ = 0
            dSp = 0
            iSp = 0
            ' Every orientation and size branch below overwrites 2.7. DruckerSeite stays False, so
            ' the date column is capped at 320 below.
            dFaktor = 2.7
            DruckerSeite = False

            'Alles formatiert
            If Ausrichtung = "Hoch" Then
                ' Factors, font sizes and the rows-per-page divisor depend on orientation and
                ' size. Druckervorgabe is laid out like A4, because only A3 is tested. For iRow,
                ' dL 1900 and dTopKA 100 give (1900 - 100) / 60 = 30.
                If Seitengröße = "A3" Then
                    dFaktor = 2.8 + dF
                    dSchF2 = 2.5 + dDSH
                    iR2 = SG9
                    ir3 = SG9 - 2
                    ' Portrait A3 uses fonts one point larger than the other layouts, relative to
                    ' SG9.
                    iRow = (dL - dTopKA) / 60
                Else
                    dFaktor = 2.3 + dF
                    dSchF2 = 2 + dDSH
                    iR2 = SG9 - 2
                    ir3 = SG9 - 3
                    ' Portrait A4 divides by 49 instead of 60, so more rows fit on a taller page.
                    iRow = (dL - dTopKA) / 49
                End If
            Else
                If Seitengröße = "A3" Then
                    dFaktor = 2.4 + dF
                    dSchF2 = 2.1 + dDSH
                    iR2 = SG9 - 2
                    ir3 = SG9 - 3
                    iRow = (dL - dTopKA) / 60
                Else
                    dFaktor = 2.3 + dF
                    dSchF2 = 2 + dDSH
                    iR2 = SG9 - 2
                    ir3 = SG9 - 3
                    iRow = (dL - dTopKA) / 60
                End If

            End If


            If ObreRix.frmMain.DSF = "Tagesbericht" Then
                ' A grid shorter than one page fits on a single row page, so iRow is limited to
                ' the last row index.
                If iRow > ObreRix.frmBericht.GridTB.Rows.Count - 1 Then
                    iRow = ObreRix.frmBericht.GridTB.Rows.Count - 1
                End If

            Else

                If iRow > ObreRix.frmBericht.Grid1.Rows.Count - 1 Then
                    iRow = ObreRix.frmBericht.Grid1.Rows.Count - 1
                End If

            End If

            ' CInt rounds half to even, so the check below adds a page whenever rounding went
            ' down. For example, iR 75 and iRow 30 give 2.5, which CInt makes 2; since 2.5 > 2,
            ' the count becomes 3. For 80 / 30 = 2.67, CInt already gives 3.
            iSeitenLeer2 = CInt(iR / iRow)

            If iR / iRow > iSeitenLeer2 Then
                iSeitenLeer2 = iSeitenLeer2 + 1
            End If

            ' At least one row page is always printed.
            If iSeitenLeer2 = 0 Then
                iSeitenLeer2 = 1
            End If

            dFBreite = 0
            sZwischenNX = ""

            '###########################################################################

            '                >>>>>>   eigentlicher Funktionsteil   <<<<<<<

            ' Breite der Spalten aufaddieren, bis Seitenbreite überschritten ist.
            For iSpalte = 0 To iC

                ' The date column gets an extra 60 and is capped at 320. For example, grid width
                ' 100 at factor 2.3 gives 290.
                If iSpalte = 0 Then

                    If ObreRix.frmMain.DSF = "Tagesbericht" Then
                        dBreite = ObreRix.frmBericht.GridTB.Cols(iSpalte).Width * dFaktor + 60

                    Else
                        dBreite = ObreRix.frmBericht.Grid1.Cols(iSpalte).Width * dFaktor + 60

                    End If

                    If DruckerSeite = True Then
                        If dBreite > 400 Then
                            dBreite = 400
                        End If
                    Else
                        If dBreite > 320 Then
                            dBreite = 320
                        End If
                    End If

                    dFBreite = dBreite

                Else

                    If ObreRix.frmMain.DSF = "Tagesbericht" Then
                        dBreite = ObreRix.frmBericht.GridTB.Cols(iSpalte).Width * dFaktor

                    Else
                        dBreite = ObreRix.frmBericht.Grid1.Cols(iSpalte).Width * dFaktor

                    End If
                    ' Data columns get no extra width and are capped at 300, so one wide grid
                    ' column cannot fill a whole band.
                    If dBreite > 300 Then dBreite = 300
                End If

                dWidht(iSpalte) = dBreite

                'Rahmen unterschiedlicher DatumsAbschnitte von rechts nach links


                If ObreRix.frmMain.DSF = "Tagesbericht" Then
                    sZwischenBE = ObreRix.frmBericht.GridTB.Cells(iSpalte, 1).Value
                Else
                    sZwischenBE = ObreRix.frmBericht.Grid1.Cells(iSpalte, 1).Value
                End If


                ' The comparison starts from an empty string, so column 0 is framed whenever its
                ' row-1 text is non-empty. For example, row-1 texts "Jan", "Jan", "Feb" give
                ' bRahmen 1, 0, 1.
                If sZwischenBE = sZwischenNX Then

                    sZwischenNX = sZwischenBE
                    bRahmen(iSpalte) = 0
                ElseIf sZwischenBE <> sZwischenNX Then
                    bRahmen(iSpalte) = 1
                    sZwischenNX = sZwischenBE
                End If


            Next

            iZ = 1

            iSpalte = 0
            iSp = 0
            iT = 0

            dSp = 0

            ' This counts how many horizontal bands the columns need. Each band starts with
            ' the date column width and adds columns until the sum exceeds dC; the column that
            ' exceeds it begins the next band, as in the drawing loop below. Example: dC
            ' 2640, date column 320 and columns of 300 overflow at the eighth column, so iZ
            ' becomes 2.
            For iSpalte = 1 To iC

                If dSp = 0 Then
                    dSp = dFBreite
                End If

                dSp = dSp + dWidht(iSpalte)

                If dSp > dC Then
                    iZ = iZ + 1
                    dSp = dFBreite + dWidht(iSpalte)
                End If

            Next

            If bBalkenfarbe = True Then iZ = 1

            ' The footer total is bands times row pages; 2 bands and 3 row pages print "of 6".
            iS_zeile_pC = iZ * iSeitenLeer2

            'Seiten parameter

            .C_FormShowInfo = False
            .C_FormShowMail = False
            .C_FormColor = System.Drawing.Color.LightGray
            .C_FormColor1 = System.Drawing.Color.Gray
            .C_FormZoom = 4
            ' The first row page covers rows 0 to iRow and is page number 1.
            dRow_Grenze1 = iRow

            iR_Grenze1 = 1

            sAnlNr = ""

            ' Each pass prints one row page, possibly as several band pages.
            For iSeite = 1 To iSeitenLeer2 'Seitenanzahl

                If iSeite > 1 Then
                    ' The next row page starts one row after the previous end and spans iRow+1
                    ' rows. With iRow 30, pages cover rows 0-30, 31-61, 62-92, and so on.
                    .C_NewPage()
                    iR_Grenze1 = iR_Grenze1 + 1
                    dRow_Grenze2 = dRow_Grenze1 + 1
                    dRow_Grenze1 = dRow_Grenze2 + iRow

                    ' The last row page is cut at the last grid row, so it may be shorter. For
                    ' example, with iR 75 the third page covers 62-75.
                    If dRow_Grenze1 > iR Then
                        dRow_Grenze1 = iR
                    End If
                End If

                iSpalte = 0
                iT = 0
                iSp = 0
                dSp = 0

                ' Anzahl Spalten pro seite ermiitteln
                For iTCol = 0 To iC

                    ' Counts columns from 0 whose running width sum still fits in dC; once the sum
                    ' exceeds dC it never drops again. With a 320 date column, 300-wide columns
                    ' and dC 2640, columns 0 to 7 fit, so iSp ends as 7.
                    dSp = dSp + dWidht(iTCol)

                    If dSp <= dC Then
                        iSp = iSp + 1
                    End If

                Next iTCol
                ' The count includes the date column 0, so the band's last data column is one less.
                iSp = Math.Max(iSp - 1, 1)

                sSei = ""
                sPST = ""

                '#############################################################################################
                ' Finaler Druckvorgang

                iT = 0

                ' The whole grid is copied into sInhalt again on every row page, not just the rows
                ' of this page.
                For iCol = 0 To iC
                    For iRowNr = 0 To iR

                        If ObreRix.frmMain.DSF = "Tagesbericht" Then
                            sInhalt(iCol, iRowNr) = ObreRix.frmBericht.GridTB.Cells(iCol, iRowNr).Value
                        Else
                            sInhalt(iCol, iRowNr) = ObreRix.frmBericht.Grid1.Cells(iCol, iRowNr).Value
                        End If

                    Next
                Next

                ' The first band always starts with data column 1, right after the date column.
                iT = 1

                dLangstext = 0
                dCheckBreite = 0
                ' Resetting this makes the first row-1 cell of each row page always show its text.
                sZwischenNX = ""

                iLine = 1


                AbstFeldtext = ""
                ' Each pass prints one band of columns iT to iSp as a page. After the last band,
                ' iSpalte is set to iC so the loop ends at Next.
                For iSpalte = 0 To iC
                    If CBLogo.Checked = True Then
                        ' The logo is placed at the top right, 10 units inside the right and top
                        ' margins. The PictureBox size is used directly as the print size.
                        .pPicture(PictureboxLOGO, .gPrinter.PaperX_zmm - .gPrinter.right_zmm - PictureboxLOGO.Width - 10, .gPrinter.top_zmm + 10, PictureboxLOGO.Width, PictureboxLOGO.Height)
                    End If

                    .sSetFontEasy("Arial", 12, 1, 0, 0)

                    ' English titles are used when Sprache is "e". Otherwise cbNameAusBericht
                    ' picks a title built from the selected list entry or a fixed German text. A
                    ' DSF value matching no branch prints no title.
                    If Sprache = "e" Then
                        If ObreRix.frmMain.DSF = "JB365" Then
                            .pTextOut("--  Annual report   " & ObreRix.frmBericht.udJahr.Value.ToString & "  --", .gPrinter.PaperX_zmm / 2, dTopKA + 60, .gTO.cTO_CENTER)
                        ElseIf ObreRix.frmMain.DSF = "Monatsbericht_ZF" Then
                            .pTextOut("--  Monthly report, evaluation (" & ObreRix.frmBericht.ListBoxMonat.SelectedItem & ")          " & sBericht & "  --", .gPrinter.PaperX_zmm / 2, dTopKA + 60, .gTO.cTO_CENTER)
                        ElseIf ObreRix.frmMain.DSF = "Jahresbericht_ZF" Then
                            .pTextOut("--  Annual report, evaluation (" & ObreRix.frmBericht.ListBoxJahr.SelectedItem & ")          " & sBericht & "  --", .gPrinter.PaperX_zmm / 2, dTopKA + 60, .gTO.cTO_CENTER)
                        ElseIf ObreRix.frmMain.DSF = "Tagesbericht" Then
                            .pTextOut("--   Daily report from " & sBericht & "  --", .gPrinter.PaperX_zmm / 2, dTopKA + 60, .gTO.cTO_CENTER)
                        End If
                    Else
                        If Me.cbNameAusBericht.Checked = True Then
                            If ObreRix.frmMain.DSF = "JB365" Then
                                .pTextOut("--  " & ObreRix.frmBericht.ListBoxJahr.SelectedItem & "  " & ObreRix.frmBericht.udJahr.Value.ToString & "  --", .gPrinter.PaperX_zmm / 2, dTopKA + 60, .gTO.cTO_CENTER)
                            ElseIf ObreRix.frmMain.DSF = "Monatsbericht_ZF" Then
                                .pTextOut("--  Zusammenfassung (" & ObreRix.frmBericht.ListBoxMonat.SelectedItem & ")          " & sBericht & "  --", .gPrinter.PaperX_zmm / 2, dTopKA + 60, .gTO.cTO_CENTER)
                            ElseIf ObreRix.frmMain.DSF = "Jahresbericht_ZF" Then
                                .pTextOut("--  " & ObreRix.frmBericht.ListBoxJahr.SelectedItem & ", Auswertung " & sBericht & "  --", .gPrinter.PaperX_zmm / 2, dTopKA + 60, .gTO.cTO_CENTER)
                            ElseIf ObreRix.frmMain.DSF = "Tagesbericht" Then
                                .pTextOut("--  " & ObreRix.frmBericht.ListBoxTag.SelectedItem & " - " & sBericht & "  --", .gPrinter.PaperX_zmm / 2, dTopKA + 60, .gTO.cTO_CENTER)
                            End If
                        Else
                            If ObreRix.frmMain.DSF = "JB365" Then
                                .pTextOut("--  Jahresbericht   " & ObreRix.frmBericht.udJahr.Value.ToString & "  --", .gPrinter.PaperX_zmm / 2, dTopKA + 60, .gTO.cTO_CENTER)
                            ElseIf ObreRix.frmMain.DSF = "Monatsbericht_ZF" Then
                                .pTextOut("--  Monatsbericht, Auswertung (" & ObreRix.frmBericht.ListBoxMonat.SelectedItem & ")          " & sBericht & "  --", .gPrinter.PaperX_zmm / 2, dTopKA + 60, .gTO.cTO_CENTER)
                            ElseIf ObreRix.frmMain.DSF = "Jahresbericht_ZF" Then
                                .pTextOut("--  Jahresbericht, Auswertung (" & ObreRix.frmBericht.ListBoxJahr.SelectedItem & ")          " & sBericht & "  --", .gPrinter.PaperX_zmm / 2, dTopKA + 60, .gTO.cTO_CENTER)
                            ElseIf ObreRix.frmMain.DSF = "Tagesbericht" Then
                                .pTextOut("--  Tagesbericht vom " & sBericht & "  --", .gPrinter.PaperX_zmm / 2, dTopKA + 60, .gTO.cTO_CENTER)
                            End If
                        End If
                    End If

                    .sSetFontEasy("Arial", 10, 1, 0, 0)

                    .sSetFontEasy("Arial", 10, 1, 0, 0)

                    If Sprache = "e" Then
                        ' The plant line sits 100 units below the title, with the plant name and
                        ' the value found under AbgabenNummer.
                        .pTextOut("Plant: " & sAnlagenName & "        No.: " & sABGNummer, .gPrinter.PaperX_zmm / 2, dTopKA + 160, .gTO.cTO_CENTER)
                    Else
                        .pTextOut("Anlage: " & sAnlagenName & "        Nr: " & sABGNummer, .gPrinter.PaperX_zmm / 2, dTopKA + 160, .gTO.cTO_CENTER)
                    End If


                    ' A new table is built for every band page and disposed after it is drawn.
                    Dim oTable As New Tables.Table


                    oTable.Width = .gPrinter.PaperSize

                    oTable.Height = .gPrinter.PaperY_zmm



                    ' The table starts at the left margin, 225 below the top offset, leaving room
                    ' for the title and plant line.
                    oTable.X = LeftText
                    oTable.Y = dTopKA + 225

                    oTable.LinesColor(Color.Black)

                    ' On row pages after the first, grid rows 0 to 3 are printed again as a header
                    ' above the data rows. Row page 1 gets them from its own range starting at row
                    ' 0.
                    If iSeite > 1 Then

                        ' Row-2 shading restarts with iZeile 1 for this header block.
                        iZeile = 1
                        iRowNr = 0

                        While iRowNr <= 3

                            Dim oTRow As New Tables.TableRow ' "1" = Kopfdaten

                            If ObreRix.frmMain.DSF = "Tagesbericht" Then
                                oTRow.Height = ObreRix.frmBericht.GridTB.Rows.Item(iRowNr).Height * dSchF2
                            Else
                                oTRow.Height = ObreRix.frmBericht.Grid1.Rows.Item(iRowNr).Height * dSchF2
                            End If
                            ' Row heights are capped at 160, so a tall grid row cannot take over
                            ' the page.
                            If oTRow.Height > 160 Then oTRow.Height = 160

                            oTRow.Width = oTable.Width

                            iCol = 0  'DatumsZelle ist FIX

                            ' This loop runs once, for column 0 only, so every row starts with the
                            ' date cell whatever band is printed.
                            While iCol <= 0


                                Dim oTCell As New Dorsatix.KHPE50.Tables.TableCell

                                oTCell.Font.Size = iR2
                                oTCell.VCenter = False
                                oTCell.TextAligment = Tables.Table.gTableFormat.Center

                                oTCell.Width = dWidht(iCol)


                                If iCol = 0 Then
                                    ' A 5-wide line separates the date cell from the band's data
                                    ' columns.
                                    oTCell.LineWidthRight = 5
                                    oTCell.VCenter = True
                                End If


                                ' Row 0 uses the smaller font ir3 and a fixed height of 28.
                                If iRowNr = 0 Then
                                    oTCell.TextAligment = Tables.Table.gTableFormat.Center
                                    oTCell.Font.Size = ir3
                                    oTCell.Font.Bold = False
                                    oTRow.Height = 28
                                    oTCell.VCenter = True
                                End If

                                ' Row 3 gets a Gainsboro background in both the date cell and the
                                ' data cells.
                                If iRowNr = 3 Then
                                    oTCell.Font.Bold = False
                                    oTCell.Backcolor = Color.Gainsboro
                                    oTCell.TextAligment = Tables.Table.gTableFormat.Center

                                End If

                                oTCell.Text = sInhalt(iCol, iRowNr) & LeerZeichen

                                oTRow.Add(oTCell)

                                iCol = iCol + 1

                            End While

                            ' Only the columns of the current band are added after the date cell.
                            For iCol = iT To iSp


                                Dim oTCell As New Dorsatix.KHPE50.Tables.TableCell

                                oTCell.TextAligment = Tables.Table.gTableFormat.Left
                                oTCell.Width = dWidht(iCol)
                                oTCell.VCenter = True
                                oTCell.Font.Size = iR2

                                If iRowNr = 0 Then
                                    oTCell.TextAligment = Tables.Table.gTableFormat.Center
                                    oTCell.Font.Size = ir3
                                    oTCell.Font.Bold = False
                                    oTRow.Height = 28
                                    oTCell.VCenter = True
                                End If

                                ' Row 2 text is top-aligned, while the other header rows are
                                ' centred vertically.
                                If iRowNr = 2 Then
                                    oTCell.VCenter = False
                                End If

                                If iRowNr = 3 Then
                                    oTCell.Font.Bold = False
                                    oTCell.Backcolor = Color.Gainsboro
                                    oTCell.TextAligment = Tables.Table.gTableFormat.Center
                                    oTCell.VCenter = True
                                End If

                                ' Massnahmen - Zelle erggänzt ------ immer den gleichen eintrag ausblenden
                                If iRowNr = 1 Then

                                    ' A row-1 text equal to the one in the column to its left is
                                    ' blanked, except at the band's first column iT, so each band
                                    ' still shows its group label. For example, "Jan", "Jan",
                                    ' "Feb" print as "Jan ", "", "Feb ".
                                    sZwischenBE = sInhalt(iCol, iRowNr)

                                    If sZwischenBE = sZwischenNX And iCol <> iT Then
                                        oTCell.Text = ""
                                        sZwischenNX = sZwischenBE
                                    Else
                                        oTCell.Text = sInhalt(iCol, iRowNr) & LeerZeichen
                                        sZwischenNX = sZwischenBE
                                    End If

                                Else
                                    oTCell.Text = sInhalt(iCol, iRowNr) & LeerZeichen
                                End If

                                ' A column starting a new row-1 group gets a 5-wide left line.
                                If bRahmen(iCol) = 1 Then
                                    oTCell.LineWidthLeft = 5

                                    If iRowNr = 2 Then

                                        ' In row 2, each group start flips iZeile, and the
                                        ' following cells use the colour for the new iZeile, so
                                        ' whole groups alternate. With bFarbig False, groups print
                                        ' WhiteSmoke, PowderBlue, WhiteSmoke; with it True, all
                                        ' print WhiteSmoke.
                                        If iZeile = 1 Then
                                            oTCell.Backcolor = Color.WhiteSmoke
                                            iZeile = 2
                                        Else

                                            If bFarbig = False Then
                                                oTCell.Backcolor = Color.PowderBlue
                                            Else
                                                oTCell.Backcolor = Color.WhiteSmoke
                                            End If

                                            iZeile = 1
                                        End If

                                    End If
                                Else
                                    If iRowNr = 1 Then
                                        oTCell.LineWidthLeft = 0
                                    End If

                                    If iRowNr = 2 Then
                                        If iZeile = 2 Then
                                            oTCell.Backcolor = Color.WhiteSmoke
                                        Else
                                            If bFarbig = False Then
                                                oTCell.Backcolor = Color.PowderBlue
                                            Else
                                                oTCell.Backcolor = Color.WhiteSmoke
                                            End If
                                        End If

                                    End If

                                    ' The band's first row-1 cell always gets a left line, even
                                    ' when it continues a group from the previous band.
                                    If iRowNr = 1 And iCol = iT Then
                                        oTCell.LineWidthLeft = 5
                                    End If

                                End If

                                oTRow.Add(oTCell)

                            Next iCol

                            oTable.Add(oTRow)

                            iRowNr = iRowNr + 1

                        End While


                    End If

                    'Standard Zeile
                    For iRowNr = dRow_Grenze2 To dRow_Grenze1

                        ' Prints grid rows dRow_Grenze2 to dRow_Grenze1 of this row page. On page
                        ' 1 these include rows 0 to 3, which get header formatting through the
                        ' iSeite = 1 checks.
                        Dim oTRow As New Tables.TableRow ' "1" = Kopfdaten

                        ' Physikalische zeilenhöhe, Korrektur

                        If ObreRix.frmMain.DSF = "Tagesbericht" Then
                            ' Row heights follow the grid row scaled by dSchF2, capped at 160 like
                            ' the header rows.
                            oTRow.Height = ObreRix.frmBericht.GridTB.Rows.Item(iRowNr).Height * dSchF2
                        Else
                            oTRow.Height = ObreRix.frmBericht.Grid1.Rows.Item(iRowNr).Height * dSchF2
                        End If
                        If oTRow.Height > 160 Then oTRow.Height = 160

                        oTRow.Width = oTable.Width

                        iCol = 0  'DatumsZelle ist FIX

                        While iCol <= 0

                            Dim oTCell As New Dorsatix.KHPE50.Tables.TableCell


                            oTCell.Font.Size = iR2
                            oTCell.VCenter = False
                            oTCell.TextAligment = Tables.Table.gTableFormat.Center

                            oTCell.Width = dWidht(iCol)


                            If iCol = 0 Then
                                oTCell.LineWidthRight = 5
                                oTCell.VCenter = True
                            End If

                            ' The offsets from dRow_Grenze2 are the header rows only on page 1,
                            ' where dRow_Grenze2 is 0.
                            If iRowNr = dRow_Grenze2 And iSeite = 1 Then
                                oTCell.Font.Size = ir3
                                oTCell.Font.Bold = False
                                oTRow.Height = 28
                                oTCell.VCenter = True
                            End If

                            If iRowNr = dRow_Grenze2 + 3 And iSeite = 1 Then
                                oTCell.Font.Bold = False
                                oTCell.Backcolor = Color.Gainsboro

                            End If

                            ' In daily reports, the row with index Rows.Count - 7 gets a 7-wide
                            ' top line, above the last seven rows.
                            If ObreRix.frmMain.DSF = "Tagesbericht" Then

                                If iRowNr = ObreRix.frmBericht.GridTB.Rows.Count - 7 Then
                                    oTCell.LineWidthTop = 7
                                End If

                                oTCell.Text = sInhalt(iCol, iRowNr) & LeerZeichen

                            Else

                                If iCol = 0 Then
                                    sZwischenBE = sInhalt(iCol, iRowNr)

                                    ' Date texts beginning with "01" get a 5-wide top line, and
                                    ' "31.12." or "Anz." get a 7-wide bottom line. Rows 0 to 4 are
                                    ' excluded, so header rows never get these lines.
                                    If Strings.Left(sZwischenBE, 2) = "01" Then

                                        oTCell.Text = sInhalt(iCol, iRowNr)

                                        If iRowNr > 4 Then
                                            iLastZeile = iRowNr

                                            oTCell.LineWidthTop = 5

                                        End If
                                    ElseIf Strings.Left(sZwischenBE, 6) = "31.12." Then

                                        oTCell.Text = sInhalt(iCol, iRowNr)
                                        If iRowNr > 4 Then
                                            iLastZeile = iRowNr

                                            oTCell.LineWidthButtom = 7

                                        End If
                                    ElseIf Strings.Left(sZwischenBE, 4) = "Anz." Then

                                        oTCell.Text = sInhalt(iCol, iRowNr) & LeerZeichen
                                        If iRowNr > 4 Then

                                            iLastZeile = iRowNr

                                            oTCell.LineWidthButtom = 7

                                        End If
                                    Else
                                        oTCell.Text = sInhalt(iCol, iRowNr) & LeerZeichen
                                    End If

                                    ' gg follows iR_Grenze1 from one date cell to the next. When
                                    ' the page number has changed, the date text is set again with
                                    ' the trailing blank.
                                    If gg = 0 Then
                                        gg = iR_Grenze1
                                    End If

                                    If gg <> iR_Grenze1 Then
                                        oTCell.Text = sInhalt(iCol, iRowNr) & LeerZeichen
                                    End If

                                    gg = iR_Grenze1

                                Else
                                    oTCell.Text = sInhalt(iCol, iRowNr) & LeerZeichen

                                End If


                            End If

                            oTRow.Add(oTCell)

                            iCol = iCol + 1

                        End While

                        For iCol = iT To iSp


                            Dim oTCell As New Dorsatix.KHPE50.Tables.TableCell

                            ' Data cells are right-aligned, except in the header rows formatted
                            ' below.
                            oTCell.TextAligment = Tables.Table.gTableFormat.Right
                            oTCell.Width = dWidht(iCol)
                            oTCell.VCenter = True
                            oTCell.Font.Size = iR2


                            ' On page 1, row 0 data cells are centred in the smaller font and
                            ' top-aligned, and rows 1 and 2 are left-aligned.
                            If iRowNr = dRow_Grenze2 And iSeite = 1 Then
                                oTCell.TextAligment = Tables.Table.gTableFormat.Center
                                oTCell.Font.Size = ir3
                                oTCell.Font.Bold = False
                                oTRow.Height = 28
                                oTCell.VCenter = False
                            End If


                            If (iRowNr = dRow_Grenze2 + 1 Or iRowNr = dRow_Grenze2 + 2) And iSeite = 1 Then
                                oTCell.VCenter = False
                                oTCell.TextAligment = Tables.Table.gTableFormat.Left

                            End If

                            If iRowNr = dRow_Grenze2 + 3 And iSeite = 1 Then
                                oTCell.Font.Bold = False
                                oTCell.Backcolor = Color.Gainsboro
                                oTCell.VCenter = True
                            End If


                            If ObreRix.frmMain.DSF = "Tagesbericht" Then

                                If iRowNr = ObreRix.frmBericht.GridTB.Rows.Count - 7 Then
                                    oTCell.LineWidthTop = 7
                                End If

                                oTCell.Text = sInhalt(iCol, iRowNr) & LeerZeichen

                            Else


                                ' Colour marks are taken from the Grid1 cell. A PaleGoldenrod
                                ' background stays PaleGoldenrod, or becomes Gainsboro when
                                ' bFarbig is True. Red text stays red, or becomes bold black.
                                If ObreRix.frmBericht.Grid1.Cells(iCol, iRowNr).BackColorCell = Color.PaleGoldenrod Then

                                    If bFarbig = 0 Then
                                        oTCell.Backcolor = Color.PaleGoldenrod
                                    Else
                                        oTCell.Backcolor = Color.Gainsboro
                                    End If

                                End If

                                If ObreRix.frmBericht.Grid1.Cells(iCol, iRowNr).ForeColorCell = Color.Red Then

                                    If bFarbig = 0 Then
                                        oTCell.Font.Color = Color.Red

                                    Else
                                        oTCell.Font.Color = Color.Black
                                        oTCell.Font.Bold = True

                                    End If

                                End If

                                ' Data cells get the same lines as the date cell in their row,
                                ' decided by the column-0 text. "Numb" is accepted here as well as
                                ' "Anz.".
                                sZwischenBE = sInhalt(0, iRowNr)

                                If Strings.Left(sZwischenBE, 2) = "01" Then

                                    If iRowNr > 4 Then
                                        iLastZeile = iRowNr

                                        oTCell.LineWidthTop = 5

                                    End If
                                ElseIf Strings.Left(sZwischenBE, 6) = "31.12." Then

                                    If iRowNr > 4 Then
                                        iLastZeile = iRowNr

                                        oTCell.LineWidthButtom = 7

                                    End If
                                ElseIf Strings.Left(sZwischenBE, 4) = "Anz." Or Strings.Left(sZwischenBE, 4) = "Numb" Then
                                    oTCell.Text = sInhalt(iCol, iRowNr) & LeerZeichen
                                    If iRowNr > 4 Then
                                        iLastZeile = iRowNr

                                        oTCell.LineWidthButtom = 7

                                    End If
                                Else
                                    oTCell.Text = sInhalt(iCol, iRowNr) & LeerZeichen
                                End If
                            End If

                            ' This step sets the text in every case, after the marker checks
                            ' above, which only add lines. Row 1 again blanks repeated group
                            ' labels except at iT.
                            If iRowNr = 1 Then

                                sZwischenBE = sInhalt(iCol, iRowNr)

                                If sZwischenBE = sZwischenNX And iCol <> iT Then
                                    oTCell.Text = ""
                                    sZwischenNX = sZwischenBE
                                Else
                                    oTCell.Text = sInhalt(iCol, iRowNr) & LeerZeichen
                                    sZwischenNX = sZwischenBE
                                End If

                            Else
                                oTCell.Text = sInhalt(iCol, iRowNr) & LeerZeichen
                            End If
                            'Rahmen unterschiedlicher DatumsAbschnitte von rechts nach links

                            If bRahmen(iCol) = 1 Then
                                oTCell.LineWidthLeft = 5

                                If iRowNr = 2 Then

                                    If iZeile = 1 Then

                                        If bFarbig = 0 Then
                                            oTCell.Backcolor = Color.PowderBlue
                                        Else
                                            oTCell.Backcolor = Color.WhiteSmoke
                                        End If

                                        iZeile = 2
                                    Else
                                        oTCell.Backcolor = Color.WhiteSmoke

                                        iZeile = 1
                                    End If

                                End If
                            Else
                                If iRowNr = 1 Then
                                    oTCell.LineWidthLeft = 0
                                End If

                                If iRowNr = 2 Then
                                    If iZeile = 2 Then
                                        If bFarbig = 0 Then
                                            oTCell.Backcolor = Color.PowderBlue
                                        Else
                                            oTCell.Backcolor = Color.WhiteSmoke
                                        End If
                                    Else

                                        oTCell.Backcolor = Color.WhiteSmoke
                                    End If

                                End If

                                If iRowNr = 1 And iCol = iT Then
                                    oTCell.LineWidthLeft = 5
                                End If

                            End If

                            oTRow.Add(oTCell)

                        Next iCol

                        oTable.Add(oTRow)

                    Next

                    ' The title and plant line are already placed; the table is drawn below them,
                    ' then the footer.
                    .pTableDraw(oTable)

                    ' The footer shows the selected file name and "page x of y" at the bottom
                    ' right. Non-daily reports take the name from ListBoxJahr.
                    .sSetFontEasy("Arial", 7, 0, 0, 0)

                    If Sprache = "e" Then
                        If ObreRix.frmMain.DSF = "Tagesbericht" Then
                            .pTextOut("(Filename: " & ObreRix.frmBericht.ListBoxTag.SelectedItem & ")   Page: " & iR_Grenze1 & " of " & iS_zeile_pC, .gPrinter.PaperX_zmm - 200, .gPrinter.PaperY_zmm - 90, .gTO.cTO_right)
                        Else
                            .pTextOut("(Filename: " & ObreRix.frmBericht.ListBoxJahr.SelectedItem & ")   Page: " & iR_Grenze1 & " of " & iS_zeile_pC, .gPrinter.PaperX_zmm - 200, .gPrinter.PaperY_zmm - 90, .gTO.cTO_right)
                        End If
                    Else
                        If ObreRix.frmMain.DSF = "Tagesbericht" Then
                            .pTextOut("(Dateiname: " & ObreRix.frmBericht.ListBoxTag.SelectedItem & ")   Seite: " & iR_Grenze1 & " von " & iS_zeile_pC, .gPrinter.PaperX_zmm - 200, .gPrinter.PaperY_zmm - 90, .gTO.cTO_right)

                        Else
                            .pTextOut("(Dateiname: " & ObreRix.frmBericht.ListBoxJahr.SelectedItem & ")   Seite: " & iR_Grenze1 & " von " & iS_zeile_pC, .gPrinter.PaperX_zmm - 200, .gPrinter.PaperY_zmm - 90, .gTO.cTO_right)

                        End If

                    End If


                    ' Each band closes its page before the next band or row page opens a new one.
                    .C_EndPage()

                    oTable.Dispose()

                    'Seitenumbruch innerhalb einer Zeile

                    If iSp < iC Then

                        ' When columns remain after iSp, the next band starts on a new page with
                        ' the next page number. It begins with the date column width and counts
                        ' columns from iT while the sum stays below dC.
                        .C_NewPage()

                        dLangstext = 0
                        dKurztext = 0
                        iLine = 1

                        dREPL2 = 0
                        dREPL3 = 0

                        AbstFeldtext = ""

                        System.Array.Clear(w, 0, w.Length)
                        System.Array.Clear(sZelleSave, 0, sZelleSave.Length)
                        System.Array.Clear(iZelleZGleich, 0, iZelleZGleich.Length)

                        iR_Grenze1 = iR_Grenze1 + 1
                        ' The next band begins right after the last printed column.
                        iT = iSp + 1

                        dSp = dFBreite

                        iSp = 0

                        For iTCol = iT To iC

                            If iTCol < 0 Then iTCol = 0
                            dSp = dSp + dWidht(iTCol)

                            If dSp < dC Then
                                iSp = iSp + 1
                            End If

                        Next iTCol

                        ' Turns the count into the last column index of the new band, at least iT
                        ' and at most iC. For example, with iT 8, date column 320, 300-wide
                        ' columns and dC 2640, 7 columns fit, so iSp = 8 + 7 - 1 = 14.
                        iSp = iT + Math.Max(iSp, 1) - 1
                        If iSp > iC Then
                            iSp = iC
                        End If

                    Else
                        ' All columns are printed; iSpalte = iC makes the band loop end after
                        ' Next.
                        iSpalte = iC
                    End If

                Next

                ' Per-page counters and scratch arrays are reset before the next row page; iSp is
                ' recomputed there anyway.
                dLangstext = 0
                dKurztext = 0
                iSp = 1
                iLine = 1
                dREPL2 = 0
                dREPL3 = 0
                AbstFeldtext = ""

                System.Array.Clear(w, 0, w.Length)
                System.Array.Clear(sZelleSave, 0, sZelleSave.Length)
                System.Array.Clear(iZelleZGleich, 0, iZelleZGleich.Length)

                .C_EndPage()

            Next  'ENDE seiten Anzahl

            ' The date and signature line, plus a small credit line, are printed once after all
            ' row pages, so they appear only on the last page, 120 and 90 units above the paper
            ' bottom.
            If Sprache = "e" Then
                .sSetFontEasy("Arial", 7, 0, 0, 0)
                .pTextOut("Date: " & Format(Date.Now, "dd.MM.yyyy") & "   Signature manager__________________supervisor__________________Creator__________________", LeftText, .gPrinter.PaperY_zmm - 120, .gTO.cTO_LEFT)
                .sSetFontEasy("Arial", 5, 0, 0, 0)
                .pTextOut("(C)Rentetix DALTETEC Operating Log NG", LeftText, .gPrinter.PaperY_zmm - 90, .gTO.cTO_LEFT)
            Else
                .sSetFontEasy("Arial", 7, 0, 0, 0)

                ' The German A3 layout uses longer signature underlines to fill the wider page.
                If Seitengröße = "A3" Then
                    .pTextOut("Datum: " & Format(Date.Now, "dd.MM.yyyy") & "   Unterschrift Betriebsleiter_____________________________Dienstvorgesetzter_____________________________Gew.schutzbeauf._____________________________Ersteller_____________________________", LeftText, .gPrinter.PaperY_zmm - 120, .gTO.cTO_LEFT)
                Else
                    .pTextOut("Datum: " & Format(Date.Now, "dd.MM.yyyy") & "   Unterschrift Betriebsleiter_________________Dienstvorg._________________Gew.schutzbeauf._________________Ersteller_________________", LeftText, .gPrinter.PaperY_zmm - 120, .gTO.cTO_LEFT)
                End If

                .sSetFontEasy("Arial", 5, 0, 0, 0)
                .pTextOut("(C)Rentetix DALTETEC Betriebstagebuch NG", LeftText, .gPrinter.PaperY_zmm - 90, .gTO.cTO_LEFT)
            End If
            '### ENDE  Datum / Text ausgabe

            .C_EndPrint()

            '#######################################################################

            .C_FormSetForeground()
            ' After C_EndPrint, the KHPE1 form is brought to the front, shown, and brought to the
            ' front again.
            .C_FormShow()
            .C_FormSetForeground()

        End With

    End Sub
End Class
