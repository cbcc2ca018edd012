' Prints the monthly evaluation sheet for the grid frmModule.GridSBZF through the KHPE1 print
' component, and holds two button handlers that start the shared print handler in a special mode.
' RUEBMBZF copies the grid cells into a local array and reads two values from table tblKA. It then
' lays out the page in order: logo, header block, a table built row by row from the array, and a
' footer. It finishes by ending the page and print job and showing the preview form. Each button
' handler sets a module flag, calls btnDruckenStarten_Click, and clears the flag again, so the
' flag is True only while that call runs.
#Region "Imports"
Imports Dorsatix.KHPE50
Imports Dorsatix.KHPE50.Tables
Imports Microsoft.VisualBasic

#End Region

Partial Public Class frmPE
    Inherits System.Windows.Forms.Form

#Region "SBZF"
    ''' <summary>
    ''' Builds one page. The table columns are the visible grid columns, taken by position from
    ''' column 0, and the rows are grid rows 0 to Rows.Count - 1. Row 0 becomes the bold header row.
    ''' </summary>
    Public Sub RUEBMBZF()
        Dim ColZaehler As Integer, RZ As Integer, CZ As Integer
        ' Indexed column first, then row, as GridDaten(CZ, RZ); bounds are 0..50 columns and 0..20
        ' rows.
        Dim GridDaten(50, 20) As String
        '
        Dim ID As Long, ID2 As Integer
        Dim arS() As String
        Dim GridDatenTEMP(,) As String
        Dim GridDamit(5, 5) As String
        Dim AnzAuswSpalten As Integer
        Dim Monat As String
        Dim Jahr As String
        Dim GridReihen As Integer
        Dim GridSpalten As Integer
        '
        ReDim arS(200)
        AnzAuswSpalten = 0
        ReDim GridDatenTEMP(2, 1)
        ' Builds the text "1.<month>.<year>" from the two up-down controls and lets CDate parse
        ' it; format "MMMM" then gives the full month name in the current culture, e.g. month 3
        ' gives that culture's name for March.
        Monat = Format(CDate("1." & frmModule.udSBWMonatsZahl.Value & "." & _
              frmModule.udSBWMonatJahr.Value), "MMMM")
        Jahr = CStr(frmModule.udSBWMonatJahr.Value)
        ' Last row index, not a count; row 0 is the header, so the data loop later runs 1 to
        ' GridReihen.
        GridReihen = frmModule.GridSBZF.Rows.Count - 1
        ' ####################################################
        'Anzahl existierender Spalten in der Gridtabelle ermitteln und ausgeblendete Spalten ignorieren
        For ColZaehler = 0 To frmModule.GridSBZF.Cols.Count - 1
            ' Columns with zero width are hidden in the grid and are not counted.
            If frmModule.GridSBZF.Cols(ColZaehler).Width > 0 Then
                AnzAuswSpalten = AnzAuswSpalten + 1
            End If
        Next
        ' Turns the count into the last column index for the 0-based loops, e.g. 8 visible columns
        ' give 7 and the loops run CZ = 0 to 7.
        AnzAuswSpalten = AnzAuswSpalten - 1
        '
        ID = 0
        GridSpalten = 3
        ' NEU Spaltenbreite vom Grid ermitteln
        ID2 = 0

        ' #############################################
        ' Daten für das Grid aus der Anwendung übernehmen
        For RZ = 0 To GridReihen
            For CZ = 0 To frmModule.GridSBZF.Cols.Count - 1
                ' Copies every grid column, hidden ones included, so the print code reads values
                ' by grid position.
                GridDaten(CZ, RZ) = frmModule.GridSBZF.Cells(CZ, RZ).Value
            Next
        Next
        ' A client-side cursor on tblKA; each setting is stored as a row keyed by Grunddaten with
        ' its value in GdWerte.
        rsKAAdo = dbOpenRsTBL(Cn, "tblKA", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'KläranlagenName' ")

        ' Appending "" turns a DBNull field into an empty string instead of failing the String
        ' assignment.
        Dim strText As String = rsKAAdo.Fields("GdWerte").Value & ""
        ' ADO Find searches forward from the current record, so the cursor is reset before looking
        ' up the second key.
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'NBNr' ")

        Dim strText2 As String = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.Close()
        rsKAAdo = Nothing
        Dim I1 As Integer
        Dim ReiheProtokoll As Integer
        Dim FirstColWidth As Integer
        Dim Line1 As Integer
        Dim Tabelle As Table
        Dim Zelle As Dorsatix.KHPE50.Tables.TableCell
        Dim EineReiheInTabelle As Dorsatix.KHPE50.Tables.TableRow
        ' Beginn vom Ausdruck#################################################################################
        ReiheProtokoll = 70
        'definiere Papierrand ################################################################################
        With KHPE1
            .C_FormShowInfo = False
            .C_FormShowMail = False
            .C_FormColor = Color.LightGray
            .C_FormColor1 = Color.Gray
            .C_FormZoom = 4
            ' Base unit for all column widths; columns 1, 2 and the data columns use 1.8, 1.55 and
            ' 1.45 times this value. For example, PaperX_zmm = 2100 gives (2100 - 400) / 45 =
            ' 37.78, stored as 38.
            FirstColWidth = (.gPrinter.PaperX_zmm - 400) / 45
            ' LOGO einblenden
            If CBLogo.Checked = True Then
                ' Right-aligns the logo: its x is the paper width minus the right margin, the logo
                ' width and 10, and it sits 10 below the top margin.
                .pPicture(PictureboxLOGO, (.gPrinter.PaperX_zmm - .gPrinter.right_zmm - _
                          Me.PictureboxLOGO.Width) - 10, .gPrinter.top_zmm + 10, _
                          PictureboxLOGO.Width, PictureboxLOGO.Height)
            End If
            '
            If Sprache = "e" Then
            Else
                ' ####################################################################################################
                ' Text2 in Grid einsetzen und ausdrucken ###########################################################
                .sSetFontEasy("Arial", 14, 1, 0, 0)
                ' Centred on half the paper width. When Sprache is "e" this whole header block,
                ' legend included, is left out and only the footer text changes.
                .pTextOut(frmModule.cbSB_AnlagenName.Text & "   -   Auswertungszeitraum:  " & Monat & " " & Jahr, .gPrinter.PaperX_zmm / 2, 100, KHPE.gTO.cTO_CENTER)
                '
                .pLineX(0, 1, Color.Black, 155, ReiheProtokoll - 100, .gPrinter.PaperX_zmm - 100)
                '
                .sSetFontEasy("Arial", 8, 1, 0, 0)
                .pTextOut("Anlage: " & frmModule.cbSB_AnlagenName.Text, ReiheProtokoll, 170)
                '
                .sSetFontEasy("Arial", 8, 0, 0, 0)
                .pTextOut("Anlagenart: " & frmModule.txAnlagenArt.Text, ReiheProtokoll, 210)
                .pTextOut("Träger: " & frmModule.txTräger.Text, ReiheProtokoll, 250)
                .pTextOut("AnlagenNr: " & frmModule.txNr.Text, ReiheProtokoll, 290)
                .pTextOut("Standort: " & frmModule.txStandOrt.Text, ReiheProtokoll, 330)
                .pTextOut("Straße: " & frmModule.txStrasse.Text, ReiheProtokoll, 370)
                '
                '
                .sSetFontEasy("Arial", 8, 1, 0, 0)
                ' The second info column starts at one third of the paper width; both columns step
                ' down by 40 per line from y = 170.
                .pTextOut("Messeinrichtung überprüft am: " & frmModule.txGeprüftAm.Text, .gPrinter.PaperX_zmm / 3, 170)
                .sSetFontEasy("Arial", 8, 0, 0, 0)
                .pTextOut("Überlauf, Schwellenlänge [m]: " & frmModule.txSchwellenL.Text, .gPrinter.PaperX_zmm / 3, 210)
                .pTextOut("Überlauf, Schwellenhöhe [m] (Beckentiefe): " & frmModule.txSchwellenH.Text, .gPrinter.PaperX_zmm / 3, 250)
                .pTextOut("Entlastungsvolumen laut WR-Erlaubnis [m³/a]: " & frmModule.txEntlastungMax.Text, .gPrinter.PaperX_zmm / 3, 290)
                .pTextOut("Anzahl Vorentlastungen (RÜ) vor der Anlage: " & frmModule.txAnzEntlastung.Text, .gPrinter.PaperX_zmm / 3, 330)
                .pTextOut("Anzahl Vorentlastungen (RÜB) vor der Anlage: " & frmModule.txAnzRUB.Text, .gPrinter.PaperX_zmm / 3, 370)
                '
                .sSetFontEasy("Arial", 8, 0, 1, 0)
                ' Legend for the row labels printed in column 0 of the table.
                .pTextOut("BE = Beckeneinstau,   KÜ = Klärüberlauf,   BÜ = Beckenüberlauf,   NS = Niederschlag", ReiheProtokoll, 500)
                .sSetFontEasy("Arial", 8, 0, 0, 0)
            End If
            '------------------------------------------------------------------------
            I1 = 0
            Line1 = 230
            ' DiAG Auswertungstabellle ##############################################
            '------------------------------------------------------------------------
            Tabelle = New Table
            With Tabelle
                ' The table starts at x = ReiheProtokoll (70), the left edge used by the header
                ' block, and at y = 550, below the legend at 500.
                .Width = KHPE1.gPrinter.PaperSize
                .Height = KHPE1.gPrinter.PaperY_zmm / 2
                .X = ReiheProtokoll
                .Y = 550
                .LinesColor(Color.Gainsboro)
            End With
            EineReiheInTabelle = New Dorsatix.KHPE50.Tables.TableRow
            ' Header height follows grid row 0, scaled by 1.3.
            EineReiheInTabelle.Height = frmModule.GridSBZF.Rows.Item(0).Height * 1.3
            EineReiheInTabelle.Width = Tabelle.Width
            EineReiheInTabelle.VCenter = True
            ' ###################################################################################################
            For CZ = 0 To AnzAuswSpalten
                Zelle = New Dorsatix.KHPE50.Tables.TableCell
                Zelle.Backcolor = Color.Gainsboro
                Zelle.Font.Bold = 255
                Zelle.Font.Size = 8
                Zelle.VCenter = True
                ' Every column is centred; only the width differs. Columns 0, 1 and 2 are fixed
                ' label columns, and every later column holds grid data.
                If CZ = 0 Then
                    Zelle.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Center
                    Zelle.Width = FirstColWidth
                ElseIf CZ = 1 Then
                    Zelle.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Center
                    Zelle.Width = FirstColWidth * 1.8
                ElseIf CZ = 2 Then
                    Zelle.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Center
                    Zelle.Width = FirstColWidth * 1.55
                Else
                    Zelle.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Center
                    Zelle.Width = FirstColWidth * 1.45
                End If
                ' A thick right border (7) on columns 1 and 2 separates the Dim/Sum columns from
                ' the data columns.
                If CZ = 1 Or CZ = 2 Then
                    Zelle.LineWidthRight = 7
                End If
                ' headline write to tabelle cell=zelle and write zelle into tabelle (row = EVITab)
                If CZ = 0 Then
                    ' Columns 1 and 2 get fixed captions; data columns take their caption from
                    ' grid row 0.
                    Zelle.Text = ""
                ElseIf CZ = 1 Then
                    Zelle.Text = "Dim"
                ElseIf CZ = 2 Then
                    Zelle.Text = "Sum"
                Else
                    Zelle.Text = GridDaten(CZ, 0)
                End If
                EineReiheInTabelle.Add(Zelle)
            Next
            Tabelle.Add(EineReiheInTabelle)
            '###########################################################################
            '###########################################################################
            '## SCHLEIFE BEGINN ########################################################
            For RZ = 1 To GridReihen
                EineReiheInTabelle = New Dorsatix.KHPE50.Tables.TableRow
                EineReiheInTabelle.Height = 24
                EineReiheInTabelle.Width = Tabelle.Width
                EineReiheInTabelle.VCenter = False
                ' This later assignment sets the row height: the grid row height times 4.2.
                EineReiheInTabelle.Height = frmModule.GridSBZF.Rows.Item(RZ).Height * 4.2
                For CZ = 0 To AnzAuswSpalten
                    Zelle = New Dorsatix.KHPE50.Tables.TableCell
                    Zelle.Font.Size = 7
                    If CZ = 0 Then
                        Zelle.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Center
                        Zelle.Width = FirstColWidth
                        Zelle.Backcolor = Color.Gainsboro
                        Zelle.VCenter = True
                    ElseIf CZ = 1 Then
                        Zelle.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Center
                        Zelle.Width = FirstColWidth * 1.8
                        Zelle.Backcolor = Color.Gainsboro
                    ElseIf CZ = 2 Then
                        Zelle.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Center
                        Zelle.Width = FirstColWidth * 1.55
                        Zelle.VCenter = True
                        Zelle.Backcolor = Color.White
                    Else
                        Zelle.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Center
                        Zelle.Width = FirstColWidth * 1.45
                        Zelle.VCenter = True
                        Zelle.Backcolor = Color.White
                    End If
                    ' Column 0 ignores the grid and labels rows by index: 1-2 BE, 3-5 KÜ, 6-8 BÜ,
                    ' 9-10 NS; any row from 11 on stays blank.
                    If CZ = 0 Then
                        If RZ = 1 Or RZ = 2 Then
                            Zelle.Text = "BE"
                            Zelle.Font.Bold = 255
                        ElseIf RZ = 3 Or RZ = 4 Or RZ = 5 Then
                            Zelle.Text = "KÜ"
                            Zelle.Font.Bold = 255
                        ElseIf RZ = 6 Or RZ = 7 Or RZ = 8 Then
                            Zelle.Text = "BÜ"
                            Zelle.Font.Bold = 255
                        ElseIf RZ = 9 Or RZ = 10 Then
                            Zelle.Text = "NS"
                            Zelle.Font.Bold = 255
                        Else
                        End If
                    Else
                        ' Every other column, including Dim and Sum, prints the grid cell text as
                        ' copied.
                        Zelle.Text = GridDaten(CZ, RZ)
                    End If
                    If CZ = 1 Or CZ = 2 Then
                        Zelle.LineWidthRight = 7
                    End If
                    ' Thick bottom borders after rows 2, 5 and 8 mark the ends of the BE, KÜ and
                    ' BÜ groups, matching the label ranges.
                    If RZ = 2 Then
                        Zelle.LineWidthButtom = 7
                    End If
                    If RZ = 5 Then
                        Zelle.LineWidthButtom = 7
                    End If
                    If RZ = 8 Then
                        Zelle.LineWidthButtom = 7
                    End If
                    EineReiheInTabelle.Add(Zelle)
                Next
                Tabelle.Add(EineReiheInTabelle)
            Next
            ' In die Zellen des Deckblattes werden Daten eingefügt Ende  #############################################
            ' Tabelle in PDF drucken ################################################################################
            .pTableDraw(Tabelle)
            '###########################################################################################
            ' ##########################################################################################
            If Sprache = "e" Then
                .sSetFontEasy("Arial", 8, 0, 0, 0)
                .sSetFontEasy("Arial", 9, 0, 0, 0)
                .pTextOut("Date:  " & Format(Date.Now, "dd.MM.yyyy") & "    Signature: _____________________________  ", 150, .gPrinter.PaperY_zmm - 180, 0)
                .sSetFontEasy("Arial", 5, 0, 0, 0)
                .pTextOut("(C)Rentetix DALTETEC Operating Log NG", 150, .gPrinter.PaperY_zmm - 60, 0)
            Else
                .sSetFontEasy("Arial", 8, 0, 0, 0)
                .sSetFontEasy("Arial", 9, 0, 0, 0)
                .pTextOut("Datum:  " & Format(Date.Now, "dd.MM.yyyy") & "    Unterschrift: _____________________________  ", 150, .gPrinter.PaperY_zmm - 180, KHPE.gTO.cTO_LEFT)
                .sSetFontEasy("Arial", 5, 0, 0, 0)
                .pTextOut("(C)Rentetix DALTETEC Betriebstagebuch NG", 150, .gPrinter.PaperY_zmm - 60, KHPE.gTO.cTO_LEFT)
            End If
            ' ###################################################################################
            ' KHPE1
            .C_EndPage()
            ' The page and print job are closed before the preview form is shown and brought to
            ' the front.
            .C_EndPrint()
            .C_FormSetForeground()
            .C_FormShow()
            .C_FormSetForeground()
            ' The table is disposed only after pTableDraw and the end of the print job.
            Tabelle.Dispose()
            ' ----------------------------------------------------------------------
        End With
    End Sub
#End Region

    '' 1240  ''
    Private Sub btnPDFErstellen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPDFErstellen.Click
        ' Starts the common print path with PDFDocErstellen set, and resets the flag once
        ' btnDruckenStarten_Click returns.
        PDFDocErstellen = True
        btnDruckenStarten_Click(Nothing, Nothing)
        PDFDocErstellen = False
    End Sub
    '' 1245  ''
    Private Sub btnDWABetrieb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDWABetrieb.Click
        ' Export is allowed only when the load-weighted mean values option on frmBerichtW is
        ' checked; otherwise a message is shown and nothing is printed or exported.
        If frmBerichtW.cbEH123Frachten.Checked = False Then
            MsgBox("Fehler! Für eine korrekte Berechnung müssen Sie in den " & _
            vbNewLine & "Einstellungen zu den Erhebungsbögen einen Haken setzen bei:" & _
            vbNewLine & "'Frachtgewichtete Mittelwerte verwenden'" & _
            vbNewLine & vbNewLine & "Vorgang wird abgebrochen.", MsgBoxStyle.Exclamation, "Betriebstagebuch NG")
        Else
            ' Same pattern as the PDF button: ExportInDWABetrieb is True only during the print
            ' handler call.
            ExportInDWABetrieb = True
            btnDruckenStarten_Click(Nothing, Nothing)
            ExportInDWABetrieb = False
        End If
    End Sub

    '############################################################################
    '## Enums ###################################################################
    '############################################################################

    Public Enum eActionState As Integer
        ''' <summary>
        ''' Explicit Integer values 0 to 3.
        ''' </summary>
        DoNothing = 0
        DoActivate = 1
        DoClose = 2
        DoKill = 3
    End Enum

End Class
