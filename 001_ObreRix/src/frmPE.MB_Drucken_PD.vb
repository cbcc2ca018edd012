' Prints the report grid on frmBericht through KHPE1, splitting it into blocks of rows and, within
' each block, slices of columns that fit the paper width, one page per slice. Paper size,
' orientation and the margin, width and height settings on the form choose scale factors, font
' sizes and rows per page. Column widths are computed once into aBr and reused on every page. Two
' ADO recordsets supply text: the template row in tblFD gives the title prefix, and tblKA gives
' the plant name and number. Each page gets a title, a table built from Zelle (a copy of the grid
' taken per row block) and a footer with the page number; a date and signature line follows the
' last block, then C_FormShow is called.
Imports ADODB
Imports Dorsatix.KHPE50
Imports Dorsatix.KHPE50.Tables
Imports System.Math
Imports System.Drawing.Printing


Partial Public Class frmPE
    Inherits Form

    ''' <summary>
    ''' Builds the whole printout in one pass with local layout variables; rsFDAdo and rsKAAdo are
    ''' not declared here and are shared with code outside this method.
    ''' </summary>
    Sub MB_Drucken_PD()
        Dim spw As Boolean
        Dim AbgabenNummer As String
        Dim L As Integer
        Dim LBr, LHö As Double
        Dim ZY As Integer
        Dim ZHö, WZa, spb, LinkerRand As Double
        Dim Zielseite As String
        Dim ZKopfweit(50) As Double
        Dim RR As String = ""
        Dim BBreit As Double
        Dim Zeilen, Spaltenzahl As Integer
        ' Zelle is indexed as (column, row). With bounds of 500, a grid with more than 501 columns
        ' or rows raises IndexOutOfRangeException when it is copied.
        Dim Zelle(500, 500) As String
        Dim ZX, ZiVe, PP As Integer
        Dim Von, Bis As Double
        ' aBr holds the printed width of each grid column after scaling and capping.
        Dim WaBr(500), aBr(500) As Double 'Spaltenbreite
        Dim SpaltenZahlen(500) As Integer
        ' SgLinie keeps the row index where the column-0 group label last changed, so every cell
        ' of that row draws the same top rule.
        Dim SgLinie As Integer = 0
        Dim ZKopf(500) As String
        Dim CSTitel, NB_Nam As String
        Dim ZeileHoeheSeite, I2, SG As Integer
        Dim MB, MBBereich As String
        Dim LetOK As Integer
        Dim AKey As String
        Dim S0, YX As Integer
        ' SAlt remembers the page number of the previous row, so the group label is repeated on
        ' the first row of a new page.
        Dim SAlt As Integer = 0
        Dim acthH, acthHöA3, ZBr As Double
        Dim SpaltenSeite, SchriftGrösseZ, SchriftGrösseU, I0, Lag, ZiVeX As Integer
        Dim usFW As Integer = 0
        Dim SFG, zb, SFa As Double
        Dim AI As Integer
        Dim BDhoch As Boolean
        ' BerichtTxt is a single space appended to every cell text.
        Dim BerichtTxt As String = " "
        Dim QF As String = ""
        Dim RSGr As String = ""
        Dim S1, ZKo, S2 As String
        Dim BDquer As Boolean
        Dim SZeiVe, ZeileHoehe, StForC As Double
        Dim MonatZahl As Decimal
        Dim TL As Tables.TableCell
        Dim Tabell As Table
        Dim K, i As Integer

        ' An empty size box first sets RSGr to "A4", and the Letter test below checks RSGr rather
        ' than the box text.
        If ComboSeitengröße.Text = "" Then
            RSGr = "A4"
        End If
        If ComboAusrichtung.Text = "" Then
            QF = "Quer"
        End If
        ' Maps the size box to three values: "A3" for Tabloid and both A3 spellings,
        ' "Druckervorgabe" for the printer default in either language, and "A4" for everything
        ' else, including Letter and an empty box. Only "A3" changes the layout below;
        ' "Druckervorgabe" takes the same branches as "A4".
        If ComboSeitengröße.Text = "Tabloid" Or ComboSeitengröße.Text = "A3" Or ComboSeitengröße.Text = "DIN A3" Then
            RSGr = "A3"
        Else
            If ComboSeitengröße.Text = "Letter" Or RSGr = "A4" Or RSGr = "DIN A4" Then
                RSGr = "A4"
            Else
                If ComboSeitengröße.Text = "Printer default" Or ComboSeitengröße.Text = "Druckervorgabe" Then
                    RSGr = "Druckervorgabe"
                Else
                    RSGr = "A4"
                End If
            End If
        End If
        ' Only Portrait or Hoch give portrait; any other text, including an empty box, ends as
        ' "Quer".
        If ComboAusrichtung.Text = "Portrait" Or ComboAusrichtung.Text = "Hoch" Then
            QF = "Hoch"
        Else
            If ComboAusrichtung.Text = "Landscape" Or ComboAusrichtung.Text = "Quer" Then
                QF = "Quer"
            Else
                QF = "Quer"
            End If

        End If
        ' Picks the template row in tblFD by report kind (T, M or J) and the name selected in the
        ' matching list. Single quotes are doubled so the name fits inside the SQL literal, and
        ' because LIKE is used, % or _ in the name act as wildcards. If BtnFlag is none of the
        ' three, rsFDAdo keeps the recordset it held before.
        If frmBericht.BtnFlag = "Tag" Then
            rsFDAdo = dbOpenRs(Cn, "SELECT * FROM tblFD WHERE FDBericht = 'T' and " & "FDVorlagenname like '" & Replace(CStr(frmBericht.ListBoxTag.SelectedItem), "'", "''") & "' ", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        Else
            If frmBericht.BtnFlag = "Monat" Then
                rsFDAdo = dbOpenRs(Cn, "SELECT * FROM tblFD WHERE FDBericht = 'M' and " & "FDVorlagenname like '" & Replace(CStr(frmBericht.ListBoxMonat.SelectedItem), "'", "''") & "' ", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
            Else
                If frmBericht.BtnFlag = "Jahr" Then
                    rsFDAdo = dbOpenRs(Cn, "SELECT * FROM tblFD WHERE FDBericht = 'J' and " & "FDVorlagenname like '" & Replace(CStr(frmBericht.ListBoxJahr.SelectedItem), "'", "''") & "' ", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                End If
            End If
        End If

        PP = 0
        SG = 0
        I2 = 0
        ' Column 0, row 1 of the grid is used as the range text in every title.
        MBBereich = frmBericht.Grid1.Cells(0, 1).Value
        MonatZahl = frmBericht.udMonat.Value
        MB = MonatZahl.ToString
        ' The three summary modes (DSF ending in _ZF) fix the side margin at 180 and later count
        ' only one column slice per row block. Other modes take the margin from TextBox2 times
        ' ten.
        If frmMain.DSF = "Tagesbericht_ZF" Or frmMain.DSF = "Monatsbericht_ZF" Or frmMain.DSF = "Jahresbericht_ZF" Then
            BDquer = True
            acthH = 180
        Else
            BDquer = False
            ' CInt throws InvalidCastException when the text is not numeric; 18 becomes 180.
            acthH = CInt(TextBox2.Text) * 10
        End If
        ' acthHöA3 is the top offset. Titles sit at +60 and +160 from it and the table at +225,
        ' and it is also subtracted from the paper height to get the rows per page.
        acthHöA3 = CInt(TextBox1.Text) * 10
        ' CheckState converts to True for both Checked and Indeterminate.
        BDhoch = CheckBox1.CheckState
        ' Both spinners are divided by 20 and added to the column factor SFa and the row factor
        ' SZeiVe; for example, 10 adds 0.5. The zero test only skips a division whose result would
        ' be zero anyway.
        BBreit = NUD_Spaltenbreite.Value
        If Not BBreit = 0 Then
            BBreit = BBreit / 20
        End If
        ZeileHoehe = NUD_Zeilenhoehe.Value
        If Not ZeileHoehe = 0 Then
            ZeileHoehe = ZeileHoehe / 20
        End If

        ' Zeilen set from RecordCount is overwritten from the grid later in this method. The & ""
        ' turns a Null FDD200 into an empty RR, and an empty RR selects the default German titles.
        If Not rsFDAdo.EOF Then
            rsFDAdo.MoveLast()
            Zeilen = rsFDAdo.RecordCount
            Zielseite = rsFDAdo.Fields("FDDruckSeite").Value & ""
            RR = rsFDAdo.Fields("FDD200").Value & ""
        End If

        Dim pd As KHPE = KHPE1

        ' Reads three values from tblKA, a name/value table keyed by Grunddaten. Each Find starts
        ' after MoveFirst because Find only searches forward from the current row. The & "" turns
        ' a Null GdWerte into an empty string.
        rsKAAdo = dbOpenRsTBL(Cn, "tblKA", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        rsKAAdo.MoveFirst() : rsKAAdo.Find("Grunddaten = 'KläranlagenName' ", 0, SearchDirectionEnum.adSearchForward)
        NB_Nam = rsKAAdo.Fields("GdWerte").Value & ""
        rsKAAdo.MoveFirst() : rsKAAdo.Find("Grunddaten = 'NBNr' ", 0, SearchDirectionEnum.adSearchForward)
        AKey = rsKAAdo.Fields("GdWerte").Value & ""
        rsKAAdo.MoveFirst() : rsKAAdo.Find("Grunddaten = 'AbgabenNummer' ", 0, SearchDirectionEnum.adSearchForward)
        AbgabenNummer = rsKAAdo.Fields("GdWerte").Value & ""
        rsKAAdo.Close() : rsKAAdo = Nothing

        LBr = 0

        ' Usable table width is the paper width minus the side margin on both sides and a further
        ' 130; e.g. a width of 2100 with margin 180 gives 2100 − 360 − 130 = 1610.
        LBr = pd.gPrinter.PaperX_zmm - acthH - acthH - 130

        LHö = pd.gPrinter.PaperY_zmm
        ' The names are swapped against the grid: Zeilen is the last column index and Spaltenzahl
        ' the last row index, and every loop below uses them that way.
        Zeilen = frmBericht.Grid1.Cols.Count - 1
        Spaltenzahl = frmBericht.Grid1.Rows.Count - 1

        L = 0
        SFG = 0
        ZiVeX = 0
        SFa = 2.7
        spw = False
        ' Each paper and orientation case sets the column factor SFa, the row factor SZeiVe, the
        ' body and header font sizes relative to SG9, and the rows per page. Rows per page is
        ' (paper height − top offset) divided by a row pitch of 50, 60 or 70. spw raises the caps
        ' of the first two columns.
        If QF = "Hoch" Then
            If RSGr = "A3" Then
                SFa = 2.7 + BBreit
                SZeiVe = 3 + ZeileHoehe
                SchriftGrösseZ = SG9
                SchriftGrösseU = SG9 - 2
                ' E.g. a paper height of 4200 with a top offset of 200 gives CInt(4000 / 70) = 57
                ' rows per block.
                ZeileHoeheSeite = CInt((LHö - acthHöA3) / 70)
                ' In summary mode, A3 portrait ignores the width spinner and uses a fixed SFa of
                ' 3.8.
                If BDquer = True Then
                    spw = True
                    SFa = 3.8
                    SZeiVe = 2.3 + ZeileHoehe
                    SchriftGrösseZ = SG9 - 1
                    SchriftGrösseU = SG9 - 2
                    ZeileHoeheSeite = CInt((LHö - acthHöA3) / 70)
                End If
            Else
                SFa = 2.3
                SZeiVe = 2.1 + ZeileHoehe
                SchriftGrösseZ = SG9 - 2
                SchriftGrösseU = SG9 - 3
                ZeileHoeheSeite = CInt((LHö - acthHöA3) / 50)
                If BDquer = True Then
                    ' In summary mode, A4 portrait ignores both spinners.
                    SFa = 2.1
                    SZeiVe = 2.3
                    SchriftGrösseZ = SG9 - 2
                    SchriftGrösseU = SG9 - 3
                    ZeileHoeheSeite = CInt((LHö - acthHöA3) / 70)
                End If
            End If
        Else
            If RSGr = "A3" Then
                SFa = 2.5 + BBreit
                SZeiVe = 2.1 + ZeileHoehe
                SchriftGrösseZ = SG9 - 2
                SchriftGrösseU = SG9 - 3
                ZeileHoeheSeite = CInt((LHö - acthHöA3) / 60)
            Else
                SFa = 2.3 + BBreit
                SZeiVe = 2.1 + ZeileHoehe
                SchriftGrösseZ = SG9 - 2
                SchriftGrösseU = SG9 - 3
                ZeileHoeheSeite = CInt((LHö - acthHöA3) / 60)
            End If
        End If
        ' The grid needs at least two rows, or this becomes zero.
        If ZeileHoeheSeite > frmBericht.Grid1.Rows.Count - 1 Then
            ZeileHoeheSeite = frmBericht.Grid1.Rows.Count - 1
        End If
        ' Counts the row blocks, taking rows ZeileHoeheSeite + 1 at a time. For example, 101 rows
        ' (Spaltenzahl 100) with 40 rows per page give Ceiling(101 / 41) = 3 blocks. A result of 0
        ' would skip the print loop, so it is raised to 1.
        SpaltenSeite = CInt(Ceiling((Spaltenzahl + 1) / (ZeileHoeheSeite + 1)))
        If SpaltenSeite = 0 Then
            SpaltenSeite = 1
        End If
        LinkerRand = 0 : StForC = 0 : spb = 0
        ' Scales each grid column width by SFa and caps it. Column 0 adds 60 (cap 280, or 380 with
        ' spw), column 1 adds 60 (cap 320 or 400), column 2 adds 10 (cap 120), and all others
        ' subtract 30 (cap 300). Columns 0 to 2 are repeated on every slice, so their widths are
        ' also kept in LinkerRand, StForC and spb.
        For I0 = 0 To Zeilen
            If I0 = 0 Then
                ' E.g. a grid width of 100 with SFa 2.3 gives 290, which the cap lowers to 280.
                zb = frmBericht.Grid1.Cols(I0).Width * SFa + 60
                If spw = True Then
                    If zb > 380 Then zb = 380
                Else
                    If zb > 280 Then zb = 280
                End If
                LinkerRand = zb
            Else
                If I0 = 1 Then
                    zb = frmBericht.Grid1.Cols(I0).Width * SFa + 60
                    If spw = True Then
                        If zb > 400 Then zb = 400
                    Else
                        If zb > 320 Then zb = 320
                    End If
                    StForC = zb
                Else
                    If I0 = 2 Then
                        zb = frmBericht.Grid1.Cols(I0).Width * SFa + 10
                        If zb > 120 Then zb = 120
                        spb = zb
                    Else
                        zb = frmBericht.Grid1.Cols(I0).Width * SFa - 30
                        If zb > 300 Then zb = 300
                        ' In summary mode, column 8 gets 15 extra.
                        If I0 = 8 And BDquer = True Then
                            zb = zb + 15
                        End If
                    End If
                End If
            End If
            aBr(I0) = zb
        Next
        ' Estimates how many column slices one row block needs. Each slice starts with the width
        ' of the three fixed columns and adds further columns until the total passes LBr, then
        ' counts a new slice and restarts. With fixed columns totalling 720, other columns of 200
        ' and LBr 1610, the fifth added column reaches 1720 and starts slice 2. Both branches do
        ' the same.
        L = 1 : I0 = 0 : SFG = 0
        If QF = "Hoch" Then
            For K = 3 To Zeilen
                If SFG = 0 Then
                    SFG = LinkerRand + StForC + spb
                End If
                SFG = SFG + aBr(K)
                If SFG > LBr Then
                    L = L + 1
                    SFG = 0
                End If
            Next
        Else
            For K = 3 To Zeilen
                If SFG = 0 Then
                    SFG = LinkerRand + StForC + spb
                End If
                SFG = SFG + aBr(K)
                If SFG > LBr Then
                    L = L + 1
                    SFG = 0
                End If
            Next
        End If
        ' The total L (slices × row blocks) is used only in the footer text, and summary mode
        ' counts one slice per block.
        If BDquer = True Then
            L = 1
        End If
        L = L * SpaltenSeite
        ' Display settings for KHPE1, whose C_FormShow is called at the end.
        pd.C_FormShowInfo = False
        pd.C_FormShowMail = False
        pd.C_FormColor = Color.LightGray : pd.C_FormColor1 = Color.Gray
        pd.C_FormZoom = 4
        ' I2 is the last row of the current block and SG its first; block 1 runs from row 0 to
        ' ZeileHoeheSeite.
        I2 = ZeileHoeheSeite
        S0 = 1
        S2 = ""
        ' Outer loop over row blocks; inside it, each column slice becomes one page.
        For AI = 1 To SpaltenSeite
            If AI > 1 Then
                pd.C_NewPage()
                ' S0 is the running page number shown in the footer. Each new block starts one row
                ' after the previous end; with 40 rows per page, block 2 covers rows 41 to 81 and
                ' block 3 covers 82 to 122, clamped to the last row.
                S0 = S0 + 1 : SG = I2 + 1
                I2 = SG + ZeileHoeheSeite
                If I2 > Spaltenzahl Then
                    I2 = Spaltenzahl
                End If
            End If
            I0 = 0 : Lag = 0
            ZiVeX = 0
            SFG = 0
            ' ZiVeX counts columns from 0 whose running width total stays within LBr; the first
            ' slice then prints columns 3 to ZiVeX + 1 after the fixed three.
            For ZX = 0 To Zeilen 'Anzahl Spalten
                SFG = SFG + aBr(ZX)
                If SFG <= LBr Then
                    ZiVeX = ZiVeX + 1
                End If
            Next
            Dim SummeP1, SummeU1, SummeG, SummeFDP1 As String
            SummeP1 = ""
            SummeU1 = ""
            ZiVe = 0
            ' Copies the grid into Zelle for each block as (column, row), converting each cell
            ' value to String.
            For YX = 0 To Zeilen
                For ZY = 0 To Spaltenzahl
                    Zelle(YX, ZY) = frmBericht.Grid1.Cells(YX, ZY).Value
                Next
            Next

            ' Lag marks the start of the current column slice; the printed columns are Lag + 2 to
            ' ZiVeX + 1.
            Lag = 1 : WZa = 0
            ZBr = 0 : ZKo = ""
            LetOK = 1
            CSTitel = ""
            ' Column slice loop. I0 serves only as the loop counter and is set to Zeilen when no
            ' columns remain, which ends the loop.
            For I0 = 0 To Zeilen
                If CBLogo.Checked = True Then
                    ' The logo is drawn on every page at the top right, with its left edge at
                    ' paper width minus right margin minus logo width minus 10.
                    pd.pPicture(PictureboxLOGO, pd.gPrinter.PaperX_zmm - pd.gPrinter.right_zmm - PictureboxLOGO.Width - 10, pd.gPrinter.top_zmm + 10, PictureboxLOGO.Width, PictureboxLOGO.Height)
                End If
                ' Titles are in English when Sprache is "e", otherwise in German. In German,
                ' cbNameAusBericht puts the selected template name in the title; otherwise a
                ' non-empty RR is used as a prefix. Every title is centred at half the paper width
                ' at top offset + 60, with the plant name and number on a second line at + 160.
                pd.sSetFontEasy("Arial", 12, 1, 0, 0)
                If Sprache = "e" Then
                    If BDquer = True Then
                        If frmMain.DSF = "Tagesbericht_ZF" Then
                            pd.pTextOut("--  Daily report, evaluation      " & MBBereich & "  --", CInt(pd.gPrinter.PaperX_zmm / 2), CInt(acthHöA3 + 60), KHPE.gTO.cTO_CENTER)
                        Else
                            If frmMain.DSF = "Monatsbericht_ZF" Then
                                pd.pTextOut("--  Monthly report, evaluation      " & MBBereich & "  --", CInt(pd.gPrinter.PaperX_zmm / 2), CInt(acthHöA3 + 60), KHPE.gTO.cTO_CENTER)
                            ElseIf frmMain.DSF = "Jahresbericht_ZF" Then
                                pd.pTextOut("--  Annual report, evaluation      " & MBBereich & "  --", CInt(pd.gPrinter.PaperX_zmm / 2), CInt(acthHöA3 + 60), KHPE.gTO.cTO_CENTER)
                            End If
                        End If
                    Else
                        ' Outside summary mode, the English title always says Monthly report.
                        pd.pTextOut("--  Monthly report  " & MBBereich & "  --", CInt(pd.gPrinter.PaperX_zmm / 2), CInt(acthHöA3 + 60), KHPE.gTO.cTO_CENTER)
                    End If
                    pd.sSetFontEasy("Arial", 10, 1, 0, 0)
                    pd.sSetFontEasy("Arial", 10, 1, 0, 0)
                    pd.pTextOut("Plant: " & NB_Nam & "        No.: " & AbgabenNummer, CInt(pd.gPrinter.PaperX_zmm / 2), CInt(acthHöA3 + 160), KHPE.gTO.cTO_CENTER)
                Else
                    If cbNameAusBericht.Checked = True Then
                        If BDquer = True Then
                            If frmMain.DSF = "Tagesbericht_ZF" Then
                                pd.pTextOut("--  " & frmBericht.ListBoxTag.SelectedItem & ", Zusammenfassung      " & MBBereich & "  --", CInt(pd.gPrinter.PaperX_zmm / 2), CInt(acthHöA3 + 60), KHPE.gTO.cTO_CENTER)
                            Else
                                If frmMain.DSF = "Monatsbericht_ZF" Then
                                    pd.pTextOut("--  " & frmBericht.ListBoxMonat.SelectedItem & ", Zusammenfassung      " & MBBereich & "  --", CInt(pd.gPrinter.PaperX_zmm / 2), CInt(acthHöA3 + 60), KHPE.gTO.cTO_CENTER)
                                ElseIf frmMain.DSF = "Jahresbericht_ZF" Then
                                    pd.pTextOut("--  " & frmBericht.ListBoxJahr.SelectedItem & ", Zusammenfassung      " & MBBereich & "  --", CInt(pd.gPrinter.PaperX_zmm / 2), CInt(acthHöA3 + 60), KHPE.gTO.cTO_CENTER)
                                End If

                            End If
                        Else
                            ' Outside summary mode, the name comes from ListBoxMonat whatever the
                            ' report kind.
                            pd.pTextOut("--  " & frmBericht.ListBoxMonat.SelectedItem & "  " & MBBereich & "  --", CInt(pd.gPrinter.PaperX_zmm / 2), CInt(acthHöA3 + 60), KHPE.gTO.cTO_CENTER)
                        End If
                    Else
                        If BDquer = True Then
                            If frmMain.DSF = "Tagesbericht_ZF" Then
                                If Not RR = "" Then
                                    pd.pTextOut(RR & " - Tagesbericht " & MBBereich, CInt(pd.gPrinter.PaperX_zmm / 2), CInt(acthHöA3 + 60), KHPE.gTO.cTO_CENTER)
                                Else
                                    pd.pTextOut("--  Tagesbericht, Zusammenfassung      " & MBBereich & "  --", CInt(pd.gPrinter.PaperX_zmm / 2), CInt(acthHöA3 + 60), KHPE.gTO.cTO_CENTER)
                                End If
                            Else
                                If frmMain.DSF = "Monatsbericht_ZF" Then
                                    If Not RR = "" Then
                                        pd.pTextOut(RR & " - Monatsbericht " & MBBereich, CInt(pd.gPrinter.PaperX_zmm / 2), CInt(acthHöA3 + 60), KHPE.gTO.cTO_CENTER)
                                    Else
                                        pd.pTextOut("--  Monatsbericht, Zusammenfassung      " & MBBereich & "  --", CInt(pd.gPrinter.PaperX_zmm / 2), CInt(acthHöA3 + 60), KHPE.gTO.cTO_CENTER)
                                    End If
                                ElseIf frmMain.DSF = "Jahresbericht_ZF" Then
                                    If Not RR = "" Then
                                        pd.pTextOut(RR & " - Jahresbericht " & MBBereich, CInt(pd.gPrinter.PaperX_zmm / 2), CInt(acthHöA3 + 60), KHPE.gTO.cTO_CENTER)
                                    Else
                                        pd.pTextOut("--  Jahresbericht, Zusammenfassung      " & MBBereich & "  --", CInt(pd.gPrinter.PaperX_zmm / 2), CInt(acthHöA3 + 60), KHPE.gTO.cTO_CENTER)
                                    End If
                                End If
                            End If
                        Else
                            If Not RR = "" Then
                                pd.pTextOut(RR & " - Monatsbericht " & MBBereich & "  --", CInt(pd.gPrinter.PaperX_zmm / 2), CInt(acthHöA3 + 60), KHPE.gTO.cTO_CENTER)
                            Else
                                pd.pTextOut("--  Monatsbericht  " & MBBereich & "  --", CInt(pd.gPrinter.PaperX_zmm / 2), CInt(acthHöA3 + 60), KHPE.gTO.cTO_CENTER)
                            End If
                        End If
                    End If
                    pd.sSetFontEasy("Arial", 10, 1, 0, 0)
                    pd.sSetFontEasy("Arial", 10, 1, 0, 0)
                    pd.pTextOut("Anlage: " & NB_Nam & "        Nr: " & AbgabenNummer, CInt(pd.gPrinter.PaperX_zmm / 2), CInt(acthHöA3 + 160), KHPE.gTO.cTO_CENTER)
                End If

                ' One table per page, placed at the side margin and 225 below the top offset; rows
                ' are added in order and drawn by pTableDraw.
                Tabell = New Table
                Tabell.Width = pd.gPrinter.PaperSize
                Tabell.Height = pd.gPrinter.PaperY_zmm
                Tabell.X = CInt(acthH)
                Tabell.Y = CInt(acthHöA3 + 225)
                Tabell.LinesColor(Color.Black)
                ' From the second row block on, grid rows 0 and 1 are repeated as the table
                ' header: row 0 in the smaller font with a fixed height of 28, and row 1 on a
                ' Gainsboro background. In block 1 these rows fall inside the data range and are
                ' styled the same way below.
                If AI > 1 Then
                    For YX = 0 To 1 'Wiederholung der Zeilentitel
                        Dim uRow As New Tables.TableRow
                        ' Row height is the grid row height times SZeiVe, capped at 160.
                        uRow.Height = CInt(frmBericht.Grid1.Rows(YX).Height * SZeiVe)
                        If uRow.Height > 160 Then
                            uRow.Height = 160
                        End If

                        uRow.Width = Tabell.Width

                        For ZY = 0 To 2
                            TL = New Tables.TableCell

                            TL.Font.Size = SchriftGrösseZ
                            TL.VCenter = False
                            TL.TextAligment = Table.gTableFormat.Center
                            TL.Width = aBr(ZY)
                            ' Columns 0 to 2 are left aligned and vertically centred. Column 2
                            ' gets a right border of width 9, separating the fixed columns from
                            ' the sliced ones.
                            If ZY = 0 Or ZY = 1 Or ZY = 2 Then
                                If ZY = 2 Then
                                    TL.LineWidthRight = 9
                                End If
                                TL.TextAligment = Table.gTableFormat.Left : TL.VCenter = True
                            End If
                            If YX = 0 Then

                                TL.TextAligment = 1 : TL.Font.Size = SchriftGrösseU  'Spalten anpassen
                                TL.Font.Bold = 0 : uRow.Height = 28 : TL.VCenter = True
                            End If
                            If YX = 1 Then
                                TL.Font.Bold = 0
                                TL.Backcolor = Color.Gainsboro
                                TL.TextAligment = 1

                            End If
                            TL.Text = Zelle(ZY, YX) & BerichtTxt
                            uRow.Add(TL)
                        Next
                        For ZY = Lag + 2 To ZiVeX + 1
                            TL = New Tables.TableCell
                            TL.TextAligment = 2

                            TL.Width = aBr(ZY)
                            TL.VCenter = True

                            TL.Font.Size = SchriftGrösseZ
                            If YX = 0 Then

                                TL.TextAligment = 1 : TL.Font.Size = SchriftGrösseU  'Spalten anpassen

                                TL.Font.Bold = 0 : uRow.Height = 28 : TL.VCenter = True
                            End If
                            If YX = 1 Then

                                TL.Font.Bold = 0
                                TL.Backcolor = Color.Gainsboro
                                TL.TextAligment = 1 : TL.VCenter = True

                            End If
                            ' The header marks the column seven from the end of the grid with a
                            ' left border of 7.
                            If ZY = frmBericht.Grid1.Cols.Count - 7 Then
                                TL.LineWidthLeft = 7
                            End If
                            TL.Text = Zelle(ZY, YX) & BerichtTxt
                            uRow.Add(TL)
                        Next

                        Tabell.Add(uRow)
                    Next
                End If


                For YX = SG To I2
                    Dim uRow As New Tables.TableRow
                    ' The grid height is applied only when the new row's own height is already 2
                    ' or more; the cap of 160 holds either way.
                    If uRow.Height >= 2 Then
                        uRow.Height = CInt(frmBericht.Grid1.Rows(YX).Height * SZeiVe)

                    End If
                    If uRow.Height > 160 Then
                        uRow.Height = 160
                    End If

                    uRow.Width = Tabell.Width
                    For ZY = 0 To 2
                        TL = New Tables.TableCell
                        TL.Font.Size = SchriftGrösseZ

                        TL.VCenter = False

                        TL.TextAligment = Table.gTableFormat.Center

                        TL.Width = aBr(ZY)
                        If ZY = 0 Or ZY = 1 Or ZY = 2 Then
                            If ZY = 2 Then
                                TL.LineWidthRight = 9
                            End If
                            TL.TextAligment = Table.gTableFormat.Left : TL.VCenter = True
                        End If
                        ' In block 1, the first two rows are the grid's header rows and get the
                        ' same styling as the repeated header.
                        If YX = SG And AI = 1 Then
                            TL.TextAligment = 1 : TL.Font.Size = SchriftGrösseU  'Spalten anpassen
                            TL.Font.Bold = 0 : uRow.Height = 28 : TL.VCenter = True
                        End If
                        If YX = SG + 1 And AI = 1 Then
                            TL.Font.Bold = 0
                            TL.Backcolor = Color.Gainsboro
                            TL.TextAligment = 1

                        End If
                        ' Column 0 holds a group label that is printed only when it differs from
                        ' the row above, or on the first row after the page number S0 changed;
                        ' otherwise the cell stays empty. A change below row 3 also stores the row
                        ' in SgLinie and draws a top rule of 5.
                        If ZY = 0 Then

                            S1 = Zelle(ZY, YX)
                            If S2 = "" Then
                                S2 = S1
                            End If

                            If Not S2 = S1 Then
                                ' In this single-line If, both the SgLinie assignment and the top
                                ' rule depend on YX > 3.
                                TL.Text = Zelle(ZY, YX) & BerichtTxt : If YX > 3 Then SgLinie = YX : TL.LineWidthTop = 5
                            Else
                                TL.Text = ""
                            End If
                            ' S2 and SAlt are never reset inside the loops, so they carry over
                            ' between pages and blocks.
                            S2 = S1

                            If SAlt = 0 Then
                                SAlt = S0
                            End If
                            If Not SAlt = S0 Then
                                TL.Text = Zelle(ZY, YX) & BerichtTxt
                            End If
                            SAlt = S0

                        Else
                            ' Column 0 is built first, so columns 1 and 2 and the sliced columns
                            ' of the same row already see the SgLinie set there and draw the same
                            ' top rule.
                            If SgLinie = YX And Not YX = 0 Then
                                TL.LineWidthTop = 5
                            End If
                            TL.Text = Zelle(ZY, YX) & BerichtTxt
                        End If

                        uRow.Add(TL)
                    Next

                    For ZY = Lag + 2 To ZiVeX + 1
                        TL = New Tables.TableCell

                        TL.TextAligment = 2

                        TL.Width = aBr(ZY)
                        TL.VCenter = True

                        TL.Font.Size = SchriftGrösseZ
                        If YX = SG And AI = 1 Then

                            TL.TextAligment = 1 : TL.Font.Size = SchriftGrösseU  'Spalten anpassen

                            TL.Font.Bold = 0 : uRow.Height = 28 : TL.VCenter = True
                        End If
                        If YX = SG + 1 And AI = 1 Then

                            TL.Font.Bold = 0
                            TL.Backcolor = Color.Gainsboro
                            TL.TextAligment = 1 : TL.VCenter = True

                        End If
                        ' Data rows mark the column five from the end of the grid with a left
                        ' border of 3.
                        If ZY = frmBericht.Grid1.Cols.Count - 5 Then
                            TL.LineWidthLeft = 3
                        End If
                        If SgLinie = YX And Not YX = 0 Then
                            TL.LineWidthTop = 5
                        End If
                        TL.Text = Zelle(ZY, YX) & BerichtTxt
                        uRow.Add(TL)
                    Next
                    Tabell.Add(uRow)
                Next


                ' The footer sits at paper width − 200 and paper height − 80 and shows the list
                ' name for the current report kind and the page as S0 of L. Outside summary mode
                ' the name always comes from ListBoxMonat, and that English footer keeps the label
                ' "Dateiname".
                pd.pTableDraw(Tabell)
                pd.sSetFontEasy("Arial", 7, 0, 0, 0)
                If Sprache = "e" Then
                    If BDquer = True Then
                        If frmMain.DSF = "Tagesbericht_ZF" Then

                            pd.pTextOut("(Filename: " & frmBericht.ListBoxTag.SelectedItem & ")   Page " & S0 & " of " & L, CInt(pd.gPrinter.PaperX_zmm - 200), CInt(pd.gPrinter.PaperY_zmm - 80), 2)
                        Else
                            If frmMain.DSF = "Monatsbericht_ZF" Then
                                pd.pTextOut("(Filename: " & frmBericht.ListBoxMonat.SelectedItem & ")   Page " & S0 & " of " & L, CInt(pd.gPrinter.PaperX_zmm - 200), CInt(pd.gPrinter.PaperY_zmm - 80), 2)
                            ElseIf frmMain.DSF = "Jahresbericht_ZF" Then
                                pd.pTextOut("(Filename: " & frmBericht.ListBoxJahr.SelectedItem & ")   Page " & S0 & " of " & L, CInt(pd.gPrinter.PaperX_zmm - 200), CInt(pd.gPrinter.PaperY_zmm - 80), 2)

                            End If
                        End If
                    Else
                        pd.pTextOut("(Dateiname: " & frmBericht.ListBoxMonat.SelectedItem & ")   Page " & S0 & " of " & L, CInt(pd.gPrinter.PaperX_zmm - 200), CInt(pd.gPrinter.PaperY_zmm - 80), 2)

                    End If
                Else
                    If BDquer = True Then
                        If frmMain.DSF = "Tagesbericht_ZF" Then

                            pd.pTextOut("(Dateiname: " & frmBericht.ListBoxTag.SelectedItem & ")   Seite " & S0 & " von " & L, CInt(pd.gPrinter.PaperX_zmm - 200), CInt(pd.gPrinter.PaperY_zmm - 80), 2)
                        Else
                            If frmMain.DSF = "Monatsbericht_ZF" Then
                                pd.pTextOut("(Dateiname: " & frmBericht.ListBoxMonat.SelectedItem & ")   Seite " & S0 & " von " & L, CInt(pd.gPrinter.PaperX_zmm - 200), CInt(pd.gPrinter.PaperY_zmm - 80), 2)
                            ElseIf frmMain.DSF = "Jahresbericht_ZF" Then
                                pd.pTextOut("(Dateiname: " & frmBericht.ListBoxJahr.SelectedItem & ")   Seite " & S0 & " von " & L, CInt(pd.gPrinter.PaperX_zmm - 200), CInt(pd.gPrinter.PaperY_zmm - 80), 2)

                            End If
                        End If
                    Else
                        pd.pTextOut("(Dateiname: " & frmBericht.ListBoxMonat.SelectedItem & ")   Seite " & S0 & " von " & L, CInt(pd.gPrinter.PaperX_zmm - 200), CInt(pd.gPrinter.PaperY_zmm - 80), 2)

                    End If
                End If
                ' The page is ended and the table disposed before any further slice is started.
                pd.C_EndPage()
                Tabell.Dispose()
                ' More columns remain while ZiVeX + 2 is below the last column index. The next
                ' slice starts at Lag = ZiVeX − 1, so its first printed column, Lag + 2, equals
                ' ZiVeX + 1, the last column of the slice just printed.
                If ZiVeX + 2 < Zeilen Then
                    pd.C_NewPage()
                    WZa = 0 : ZHö = 0 : LetOK = 1 : Von = 0 : Bis = 0 : CSTitel = ""
                    Array.Clear(WaBr, 0, WaBr.Length) : Array.Clear(ZKopf, 0, ZKopf.Length) : Array.Clear(SpaltenZahlen, 0, SpaltenZahlen.Length)
                    S0 = S0 + 1 : Lag = ZiVeX - 1
                    SFG = LinkerRand + StForC + spb
                    ZiVeX = 0
                    ' Counts how many columns from Lag on fit after the fixed three (strict <
                    ' here). ZiVeX then becomes Lag plus that count, plus 2 more in portrait,
                    ' clamped to the last column. E.g. Lag 9 with 6 fitting columns gives 15 in
                    ' landscape and 17 in portrait.
                    For i = Lag To Zeilen 'Seitenwechsel+Kopfzeile
                        ' When Lag is −1, the count starts at column 0 instead.
                        If i < 0 Then i = 0
                        SFG = SFG + aBr(i)
                        If SFG < LBr Then
                            ZiVeX = ZiVeX + 1
                        End If
                    Next

                    If QF = "Hoch" Then
                        ZiVeX = Lag + ZiVeX + 2
                    Else
                        ZiVeX = Lag + ZiVeX
                    End If
                    If ZiVeX > Zeilen Then
                        ZiVeX = Zeilen
                    End If
                Else
                    ' No columns remain, so this ends the slice loop for the current row block.
                    I0 = Zeilen
                End If
            Next
            ' Slice state is reset before the next row block, which begins on a new page through
            ' C_NewPage.
            WZa = 0 : ZHö = 0
            ZiVeX = 1 : LetOK = 1 : Von = 0 : Bis = 0 : CSTitel = ""
            Array.Clear(WaBr, 0, WaBr.Length) : Array.Clear(ZKopf, 0, ZKopf.Length) : Array.Clear(SpaltenZahlen, 0, SpaltenZahlen.Length)
            pd.C_EndPage()
        Next
        If Sprache = "e" Then
            pd.sSetFontEasy("Arial", 9, 0, 0, 0)
            pd.pTextOut("Date:  " & Format(DateTime.Now, "dd.MM.yyyy") & "    Signature: _____________________________  ", 150, CInt(pd.gPrinter.PaperY_zmm - 100), KHPE.gTO.cTO_LEFT)
            pd.sSetFontEasy("Arial", 5, 0, 0, 0)
            pd.pTextOut("(C)Rentetix DALTETEC Operating Log NG", 150, CInt(pd.gPrinter.PaperY_zmm - 50), KHPE.gTO.cTO_LEFT)
        Else
            pd.sSetFontEasy("Arial", 9, 0, 0, 0)
            pd.pTextOut("Datum:  " & Format(DateTime.Now, "dd.MM.yyyy") & "    Unterschrift: _____________________________  ", 150, CInt(pd.gPrinter.PaperY_zmm - 100), KHPE.gTO.cTO_LEFT)
            pd.sSetFontEasy("Arial", 5, 0, 0, 0)
            pd.pTextOut("(C)Rentetix DALTETEC Betriebstagebuch NG", 150, CInt(pd.gPrinter.PaperY_zmm - 50), KHPE.gTO.cTO_LEFT)
        End If
        ' C_EndPrint is called before C_FormShow, and the form is brought to the foreground both
        ' before and after it. Clearing pd leaves KHPE1 assigned.
        pd.C_EndPrint()
        pd.C_FormSetForeground()

        pd.C_FormShow()
        pd.C_FormSetForeground()
        pd = Nothing
    End Sub

End Class
