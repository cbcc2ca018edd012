' Prints the grid GridJB of frmBericht as a paged table through the KHPE object in KHPE1. It then
' adds either a signature line (report kind JB12) or a summary page built from Grid3, Grid4,
' Grid5, Grid6 and the remarks text. Paper, orientation, offsets and the column and row scales
' come from this form's controls, the plant name and numbers from tblKA, and the template record
' from tblFD. The grid is split into vertical blocks of PF + 1 rows, and each block into
' horizontal slices of columns that fit the width budget SCP, one page per slice, with row-title
' column 0 repeated on every slice. Each page gets a title, an optional logo and a footer, and the
' run ends with C_EndPage, C_EndPrint and C_FormShow in that order.
Option Strict Off
Option Explicit On

Imports Dorsatix.KHPE50
Imports Dorsatix.KHPE50.Tables
Imports Dorsatix.KHPE50.Tables.Table
Imports Dorsatix.KHPE50.KHPE


Partial Public Class frmPE
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes all its input from open forms (frmBericht, frmMain), this form's controls and module
    ''' members such as Sprache, SG9, Cn and KHPE1. frmBericht must already hold the filled GridJB,
    ''' the grids of the summary page and the selections read below.
    ''' </summary>
    Public Sub JB12_Drucken()

        'Ausgabe FD12 verdichtet

        ' Für A3 oder A4 Größendefinition
        Dim P1 As Integer
        Dim Z As Integer
        Dim SCP As Double
        Dim PSeiten As Integer
        Dim i As Integer
        Dim SWidth As Double
        ' Printed width of each grid column, indexed like the GridJB columns. It is filled once
        ' below and reused for every page slice and for the slice-width sums.
        Dim SCPA(600) As Double
        ' Snapshot of the GridJB cell values, indexed like the grid's Cells(column, row). The
        ' bounds take at most 601 columns and 601 rows.
        Dim SGB(600, 600) As String ' (Spalte, Zeile)
        Dim MonatAbgabe, MonatAnalyse As Integer

        Dim TG As Integer, Z1 As Integer
        Dim SuTotal As Double
        Dim Summ As Integer
        Dim PF As Integer
        Dim Seitenplatz As Integer
        Dim ZP As Double
        Dim GZaehler As Integer

        Dim GAfDr As Integer, GZfDr As Integer

        Dim Druck As Integer

        Dim PagesNr As Integer
        Dim BP As String
        Dim Spalte As Double

        Dim SB As Double

        Dim Vergleich As String

        Dim TopStart As Integer

        Dim SGmin, SGmax As Integer

        Dim InseratEing As Boolean

        Dim NBNr, AbgabeNummer As String
        Dim Mengen(80) As Double

        Dim v0, v1, v2 As Double

        Dim strStartNr As String

        ' Appended to every printed cell text, so each grid value is printed followed by one
        ' space.
        strStartNr = " "

        Dim PE As KHPE

        Dim AnalyseName As String
        Dim FD200 As String
        Dim Sseite As String

        Dim Papier, Ausrichtung As String
        Dim VerdeckteSpalten As Integer
        Dim Startspalte As Boolean
        Dim StartSpalteNr As Integer
        Dim SWscale As Double
        Dim LWrran, DBSAbschluss As Boolean
        Dim BMenge, ZH As Double
        Dim Jg, vSGB As String
        Dim SP, SZ As Integer
        Dim jJ As Integer
        Dim gfttcol As Integer
        Dim G0Group As Integer
        Dim G1Count, G2Count As Double
        Dim WLgfk, WAmgfk As Double
        Dim uTD0 As String
        Dim cST0(600) As Double
        Dim uDWW(600) As String
        Dim GAC0(600) As Integer

        Dim MyTable As Table
        Dim MyRow As TableRow
        Dim MyCell As TableCell

        Dim TabVergleich, TabAQS, TabO2, TabAbbau As Table
        Dim RowVergleich, RowAQS, RowO2, RowAbbau As TableRow
        Dim CellVergleich, CellAQS, CellO2, CellAbbau As TableCell
        Dim TextRect As KHPE.RECT
        Dim XPos, YPos, YPos2, YPos3 As Integer
        Dim ZeileV, SpalteV, ZeileA, SpalteA As Integer
        Dim ZeileO, SpalteO, ZeileB, SpalteB As Integer

        MonatAbgabe = 0
        MonatAnalyse = 0
        VerdeckteSpalten = 0
        InseratEing = False

        ' Alternation flag for the row 2 colouring of column groups: 1 means the next group start
        ' is coloured, 2 means the cells of the current group are coloured. It is never reset
        ' inside the loops, so the alternation carries on across slices and blocks.
        gfttcol = 1

        BP = ""
        FD200 = ""
        Papier = ""
        Ausrichtung = ""


        Dim vorDWW, DWW, VergDWW As String
        ' Set per column to 1 when the column's row 1 value differs from the previous column's,
        ' and to 0 when it repeats. It marks the first column of each group for the left border
        ' and the row 2 colouring.
        Dim GridJBA(600) As Integer

        'Definition für Papiergrößen

        If ComboSeitengröße.Text = "" Then Papier = "A4"
        If ComboAusrichtung.Text = "" Then Ausrichtung = "Quer"

        ' Normalises the combo text to A3, A4 or Druckervorgabe. Before this test Papier is either
        ' empty or A4, so only the text "Tabloid" yields A3. "Letter", an empty combo and any
        ' unknown text yield A4, and both printer-default spellings yield Druckervorgabe, which
        ' later suppresses page footers and keeps the summary on the current page.
        If ComboSeitengröße.Text = "Tabloid" Or Papier = "A3" Or Papier = "DIN A3" Then
            Papier = "A3"
        ElseIf ComboSeitengröße.Text = "Letter" Or Papier = "A4" Or Papier = "DIN A4" Then
            Papier = "A4"
        ElseIf ComboSeitengröße.Text = "Printer default" Or ComboSeitengröße.Text = "Druckervorgabe" Then
            Papier = "Druckervorgabe"
        Else
            Papier = "A4"
        End If

        ' English and German captions map to Hoch or Quer; any other text, an empty combo
        ' included, gives Quer.
        If ComboAusrichtung.Text = "Portrait" Or ComboAusrichtung.Text = "Hoch" Then
            Ausrichtung = "Hoch"
        ElseIf ComboAusrichtung.Text = "Landscape" Or ComboAusrichtung.Text = "Quer" Then
            Ausrichtung = "Quer"
        Else
            Ausrichtung = "Quer"
        End If


        ' Loads the tblFD template record of the report kind chosen in frmBericht (T, M or J) by
        ' its template name. Single quotes in the name are doubled so it stays one SQL string
        ' literal. If BtnFlag matches none of the three, rsFDAdo keeps whatever it held before.
        If frmBericht.BtnFlag = "Tag" Then
            rsFDAdo = dbOpenRs(Cn, "SELECT * FROM tblFD WHERE FDBericht = 'T' and FDVorlagenname like '" & Replace(CStr(frmBericht.ListBoxTag.SelectedItem), "'", "''") & "' ", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        ElseIf frmBericht.BtnFlag = "Monat" Then
            rsFDAdo = dbOpenRs(Cn, "SELECT * FROM tblFD WHERE FDBericht = 'M' and FDVorlagenname like '" & Replace(CStr(frmBericht.ListBoxMonat.SelectedItem), "'", "''") & "' ", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        ElseIf frmBericht.BtnFlag = "Jahr" Then
            rsFDAdo = dbOpenRs(Cn, "SELECT * FROM tblFD WHERE FDBericht = 'J' and FDVorlagenname like '" & Replace(CStr(frmBericht.ListBoxJahr.SelectedItem), "'", "''") & "' ", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        End If

        'GAC Startwert
        GZaehler = 0
        GZfDr = 0
        GAfDr = 0
        Vergleich = frmBericht.udMonat.Value.ToString
        LWrran = False

        ' The left offset v1 and the top offset v2 are the values of TextBox2 and TextBox1 times
        ' ten, so 5 and 10 give v1 = 50 and v2 = 100. CInt throws on text that is not numeric.
        v1 = CInt(TextBox2.Text) * 10
        v2 = CInt(TextBox1.Text) * 10

        ' When this box is checked, the highlight colours below are neutralised: pale-goldenrod
        ' cells print Gainsboro, powder-blue group cells print WhiteSmoke, and the rule above rows
        ' 20 and 21 prints black instead of red.
        DBSAbschluss = (CheckBox1.CheckState <> 0)

        ' The column-width setting is scaled by 1/20 and later added to SWscale. A value of 10
        ' gives SB = 0.5, so an A4 slice uses 2.3 + 0.5 = 2.8 times the screen column width.
        SB = Convert.ToDouble(NUD_Spaltenbreite.Value)

        If SB <> 0 Then
            SB /= 20
        End If

        ZH = Convert.ToDouble(NUD_Zeilenhoehe.Value)

        ' The row-height setting is shifted by the font size in frmMain.SchriftGr before the same
        ' 1/20 scaling. For example, setting 10 at font 10 gives 10 - 2.5 = 7.5, then 0.375, which
        ' is added to BMenge. Font sizes other than 8 to 11 leave the setting unshifted.
        If frmMain.SchriftGr = 8 Then
            ZH = ZH + 2
        ElseIf frmMain.SchriftGr = 9 Then
            ZH = ZH - 0.5
        ElseIf frmMain.SchriftGr = 10 Then
            ZH = ZH - 2.5
        ElseIf frmMain.SchriftGr = 11 Then
            ZH = ZH - 5
        End If

        If ZH <> 0 Then ZH /= 20


        ' With a template found, the cursor moves to the last record and the two template fields
        ' are read from it. Appending "" turns a DBNull field into an empty string. The PSeiten
        ' set here is overwritten below with the grid's last column index.
        If Not rsFDAdo.EOF Then
            rsFDAdo.MoveLast()
            PSeiten = rsFDAdo.RecordCount
            Sseite = rsFDAdo.Fields("FDDruckSeite").Value & ""
            FD200 = rsFDAdo.Fields("FDD200").Value & ""
        End If


        PE = KHPE1

        ' Reads three values from the key/value table tblKA. Each lookup first returns to the
        ' first record because Find searches forward from the current row, so a key before the
        ' current row would otherwise be missed. When a key is absent, Find leaves the recordset
        ' at EOF, and reading Fields there raises an error.
        rsKAAdo = dbOpenRsTBL(Cn, "tblKA", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'KläranlagenName' ")
        AnalyseName = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'NBNr' ")
        NBNr = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'AbgabenNummer' ")
        AbgabeNummer = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.Close()
        rsKAAdo = Nothing

        'A4 Größe
        SCP = 0

        'A4 bei Hoch Einstellung Jahresbericht
        SCP = PE.gPrinter.PaperX_zmm - v1 - v1 - 130


        'Berechnung der Spaltenbreiten für A4 und A3 entsprechend Papierbreite

        SWidth = PE.gPrinter.PaperY_zmm - 200


        ' SCP, set just above, is the width budget of one page slice: the paper X size less twice
        ' the left offset v1 and less 130. SWidth, the paper Y size less 200, is the height budget
        ' for rows. From here on, PSeiten is the last GridJB column index and Z is the last row
        ' index.
        PSeiten = frmBericht.GridJB.Cols.Count - 1
        Z = frmBericht.GridJB.Rows.Count - 1


        TG = 0
        SuTotal = 0
        P1 = 0
        SWscale = 2.7

        Startspalte = False

        ' Chooses, per paper and orientation, the width scale SWscale, the row-height factor
        ' BMenge, the data font SGmax and the title-row font SGmin (both offsets from SG9), and
        ' PF, the number of rows after the first in one vertical block. Only A4 or printer-default
        ' paper in portrait divides the height budget by 50; all other cases divide by 60.
        If Ausrichtung = "Hoch" Then 'Portrait
            If Papier = "A3" Then

                'Festlegen der Spalten zu Zeilen Umbrüchen
                SWscale = 2.8 + SB

                BMenge = 2.5 + ZH

                SGmax = SG9
                SGmin = SG9 - 2

                ' PF is the height budget less the top offset, divided by the row pitch and
                ' converted to Integer with banker's rounding. SWidth 1900 and v2 100 give 1800 /
                ' 60 = 30, so a block holds rows 0 to 30.
                PF = (((SWidth - v2) / 60))

            Else

                SWscale = 2.3 + SB

                BMenge = 2 + ZH

                SGmax = SG9 - 2
                SGmin = SG9 - 3

                PF = (((SWidth - v2) / 50))

            End If
        Else
            If Papier = "A3" Then

                'Festlegen der Spalten zu Zeilen Umbrüchen

                SWscale = 2.4 + SB

                BMenge = 2.1 + ZH

                SGmax = SG9 - 2
                SGmin = SG9 - 3


                PF = (((SWidth - v2) / 60))


            Else

                SWscale = 2.3 + SB

                BMenge = 2 + ZH


                SGmax = SG9 - 2
                SGmin = SG9 - 3

                PF = (((SWidth - v2) / 60))

            End If
        End If


        ' A block never covers more rows than the grid has. With 20 rows (last index 19), a PF of
        ' 30 is cut to 19, and one block holds the whole grid.
        If PF > ((frmBericht.GridJB.Rows.Count) - 1) Then
            PF = (frmBericht.GridJB.Rows.Count) - 1
        End If

        ' Rounds the number of vertical blocks up, because CInt rounds half to even. Each block
        ' holds PF + 1 of the Z + 1 rows. Example: Z = 70 and PF = 30 give 71 / 31 = 2.29, CInt
        ' makes 2, raised to 3; Z = 61 gives 62 / 31 = 2 exactly, so 2 blocks.
        Seitenplatz = CInt((Z + 1) / (PF + 1))

        If (Z + 1) / (PF + 1) > Seitenplatz Then
            Seitenplatz += 1
        End If

        ' Keeps at least one vertical block so the page loop runs at least once.
        If Seitenplatz = 0 Then
            Seitenplatz = 1
        End If


        ZP = 0

        'Festlegung Umbruch Gruppe1-3 Gruppe4-5
        DWW = ""
        ' First pass over all columns. It fixes each printed width and marks where the row 1 value
        ' changes, which the cell loops later use for group borders and colours.
        For i = 0 To PSeiten

            ' Column 0 holds the row titles and is printed on every slice, so it gets 20 extra and
            ' its own cap: 320, or 400 with Startspalte set, which is False here. Its width is
            ' kept in ZP for the slice sums. For example, a grid width of 100 at scale 2.8 gives
            ' 280 + 20 = 300.
            If i = 0 Then
                Spalte = (frmBericht.GridJB.Cols.Item(i).Width * SWscale + 20)

                If Startspalte = True Then
                    If Spalte > 400 Then Spalte = 400
                Else
                    If Spalte > 320 Then Spalte = 320
                End If

                ZP = Spalte
            Else
                ' Data columns are scaled without the extra and capped at 300.
                Spalte = frmBericht.GridJB.Cols.Item(i).Width * SWscale
                If Spalte > 300 Then Spalte = 300
            End If

            SCPA(i) = Spalte

            ' Compares row 1 of this column with that of the previous column. Column 0 is compared
            ' with the empty start value, so it counts as a group start unless its row 1 cell is
            ' empty.
            vorDWW = frmBericht.GridJB.Cells(i, 1).Value

            If vorDWW = DWW Then
                DWW = vorDWW
                GridJBA(i) = 0
            Else
                GridJBA(i) = 1
                DWW = vorDWW
            End If

        Next i

        vorDWW = ""
        DWW = ""

        TG = 1
        i = 0
        P1 = 0
        StartSpalteNr = 0
        SuTotal = 0

        ' Counts the horizontal slices TG for the page total. Each slice starts with the column 0
        ' width ZP; when the running sum passes SCP before the last column, one more slice is
        ' counted and the sum is cleared, so the next column starts again from ZP. Example: with
        ' SCP 2000, ZP 320 and data columns of 300, the sum after column 6 is 2120, so TG becomes
        ' 2.
        For i = 1 To PSeiten
            If SuTotal = 0 Then
                SuTotal = ZP
            End If

            SuTotal += SCPA(i)
            If SuTotal > SCP And i < PSeiten Then
                TG += 1
                SuTotal = 0
            End If

        Next i

        If LWrran = True Then TG = 1

        ' Z1 is the total in "page x of Z1": horizontal blocks times vertical blocks, plus one for
        ' the summary page on every report other than JB12. Example: TG 2 and Seitenplatz 3 give
        ' 6, or 7 with the summary page.
        Z1 = TG * Seitenplatz

        If frmMain.DSF <> "JB12" Then
            Z1 += 1
        End If

        'Begin drucken

        PE.C_FormShowInfo = False
        PE.C_FormShowMail = False
        PE.C_FormColor = Color.LightGray
        PE.C_FormColor1 = Color.Gray

        PE.C_FormZoom = 4

        ' The first block covers rows GZfDr = 0 to GAfDr = PF. PagesNr counts pages as they are
        ' started.
        GAfDr = PF
        PagesNr = 1

        vorDWW = ""
        DWW = ""
        VergDWW = ""


        'Begin Seitenblock
        For jJ = 1 To Seitenplatz
            ' Each later block starts on a new page with the row after the previous block and
            ' spans PF + 1 rows, cut at the last row Z. For example, Z 70 and PF 30 give blocks
            ' 0-30, 31-61 and 62-70.
            If jJ > 1 Then
                PE.C_NewPage()
                PagesNr = PagesNr + 1
                GZfDr = GAfDr + 1
                GAfDr = GZfDr + PF
                If GAfDr > Z Then GAfDr = Z
            End If


            'Varibeln reseten
            i = 0
            ' For each block, the slice state starts over from the first data column.
            StartSpalteNr = 0
            P1 = 0
            SuTotal = 0

            'neue Werte einsetzen
            For Summ = 0 To PSeiten
                ' P1 counts the leading columns, column 0 included, whose running width stays
                ' within SCP, and then serves as the last data column of the first slice. Example:
                ' with SCP 2000, column 0 at 320 and columns of 300, the sums 320 to 1820 fit and
                ' 2120 does not, so P1 = 6 and columns 1 to 6 are printed beside column 0.
                SuTotal = SuTotal + SCPA(Summ)
                If SuTotal <= SCP Then P1 = P1 + 1
            Next Summ

            Jg = ""
            vSGB = ""

            TopStart = 0

            ' Copies the whole grid into SGB for every block, so the cell texts are read from the
            ' grid as it stands at that moment.
            For SP = 0 To PSeiten
                For SZ = 0 To Z
                    SGB(SP, SZ) = frmBericht.GridJB.Cells(SP, SZ).Value
                Next
            Next


            'Bedienung Startspalte für die Ausgabe
            StartSpalteNr = 1
            G1Count = 0
            v0 = 0
            ' DWW holds the row 1 text of the previous printed column for the month check below
            ' and is cleared at the start of each block.
            DWW = ""
            G0Group = 1
            uTD0 = ""

            ' Horizontal slice loop. The counter i only bounds the passes; each pass draws the
            ' slice from StartSpalteNr to P1, and the loop ends early once i is set to PSeiten
            ' after the last column.
            For i = 0 To PSeiten

                ' When the check box is set, the logo is drawn at the top right, ten units inside
                ' the right margin, on every slice page.
                If CBLogo.Checked Then Call PE.pPicture(PictureboxLOGO, PE.gPrinter.PaperX_zmm - PE.gPrinter.right_zmm - PictureboxLOGO.Width - 10, PE.gPrinter.top_zmm + 10, PictureboxLOGO.Width, PictureboxLOGO.Height)

                ' Title lines. Sprache "e" gives English texts; otherwise German texts take their
                ' main title from the selected template name, the FDD200 template field or a fixed
                ' text, in that order of preference. JB12 and JB12KA titles are left-aligned at
                ' v1, and the two _ZF kinds are centred on the paper. Any other DSF value prints
                ' no title.
                If Sprache = "e" Then

                    If frmMain.DSF = "JB12" Then

                        PE.sSetFontEasy("Arial", 12, 1, 0, 0)
                        PE.pTextOut("Annual Report   " & frmBericht.udJahr.Value.ToString & "  ", v1, v2 + 60, gTO.cTO_LEFT)
                        PE.sSetFontEasy("Arial", 10, 1, 0, 0)
                        PE.pTextOut("Plant: " & AnalyseName & "        No.: " & AbgabeNummer, v1, v2 + 60 + 80, gTO.cTO_LEFT)

                    ElseIf frmMain.DSF = "JB12KA" Then

                        PE.sSetFontEasy("Arial", 12, 1, 0, 0)
                        PE.pTextOut("Annual Report   " & frmBericht.udJahr.Value.ToString & "  ", v1, v2 + 60, gTO.cTO_LEFT)
                        PE.sSetFontEasy("Arial", 10, 1, 0, 0)
                        PE.pTextOut("Plant: " & AnalyseName & "        No.: " & AbgabeNummer, v1, v2 + 60 + 80, gTO.cTO_LEFT)

                    ElseIf frmMain.DSF = "Monatsbericht_ZF" Then

                        PE.sSetFontEasy("Arial", 12, 1, 0, 0)
                        PE.pTextOut("--  Monthly Report, evaluation (" & frmBericht.ListBoxMonat.SelectedItem & ")          " & BP & "  --", PE.gPrinter.PaperX_zmm / 2, v2 + 60, gTO.cTO_CENTER)
                        PE.sSetFontEasy("Arial", 10, 1, 0, 0)
                        PE.pTextOut("Plant: " & AnalyseName & "        No.: " & AbgabeNummer, PE.gPrinter.PaperX_zmm / 2, v2 + 160, gTO.cTO_CENTER)

                    ElseIf frmMain.DSF = "Jahresbericht_ZF" Then

                        PE.sSetFontEasy("Arial", 12, 1, 0, 0)
                        PE.pTextOut("--  Annual Report, evaluation (" & frmBericht.ListBoxJahr.SelectedItem & ")          " & BP & "  --", PE.gPrinter.PaperX_zmm / 2, v2 + 60, gTO.cTO_CENTER)
                        PE.sSetFontEasy("Arial", 10, 1, 0, 0)
                        PE.pTextOut("Anlage: " & AnalyseName & "        Nr: " & AbgabeNummer, PE.gPrinter.PaperX_zmm / 2, v2 + 160, gTO.cTO_CENTER)

                    End If

                Else

                    ' With this box checked, the JB12 kinds put the selected year-list name in
                    ' front of the year; the _ZF kinds print the same fixed texts as when no
                    ' FDD200 text is set.
                    If cbNameAusBericht.Checked Then

                        If frmMain.DSF = "JB12" Then

                            PE.sSetFontEasy("Arial", 12, 1, 0, 0)
                            PE.pTextOut(frmBericht.ListBoxJahr.SelectedItem & "   " & frmBericht.udJahr.Value.ToString & "  ", v1, v2 + 60, gTO.cTO_LEFT)
                            PE.sSetFontEasy("Arial", 10, 1, 0, 0)
                            PE.pTextOut("Anlage: " & AnalyseName & "        Nr: " & AbgabeNummer, v1, v2 + 60 + 80, gTO.cTO_LEFT)

                        ElseIf frmMain.DSF = "JB12KA" Then

                            PE.sSetFontEasy("Arial", 12, 1, 0, 0)
                            PE.pTextOut(frmBericht.ListBoxJahr.SelectedItem & "   " & frmBericht.udJahr.Value.ToString & "  ", v1, v2 + 60, gTO.cTO_LEFT)
                            PE.sSetFontEasy("Arial", 10, 1, 0, 0)
                            PE.pTextOut("Anlage: " & AnalyseName & "        Nr: " & AbgabeNummer, v1, v2 + 60 + 80, gTO.cTO_LEFT)

                        ElseIf frmMain.DSF = "Monatsbericht_ZF" Then

                            PE.sSetFontEasy("Arial", 12, 1, 0, 0)
                            PE.pTextOut("--  Monatsbericht, Auswertung (" & frmBericht.ListBoxMonat.SelectedItem & ")          " & BP & "  --", PE.gPrinter.PaperX_zmm / 2, v2 + 60, gTO.cTO_CENTER)
                            PE.sSetFontEasy("Arial", 10, 1, 0, 0)
                            PE.pTextOut("Anlage: " & AnalyseName & "        Nr: " & AbgabeNummer, PE.gPrinter.PaperX_zmm / 2, v2 + 160, gTO.cTO_CENTER)

                        ElseIf frmMain.DSF = "Jahresbericht_ZF" Then

                            PE.sSetFontEasy("Arial", 12, 1, 0, 0)
                            PE.pTextOut("--  Jahresbericht, Auswertung (" & frmBericht.ListBoxJahr.SelectedItem & ")          " & BP & "  --", PE.gPrinter.PaperX_zmm / 2, v2 + 60, gTO.cTO_CENTER)
                            PE.sSetFontEasy("Arial", 10, 1, 0, 0)
                            PE.pTextOut("Anlage: " & AnalyseName & "        Nr: " & AbgabeNummer, PE.gPrinter.PaperX_zmm / 2, v2 + 160, gTO.cTO_CENTER)
                        End If

                    Else

                        ' A non-empty FDD200 field from the template record leads the title.
                        If FD200 <> "" Then

                            If frmMain.DSF = "JB12" Then

                                PE.sSetFontEasy("Arial", 12, 1, 0, 0)
                                PE.pTextOut(FD200 & "  -  Jahresbericht " & frmBericht.udJahr.Value.ToString & "  ", v1, v2 + 60, gTO.cTO_LEFT)
                                PE.sSetFontEasy("Arial", 10, 1, 0, 0)
                                PE.pTextOut("Anlage: " & AnalyseName & "        Nr: " & AbgabeNummer, v1, v2 + 60 + 80, gTO.cTO_LEFT)

                            ElseIf frmMain.DSF = "JB12KA" Then

                                PE.sSetFontEasy("Arial", 12, 1, 0, 0)
                                PE.pTextOut(FD200 & "  -  Jahresbericht " & frmBericht.udJahr.Value.ToString & "  ", v1, v2 + 60, gTO.cTO_LEFT)
                                PE.sSetFontEasy("Arial", 10, 1, 0, 0)
                                PE.pTextOut("Anlage: " & AnalyseName & "        Nr: " & AbgabeNummer, v1, v2 + 60 + 80, gTO.cTO_LEFT)

                            ElseIf frmMain.DSF = "Monatsbericht_ZF" Then

                                PE.sSetFontEasy("Arial", 12, 1, 0, 0)
                                PE.pTextOut(FD200 & "  -  Monatsbericht (" & frmBericht.ListBoxMonat.SelectedItem & ")   " & BP, PE.gPrinter.PaperX_zmm / 2, v2 + 60, gTO.cTO_CENTER)
                                PE.sSetFontEasy("Arial", 10, 1, 0, 0)
                                PE.pTextOut("Anlage: " & AnalyseName & "        Nr: " & AbgabeNummer, PE.gPrinter.PaperX_zmm / 2, v2 + 160, gTO.cTO_CENTER)

                            ElseIf frmMain.DSF = "Jahresbericht_ZF" Then

                                PE.sSetFontEasy("Arial", 12, 1, 0, 0)
                                PE.pTextOut(FD200 & "  -  Jahresbericht (" & frmBericht.ListBoxJahr.SelectedItem & ")  " & BP, PE.gPrinter.PaperX_zmm / 2, v2 + 60, gTO.cTO_CENTER)
                                PE.sSetFontEasy("Arial", 10, 1, 0, 0)
                                PE.pTextOut("Anlage: " & AnalyseName & "        Nr: " & AbgabeNummer, PE.gPrinter.PaperX_zmm / 2, v2 + 160, gTO.cTO_CENTER)

                            End If

                        Else

                            If frmMain.DSF = "JB12" Then

                                PE.sSetFontEasy("Arial", 12, 1, 0, 0)
                                PE.pTextOut("Jahresbericht   " & frmBericht.udJahr.Value.ToString & "  ", v1, v2 + 60, gTO.cTO_LEFT)
                                PE.sSetFontEasy("Arial", 10, 1, 0, 0)
                                PE.pTextOut("Anlage: " & AnalyseName & "        Nr: " & AbgabeNummer, v1, v2 + 60 + 80, gTO.cTO_LEFT)

                            ElseIf frmMain.DSF = "JB12KA" Then

                                PE.sSetFontEasy("Arial", 12, 1, 0, 0)
                                PE.pTextOut("Jahresbericht   " & frmBericht.udJahr.Value.ToString & "  ", v1, v2 + 60, gTO.cTO_LEFT)
                                PE.sSetFontEasy("Arial", 10, 1, 0, 0)
                                PE.pTextOut("Anlage: " & AnalyseName & "        Nr: " & AbgabeNummer, v1, v2 + 60 + 80, gTO.cTO_LEFT)

                            ElseIf frmMain.DSF = "Monatsbericht_ZF" Then

                                PE.sSetFontEasy("Arial", 12, 1, 0, 0)
                                PE.pTextOut("--  Monatsbericht, Auswertung (" & frmBericht.ListBoxMonat.SelectedItem & ")          " & BP & "  --", PE.gPrinter.PaperX_zmm / 2, v2 + 60, gTO.cTO_CENTER)
                                PE.sSetFontEasy("Arial", 10, 1, 0, 0)
                                PE.pTextOut("Anlage: " & AnalyseName & "        Nr: " & AbgabeNummer, PE.gPrinter.PaperX_zmm / 2, v2 + 160, gTO.cTO_CENTER)

                            ElseIf frmMain.DSF = "Jahresbericht_ZF" Then

                                PE.sSetFontEasy("Arial", 12, 1, 0, 0)
                                PE.pTextOut("--  Jahresbericht, Auswertung (" & frmBericht.ListBoxJahr.SelectedItem & ")          " & BP & "  --", PE.gPrinter.PaperX_zmm / 2, v2 + 60, gTO.cTO_CENTER)
                                PE.sSetFontEasy("Arial", 10, 1, 0, 0)
                                PE.pTextOut("Anlage: " & AnalyseName & "        Nr: " & AbgabeNummer, PE.gPrinter.PaperX_zmm / 2, v2 + 160, gTO.cTO_CENTER)

                            End If
                        End If

                    End If

                End If

                'Datenerstellung für das Drucken
                MyTable = New Table
                ' One table per slice page, placed at the left offset and 225 below the top
                ' offset, under the title lines drawn at v2 + 60 and v2 + 140 or 160.
                With MyTable
                    .Width = PE.gPrinter.PaperSize
                    .Height = PE.gPrinter.PaperY_zmm
                    .X = v1
                    .Y = v2 + 225
                    .LinesColor(Color.Black)
                End With

                ' Later blocks first repeat grid rows 0 to 3, so every page carries the column
                ' headings. The first block prints those rows as its own first rows.
                If jJ > 1 Then
                    'Kopfzeile drucken
                    For SZ = 0 To 3
                        MyRow = New TableRow
                        ' The row height is the grid row height times BMenge, rounded by CInt and
                        ' capped at 160 (10 * 16).
                        MyRow.Height = CInt(frmBericht.GridJB.Rows(SZ).Height * BMenge)
                        If MyRow.Height > 10 * 16 Then
                            MyRow.Height = 10 * 16
                        End If
                        MyRow.Width = MyTable.Width

                        For SP = 0 To 0
                            MyCell = New TableCell

                            MyCell.Font.Size = SGmax
                            MyCell.VCenter = False
                            MyCell.TextAligment = gTableFormat.Center
                            MyCell.Width = SCPA(SP)

                            If SP = 0 Then
                                MyCell.LineWidthRight = 5
                                MyCell.VCenter = True
                            End If

                            ' Row 0 is the title row: fixed height 28, the smaller font SGmin and
                            ' no bold.
                            If SZ = 0 Then
                                MyCell.TextAligment = gTableFormat.Center
                                MyCell.Font.Size = SGmin
                                MyCell.Font.Bold = 0
                                MyRow.Height = 28
                                MyCell.VCenter = True
                            End If

                            If SZ = 3 Then
                                MyCell.Font.Bold = 0
                                MyCell.TextAligment = gTableFormat.Center
                            End If

                            MyCell.Text = SGB(SP, SZ) & strStartNr

                            MyRow.Add(MyCell, False)
                        Next


                        ' Heading cells of the slice's data columns, with the same row 0 and row 3
                        ' styling as column 0.
                        For SP = StartSpalteNr To P1
                            'Datenerstellung für das Drucken
                            MyCell = New TableCell

                            MyCell.TextAligment = gTableFormat.Left
                            MyCell.Width = SCPA(SP)
                            MyCell.VCenter = True
                            MyCell.Font.Size = SGmax

                            If SZ = 0 Then
                                MyCell.TextAligment = gTableFormat.Center
                                MyCell.Font.Size = SGmin
                                MyCell.Font.Bold = 0
                                MyRow.Height = 28
                                MyCell.VCenter = True
                            End If

                            If SZ = 3 Then
                                MyCell.Font.Bold = 0
                                MyCell.TextAligment = gTableFormat.Center
                                MyCell.VCenter = True
                            End If

                            MyCell.Text = SGB(SP, SZ) & strStartNr
                            MyRow.Add(MyCell, False)

                        Next

                        MyTable.Add(MyRow, False)
                    Next
                End If

                ' Rows of the current block. Styling tests that combine GZfDr with jJ = 1 apply
                ' only in the first block, where GZfDr is 0, so they hit grid rows 0 to 3. Tests
                ' on fixed row numbers apply in every block.
                For SZ = GZfDr To GAfDr

                    MyRow = New TableRow
                    ' Data rows add 5 to the grid height before scaling. A grid row of 20 with
                    ' BMenge 2.375 gives CInt(59.375) = 59.
                    MyRow.Height = CInt((frmBericht.GridJB.Rows(SZ).Height + 5) * BMenge)

                    If MyRow.Height > 10 * 16 Then
                        MyRow.Height = 10 * 16
                    End If

                    MyRow.Width = MyTable.Width

                    'Neueinstellung für die Farbe in der Zeile (Gesamtbreit)
                    For SP = 0 To 0
                        MyCell = New TableCell

                        MyCell.Font.Size = SGmax
                        MyCell.VCenter = False
                        MyCell.TextAligment = gTableFormat.Center
                        MyCell.Width = SCPA(SP)


                        'Hintergrundfarbe in der Zelle setzen und auslesen des Textes über die Vorlage
                        If SP = 0 Then
                            MyCell.LineWidthRight = 5
                            MyCell.VCenter = True
                        End If

                        ' Title row of the first block: height 28 and font SGmin, like the
                        ' repeated heading row 0.
                        If SZ = GZfDr And jJ = 1 Then
                            MyCell.Font.Size = SGmin
                            MyCell.Font.Bold = 0
                            MyRow.Height = 28
                            MyCell.VCenter = True
                        End If

                        If SZ = (GZfDr + 3) And jJ = 1 Then
                            MyCell.Font.Bold = 0
                            MyCell.Backcolor = Color.Gainsboro
                        End If

                        'Alternativer Farbgebung
                        If SZ <= 3 Or SZ >= 16 Then
                            ' Rows 0 to 3 and 16 onward are grey, and rows 4 to 15 are light (the
                            ' Else branch). This test runs after the row 3 colour above, so it
                            ' decides the final colour of column 0.
                            MyCell.Backcolor = Color.Gainsboro
                        Else
                            MyCell.Backcolor = Color.WhiteSmoke
                        End If


                        If SP = 0 Then

                            ' Thick rules under rows 3 and 15 close the heading and the first
                            ' band. Rows 20 and 21 get a top rule, red unless DBSAbschluss is set.
                            If SZ = 3 Or SZ = 15 Then
                                MyCell.LineWidthButtom = 7
                            End If

                            If SZ = 20 Or SZ = 21 Then
                                MyCell.LineWidthTop = 4
                                If DBSAbschluss = False Then
                                    MyCell.LineColorTop = Color.Red
                                Else
                                    MyCell.LineColorTop = Color.Black
                                End If
                            End If

                            MyCell.Text = SGB(SP, SZ) & strStartNr

                        Else
                            MyCell.Text = SGB(SP, SZ) & strStartNr
                        End If
                        MyRow.Add(MyCell, False)
                    Next


                    'Berechnung für die Datenübernahme in die Zellen

                    For SP = StartSpalteNr To P1

                        'Datenerstellung für das Drucken
                        MyCell = New TableCell

                        ' Data cells are right-aligned at font SGmax. The tests below restyle the
                        ' heading rows of the first block and the fixed rows 1, 3, 15, 16, 20 and
                        ' 21.
                        MyCell.TextAligment = gTableFormat.Right
                        MyCell.Width = SCPA(SP)
                        MyCell.VCenter = True
                        MyCell.Font.Size = SGmax


                        If SZ = GZfDr And jJ = 1 Then
                            MyCell.TextAligment = gTableFormat.Center
                            MyCell.Font.Size = SGmin
                            MyCell.Font.Bold = 0
                            MyRow.Height = 28
                            MyCell.VCenter = False
                        End If

                        ' Rows 1 and 2 of the first block are left-aligned with VCenter off.
                        If (SZ = GZfDr + 1 Or SZ = GZfDr + 2) And jJ = 1 Then
                            MyCell.VCenter = False
                            MyCell.TextAligment = gTableFormat.Left
                        End If

                        If (SZ = GZfDr Or SZ = GZfDr + 3) And jJ = 1 Then
                            MyCell.Font.Bold = 0
                            MyCell.Backcolor = Color.Gainsboro
                            MyCell.VCenter = True
                        End If

                        If SZ = 3 Or SZ = 15 Then
                            MyCell.LineWidthButtom = 7
                        End If

                        If SZ = 20 Or SZ = 21 Then
                            MyCell.LineWidthTop = 4
                            If DBSAbschluss = False Then
                                MyCell.LineColorTop = Color.Red
                            Else
                                MyCell.LineColorTop = Color.Black
                            End If
                        End If

                        ' Rows 16 and 20 are grey across the data columns, and row 1 is light.
                        If SZ = 16 Or SZ = 20 Then
                            MyCell.Backcolor = Color.Gainsboro
                        End If

                        'Monat
                        If SZ = 1 Then MyCell.Backcolor = Color.WhiteSmoke

                        ' Row 1 holds the month text. A value equal to the previous column's is
                        ' blanked, so each month is printed once per run of columns, except in the
                        ' slice's first data column, which always prints so a continued month
                        ' stays labelled on the new page. For example, Jan, Jan, Feb prints Jan,
                        ' blank, Feb.
                        If SZ = 1 Then
                            vorDWW = SGB(SP, SZ)

                            'Gleicher Monat wird nur einmal ausgegeben
                            If vorDWW = DWW And SP <> StartSpalteNr Then
                                MyCell.Text = ""
                                DWW = vorDWW
                            Else
                                MyCell.Text = SGB(SP, SZ) & strStartNr
                                DWW = vorDWW
                            End If

                        Else
                            MyCell.Text = SGB(SP, SZ) & strStartNr
                        End If

                        ' Cells marked PaleGoldenrod in the screen grid keep that colour, or turn
                        ' grey when DBSAbschluss is set. The check keeps the grid lookup within
                        ' the grid's columns, since the first slice's P1 can be one past the last
                        ' column.
                        If SP <= PSeiten Then
                            If frmBericht.GridJB.Cells(SP, SZ).BackColorCell = Color.PaleGoldenrod Then
                                If DBSAbschluss = False Then
                                    MyCell.Backcolor = Color.PaleGoldenrod
                                Else
                                    MyCell.Backcolor = Color.Gainsboro
                                End If
                            End If
                        End If

                        'Linie links vor der Spalte

                        If GridJBA(SP) = 1 Then
                            ' A group's first column gets a left border of 5. In row 2, group
                            ' starts alternate through gfttcol: a coloured start flips gfttcol to
                            ' 2 and the next start, printed light, flips it back. The group's
                            ' other columns then follow the start's colour in the Else branch.
                            MyCell.LineWidthLeft = 5
                            If SZ = 2 Then
                                If gfttcol = 1 Then
                                    If DBSAbschluss = False Then
                                        MyCell.Backcolor = Color.PowderBlue
                                    Else
                                        MyCell.Backcolor = Color.WhiteSmoke
                                    End If

                                    gfttcol = 2
                                Else
                                    MyCell.Backcolor = Color.WhiteSmoke
                                    gfttcol = 1
                                End If
                            End If
                        Else

                            ' Inside a group, row 2 takes PowderBlue while gfttcol is 2, that is,
                            ' after a coloured group start. Row 1 has no left border there, except
                            ' in the slice's first column, which gets one so the month cell is
                            ' closed on the left.
                            If SZ = 1 Then
                                MyCell.LineWidthLeft = 0
                            End If

                            If SZ = 2 Then
                                If gfttcol = 2 Then
                                    If DBSAbschluss = False Then
                                        MyCell.Backcolor = Color.PowderBlue
                                    Else
                                        MyCell.Backcolor = Color.WhiteSmoke
                                    End If
                                Else
                                    MyCell.Backcolor = Color.WhiteSmoke
                                End If
                            End If

                            If SZ = 1 And SP = StartSpalteNr Then
                                MyCell.LineWidthLeft = 5
                            End If

                        End If

                        MyRow.Add(MyCell, False)
                    Next
                    MyTable.Add(MyRow, False)

                    'Zeile
                Next SZ

                ' Draws the slice table, then the footer on the same page.
                Call PE.pTableDraw(MyTable)
                'Seitennummer Drucken

                PE.sSetFontEasy("Arial", 7, 0, 0, 0)

                ' With printer-default paper no footer is printed. Otherwise the footer shows the
                ' year-list file name and page PagesNr of Z1, right-aligned 200 from the paper's
                ' right edge and 90 above the bottom.
                If Papier = "Druckervorgabe" Then

                ElseIf Sprache = "e" Then

                    Call PE.pTextOut("(Filename: " & frmBericht.ListBoxJahr.SelectedItem & ")   Page: " & PagesNr & " of " & Z1, PE.gPrinter.PaperX_zmm - 200, PE.gPrinter.PaperY_zmm - 90, gTO.cTO_right)

                Else

                    ' For JB12KA, the German footer also points to the summary page, whose number
                    ' equals the total Z1.
                    If frmMain.DSF = "JB12KA" Then

                        Call PE.pTextOut("Die Zusammenfassung und Auswertung des Jahresberichtes finden Sie auf der letzten Seite (" & Z1 & ")", v1, PE.gPrinter.PaperY_zmm - 90, gTO.cTO_LEFT)

                    End If

                    Call PE.pTextOut("(Dateiname: " & frmBericht.ListBoxJahr.SelectedItem & ")   Seite: " & PagesNr & " von " & Z1, PE.gPrinter.PaperX_zmm - 200, PE.gPrinter.PaperY_zmm - 90, gTO.cTO_right)

                End If

                PE.C_EndPage()


                ' The Y position after the table is kept in Druck; with printer-default paper, the
                ' summary starts 20 below it.
                Druck = PE.gCurrentY_Table
                MyTable.Dispose()

                'Berechnung der Spaltenanzahl und übertrag auf die nächste Seite
                If P1 < PSeiten Then
                    ' More columns remain, so a new page is started and the next slice begins
                    ' after P1. It counts, from the column 0 width ZP, the columns whose running
                    ' sum stays below SCP (strictly, unlike the first slice). Example: with P1 6,
                    ' ZP 320, columns of 300 and SCP 2000, the sums 620 to 1820 stay below, so 5
                    ' columns fit and P1 becomes 7 + 5 = 12, capped at PSeiten.
                    PE.C_NewPage()
                    G1Count = 0
                    G2Count = 0
                    G0Group = 1
                    WLgfk = 0
                    WAmgfk = 0
                    uTD0 = ""
                    System.Array.Clear(cST0, 0, cST0.Length)
                    System.Array.Clear(uDWW, 0, uDWW.Length)
                    System.Array.Clear(GAC0, 0, GAC0.Length)
                    PagesNr = PagesNr + 1

                    StartSpalteNr = P1 + 1
                    SuTotal = ZP
                    P1 = 0

                    For Summ = StartSpalteNr To PSeiten

                        If Summ < 0 Then Summ = 0
                        SuTotal = SuTotal + SCPA(Summ)

                        If SuTotal < SCP Then
                            P1 = P1 + 1
                        End If

                    Next Summ


                    P1 = StartSpalteNr + P1
                    If P1 > PSeiten Then P1 = PSeiten

                Else
                    ' Last column reached: setting i to PSeiten makes Next i end the slice loop.
                    i = PSeiten
                End If

            Next i


            ' Counters are reset between blocks; the next block recomputes P1 before use.
            G1Count = 0
            G2Count = 0
            P1 = 1
            G0Group = 1

            WLgfk = 0
            WAmgfk = 0
            uTD0 = ""
            System.Array.Clear(cST0, 0, cST0.Length)
            System.Array.Clear(uDWW, 0, uDWW.Length)
            System.Array.Clear(GAC0, 0, GAC0.Length)


            ' C_EndPage is called once more after each vertical block, following the C_EndPage of
            ' its last slice.
            PE.C_EndPage()

        Next jJ  'Seitenblock

        ' JB12 has no summary page. The signature line and a footer line go onto the current page,
        ' 120 and 90 above the bottom; then the print is ended and the preview form is shown, with
        ' C_FormSetForeground called before and after C_FormShow.
        If frmMain.DSF = "JB12" Then

            PE.sSetFontEasy("Arial", 7, 0, 0, 0)

            If Sprache = "e" Then

                ' The A3 text uses longer signature blanks for the wider sheet.
                If Papier = "A3" Then
                    Call PE.pTextOut("Date: " & Format(DateTime.Now, "dd.MM.yyyy") & "   Signature, Manager_______________________________Supervisor_______________________________Creator_______________________________", v1, PE.gPrinter.PaperY_zmm - 120, gTO.cTO_LEFT)
                Else
                    Call PE.pTextOut("Date: " & Format(DateTime.Now, "dd.MM.yyyy") & "   Signature manager________________supervisor________________creator________________", v1, PE.gPrinter.PaperY_zmm - 120, gTO.cTO_LEFT)
                End If

                PE.sSetFontEasy("Arial", 5, 0, 0, 0)
                Call PE.pTextOut("(C)Rentetix DALTETEC Operating Log NG", v1, PE.gPrinter.PaperY_zmm - 90, gTO.cTO_LEFT)

            Else

                If Papier = "A3" Then
                    Call PE.pTextOut("Datum: " & Format(DateTime.Now, "dd.MM.yyyy") & "   Unterschrift Betriebsleiter_______________________________Dienstvorgesetzter_______________________________Gew.schutzbeauf._______________________________Ersteller_______________________________", v1, PE.gPrinter.PaperY_zmm - 120, gTO.cTO_LEFT)
                Else
                    Call PE.pTextOut("Datum: " & Format(DateTime.Now, "dd.MM.yyyy") & "   Unterschrift Betriebsleiter________________Dienstvorgesetzter________________Gew.schutzbeauf.________________Ersteller________________", v1, PE.gPrinter.PaperY_zmm - 120, gTO.cTO_LEFT)
                End If

                PE.sSetFontEasy("Arial", 5, 0, 0, 0)
                Call PE.pTextOut("(C)Rentetix DALTETEC Betriebstagebuch NG", v1, PE.gPrinter.PaperY_zmm - 90, gTO.cTO_LEFT)

            End If

            PE.C_EndPage()
            PE.C_EndPrint()
            PE.C_FormSetForeground()
            PE.C_FormShow()
            PE.C_FormSetForeground()

        Else

            'Zusammenfassung auf der letzten Seite
            v1 = 150

            ' Other report kinds get a summary, with the left offset fixed at 150 just above. On a
            ' named paper size, the current page is ended and a new one is started with logo and
            ' title; with printer-default paper, the summary continues on the current page below
            ' the last table.
            If Papier <> "Druckervorgabe" Then
                PE.C_EndPage()
                PE.C_NewPage()

                If CBLogo.Checked Then Call PE.pPicture(PictureboxLOGO, PE.gPrinter.PaperX_zmm - PE.gPrinter.right_zmm - PictureboxLOGO.Width - 10, PE.gPrinter.top_zmm + 10, PictureboxLOGO.Width, PictureboxLOGO.Height)

                PE.sSetFontEasy("Arial", 12, 1, 0, 0)

                If Sprache = "e" Then
                    PE.pTextOut("Annual report   " & frmBericht.udJahr.Value.ToString & "  ", v1, v2 + 60, gTO.cTO_LEFT)
                    PE.sSetFontEasy("Arial", 10, 1, 0, 0)
                    PE.pTextOut("Plant: " & AnalyseName & "        No.: " & AbgabeNummer, v1, v2 + 140, gTO.cTO_LEFT)
                Else
                    PE.pTextOut("Jahresbericht   " & frmBericht.udJahr.Value.ToString & "  ", v1, v2 + 60, gTO.cTO_LEFT)
                    PE.sSetFontEasy("Arial", 10, 1, 0, 0)
                    PE.pTextOut("Anlage: " & AnalyseName & "        Nr: " & AbgabeNummer, v1, v2 + 140, gTO.cTO_LEFT)
                End If
            End If

            ' Layout anchors: YPos is the first row of tables, YPos2 = YPos + 600 the second row,
            ' and YPos3 = YPos + 850 the remarks and signatures. XPos 1300 is the column step used
            ' only with printer-default paper.
            YPos = PE.gCurrentY_Text + 40
            YPos2 = YPos + 600
            YPos3 = YPos + 850
            XPos = 1300

            ' With printer-default paper, all anchors start 20 below the last printed table, and
            ' the tables are placed side by side at XPos, 2 * XPos + 50 and 3 * XPos, with the
            ' fourth under the third.
            If Papier = "Druckervorgabe" Then
                YPos = Druck + 20
                YPos2 = YPos
                YPos3 = YPos
            End If

            'Wichtige Vergleichszahlen
            PE.sSetFontEasy("Arial", 9, 1, 0, 0)

            If Sprache = "e" Then
                If Papier = "Druckervorgabe" Then
                    PE.pTextOut("Important comparative values", XPos, YPos, gTO.cTO_LEFT)
                Else
                    PE.pTextOut("Important comparative values", v1, YPos, gTO.cTO_LEFT)
                End If
            Else
                If Papier = "Druckervorgabe" Then
                    PE.pTextOut("Wichtige Vergleichszahlen", XPos, YPos, gTO.cTO_LEFT)
                Else
                    PE.pTextOut("Wichtige Vergleichszahlen", v1, YPos, gTO.cTO_LEFT)
                End If
            End If

            ' Comparison table: rows 0 to 12 and columns 0 to 3 of Grid3, each row 40 high, with a
            ' grey header row and the first two columns left-aligned.
            TabVergleich = New Table
            TabVergleich.Width = PE.gPrinter.PaperSize
            TabVergleich.Height = PE.gPrinter.PaperY_zmm / 2
            If Papier = "Druckervorgabe" Then
                TabVergleich.X = XPos
            Else
                TabVergleich.X = v1
            End If
            TabVergleich.Y = YPos + 40
            TabVergleich.LinesColor(Color.Black)

            For ZeileV = 0 To 12
                RowVergleich = New TableRow
                RowVergleich.Height = 40
                RowVergleich.Width = TabVergleich.Width

                For SpalteV = 0 To 3
                    CellVergleich = New TableCell
                    CellVergleich.TextAligment = gTableFormat.Center
                    ' Cell widths scale the screen column width by 2.7, so a column of 100 prints
                    ' 270 wide.
                    CellVergleich.Width = frmBericht.Grid3.Cells(SpalteV, ZeileV).Column.Width * 2.7
                    CellVergleich.Font.Size = 8
                    CellVergleich.VCenter = True

                    If SpalteV = 0 Or SpalteV = 1 Then CellVergleich.TextAligment = gTableFormat.Left
                    If ZeileV = 0 Then CellVergleich.Backcolor = Color.Gainsboro

                    CellVergleich.Text = frmBericht.Grid3.Cells(SpalteV, ZeileV).Value
                    RowVergleich.Add(CellVergleich, False)
                Next

                TabVergleich.Add(RowVergleich, False)
            Next

            PE.pTableDraw(TabVergleich)

            'Bemerkungen
            PE.sSetFontEasy("Arial", 9, 1, 0, 1)

            If Sprache = "e" Then
                PE.pTextOut("Comments to the annual report:", v1 + 10, YPos3 + 50, gTO.cTO_LEFT)
            Else
                PE.pTextOut("Bemerkungen zum Jahresbericht:", v1 + 10, YPos3 + 50, gTO.cTO_LEFT)
            End If

            PE.sSetFontEasy("Arial", 7, 0, 0, 0)

            ' The remarks text from RichTextBox1 is word-wrapped in a box from YPos3 + 90 down to
            ' 100 above the paper bottom. Horizontally it runs from the left offset plus 10 to the
            ' paper's right edge less the offset plus 10.
            TextRect.Top = YPos3 + 90
            TextRect.Bottom = PE.gPrinter.PaperY_zmm - 100
            TextRect.Left = v1 + 10
            TextRect.Right = PE.gPrinter.PaperX_zmm - v1 + 10

            PE.pDrawTextRect(frmBericht.RichTextBox1.Text, TextRect, gDT.cDT_Wordbreak)

            'AQS und Eigenmessungen
            PE.sSetFontEasy("Arial", 9, 1, 0, 0)

            If Sprache = "e" Then
                If Papier = "Druckervorgabe" Then
                    PE.pTextOut("GQC and own measurements ", XPos * 2 + 50, YPos, gTO.cTO_LEFT)
                Else
                    PE.pTextOut("GQC and own measurements", v1 + 1340, YPos, gTO.cTO_LEFT)
                End If
            Else
                If Papier = "Druckervorgabe" Then
                    PE.pTextOut("AQS und Eigenmessungen", XPos * 2 + 50, YPos, gTO.cTO_LEFT)
                Else
                    PE.pTextOut("AQS und Eigenmessungen", v1 + 1340, YPos, gTO.cTO_LEFT)
                End If
            End If

            ' AQS table: rows 0 to 12 and columns 0 to 7 of Grid5, placed 1340 right of the left
            ' offset, beside the comparison table. Thicker rules under rows 2, 4, 6, 8 and 10
            ' group the rows after the header in pairs.
            TabAQS = New Table
            TabAQS.Width = PE.gPrinter.PaperSize
            TabAQS.Height = PE.gPrinter.PaperY_zmm / 2
            If Papier = "Druckervorgabe" Then
                TabAQS.X = XPos * 2 + 50
            Else
                TabAQS.X = v1 + 1340
            End If
            TabAQS.Y = YPos + 40
            TabAQS.LinesColor(Color.Black)

            For ZeileA = 0 To 12
                RowAQS = New TableRow
                RowAQS.Height = 40
                RowAQS.Width = TabAQS.Width

                For SpalteA = 0 To 7
                    CellAQS = New TableCell
                    CellAQS.Font.Size = 8
                    CellAQS.VCenter = True

                    If ZeileA = 2 Or ZeileA = 4 Or ZeileA = 6 Or ZeileA = 8 Or ZeileA = 10 Then CellAQS.LineWidthButtom = 5

                    If SpalteA = 0 Then
                        CellAQS.TextAligment = gTableFormat.Left
                        CellAQS.Width = frmBericht.Grid5.Cells(SpalteA, ZeileA).Column.Width * 2.7
                    Else
                        CellAQS.TextAligment = gTableFormat.Center
                        CellAQS.Width = frmBericht.Grid5.Cells(SpalteA, ZeileA).Column.Width * 2.7
                        CellAQS.VCenter = True
                    End If

                    If ZeileA = 0 Then CellAQS.Backcolor = Color.Gainsboro

                    CellAQS.Text = frmBericht.Grid5.Cells(SpalteA, ZeileA).Value
                    RowAQS.Add(CellAQS, False)
                Next

                TabAQS.Add(RowAQS, False)
            Next

            PE.pTableDraw(TabAQS)

            'Sauerstoffbedarfsstufen
            PE.sSetFontEasy("Arial", 9, 1, 0, 0)

            If Sprache = "e" Then
                If Papier = "Druckervorgabe" Then
                    PE.pTextOut("Oxygen demand levels", XPos * 3, YPos2, gTO.cTO_LEFT)
                Else
                    PE.pTextOut("Oxygen demand levels", v1, YPos2, gTO.cTO_LEFT)
                End If
            Else
                If Papier = "Druckervorgabe" Then
                    PE.pTextOut("Sauerstoffbedarfsstufen", XPos * 3, YPos2, gTO.cTO_LEFT)
                Else
                    PE.pTextOut("Sauerstoffbedarfsstufen", v1, YPos2, gTO.cTO_LEFT)
                End If
            End If

            ' Oxygen-demand table from Grid6, rows 0 to 4 and columns 0 to 5, in the second row of
            ' tables. Columns 0 and 3 use scale 2.7 and left alignment; the others use scale 1.95.
            TabO2 = New Table
            TabO2.Width = PE.gPrinter.PaperSize
            TabO2.Height = PE.gPrinter.PaperY_zmm / 2
            If Papier = "Druckervorgabe" Then
                TabO2.X = XPos * 3
            Else
                TabO2.X = v1
            End If
            TabO2.Y = YPos2 + 40
            TabO2.LinesColor(Color.Black)

            For ZeileO = 0 To 4
                RowO2 = New TableRow
                RowO2.Height = 40
                RowO2.Width = TabO2.Width

                For SpalteO = 0 To 5
                    CellO2 = New TableCell
                    CellO2.TextAligment = gTableFormat.Center

                    If SpalteO = 0 Or SpalteO = 3 Then
                        CellO2.Width = frmBericht.Grid6.Cells(SpalteO, ZeileO).Column.Width * 2.7
                    Else
                        CellO2.Width = frmBericht.Grid6.Cells(SpalteO, ZeileO).Column.Width * 1.95
                    End If

                    CellO2.VCenter = True
                    CellO2.Font.Size = 8

                    If ZeileO = 0 Then CellO2.Backcolor = Color.Gainsboro
                    If SpalteO = 0 Or SpalteO = 3 Then CellO2.TextAligment = gTableFormat.Left

                    CellO2.Text = frmBericht.Grid6.Cells(SpalteO, ZeileO).Value
                    RowO2.Add(CellO2, False)
                Next

                TabO2.Add(RowO2, False)
            Next

            PE.pTableDraw(TabO2)

            'Abbaugrad / Frachten
            PE.sSetFontEasy("Arial", 9, 1, 0, 0)

            If Sprache = "e" Then
                If Papier = "Druckervorgabe" Then
                    PE.pTextOut("Degree of degradation / freights", XPos * 3, YPos2 + 280, gTO.cTO_LEFT)
                Else
                    PE.pTextOut("Degree of degradation / freights", v1 + 1340, YPos2, gTO.cTO_LEFT)
                End If
            Else
                If Papier = "Druckervorgabe" Then
                    PE.pTextOut("Abbaugrad / Frachten", XPos * 3, YPos2 + 280, gTO.cTO_LEFT)
                Else
                    PE.pTextOut("Abbaugrad / Frachten", v1 + 1340, YPos2, gTO.cTO_LEFT)
                End If
            End If

            ' Degradation table from Grid4, rows 0 to 4 and columns 0 to 5, beside the oxygen
            ' table, or below it at YPos2 + 320 with printer-default paper.
            TabAbbau = New Table
            TabAbbau.Width = PE.gPrinter.PaperSize
            TabAbbau.Height = PE.gPrinter.PaperY_zmm / 2
            If Papier = "Druckervorgabe" Then
                TabAbbau.X = XPos * 3
                TabAbbau.Y = YPos2 + 320
            Else
                TabAbbau.X = v1 + 1340
                TabAbbau.Y = YPos2 + 40
            End If
            TabAbbau.LinesColor(Color.Black)

            For ZeileB = 0 To 4
                RowAbbau = New TableRow
                RowAbbau.Height = 40
                RowAbbau.Width = TabAbbau.Width
                RowAbbau.VCenter = True

                For SpalteB = 0 To 5
                    CellAbbau = New TableCell
                    CellAbbau.TextAligment = gTableFormat.Center
                    CellAbbau.Width = frmBericht.Grid4.Cells(SpalteB, ZeileB).Column.Width * 2.7
                    CellAbbau.VCenter = True
                    CellAbbau.Font.Size = 8

                    If ZeileB = 0 Then CellAbbau.Backcolor = Color.Gainsboro
                    If SpalteB = 0 Then CellAbbau.TextAligment = gTableFormat.Left

                    CellAbbau.Text = frmBericht.Grid4.Cells(SpalteB, ZeileB).Value
                    RowAbbau.Add(CellAbbau, False)
                Next

                TabAbbau.Add(RowAbbau, False)
            Next

            PE.pTableDraw(TabAbbau)

            ' On A3, the signatures move to a fixed YPos3 of 2000; the remarks box above was
            ' already placed with the earlier value.
            If Papier = "A3" Then YPos3 = 2000

            'Unterschriften
            If Sprache = "e" Then

                PE.sSetFontEasy("Arial", 9, 0, 0, 0)
                ' Signature lines are right-aligned 160 from the paper's right edge, 120 apart
                ' starting at YPos3 + 120. The English set has three lines and leaves the YPos3 +
                ' 360 slot empty, while the German set has four.
                PE.pTextOut("Date, Signature manager:  ________________________________  ", PE.gPrinter.PaperX_zmm - 160, YPos3 + 120, gTO.cTO_right)
                PE.pTextOut("Date, Signature supervisor:  ________________________________  ", PE.gPrinter.PaperX_zmm - 160, YPos3 + 240, gTO.cTO_right)
                PE.pTextOut("Date, Signature creator:  ________________________________  ", PE.gPrinter.PaperX_zmm - 160, YPos3 + 480, gTO.cTO_right)

                ' The summary page is the last page, so its footer shows Z1 of Z1; with
                ' printer-default paper only the file name is printed.
                If Papier = "Druckervorgabe" Then
                    PE.sSetFontEasy("Arial", 7, 0, 0, 0)
                    PE.pTextOut("Filename: " & frmBericht.ListBoxJahr.SelectedItem, PE.gPrinter.PaperX_zmm - 200, PE.gPrinter.PaperY_zmm - 90, gTO.cTO_right)
                Else
                    PE.sSetFontEasy("Arial", 7, 0, 0, 0)
                    PE.pTextOut("(Filename: " & frmBericht.ListBoxJahr.SelectedItem & ")   Page: " & Z1 & " of " & Z1, PE.gPrinter.PaperX_zmm - 200, PE.gPrinter.PaperY_zmm - 90, gTO.cTO_right)
                End If

                PE.sSetFontEasy("Arial", 5, 0, 0, 0)
                PE.pTextOut("(C)Rentetix DALTETEC Operating Log NG", v1, PE.gPrinter.PaperY_zmm - 90, gTO.cTO_LEFT)

            Else

                PE.sSetFontEasy("Arial", 9, 0, 0, 0)
                PE.pTextOut("Datum, Unterschrift Dienstvorgesetzter:  ________________________________  ", PE.gPrinter.PaperX_zmm - 160, YPos3 + 120, gTO.cTO_right)
                PE.pTextOut("Datum, Unterschrift Betriebsleiter:  ________________________________  ", PE.gPrinter.PaperX_zmm - 160, YPos3 + 240, gTO.cTO_right)
                PE.pTextOut("Datum, Unterschrift Gewässerschutzbeauftragter:  ________________________________  ", PE.gPrinter.PaperX_zmm - 160, YPos3 + 360, gTO.cTO_right)
                PE.pTextOut("Datum, Unterschrift Ersteller:  ________________________________  ", PE.gPrinter.PaperX_zmm - 160, YPos3 + 480, gTO.cTO_right)

                If Papier = "Druckervorgabe" Then
                    PE.sSetFontEasy("Arial", 7, 0, 0, 0)
                    PE.pTextOut("Dateiname: " & frmBericht.ListBoxJahr.SelectedItem, PE.gPrinter.PaperX_zmm - 200, PE.gPrinter.PaperY_zmm - 90, gTO.cTO_right)
                Else
                    PE.sSetFontEasy("Arial", 7, 0, 0, 0)
                    PE.pTextOut("(Dateiname: " & frmBericht.ListBoxJahr.SelectedItem & ")   Seite: " & Z1 & " von " & Z1, PE.gPrinter.PaperX_zmm - 200, PE.gPrinter.PaperY_zmm - 90, gTO.cTO_right)
                End If

                PE.sSetFontEasy("Arial", 5, 0, 0, 0)
                PE.pTextOut("(C)Rentetix DALTETEC Betriebstagebuch NG", v1, PE.gPrinter.PaperY_zmm - 90, gTO.cTO_LEFT)

            End If

            ' Same closing order as the JB12 path: end the page, end the print, then bring the
            ' preview form forward and show it.
            PE.C_EndPage()
            PE.C_EndPrint()
            PE.C_FormSetForeground()
            PE.C_FormShow()
            PE.C_FormSetForeground()

        End If

        ' Only the local reference is dropped; KHPE1 itself stays set.
        PE = Nothing

    End Sub

End Class
