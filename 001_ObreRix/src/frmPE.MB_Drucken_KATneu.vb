' Prints the report grid of frmBericht as a paginated table through the print engine object KHPE1,
' spreading data columns across pages and repeating the label column on each. Layout settings come
' from this form's controls, template rows from tblFD and the plant name and number from tblKA.
' When the last template row has a numeric FDDruckSeite, control jumps to neuD, where the template
' sets the columns per page; otherwise columns are packed by width against druckBreite. Both paths
' build one table per page, draw the row-1 group titles as free text over it, add a page footer
' and finish with signature lines and the preview form.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing
Imports System.Math

Imports ADODB
Imports Dorsatix.KHPE50
Imports Dorsatix.KHPE50.KHPE

Partial Public Class frmPE
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Reads frmBericht's Grid1 together with its per-cell arrays BCFarbArr and FCFarbArr, the
    ''' per-row HLineArr and the per-column VLineArr. Those arrays must be filled for the current
    ''' grid before this runs, because they are indexed by the same grid column and row numbers.
    ''' </summary>
    Public Sub MB_Drucken_KATneu()

        Dim abgabenNr As String

        Dim seitenAnzahl As Integer
        Dim druckBreite As Double
        Dim spalte As Integer
        Dim xPos, versatz, summeBreite, ersteSpalteBreite As Double
        Dim druckSeite As Integer
        Dim aktSeite As String
        Dim druckSeiteText, berichtTitel As String
        Dim spaltenJeSeite() As Double
        Dim spaltenZusatz As Double
        Dim spaltenMax, zeilenMax As Integer
        ' Copy of the grid text indexed (column, row). With bounds 0 to 500, a grid with more than
        ' 501 columns or rows raises an index error while it is filled.
        Dim zellText(500, 500) As String
        Dim zaehler, hilfsWert, gruppenIndex As Integer
        Dim ersteGruppeBreite As Double
        Dim kuerzFaktor As Double
        ' gruppenPos, gruppenText and gruppenMarke are indexed by gruppenNr starting at 1. They
        ' describe only the row-1 cells of the page being built and are cleared at each page
        ' break.
        Dim gruppenPos(500) As Double
        Dim spaltenBreite() As Double
        Dim gruppenFlag As Integer
        Dim gruppenMarke() As Integer
        Dim gruppenText(500) As String


        Dim zweiterGruppenText As String
        Dim anlagenName As String
        Dim letzteSpalteBreite As Double
        Dim monat, kopfText As String

        Dim gruppenNr As Integer
        Dim nbNr As String
        Dim seite, zeile As Integer
        Dim randLinks, randOben, kopfZeileHoehe, gruppenY As Double
        Dim schriftGroesse, schriftKlein, seitenLauf, ersteSpalte, letzteSpalte As Integer
        Dim breiteSumme, breitenFaktor As Double
        Dim schwarzWeiss As Boolean

        Dim leerZeichen As String = " "

        druckSeiteText = ""
        berichtTitel = ""
        Dim kuerzLaenge As Integer
        Dim textBreite As Double
        Dim ausrichtung As String

        ReDim gruppenMarke(500)
        ReDim spaltenBreite(500)
        ' spaltenJeSeite holds, from index 0, how many data columns the neuD path puts on each
        ' printed page, so at most 51 template pages fit.
        ReDim spaltenJeSeite(50)


        Dim seitenGroesse As String = ""
        ausrichtung = ""
        Dim seitenIndex As Integer

        Dim aktGruppenText, letzterGruppenText As String
        Dim gruppe, gruppenSeite As Integer
        Dim hoehenFaktor, zeilenZusatz As Double
        Dim vorherWert, aktWert As String
        Dim zelle As Tables.TableCell
        Dim reihe As Tables.TableRow
        Dim tabelle As Tables.Table

        Dim vorherWert2, aktWert2 As String
        Dim zelle2 As Tables.TableCell
        Dim reihe2 As Tables.TableRow
        Dim tabelle2 As Tables.Table

        Dim monatWert As Decimal
        Dim druck As KHPE
        Dim drucker As KHPE.PrinterProperty
        Dim drucker2 As KHPE.PrinterProperty
        Dim druck2 As KHPE

        ' Blank combos fall back to A4 and landscape ("Quer"). The A4 value set here is what lets
        ' the istA4 test below match for a blank size combo, because that test looks at
        ' seitenGroesse as well as the combo.
        Dim ohneGroesse = ((ComboSeitengröße.Text = ""))
        If (ohneGroesse) Then seitenGroesse = "A4" : GoTo labe

labe:
        Dim ohneAusrichtung = ((ComboAusrichtung.Text = ""))
        If (ohneAusrichtung) Then ausrichtung = "Quer" : GoTo labea
labea:

        ' Maps the combo text to the three size values the scaling code knows: "A3", "A4" or
        ' "Druckervorgabe", with anything unrecognised becoming "A4". "Druckervorgabe" is never
        ' tested later, so it gets the same factors as A4.
        Dim istA3 = ComboSeitengröße.Text = "Tabloid" Or ComboSeitengröße.Text = "A3" Or ComboSeitengröße.Text = "DIN A3"
        If (istA3) Then seitenGroesse = "A3" : GoTo labeb
        Dim istA4 = ComboSeitengröße.Text = "Letter" Or seitenGroesse = "A4" Or seitenGroesse = "DIN A4"
        If (istA4) Then seitenGroesse = "A4" : GoTo labeb
        Dim istVorgabe = ComboSeitengröße.Text = "Printer default" Or ComboSeitengröße.Text = "Druckervorgabe"
        If (istVorgabe) Then seitenGroesse = "Druckervorgabe" : GoTo labeb
        seitenGroesse = "A4"
labeb:

        ' Only "Portrait" or "Hoch" give portrait; every other text, unknown values included, ends
        ' as "Quer".
        Dim istHoch = ComboAusrichtung.Text = "Portrait" Or ComboAusrichtung.Text = "Hoch"
        If (istHoch) Then ausrichtung = "Hoch" : GoTo labec
        Dim istQuer = ((ComboAusrichtung.Text = "Landscape")) Or ComboAusrichtung.Text = "Quer"
        If (istQuer) Then
            ausrichtung = "Quer"
            GoTo labec
        Else
            ausrichtung = "Quer"
        End If
labec:

        ' Picks the tblFD template rows by report type (T, M or J) and by the template name
        ' selected in the matching list box. Apostrophes in the name are doubled so the name stays
        ' inside the quoted SQL literal; because LIKE is used, % or _ in a name act as wildcards.
        Dim istTag = frmBericht.BtnFlag = "Tag"
        If (istTag) Then
            rsFDAdo = dbOpenRs(Cn, "SELECT * FROM tblFD WHERE FDBericht = 'T' and FDVorlagenname like '" & Replace(CStr(frmBericht.ListBoxTag.SelectedItem), "'", "''") & "' ", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        Else
            Dim istMonat = frmBericht.BtnFlag = "Monat"
            If (istMonat) Then
                rsFDAdo = dbOpenRs(Cn, "SELECT * FROM tblFD WHERE FDBericht = 'M' and FDVorlagenname like '" & Replace(CStr(frmBericht.ListBoxMonat.SelectedItem), "'", "''") & "' ", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            Else
                Dim istJahr = frmBericht.BtnFlag = "Jahr"
                If (istJahr) Then
                    rsFDAdo = dbOpenRs(Cn, "SELECT * FROM tblFD WHERE FDBericht = 'J' and FDVorlagenname like '" & Replace(CStr(frmBericht.ListBoxJahr.SelectedItem), "'", "''") & "' ", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
                End If
            End If
        End If

        gruppenIndex = 0
        ' The header text comes from grid cell (0, 2), and the month comes from udMonat, printed
        ' as the text of its Decimal value.
        kopfText = frmBericht.Grid1.Cells(0, 2).Value
        monatWert = frmBericht.udMonat.Value
        monat = monatWert.ToString

        ' Margins are entered as whole numbers and multiplied by 10 so they can be subtracted from
        ' the engine's PaperX_zmm values. Non-numeric text makes CInt throw before anything is
        ' printed.
        randOben = CInt(TextBox1.Text) * 10
        randLinks = CInt(TextBox2.Text) * 10
        ' With Option Strict Off the CheckState converts to Boolean: Checked gives True and
        ' Unchecked gives False. True replaces every highlight colour below with grey or black.
        schwarzWeiss = CheckBox1.CheckState


        ' The column-width spinner is divided by 20 and added to the width factor. For example, a
        ' value of 4 adds 0.2, which turns the landscape A4 factor 1.85 into 2.05.
        spaltenZusatz = NUD_Spaltenbreite.Value
        If (spaltenZusatz <> 0) Then
            spaltenZusatz = spaltenZusatz / 20
        End If

        ' The row-height tweak depends on the main font size before it is scaled: size 8 adds 2, 9
        ' subtracts 0.5, 10 subtracts 2.5 and 11 subtracts 5, while other sizes leave it
        ' unchanged. Example: spinner 0 with font 10 gives -2.5 / 20 = -0.125, so landscape A4
        ' rows use 1.9 - 0.125 = 1.775 times the grid height.
        zeilenZusatz = NUD_Zeilenhoehe.Value
        If (frmMain.SchriftGr = 8) Then
            zeilenZusatz = zeilenZusatz + 2
        Else
            If (frmMain.SchriftGr = 9) Then
                zeilenZusatz = zeilenZusatz - 0.5
            Else
                If (frmMain.SchriftGr = 10) Then
                    zeilenZusatz = zeilenZusatz - 2.5
                Else
                    If (frmMain.SchriftGr = 11) Then
                        zeilenZusatz = zeilenZusatz - 5
                    End If
                End If
            End If
        End If

        If (zeilenZusatz <> 0) Then
            zeilenZusatz = zeilenZusatz / 20
        End If


        ' MoveLast makes FDDruckSeite and FDD200 come from the last template row. A numeric page
        ' value there switches to template-driven pagination at neuD; an empty recordset or a
        ' non-numeric value keeps width-based pagination.
        If Not (rsFDAdo.EOF) Then
            rsFDAdo.MoveLast()
            spaltenMax = rsFDAdo.RecordCount
            druckSeiteText = rsFDAdo.Fields("FDDruckSeite").Value & ""
            berichtTitel = rsFDAdo.Fields("FDD200").Value & ""

            If (IsNumeric(druckSeiteText)) Then
                GoTo neuD
            End If
        End If

        ' druck is only a local reference to the form's KHPE1 object, so setting it to Nothing at
        ' the end leaves KHPE1 itself in place.
        druck = KHPE1

        ' tblKA is read as key/value pairs: each Find locates the row whose Grunddaten names the
        ' setting, and GdWerte holds its value. MoveFirst comes before every Find because ADO's
        ' Find searches forward from the current row. If a key is missing, Find leaves the cursor
        ' at EOF and reading Fields then raises an error.
        rsKAAdo = dbOpenRsTBL(Cn, "tblKA", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'KläranlagenName' ")
        anlagenName = rsKAAdo.Fields("GdWerte").Value & ""
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'NBNr' ")
        nbNr = rsKAAdo.Fields("GdWerte").Value & ""
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'AbgabenNummer' ")
        abgabenNr = rsKAAdo.Fields("GdWerte").Value & ""
        rsKAAdo.Close()
        rsKAAdo = Nothing

        druckBreite = 0
        drucker = druck.gPrinter
        ' Usable width for data columns is the paper width minus both margins and a further 130
        ' units. With a paper width of 2100 and a margin of 100, for instance, that is 2100 - 100
        ' - 100 - 130 = 1770.
        druckBreite = (drucker.PaperX_zmm - randLinks - randLinks) - 130

        ' Indices of the last grid column and the last grid row. Column 0 is the label column, and
        ' rows 0 to 3 are the header rows styled specially below.
        spaltenMax = frmBericht.Grid1.Cols.Count - 1
        zeilenMax = frmBericht.Grid1.Rows.Count - 1
        seitenAnzahl = 0
        breiteSumme = 0
        letzteSpalte = 0
        breitenFaktor = 2.7

        ' Grid widths and heights are multiplied by breitenFaktor and hoehenFaktor to get print
        ' sizes. Portrait A3 uses 2.7/3, portrait A4 2.95/2.6 and landscape A3 2.7/2.5. Landscape
        ' A4 uses 1.85/1.9 with fonts one step smaller. Every width factor includes spaltenZusatz
        ' and every height factor includes zeilenZusatz.
        If (ausrichtung = "Hoch") Then
            If (seitenGroesse = "A3") Then
                breitenFaktor = 2.7 + spaltenZusatz
                hoehenFaktor = 3 + zeilenZusatz
                schriftGroesse = SG9
                schriftKlein = SG9 - 2
            Else
                breitenFaktor = 2.95 + spaltenZusatz
                hoehenFaktor = 2.6 + zeilenZusatz
                schriftGroesse = SG9
                schriftKlein = SG9 - 2
            End If
        Else
            If (seitenGroesse = "A3") Then
                breitenFaktor = 2.7 + spaltenZusatz
                hoehenFaktor = 2.5 + zeilenZusatz
                schriftGroesse = SG9
                schriftKlein = SG9 - 2
            Else
                breitenFaktor = 1.85 + spaltenZusatz
                hoehenFaktor = 1.9 + zeilenZusatz
                schriftGroesse = SG9 - 2
                schriftKlein = SG9 - 3
            End If
        End If

        ersteSpalteBreite = 0
        ' Width of the label column. It is repeated on every page and counted first against
        ' druckBreite.
        ersteSpalteBreite = frmBericht.Grid1.Cols(0).Width * breitenFaktor

        ' Scaled widths of columns 0 to spaltenMax - 1. The group-title placement reads them as
        ' offsets, and the last column's width is computed separately there.
        For seitenLauf = 0 To spaltenMax - 1
            spaltenBreite(seitenLauf) = frmBericht.Grid1.Cols(seitenLauf).Width * breitenFaktor
        Next seitenLauf

        ' Counts pages only for the "of N" part of the footer. Each page starts with the label
        ' column width and counts the following columns while the running sum stays below
        ' druckBreite. For example, starting at column 1 with three columns under the limit gives
        ' letzteSpalte = 3. The drawing loop repeats this rule at each page break, so both must
        ' change together or the footer total will not match the pages printed.
        For seitenLauf = 0 To spaltenMax - 1
            If (letzteSpalte < spaltenMax) Then
                seitenAnzahl = seitenAnzahl + 1
                ersteSpalte = letzteSpalte + 1
                breiteSumme = ersteSpalteBreite
                letzteSpalte = 0
                For zaehler = ersteSpalte To spaltenMax
                    breiteSumme = breiteSumme + frmBericht.Grid1.Cols(zaehler).Width * breitenFaktor
                    If (breiteSumme < druckBreite) Then
                        letzteSpalte = letzteSpalte + 1
                    End If
                Next zaehler
                letzteSpalte = ersteSpalte + Max(letzteSpalte, 1) - 1
                If (letzteSpalte > spaltenMax) Then
                    letzteSpalte = spaltenMax
                End If
            Else
                Exit For
            End If
        Next seitenLauf

        seitenLauf = 0
        ersteSpalte = 0
        letzteSpalte = 0
        breiteSumme = 0


        ' Range for the first page. The sum includes column 0, and the count is then reduced by
        ' one to drop it, so this matches the pre-count except that it tests <=. Example with
        ' scaled widths 300, 500, 500, 500 and druckBreite 1400: the sums are 300, 800, 1300 and
        ' 1800, three of them fit, and letzteSpalte becomes 2. Clamping to 1..spaltenMax keeps at
        ' least one data column on the page.
        For zaehler = 0 To spaltenMax
            breiteSumme = breiteSumme + frmBericht.Grid1.Cols(zaehler).Width * breitenFaktor
            If (breiteSumme <= druckBreite) Then
                letzteSpalte = letzteSpalte + 1
            End If
        Next zaehler
        letzteSpalte = Min(Max(letzteSpalte - 1, 1), spaltenMax)

        vorherWert = ""
        aktWert = ""

        ' Row 1 holds group titles. A cell that repeats the previous column's row-1 text is
        ' blanked, so each title survives only in the first column of its group. For example,
        ' "Zulauf", "Zulauf", "Ablauf" become "Zulauf", "", "Ablauf". vorherWert carries over from
        ' one column to the next because row 1 is visited once per column.
        hilfsWert = 0
        For spalte = 0 To spaltenMax
            For zeile = 0 To zeilenMax
                If (zeile = 1) Then
                    aktWert = frmBericht.Grid1.Cells(spalte, zeile).Value
                    If (aktWert <> vorherWert) Then
                        zellText(spalte, zeile) = aktWert
                    Else
                        zellText(spalte, zeile) = ""
                    End If
                    vorherWert = aktWert
                Else
                    zellText(spalte, zeile) = frmBericht.Grid1.Cells(spalte, zeile).Value
                End If
            Next zeile
        Next spalte

        ' Preview form settings, applied before any page is drawn.
        druck.C_FormShowInfo = False
        druck.C_FormShowMail = False
        druck.C_FormColor = System.Drawing.Color.LightGray
        druck.C_FormColor1 = System.Drawing.Color.Gray
        druck.C_FormZoom = 4

        ' Data columns start at 1 because column 0 is added separately to every row. summeBreite
        ' adds up row-1 cell widths across the page so that each group's right edge can be found
        ' later.
        ersteSpalte = 1
        seite = 1
        summeBreite = 0
        gruppenY = 0
        letzterGruppenText = ""

        gruppenNr = 1
        zweiterGruppenText = ""

        ' seitenLauf only bounds the loop. Each pass prints one page, and the Exit For at the
        ' bottom ends the loop once letzteSpalte reaches spaltenMax.
        For seitenLauf = 0 To spaltenMax
            ' The logo is anchored at the top right. Its x is the paper width minus the right
            ' margin, the logo width and 10 units; its y is 10 units below the top margin.
            If (CBLogo.Checked = True) Then
                druck.pPicture(PictureboxLOGO, CInt(druck.gPrinter.PaperX_zmm - druck.gPrinter.right_zmm - PictureboxLOGO.Width - 10), druck.gPrinter.top_zmm + 10, PictureboxLOGO.Width, PictureboxLOGO.Height)
            End If

            ' English always prints the fixed title. German uses, in order of preference, the
            ' month list entry when cbNameAusBericht is ticked, then the template title from
            ' FDD200, then the fixed title. The month list is read even for day or year reports.
            If (Sprache = "e") Then
                druck.sSetFontEasy("Arial", 12, 1, 0, 0)
                druck.pTextOut("--  Monthly report   " + kopfText + " " + monat + "  --", CInt(druck.gPrinter.PaperX_zmm / 2), CInt(randOben + 60), KHPE.gTO.cTO_CENTER)
                druck.sSetFontEasy("Arial", 10, 1, 0, 0)
                druck.pTextOut("Plant: " + anlagenName + "        No.: " + abgabenNr, CInt(druck.gPrinter.PaperX_zmm / 2), CInt(randOben + 120), KHPE.gTO.cTO_CENTER)
            Else

                druck.sSetFontEasy("Arial", 12, 1, 0, 0)
                If (cbNameAusBericht.Checked = True) Then
                    druck.pTextOut("--  " & frmBericht.ListBoxMonat.SelectedItem & "  " & kopfText & " " & monat & "  --", CInt(druck.gPrinter.PaperX_zmm / 2), CInt(randOben + 50), KHPE.gTO.cTO_CENTER)
                Else
                    If (berichtTitel <> "") Then
                        druck.pTextOut(berichtTitel + " - " + kopfText + " " + monat, CInt(druck.gPrinter.PaperX_zmm / 2), CInt(randOben + 50), KHPE.gTO.cTO_CENTER)
                    Else
                        druck.pTextOut("--  Monatsbericht   " + kopfText + " " + monat + "  --", CInt(druck.gPrinter.PaperX_zmm / 2), CInt(randOben + 50), KHPE.gTO.cTO_CENTER)
                    End If
                End If

                druck.sSetFontEasy("Arial", 10, 1, 0, 0)
                druck.pTextOut("Anlage: " + anlagenName + "        Nr: " + abgabenNr, CInt(druck.gPrinter.PaperX_zmm / 2), CInt(randOben + 120), KHPE.gTO.cTO_CENTER)
            End If

            ' A new table is built for each page and placed below the two header lines at randOben
            ' + 50/60 and randOben + 120.
            tabelle = New Tables.Table

            tabelle.Width = druck.gPrinter.PaperSize
            tabelle.Height = druck.gPrinter.PaperY_zmm
            tabelle.X = randLinks
            tabelle.Y = randOben + 165
            tabelle.LinesColor(Color.Black)

            For zeile = 0 To zeilenMax

                reihe = New Tables.TableRow
                ' Row height is the grid height scaled and capped at 160. Row 2 is enlarged by 10%
                ' after the cap, so it can reach 176, and row 0 is set to 25 once its data cells
                ' are added.
                reihe.Height = frmBericht.Grid1.Rows(zeile).Height * hoehenFaktor

                If (reihe.Height > 160) Then
                    reihe.Height = 160
                End If

                reihe.Width = tabelle.Width
                spalte = 0

                zelle = New Tables.TableCell

                ' Label cell formatting, where later assignments win. Rows 1 to 3 replace column
                ' 0's left alignment and background with centring and grey. Rows 40 and beyond get
                ' a highlight background, which is goldenrod in colour mode.
                If (spalte = 0 And zeile = 2) Then
                    zelle.Font.Size = schriftGroesse + 4
                    zelle.Font.Color = Color.Blue
                Else
                    zelle.Font.Size = schriftGroesse
                End If

                zelle.VCenter = False
                zelle.TextAligment = Tables.Table.gTableFormat.Center
                zelle.Width = frmBericht.Grid1.Cols(spalte).Width * breitenFaktor

                If (spalte = 0) Then

                    If (zeile <> 0) Then
                        zelle.Backcolor = Color.Gainsboro
                    End If

                    zelle.TextAligment = Tables.Table.gTableFormat.Left
                    zelle.VCenter = True
                    zelle.LineWidthRight = 5

                    If (zeile >= 40) Then
                        If Not (schwarzWeiss) Then
                            zelle.Backcolor = Color.PaleGoldenrod
                        Else
                            zelle.Backcolor = Color.Gainsboro
                        End If
                    End If

                End If

                If (zeile = 1 Or zeile = 2 Or zeile = 3) Then
                    druck.sSetFont("Arial", 5, 30, 0, 0, 0, 0)
                    zelle.Font.Bold = 0
                    zelle.Backcolor = Color.Gainsboro
                    zelle.TextAligment = Tables.Table.gTableFormat.Center
                End If

                If (zeile = 2) Then
                    reihe.Height = reihe.Height * 1.1
                End If

                ' Bottom borders are applied in order, so the last match wins. A row flagged "H"
                ' in HLineArr gets 8, then row 3 gets 5, then rows 34 and 39 get 6 in black.
                If (frmBericht.HLineArr(zeile) = "H") Then
                    zelle.LineWidthButtom = 8
                End If

                If (zeile = 3) Then
                    zelle.LineWidthButtom = 5
                End If

                If (zeile = 34 Or zeile = 39) Then
                    zelle.LineWidthButtom = 6
                    zelle.LineColorButtom = Color.Black
                End If

                ' The label text gets a trailing space here; the neuD path prints it without one.
                zelle.Text = zellText(spalte, zeile) + leerZeichen

                reihe.Add(zelle)

                ' Data cells for the page's column range. The final grid column is left-aligned
                ' and all other columns are centred.
                For spalte = ersteSpalte To letzteSpalte

                    zelle = New Tables.TableCell

                    If (spalte = spaltenMax) Then
                        zelle.TextAligment = Tables.Table.gTableFormat.Left
                    Else
                        zelle.TextAligment = Tables.Table.gTableFormat.Center
                    End If

                    zelle.Width = frmBericht.Grid1.Cols(spalte).Width * breitenFaktor

                    zelle.VCenter = True
                    zelle.Font.Size = schriftGroesse

                    ' BCFarbArr codes map to goldenrod, powder blue or white smoke. In
                    ' black-and-white mode the first two become grey while white smoke stays.
                    ' Unknown codes give white. Both blue codes also turn off vertical centring.
                    If (frmBericht.BCFarbArr(spalte, zeile) = "BCGelb") Then
                        If Not (schwarzWeiss) Then
                            zelle.Backcolor = Color.PaleGoldenrod

                        Else
                            zelle.Backcolor = Color.Gainsboro
                        End If

                    Else
                        If (frmBericht.BCFarbArr(spalte, zeile) = "BCBlau1") Then
                            If Not (schwarzWeiss) Then
                                zelle.Backcolor = Color.PowderBlue
                            Else
                                zelle.Backcolor = Color.Gainsboro
                            End If
                            zelle.VCenter = False
                        Else
                            If (frmBericht.BCFarbArr(spalte, zeile) = "BCBlau2") Then
                                zelle.Backcolor = Color.WhiteSmoke
                                zelle.VCenter = False
                            Else
                                zelle.Backcolor = Color.White
                                zelle.VCenter = True
                            End If
                        End If
                    End If

                    ' Cells flagged "FCRed" are always bold; their text is red only in colour
                    ' mode.
                    If (frmBericht.FCFarbArr(spalte, zeile) = "FCRed") Then
                        If Not (schwarzWeiss) Then
                            zelle.Font.Color = Color.Red
                        Else
                            zelle.Font.Color = Color.Black
                        End If

                        zelle.Font.Bold = 255
                    Else
                        zelle.Font.Color = Color.Black
                    End If

                    ' In the header row the font is small and the row height is fixed at 25
                    ' whatever the grid says. That height is kept in kopfZeileHoehe so the group
                    ' titles can be placed just below it.
                    If (zeile = 0) Then
                        zelle.TextAligment = Tables.Table.gTableFormat.Center
                        zelle.Font.Size = schriftKlein
                        zelle.Font.Bold = 0
                        reihe.Height = 25
                        kopfZeileHoehe = reihe.Height
                    End If

                    ' Group-row cells are printed empty (see the text assignment below). Their
                    ' titles are drawn afterwards as free text, so a title can run across the
                    ' following empty cells. For each cell summeBreite grows by its width, so
                    ' gruppenPos(n) is the right edge of cell n measured from the first data
                    ' column. Empty cells lose their side borders and merge visually with the
                    ' group on their left.
                    If (zeile = 1) Then
                        zelle.Font.Bold = 0
                        zelle.Backcolor = Color.Gainsboro
                        zelle.TextAligment = Tables.Table.gTableFormat.Left

                        aktGruppenText = zellText(spalte, zeile)
                        summeBreite = summeBreite + zelle.Width

                        ' The first cell's width and the second cell's text are used later to
                        ' shorten a title carried over from the previous page.
                        If (gruppenNr = 1) Then
                            gruppenSeite = seite
                            ersteGruppeBreite = zelle.Width
                        End If

                        If (gruppenNr = 2) Then
                            zweiterGruppenText = aktGruppenText
                        End If

                        If (aktGruppenText = "") Then
                            gruppenMarke(gruppenNr) = 0
                        Else
                            gruppenMarke(gruppenNr) = 1
                            gruppenPos(gruppenNr) = summeBreite
                            gruppenText(gruppenNr) = aktGruppenText
                        End If


                        gruppenNr = gruppenNr + 1
                        If (aktGruppenText = "") Then
                            zelle.LineWidthLeft = 0
                            zelle.LineWidthRight = 0
                        Else
                            gruppenY = reihe.Height
                            aktGruppenText = ""
                        End If

                    End If

                    If (zeile = 2) Then
                        zelle.TextAligment = Tables.Table.gTableFormat.Center
                        zelle.Font.Bold = 0
                    End If

                    If (zeile = 3) Then
                        zelle.Font.Bold = 0
                        zelle.Backcolor = Color.Gainsboro
                        zelle.TextAligment = Tables.Table.gTableFormat.Center
                    End If

                    ' Data-cell bottom borders, where again the last match wins. Rows 0 and 3 get
                    ' 5, rows 34 and 39 get 8 in black, and an "H" row gets 8. The label cell of
                    ' rows 34 and 39 uses 6 instead.
                    If (zeile = 3 Or zeile = 0) Then
                        zelle.LineWidthButtom = 5
                    End If

                    If (zeile = 34 Or zeile = 39) Then
                        zelle.LineWidthButtom = 8
                        zelle.LineColorButtom = Color.Black
                    End If

                    If (frmBericht.HLineArr(zeile) = "H") Then
                        zelle.LineWidthButtom = 8
                    End If

                    ' Column separators come from VLineArr: "VLinks2" draws a left border of 6 and
                    ' "VLinks1" a left border of 4. Both apply only from row 2 down, so the header
                    ' and group rows are not split.
                    If (frmBericht.VLineArr(spalte) = "VLinks2") Then
                        If (zeile > 1) Then
                            zelle.LineWidthLeft = 6
                        End If
                    Else
                        If (frmBericht.VLineArr(spalte) = "VLinks1") Then
                            If (zeile > 1) Then
                                zelle.LineWidthLeft = 4
                            End If
                        End If
                    End If

                    If (zeile = 1) Then
                        zelle.Text = ""
                    Else
                        zelle.Text = zellText(spalte, zeile) + leerZeichen
                    End If

                    reihe.Add(zelle)

                Next spalte

                tabelle.Add(reihe)

            Next zeile

            ' The table is drawn first, then the footer. seitenAnzahl comes from the pre-count, so
            ' "of N" is correct only while that loop matches the page-break rule.
            druck.pTableDraw(tabelle)
            druck.sSetFontEasy("Arial", 7, 0, 0, 0)

            If (Sprache = "e") Then
                druck.pTextOut("(Filename: " & frmBericht.ListBoxMonat.SelectedItem & ")   Page " & seite & " of " & seitenAnzahl, CInt(druck.gPrinter.PaperX_zmm - 200), CInt(druck.gPrinter.PaperY_zmm - 80), KHPE.gTO.cTO_right)
            Else
                druck.pTextOut("(Dateiname: " & frmBericht.ListBoxMonat.SelectedItem & ")   Seite " & seite & " von " & seitenAnzahl, CInt(druck.gPrinter.PaperX_zmm - 200), CInt(druck.gPrinter.PaperY_zmm - 80), KHPE.gTO.cTO_right)
            End If

            ' Titles sit 3 units below the header row, at the top of row 1. This value replaces
            ' the one stored while the rows were being built.
            gruppenY = kopfZeileHoehe + tabelle.Y + 3
            druck.sSetFontEasy("Arial", schriftGroesse, 0, 0, 0)

            aktGruppenText = ""

            ' Places each group title on this page. For a titled cell, xPos is its right edge
            ' (gruppenPos) plus the label width and the left margin, minus versatz. For the first
            ' cell versatz equals gruppenPos, which gives the left edge of the first data column.
            ' For later cells versatz is spaltenBreite(gruppenIndex + 1). gruppenIndex grows by
            ' one per data cell and is never reset between pages, so it names that cell's grid
            ' column. Example: cell 2 on page 1 gives w1 + w2 - w2 = w1, its left edge.
            For gruppe = 1 To gruppenNr - 1
                gruppenSeite = seite

                gruppenFlag = gruppenMarke(gruppe)

                If (gruppenFlag = 1) Then

                    xPos = 0
                    versatz = 0

                    If (gruppe > 1) Then
                        versatz = spaltenBreite(gruppenIndex + 1)
                    Else
                        versatz = gruppenPos(gruppe)
                    End If

                    ' spaltenBreite stops at spaltenMax - 1, so the last cell on the last page
                    ' uses the width of the grid's final column instead.
                    If (gruppe = gruppenNr - 1 And seite = seitenAnzahl) Then
                        letzteSpalteBreite = frmBericht.Grid1.Cols(frmBericht.Grid1.Cols.Count - 1).Width * breitenFaktor
                        xPos = gruppenPos(gruppe) + ersteSpalteBreite + randLinks - letzteSpalteBreite
                    Else
                        xPos = gruppenPos(gruppe) + ersteSpalteBreite + randLinks - versatz
                    End If

                    aktGruppenText = gruppenText(gruppe) & ""
                    druck.pTextOut(aktGruppenText, CInt(xPos + 5), CInt(gruppenY + 3), KHPE.gTO.cTO_LEFT)
                    letzterGruppenText = aktGruppenText

                Else
                    ' The first cell has no title when a group continues from the previous page,
                    ' so the previous page's last title is repeated there. If that title is wider
                    ' than the cell and the second cell starts another group, it is cut in
                    ' proportion and given "...". Example: 20 characters measuring 400 in a
                    ' 200-wide cell give a factor of 0.5, so 10 characters, minus 3 for the dots,
                    ' leaving 7 characters plus "...". On page 1 letzterGruppenText is still
                    ' empty.
                    If (gruppe = 1) Then
                        textBreite = druck.gstr_Len_ZMM(letzterGruppenText)

                        If (textBreite > ersteGruppeBreite And zweiterGruppenText <> "") Then

                            kuerzFaktor = (ersteGruppeBreite / textBreite)
                            kuerzLaenge = CInt(Len(letzterGruppenText) * kuerzFaktor)

                            If (kuerzLaenge > 5) Then
                                kuerzLaenge = kuerzLaenge - 3
                            End If

                            ' The shortened text replaces letzterGruppenText. It carries over to a
                            ' following page if this page prints no new title.
                            letzterGruppenText = Microsoft.VisualBasic.Left(letzterGruppenText, kuerzLaenge) + "..."

                            druck.pTextOut(letzterGruppenText, CInt(ersteSpalteBreite + randLinks + 5), CInt(gruppenY + 3), KHPE.gTO.cTO_LEFT)
                        Else
                            druck.pTextOut(letzterGruppenText, CInt(ersteSpalteBreite + randLinks + 5), CInt(gruppenY + 3), KHPE.gTO.cTO_LEFT)
                        End If
                     End If
                End If

                gruppenIndex = gruppenIndex + 1
            Next gruppe

            ' The page is closed and its table disposed once the engine has drawn it.
            druck.C_EndPage()
            tabelle.Dispose()

            ' When columns remain, a new page is opened and every per-page group value is reset.
            ' summeBreite restarts at 0 so that gruppenPos stays relative to the page.
            If (letzteSpalte < spaltenMax) Then

                druck.C_NewPage()
                summeBreite = 0
                versatz = 0
                gruppenNr = 1
                ersteGruppeBreite = 0
                kuerzFaktor = 0
                zweiterGruppenText = ""

                Array.Clear(gruppenPos, 0, gruppenPos.Length)
                Array.Clear(gruppenText, 0, gruppenText.Length)
                Array.Clear(gruppenMarke, 0, gruppenMarke.Length)

                seite = seite + 1
                ersteSpalte = letzteSpalte + 1
                breiteSumme = ersteSpalteBreite
                letzteSpalte = 0

                For zaehler = ersteSpalte To spaltenMax
                    breiteSumme = breiteSumme + frmBericht.Grid1.Cols(zaehler).Width * breitenFaktor
                    If (breiteSumme < druckBreite) Then
                        letzteSpalte = letzteSpalte + 1
                    End If
                Next zaehler

                letzteSpalte = ersteSpalte + Max(letzteSpalte, 1) - 1
                If (letzteSpalte > spaltenMax) Then
                    letzteSpalte = spaltenMax
                End If

            Else
                Exit For
            End If
        Next seitenLauf

        ' The signature and date lines are output once, after the page loop and before C_EndPrint,
        ' rather than on every page. The underscore runs are longer for A3, and for German
        ' landscape, to fill the wider line.
        If (Sprache = "e") Then
            druck.sSetFontEasy("Arial", 7, 0, 0, 0)

            If (seitenGroesse = "A3") Then
                druck.pTextOut("Date: " & Format(Date.Now(), "dd.MM.yyyy") & "   Signature, Manager_______________________________Supervisor_______________________________Creator_______________________________", randLinks, druck.gPrinter.PaperY_zmm - 120, KHPE.gTO.cTO_LEFT)
            Else
                druck.pTextOut("Date: " & Format(Date.Now(), "dd.MM.yyyy") & "   signature, Manager________________Supervisor________________Creator________________", randLinks, druck.gPrinter.PaperY_zmm - 120, KHPE.gTO.cTO_LEFT)

            End If

            druck.sSetFontEasy("Arial", 5, 0, 0, 0)
            druck.pTextOut("(C)Rentetix DALTETEC Operating Log NG", randLinks, druck.gPrinter.PaperY_zmm - 90, KHPE.gTO.cTO_LEFT)

        Else

            druck.sSetFontEasy("Arial", 7, 0, 0, 0)

            If (seitenGroesse = "A3") Then

                If (ausrichtung = "Quer") Then
                    druck.pTextOut("Unterschrift Betriebsleiter__________________________________________Dienstvorg.__________________________________________Gew.schutzbeauf.__________________________________________Ersteller__________________________________________", randLinks - 30, druck.gPrinter.PaperY_zmm - 130, KHPE.gTO.cTO_LEFT)
                Else
                    druck.pTextOut("Unterschrift Betriebsleiter____________________________________Dienstvorg.____________________________________Gew.schutzbeauf.____________________________________Ersteller____________________________________", randLinks - 30, druck.gPrinter.PaperY_zmm - 130, KHPE.gTO.cTO_LEFT)
                End If

            Else
                If (ausrichtung = "Quer") Then
                    druck.pTextOut("Unterschrift Betriebsleiter__________________________________Dienstvorg.__________________________________Gew.schutzbeauf.__________________________________Ersteller__________________________________", randLinks - 30, druck.gPrinter.PaperY_zmm - 130, KHPE.gTO.cTO_LEFT)

                Else
                    druck.pTextOut("Unterschrift Betriebsleiter_____________________Dienstvorg._____________________Gew.schutzbeauf._____________________Ersteller_____________________", randLinks - 30, druck.gPrinter.PaperY_zmm - 130, KHPE.gTO.cTO_LEFT)

                End If
            End If

            druck.pTextOut("Datum: " & Format(Date.Now(), "dd.MM.yyyy"), randLinks - 30, druck.gPrinter.PaperY_zmm - 90, KHPE.gTO.cTO_LEFT)
            druck.sSetFontEasy("Arial", 5, 0, 0, 0)
            druck.pTextOut("(C)Rentetix DALTETEC Betriebstagebuch NG", druck.gPrinter.PaperX_zmm / 2 - 40, druck.gPrinter.PaperY_zmm - 80, KHPE.gTO.cTO_LEFT)

        End If

        ' Ends the print job, then shows the engine's preview form. Bringing it to the front is
        ' requested both before and after it is shown.
        druck.C_EndPrint()

        druck.C_FormSetForeground()


        druck.C_FormShow()
        druck.C_FormSetForeground()


        druck = Nothing


        ' Stops here so the template-driven path below does not run after the width-based one.
        Exit Sub

' Template-driven path, reached only when the last tblFD row has a numeric FDDruckSeite. That
' value becomes the page count, so the recordset must end with the highest page number.
neuD:

        If Not (rsFDAdo.EOF) Then
            rsFDAdo.MoveLast()

            spaltenZusatz = NUD_Spaltenbreite.Value
            If (spaltenZusatz <> 0) Then
                spaltenZusatz = spaltenZusatz / 20
            End If

            ' Under Option Strict Off the field value converts straight to Integer; the IsNumeric
            ' check before the jump is what makes this conversion succeed.
            seitenAnzahl = rsFDAdo.Fields("FDDruckSeite").Value
        End If


        druck2 = KHPE1

        rsKAAdo = dbOpenRsTBL(Cn, "tblKA", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'KläranlagenName' ")
        anlagenName = rsKAAdo.Fields("GdWerte").Value & ""
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'NBNr' ")
        nbNr = rsKAAdo.Fields("GdWerte").Value & ""
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'AbgabenNummer' ")
        abgabenNr = rsKAAdo.Fields("GdWerte").Value & ""
        rsKAAdo.Close()
        rsKAAdo = Nothing

        druckBreite = 0
        drucker2 = druck2.gPrinter
        druckBreite = (drucker2.PaperX_zmm - randLinks - randLinks) - 130

        spaltenMax = frmBericht.Grid1.Cols.Count - 1
        zeilenMax = frmBericht.Grid1.Rows.Count - 1

        rsFDAdo.MoveFirst()
        zaehler = 0
        seitenIndex = 0
        aktSeite = 1

        ' Counts consecutive template rows with the same FDDruckSeite into spaltenJeSeite. For
        ' example, pages 1, 1, 1, 2, 2 give [3, 2]. Rows must be grouped by page, because a value
        ' that reappears later starts a new entry. aktSeite starts at 1, so if the first row is
        ' not on page 1, entry 0 stays 0 and page 1 gets no data columns.
        Do While Not rsFDAdo.EOF

            druckSeite = rsFDAdo.Fields("FDDruckSeite").Value
            aktGruppenText = rsFDAdo.Fields("FDParameter").Value

            If (druckSeite = aktSeite) Then
                zaehler = zaehler + 1
                spaltenJeSeite(seitenIndex) = zaehler
            Else
                aktSeite = druckSeite
                seitenIndex = seitenIndex + 1
                zaehler = 1
                spaltenJeSeite(seitenIndex) = zaehler
            End If

            rsFDAdo.MoveNext()
        Loop

        aktGruppenText = ""
        breiteSumme = 0
        letzteSpalte = 0
        breitenFaktor = 2.7


        ' Same width factors as the width-based path, but the row heights here leave out
        ' zeilenZusatz, and landscape A4 uses 1.85 instead of 1.9. The row-height spinner and the
        ' font-size tweak therefore have no effect on this path.
        If (ausrichtung = "Hoch") Then
            If (seitenGroesse = "A3") Then
                breitenFaktor = 2.7 + spaltenZusatz
                hoehenFaktor = 3
                schriftGroesse = SG9
                schriftKlein = SG9 - 2
            Else
                breitenFaktor = 2.95 + spaltenZusatz
                hoehenFaktor = 2.6
                schriftGroesse = SG9
                schriftKlein = SG9 - 2
            End If
        Else
            If (seitenGroesse = "A3") Then
                breitenFaktor = 2.7 + spaltenZusatz
                hoehenFaktor = 2.5
                schriftGroesse = SG9
                schriftKlein = SG9 - 2
            Else
                breitenFaktor = 1.85 + spaltenZusatz
                hoehenFaktor = 1.85
                schriftGroesse = SG9 - 2
                schriftKlein = SG9 - 3
            End If
        End If

        ersteSpalteBreite = 0
        ersteSpalteBreite = frmBericht.Grid1.Cols(0).Width * breitenFaktor

        For seitenLauf = 0 To spaltenMax - 1
            spaltenBreite(seitenLauf) = frmBericht.Grid1.Cols(seitenLauf).Width * breitenFaktor
        Next seitenLauf

        seitenLauf = 0
        ersteSpalte = 0
        letzteSpalte = 0
        breiteSumme = 0

        ' Page 1 shows columns 1 to spaltenJeSeite(0).
        letzteSpalte = spaltenJeSeite(0)
        vorherWert2 = ""
        aktWert2 = ""
        hilfsWert = 0
        ' Same row-1 blanking as the width-based path, using its own copies of the compare values.
        For spalte = 0 To spaltenMax
            For zeile = 0 To zeilenMax
                If (zeile = 1) Then
                    aktWert2 = frmBericht.Grid1.Cells(spalte, zeile).Value
                    If (aktWert2 <> vorherWert2) Then
                        zellText(spalte, zeile) = aktWert2
                    Else
                        zellText(spalte, zeile) = ""
                    End If
                    vorherWert2 = aktWert2
                Else
                    zellText(spalte, zeile) = frmBericht.Grid1.Cells(spalte, zeile).Value
                End If
            Next zeile
        Next spalte

        druck2.C_FormShowInfo = False
        druck2.C_FormShowMail = False
        druck2.C_FormColor = System.Drawing.Color.LightGray
        druck2.C_FormColor1 = System.Drawing.Color.Gray
        druck2.C_FormZoom = 4

        ersteSpalte = 1
        seite = 1
        summeBreite = 0
        gruppenY = 0
        letzterGruppenText = ""

        gruppenNr = 1
        zweiterGruppenText = ""

        For seitenLauf = 0 To spaltenMax

            If (CBLogo.Checked = True) Then

                druck2.pPicture(PictureboxLOGO, CInt(druck2.gPrinter.PaperX_zmm - druck2.gPrinter.right_zmm - PictureboxLOGO.Width - 10), druck2.gPrinter.top_zmm + 10, PictureboxLOGO.Width, PictureboxLOGO.Height)

            End If

            ' Header lines sit lower on this path, at randOben + 60 and randOben + 160, with the
            ' table at randOben + 225. The German title here is always the fixed text.
            If (Sprache = "e") Then
                druck2.sSetFontEasy("Arial", 12, 1, 0, 0)
                druck2.pTextOut("--  Monthly report   " + kopfText + " " + monat + "  --", CInt(druck2.gPrinter.PaperX_zmm / 2), CInt(randOben + 60), KHPE.gTO.cTO_CENTER)
                druck2.sSetFontEasy("Arial", 10, 1, 0, 0)
                druck2.sSetFontEasy("Arial", 10, 1, 0, 0)
                druck2.pTextOut("Plant: " + anlagenName + "        No.: " + abgabenNr, CInt(druck2.gPrinter.PaperX_zmm / 2), CInt(randOben + 160), KHPE.gTO.cTO_CENTER)
            Else
                druck2.sSetFontEasy("Arial", 12, 1, 0, 0)
                druck2.pTextOut("--  Monatsbericht   " + kopfText + " " + monat + "  --", CInt(druck2.gPrinter.PaperX_zmm / 2), CInt(randOben + 60), KHPE.gTO.cTO_CENTER)
                druck2.sSetFontEasy("Arial", 10, 1, 0, 0)
                druck2.sSetFontEasy("Arial", 10, 1, 0, 0)
                druck2.pTextOut("Anlage: " + anlagenName + "        Nr: " + abgabenNr, CInt(druck2.gPrinter.PaperX_zmm / 2), CInt(randOben + 160), KHPE.gTO.cTO_CENTER)
            End If

            tabelle2 = New Tables.Table

            tabelle2.Width = druck2.gPrinter.PaperSize
            tabelle2.Height = druck2.gPrinter.PaperY_zmm
            tabelle2.X = randLinks
            tabelle2.Y = randOben + 225
            tabelle2.LinesColor(Color.Black)

            For zeile = 0 To zeilenMax

                reihe2 = New Tables.TableRow
                reihe2.Height = frmBericht.Grid1.Rows(zeile).Height * hoehenFaktor

                If (reihe2.Height > 160) Then
                    reihe2.Height = 160
                End If

                reihe2.Width = tabelle2.Width
                spalte = 0

                ' This path's label cell has no enlarged blue text in row 2 and no extra height
                ' for that row.
                zelle2 = New Tables.TableCell

                zelle2.Font.Size = schriftGroesse
                zelle2.VCenter = False
                zelle2.TextAligment = Tables.Table.gTableFormat.Center
                zelle2.Width = frmBericht.Grid1.Cols(spalte).Width * breitenFaktor

                If (spalte = 0) Then

                    If (zeile <> 0) Then
                        zelle2.Backcolor = Color.Gainsboro
                    End If

                    zelle2.TextAligment = Tables.Table.gTableFormat.Left
                    zelle2.VCenter = True
                    zelle2.LineWidthRight = 5

                    If (zeile >= 40) Then
                        If Not (schwarzWeiss) Then
                            zelle2.Backcolor = Color.PaleGoldenrod
                        Else
                            zelle2.Backcolor = Color.Gainsboro
                        End If
                    End If

                End If

                If (zeile = 1 Or zeile = 2 Or zeile = 3) Then
                    zelle2.Font.Bold = 0
                    zelle2.Backcolor = Color.Gainsboro
                    zelle2.TextAligment = Tables.Table.gTableFormat.Center
                End If

                If (frmBericht.HLineArr(zeile) = "H") Then
                    zelle2.LineWidthButtom = 8
                End If


                If (zeile = 3) Then
                    zelle2.LineWidthButtom = 5
                End If

                If (zeile = 34 Or zeile = 39) Then
                    zelle2.LineWidthButtom = 6
                    zelle2.LineColorButtom = Color.Black
                End If


                ' No trailing space is appended on this path, either to labels or to data cells.
                zelle2.Text = zellText(spalte, zeile)

                reihe2.Add(zelle2)

                ' All data cells here are centred, including the final grid column.
                For spalte = ersteSpalte To letzteSpalte

                    zelle2 = New Tables.TableCell

                    zelle2.TextAligment = Tables.Table.gTableFormat.Center
                    zelle2.Width = frmBericht.Grid1.Cols(spalte).Width * breitenFaktor

                    zelle2.VCenter = True
                    zelle2.Font.Size = schriftGroesse

                    If (frmBericht.BCFarbArr(spalte, zeile) = "BCGelb") Then
                        If Not (schwarzWeiss) Then
                            zelle2.Backcolor = Color.PaleGoldenrod

                        Else
                            zelle2.Backcolor = Color.Gainsboro
                        End If

                    Else
                        If (frmBericht.BCFarbArr(spalte, zeile) = "BCBlau1") Then
                            If Not (schwarzWeiss) Then
                                zelle2.Backcolor = Color.PowderBlue
                            Else
                                zelle2.Backcolor = Color.Gainsboro
                            End If

                            zelle2.VCenter = False
                        Else
                            If (frmBericht.BCFarbArr(spalte, zeile) = "BCBlau2") Then
                                zelle2.Backcolor = Color.WhiteSmoke
                                zelle2.VCenter = False
                            Else
                                zelle2.Backcolor = Color.White
                                zelle2.VCenter = True
                            End If
                        End If
                    End If

                    If (frmBericht.FCFarbArr(spalte, zeile) = "FCRed") Then
                        If Not (schwarzWeiss) Then
                            zelle2.Font.Color = Color.Red
                        Else
                            zelle2.Font.Color = Color.Black
                        End If

                        zelle2.Font.Bold = 255
                    Else
                        zelle2.Font.Color = Color.Black
                    End If

                    If (zeile = 0) Then
                        zelle2.TextAligment = Tables.Table.gTableFormat.Center
                        zelle2.Font.Size = schriftKlein
                        zelle2.Font.Bold = 0
                        reihe2.Height = 25
                        kopfZeileHoehe = reihe2.Height
                    End If


                    If (zeile = 1) Then
                        zelle2.Font.Bold = 0
                        zelle2.Backcolor = Color.Gainsboro
                        zelle2.TextAligment = Tables.Table.gTableFormat.Left

                        aktGruppenText = zellText(spalte, zeile)
                        summeBreite = summeBreite + zelle2.Width

                        If (gruppenNr = 1) Then
                            gruppenSeite = seite
                            ersteGruppeBreite = zelle2.Width
                        End If

                        If (gruppenNr = 2) Then
                            zweiterGruppenText = aktGruppenText
                        End If


                        If (aktGruppenText = "") Then
                            gruppenMarke(gruppenNr) = 0
                        Else
                            gruppenMarke(gruppenNr) = 1
                            gruppenPos(gruppenNr) = summeBreite
                            gruppenText(gruppenNr) = aktGruppenText
                        End If

                        gruppenNr = gruppenNr + 1

                        If (aktGruppenText = "") Then
                            zelle2.LineWidthLeft = 0
                            zelle2.LineWidthRight = 0
                        Else
                            gruppenY = reihe2.Height
                            aktGruppenText = ""
                        End If

                    End If

                    If (zeile = 2) Then
                        zelle2.TextAligment = Tables.Table.gTableFormat.Center
                        zelle2.Font.Bold = 0
                    End If

                    If (zeile = 3) Then
                        zelle2.Font.Bold = 0
                        zelle2.Backcolor = Color.Gainsboro
                        zelle2.TextAligment = Tables.Table.gTableFormat.Center
                    End If

                    If (zeile = 3 Or zeile = 0) Then
                        zelle2.LineWidthButtom = 5
                    End If

                    If (zeile = 34 Or zeile = 39) Then
                        zelle2.LineWidthButtom = 8
                        zelle2.LineColorButtom = Color.Black
                    End If

                    If (frmBericht.HLineArr(zeile) = "H") Then
                        zelle2.LineWidthButtom = 8
                    End If

                    If (frmBericht.VLineArr(spalte) = "VLinks2") Then
                        If (zeile > 1) Then
                            zelle2.LineWidthLeft = 6
                        End If
                    Else
                        If (frmBericht.VLineArr(spalte) = "VLinks1") Then
                            If (zeile > 1) Then
                                zelle2.LineWidthLeft = 4
                            End If
                        End If
                    End If

                    If (zeile = 1) Then
                        zelle2.Text = ""
                    Else
                        zelle2.Text = zellText(spalte, zeile)

                    End If


                    reihe2.Add(zelle2)

                Next spalte

                tabelle2.Add(reihe2)

            Next zeile

            ' Here seitenAnzahl is the template's last page number, not a width-based count.
            druck2.pTableDraw(tabelle2)
            druck2.sSetFontEasy("Arial", 7, 0, 0, 0)

            If (Sprache = "e") Then
                druck2.pTextOut("(Filename: " & frmBericht.ListBoxMonat.SelectedItem & ")   Page: " & seite & " of " & seitenAnzahl, CInt(druck2.gPrinter.PaperX_zmm - 200), CInt(druck2.gPrinter.PaperY_zmm - 80), KHPE.gTO.cTO_right)
            Else
                druck2.pTextOut("(Dateiname: " & frmBericht.ListBoxMonat.SelectedItem & ")   Seite: " & seite & " von " & seitenAnzahl, CInt(druck2.gPrinter.PaperX_zmm - 200), CInt(druck2.gPrinter.PaperY_zmm - 80), KHPE.gTO.cTO_right)
            End If

            ' Title placement repeats the width-based path exactly, including the use of the
            ' unreset gruppenIndex as each cell's grid column.
            gruppenY = kopfZeileHoehe + tabelle2.Y + 3
            druck2.sSetFontEasy("Arial", schriftGroesse, 0, 0, 0)

            aktGruppenText = ""

            For gruppe = 1 To gruppenNr - 1

                gruppenSeite = seite

                gruppenFlag = gruppenMarke(gruppe)

                If (gruppenFlag = 1) Then

                    xPos = 0
                    versatz = 0

                    If (gruppe > 1) Then
                        versatz = spaltenBreite(gruppenIndex + 1)
                    Else
                        versatz = gruppenPos(gruppe)
                    End If

                    If (gruppe = gruppenNr - 1 And seite = seitenAnzahl) Then
                        letzteSpalteBreite = frmBericht.Grid1.Cols(frmBericht.Grid1.Cols.Count - 1).Width * breitenFaktor
                        xPos = gruppenPos(gruppe) + ersteSpalteBreite + randLinks - letzteSpalteBreite

                    Else
                        xPos = gruppenPos(gruppe) + ersteSpalteBreite + randLinks - versatz

                    End If

                    aktGruppenText = gruppenText(gruppe) & ""
                    druck2.pTextOut(aktGruppenText, CInt(xPos + 5), CInt(gruppenY + 3), KHPE.gTO.cTO_LEFT)
                    letzterGruppenText = aktGruppenText

                Else
                    If (gruppe = 1) Then

                        textBreite = druck2.gstr_Len_ZMM(letzterGruppenText)

                        If (textBreite > ersteGruppeBreite And zweiterGruppenText <> "") Then

                            kuerzFaktor = (ersteGruppeBreite / textBreite)
                            kuerzLaenge = CInt(Len(letzterGruppenText) * kuerzFaktor)

                            If (kuerzLaenge > 5) Then
                                kuerzLaenge = kuerzLaenge - 3
                            End If

                            letzterGruppenText = Microsoft.VisualBasic.Left(letzterGruppenText, kuerzLaenge) + "..."

                            druck2.pTextOut(letzterGruppenText, CInt(ersteSpalteBreite + randLinks + 5), CInt(gruppenY + 3), KHPE.gTO.cTO_LEFT)

                        Else
                            druck2.pTextOut(letzterGruppenText, CInt(ersteSpalteBreite + randLinks + 5), CInt(gruppenY + 3), KHPE.gTO.cTO_LEFT)

                        End If
                    End If
                End If

                gruppenIndex = gruppenIndex + 1
            Next gruppe

            druck2.C_EndPage()
            tabelle2.Dispose()

            ' The next page takes its column count from spaltenJeSeite(seite - 1) after seite has
            ' advanced, which is the count recorded for that page. Example with [3, 2]: page 1
            ' prints columns 1 to 3, and page 2 starts at 4 and ends at 4 + 2 - 1 = 5, clamped to
            ' spaltenMax.
            If (letzteSpalte < spaltenMax) Then

                druck2.C_NewPage()
                summeBreite = 0
                versatz = 0
                gruppenNr = 1
                ersteGruppeBreite = 0
                kuerzFaktor = 0
                zweiterGruppenText = ""

                Array.Clear(gruppenPos, 0, gruppenPos.Length)
                Array.Clear(gruppenText, 0, gruppenText.Length)
                Array.Clear(gruppenMarke, 0, gruppenMarke.Length)
                seite = seite + 1
                ersteSpalte = letzteSpalte + 1

                letzteSpalte = spaltenJeSeite(seite - 1)
                letzteSpalte = ersteSpalte + letzteSpalte - 1
                If (letzteSpalte > spaltenMax) Then
                    letzteSpalte = spaltenMax
                End If
            Else
                Exit For
            End If
        Next seitenLauf

        ' The German signature lines on this path put the date at the start. They spell out
        ' "Dienstvorgesetzter" everywhere except on portrait A4.
        If (Sprache = "e") Then
            druck2.sSetFontEasy("Arial", 7, 0, 0, 0)

            If (seitenGroesse = "A3") Then
                druck2.pTextOut("Date: " & Format(Date.Now(), "dd.MM.yyyy") & "   Signature, Manager_______________________________Supervisor_______________________________Creator_______________________________", randLinks, druck2.gPrinter.PaperY_zmm - 120, KHPE.gTO.cTO_LEFT)
            Else
                druck2.pTextOut("Date: " & Format(Date.Now(), "dd.MM.yyyy") & "   Signature, Manager________________Supervisor________________Creator________________", randLinks, druck2.gPrinter.PaperY_zmm - 120, KHPE.gTO.cTO_LEFT)

            End If
            druck2.sSetFontEasy("Arial", 5, 0, 0, 0)
            druck2.pTextOut("(C)Rentetix DALTETEC Operating Log NG", randLinks, druck2.gPrinter.PaperY_zmm - 90, KHPE.gTO.cTO_LEFT)

        Else

            druck2.sSetFontEasy("Arial", 7, 0, 0, 0)

            If (seitenGroesse = "A3") Then

                If (ausrichtung = "Quer") Then
                    druck2.pTextOut("Datum: " & Format(Date.Now(), "dd.MM.yyyy") & "   Unterschrift Betriebsleiter_____________________________________________Dienstvorgesetzter_____________________________________________Gew.schutzbeauf._____________________________________________Ersteller_____________________________________________", randLinks, druck2.gPrinter.PaperY_zmm - 120, KHPE.gTO.cTO_LEFT)
                Else
                    druck2.pTextOut("Datum: " & Format(Date.Now(), "dd.MM.yyyy") & "   Unterschrift Betriebsleiter_______________________________Dienstvorgesetzter_______________________________Gew.schutzbeauf._______________________________Ersteller_______________________________", randLinks, druck2.gPrinter.PaperY_zmm - 120, KHPE.gTO.cTO_LEFT)
                End If

            Else
                If (ausrichtung = "Quer") Then
                    druck2.pTextOut("Datum: " & Format(Date.Now(), "dd.MM.yyyy") & "   Unterschrift Betriebsleiter_____________________________________________Dienstvorgesetzter_____________________________________________Gew.schutzbeauf._____________________________________________Ersteller_____________________________________________", randLinks, druck2.gPrinter.PaperY_zmm - 120, KHPE.gTO.cTO_LEFT)
                Else
                    druck2.pTextOut("Datum: " & Format(Date.Now(), "dd.MM.yyyy") & "   Unterschrift Betriebsleiter________________________Dienstvorg.________________________Gew.schutzbeauf.________________________Ersteller________________________", randLinks, druck2.gPrinter.PaperY_zmm - 120, KHPE.gTO.cTO_LEFT)
                End If
            End If

        End If

        ' Ends the print job and shows the preview form in the same order as the width-based path.
        druck2.C_EndPrint()

        druck2.C_FormSetForeground()

        druck2.C_FormShow()
        druck2.C_FormSetForeground()

        druck2 = Nothing

    End Sub

End Class
