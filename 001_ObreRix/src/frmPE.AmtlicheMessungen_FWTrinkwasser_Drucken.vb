' Builds two printed report pages through the print component KHPE1, both shown as a whole-page
' preview. Each method first reads the plant name and plant number from table tblKA with an ADO
' recordset. It then configures the preview window, optionally places the logo at the top right
' and draws its content. Finally it adds a date-and-signature footer, ends the page and the print
' job, and shows the preview. The measurement page copies its cell texts from the grid GridAmt on
' frmBerichtW, while the water-share sheet prints values and results already held in frmBerichtW's
' controls and fields.
Imports ObreRix.DateienOperationen
Imports ObreRix.Formatierungen
Imports ObreRix.zGlobalisierung
Imports System.IO.File
Imports Microsoft.VisualBasic.FileIO

Imports ADODB
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.Marshal
Imports System.Reflection.Assembly
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports Dorsatix.KHPE50.Tables
Imports System.Drawing
Imports System.Drawing.Color
Imports System

Partial Public Class frmPE


    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Prints the official and comparison measurements as one table page. The cell texts are taken
    ''' as they stand from frmBerichtW.GridAmt, so that grid must be filled before this is called.
    ''' </summary>
    Public Sub AmtlicheMessungen_Drucken()

        Dim zSpaltenBreite As Integer
        Dim i As Integer
        Dim ii As Integer
        ' Indexed as (column, row), the same order GridAmt.Cells uses, so CellText(ii, i) matches
        ' Cells(ii, i).
        Dim CellText(20, 58) As String
        Dim zKAName As String
        Dim zLizNr As String

        'Exceltabellen werte in das Array CellText(20, 58) (20 Spalten und 56 Zeilen) übertragen.
        For i = 0 To 55
            For ii = 0 To 19
                ' Copies grid rows 0 to 55; only rows 0 to 28 are later placed in the printed
                ' table.
                CellText(ii, i) = frmBerichtW.GridAmt.Cells(ii, i).Value
            Next
        Next

        'Aus tblKA Kläranlagen Name abfragen und speichern 
        rsKAAdo = dbOpenRsTBL(Cn, "tblKA", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        ' Find searches forward from the current record, so the cursor is moved back to the start
        ' before each lookup.
        rsKAAdo.MoveFirst()          'Zum ersten Datensatz 
        rsKAAdo.Find("Grunddaten = 'KläranlagenName' ", , ADODB.SearchDirectionEnum.adSearchForward) 'Zum gewünschten Datensatz

        ' Appending "" turns a DBNull field value into an empty string instead of failing on the
        ' assignment.
        zKAName = rsKAAdo.Fields("GdWerte").Value & ""

        ' Rewinding again lets the NBNr lookup find its row even when it lies before the
        ' KläranlagenName row.
        rsKAAdo.MoveFirst()          'Zum ersten Datensatz 
        rsKAAdo.Find("Grunddaten = 'NBNr' ", , ADODB.SearchDirectionEnum.adSearchForward) 'Zum gewünschten Datensatz

        zLizNr = rsKAAdo.Fields("GdWerte").Value & ""
        rsKAAdo.Close()
        rsKAAdo = Nothing

        ' Left edge of the table, in the same units as the printer's paper dimensions.
        Dim xO As Integer = 100

        With KHPE1

            .C_FormShowInfo = False 'kein Info
            .C_FormShowMail = False
            .C_FormColor = Color.LightGray 'Farbe einsetzen
            .C_FormColor1 = Color.Gray  'Farbe einsetzen
            .C_FormZoom = 4 'Zoom einsetzen 4=ganze Seite im Fenster
            'Spaltenbreite aus der Papierbreite berechnen
            zSpaltenBreite = CInt((.gPrinter.PaperX_zmm - 200) / 60)
            ' The logo's right edge sits 10 units inside the right margin, and its top sits 10
            ' units below the top margin.
            If (CBLogo.Checked = True) Then
                .pPicture(PictureboxLOGO, .gPrinter.PaperX_zmm - .gPrinter.right_zmm - PictureboxLOGO.Width - 10, .gPrinter.top_zmm + 10, PictureboxLOGO.Width, PictureboxLOGO.Height)
            End If

            ' The font set by sSetFontEasy stays in effect for the following pTextOut calls, so
            ' each text is preceded by its font. Here the title is bold and the plant line is
            ' regular.
            If Sprache = "e" Then
                .sSetFontEasy("Arial", 12, 1, 0, 0)
                .pTextOut("Official measurements and comparison measurements", CInt(.gPrinter.PaperX_zmm / 2), 100, .gTO.cTO_CENTER)
                .sSetFontEasy("Arial", 12, 0, 0, 0)
                .pTextOut("Plant: " & zKAName, CInt(.gPrinter.PaperX_zmm / 2), 170, .gTO.cTO_CENTER)
            Else
                .sSetFontEasy("Arial", 12, 1, 0, 0)
                .pTextOut("Amtliche Messungen und Vergleichsmessungen", CInt(.gPrinter.PaperX_zmm / 2), 100, .gTO.cTO_CENTER)
                .sSetFontEasy("Arial", 12, 0, 0, 0)
                .pTextOut("Anlage: " & zKAName, CInt(.gPrinter.PaperX_zmm / 2), 170, .gTO.cTO_CENTER)

            End If

            'Neue Tabelle aufmachen
            Dim table As New Dorsatix.KHPE50.Tables.Table
            ' The height is half the paper height, while the rows themselves are 48 units each.
            table.Width = .gPrinter.PaperSize
            table.Height = CInt(.gPrinter.PaperY_zmm / 2)
            table.X = xO
            table.Y = 330
            table.LinesColor(Color.Black)

            Dim i2 As Integer
            ' Rows 0 to 28 are built; row 0 also gets a grey row background as a header.
            For i = 0 To 28
                Dim row As New Dorsatix.KHPE50.Tables.TableRow
                row.Height = 48
                row.Width = table.Width
                If i = 0 Then
                    row.Backcolor = Color.Gainsboro
                End If

                'Zellenbreite in mm angeben
                For i2 = 0 To 19
                    Dim cell As New Dorsatix.KHPE50.Tables.TableCell
                    cell.Font.Size = 8
                    cell.VCenter = True
                    ' Column widths are multiples of zSpaltenBreite. Columns 0 to 2 take 4, 3 and
                    ' 5 units, and columns 3 to 18 take 3 units each, giving 60 units in total,
                    ' the same as the divisor. For example, PaperX_zmm 2100 gives CInt(1900/60) =
                    ' 32, so column 0 is 128, column 2 is 160, and columns 0 to 18 together span
                    ' 1920.
                    If i2 = 0 Then
                        cell.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Center
                        cell.Backcolor = Color.Gainsboro
                        cell.Width = zSpaltenBreite * 4
                    ElseIf i2 = 1 Then
                        cell.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Center
                        cell.Backcolor = Color.Gainsboro
                        cell.Width = zSpaltenBreite * 3
                    ElseIf i2 = 2 Then
                        cell.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Right
                        cell.Width = zSpaltenBreite * 5
                    ElseIf ((i2 >= 3) And (i2 < 19)) Then
                        cell.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Right
                        cell.Width = zSpaltenBreite * 3
                        ' A thick left border before columns 3 and 11 splits the value columns
                        ' into two groups of eight: 3 to 10 and 11 to 18.
                        If (i2 = 3 Or i2 = 11) Then
                            cell.LineWidthLeft = 5
                        Else
                            cell.LineWidthLeft = 1
                        End If
                    End If

                    ' Because this check comes after the column settings, the two header rows
                    ' override even the centred alignment of columns 0 and 1. They become bold,
                    ' grey and right-aligned.
                    If i = 0 Or i = 1 Then
                        cell.Font.Bold = 255
                        cell.Backcolor = Color.Gainsboro
                        cell.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Right
                    End If

                    ' A thick top border on rows 5, 8, 11 and so on starts a new block every three
                    ' rows after the header area.
                    If i = 5 Or i = 8 Or i = 11 Or i = 14 Or i = 17 Or i = 20 Or i = 23 Or i = 26 Or i = 29 Then
                        cell.LineWidthTop = 5
                    Else
                        cell.LineWidthTop = 1
                    End If
                    ' Cells are added in column order, so the position within the row decides
                    ' which CellText column appears where.
                    cell.Text = CellText(i2, i)
                    'Vormerken für eine Zelle mit Text und Farbe
                    row.Add(cell, False)


                Next
                'Nehmen die Reihe in die Liste aller Reihen auf.
                table.Add(row, False)

            Next
            'Schlussendlich die fertige
            'zusammengestellte Tabelle ausdrucken:
            .pTableDraw(table)

            If Sprache = "e" Then
                .sSetFontEasy("Arial", 9, 0, 0, 0)
                .pTextOut("Date:  " & Format(Date.Now, "dd.MM.yyyy") & "    Signature: _____________________________  ", 150, .gPrinter.PaperY_zmm - 180)
                .sSetFontEasy("Arial", 5, 0, 0, 0)
                .pTextOut("(C)Rentetix DALTETEC Operating Log NG", 150, .gPrinter.PaperY_zmm - 60)
            Else
                .sSetFontEasy("Arial", 9, 0, 0, 0)
                .pTextOut("Datum:  " & Format(Date.Now, "dd.MM.yyyy") & "    Unterschrift: _____________________________  ", 150, .gPrinter.PaperY_zmm - 180)
                .sSetFontEasy("Arial", 5, 0, 0, 0)
                .pTextOut("(C)Rentetix DALTETEC Betriebstagebuch NG", 150, .gPrinter.PaperY_zmm - 60)
            End If

            ' Ending the page and the print job follows all drawing calls, so the table and footer
            ' are part of the shown output.
            .C_EndPage()
            .C_EndPrint()
            .C_FormSetForeground()
            .C_FormShow() 'Mit Standard Programm anzeigen, Teilw. Probleme.
            .C_FormSetForeground()
            ' The table is released only after pTableDraw and the preview calls have used it.
            table.Dispose()
        End With

    End Sub
    ''' <summary>
    ''' Prints the sheet for the extraneous-water share (FWA). No value is calculated here: the
    ''' chosen method's inputs and its result text are read from frmBerichtW and printed next to the
    ''' formula used. The title and calculation text are always German; only the footer follows
    ''' Sprache.
    ''' </summary>
    Public Sub FWTrinkwasser_Drucken()

        'Aus tblKA Kläranlagen Name abfragen und speichern 
        rsKAAdo = dbOpenRsTBL(Cn, "tblKA", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        ' Same lookup as in AmtlicheMessungen_Drucken: rewind, then Find, with DBNull becoming an
        ' empty string.
        rsKAAdo.MoveFirst()          'Zum ersten Datensatz 
        rsKAAdo.Find("Grunddaten = 'KläranlagenName' ", , ADODB.SearchDirectionEnum.adSearchForward) 'Zum gewünschten Datensatz

        Dim zKAName As String = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()          'Zum ersten Datensatz 
        rsKAAdo.Find("Grunddaten = 'NBNr' ", , ADODB.SearchDirectionEnum.adSearchForward) 'Zum gewünschten Datensatz

        Dim zLizNr As String = rsKAAdo.Fields("GdWerte").Value & ""
        rsKAAdo.Close()
        rsKAAdo = Nothing

        With KHPE1

            .C_FormShowInfo = False 'kein Info
            .C_FormShowMail = False
            .C_FormColor = Color.LightGray 'Farbe einsetzen
            .C_FormColor1 = Color.Gray  'Farbe einsetzen
            .C_FormZoom = 4 'Zoom einsetzen 4=ganze Seite im Fenster
            If (CBLogo.Checked = True) Then
                .pPicture(PictureboxLOGO, .gPrinter.PaperX_zmm - .gPrinter.right_zmm - PictureboxLOGO.Width - 10, .gPrinter.top_zmm + 10, PictureboxLOGO.Width, PictureboxLOGO.Height)
            End If

            ' The bold 12-point font set here applies to all four header lines, including the
            ' underline row drawn with characters at height 450.
            .sSetFontEasy("Arial", 12, 1, 0, 0)
            .pTextOut("Ermittlung des Fremdwasseranteils FWA", CInt(.gPrinter.PaperX_zmm / 2), 200, .gTO.cTO_CENTER)
            .pTextOut("Auswertungszeitraum: " & frmBerichtW.udDTPWeitere.Value, CInt(.gPrinter.PaperX_zmm / 2), 300, .gTO.cTO_CENTER)
            .pTextOut("Anlage: " & zKAName & "       Nr: " & zLizNr, CInt(.gPrinter.PaperX_zmm / 2), 360, .gTO.cTO_CENTER)
            .pTextOut("__________________________________________________________________________________", CInt(.gPrinter.PaperX_zmm / 2), 450, .gTO.cTO_CENTER)

            ' There are three layouts. With rbFWTW1 checked, either the annual wastewater
            ' discharge or the total drinking-water consumption is used. Otherwise the
            ' per-inhabitant calculation is printed. If rbFWTW1 is checked but neither of the two
            ' sub-options is, no calculation block is printed.
            If (frmBerichtW.rbFWTW1.Checked = True) Then
                If frmBerichtW.rbJSM_verwendet.Checked = True Then
                    .sSetFontEasy("Arial", 10, 1, 0, 0)
                    .pTextOut("Ermittlung des Fremdwasseranteils (FWA) aus dem Jahresschmutzwasserabfluss " & frmBerichtW.udDTPWeitere.Value, 150, 550, .gTO.cTO_LEFT)
                    .sSetFontEasy("Arial", 9, 0, 0, 0)
                    ' Worked example of the printed formula: a JSM of 100000 and 70000 gives
                    ' ((100000 - 70000) / 100000) * 100 = 30.
                    .pTextOut("Berechnungsgrundlage (Formel):     FWA = ((JSM - Jahresschmutzwasserabfluss) / JSM) * 100 ", 250, 700, .gTO.cTO_LEFT)
                    .pTextOut("Schmutzwasserabfluss = Verkaufte Abwassermenge /a", 250, 750, .gTO.cTO_LEFT)
                    .pTextOut("Jahresschmutzwasserabfluss (JS-M) =  " & frmBerichtW.xJSM & "  [m³/a]", 250, 800, .gTO.cTO_LEFT)
                    .sSetFontEasy("Arial", 10, 1, 0, 0)
                    .pTextOut("Ergebnis:     " & frmBerichtW.lbFWA1.Text, 250, 900, .gTO.cTO_LEFT)
                ElseIf frmBerichtW.rbTW_verwendet.Checked = True Then
                    .sSetFontEasy("Arial", 10, 1, 0, 0)
                    .pTextOut("Ermittlung des Fremdwasseranteils (FWA) aus dem ges. Trinkwasserverbrauch " & frmBerichtW.udDTPWeitere.Value, 150, 550, .gTO.cTO_LEFT)
                    .sSetFontEasy("Arial", 9, 0, 0, 0)
                    .pTextOut("Berechnungsgrundlage (Formel):     FWA = ((JSM - Trinkwasserverbrauch) / JSM) * 100 ", 250, 700, .gTO.cTO_LEFT)
                    ' The consumption value is printed as the raw text of txTrinkwasserverbrauch,
                    ' without number formatting.
                    .pTextOut("Trinkwasserverbrauch oder JS-M =  " & frmBerichtW.txTrinkwasserverbrauch.Text & "  [m³/a]", 250, 750, .gTO.cTO_LEFT)
                    .sSetFontEasy("Arial", 10, 1, 0, 0)
                    .pTextOut("Ergebnis:     " & frmBerichtW.lbFWA1.Text, 250, 900, .gTO.cTO_LEFT)
                End If
            Else
                ' This block starts lower, at 800, than the other two layouts at 550, and it uses
                ' its own result label lbFWAausLiterEWd.
                .sSetFontEasy("Arial", 10, 1, 0, 0)
                .pTextOut("Ermittlung des Fremdwasseranteils aus dem Trinkwasserverbrauch pro Einwohner: ", 150, 800, .gTO.cTO_LEFT)
                .sSetFontEasy("Arial", 9, 0, 0, 0)
                ' Worked example: 2000 inhabitants using 120 l/d over 365 days gives 2000 * 120 *
                ' 365 / 1000 = 87600 m³/a.
                .pTextOut("Berechnungsgrundlage (Formel):     Trinkwasserverbrauch = (EWz * Tagestrinkwasserverbrauch * Jahrestage) / 1000 ", 250, 900, .gTO.cTO_LEFT)
                .pTextOut("Berechnungsgrundlage (Formel):     FWA = ((JSM - Trinkwasserverbrauch) / JSM) * 100 ", 250, 950, .gTO.cTO_LEFT)
                .pTextOut("Real angeschlossene Einwohnerzahl (EWz) =  " & frmBerichtW.xRealeEW, 250, 1050, .gTO.cTO_LEFT)
                .pTextOut("Wasserverbrauch pro Einwohner (Liter pro Tag) =  " & frmBerichtW.txLiterEWd.Text & "  [l/d]", 250, 1100, .gTO.cTO_LEFT)
                .pTextOut("Trinkwasserverbrauch (Rechenwert) =  " & frmBerichtW.xFrischwasserVerbrauch & "  [m³/a]", 250, 1150, .gTO.cTO_LEFT)
                .pTextOut("Jahresschmutzwassermenge (JSM) =  " & frmBerichtW.xJSM & "  [m³/a]", 250, 1200, .gTO.cTO_LEFT)
                .sSetFontEasy("Arial", 10, 1, 0, 0)
                .pTextOut("Ergebnis:     " & frmBerichtW.lbFWAausLiterEWd.Text, 250, 1300, .gTO.cTO_LEFT)

            End If

            ' This footer has the same layout and language switch as the measurement page.
            If Sprache = "e" Then
                .sSetFontEasy("Arial", 9, 0, 0, 0)
                .pTextOut("Date:  " & Format(Date.Now, "dd.MM.yyyy") & "    Signature: _____________________________  ", 150, .gPrinter.PaperY_zmm - 180)
                .sSetFontEasy("Arial", 5, 0, 0, 0)
                .pTextOut("(C)Rentetix DALTETEC Operating Log NG", 150, .gPrinter.PaperY_zmm - 60)
            Else
                .sSetFontEasy("Arial", 9, 0, 0, 0)
                .pTextOut("Datum:  " & Format(Date.Now, "dd.MM.yyyy") & "    Unterschrift: _____________________________  ", 150, .gPrinter.PaperY_zmm - 180)
                .sSetFontEasy("Arial", 5, 0, 0, 0)
                .pTextOut("(C)Rentetix DALTETEC Betriebstagebuch NG", 150, .gPrinter.PaperY_zmm - 60)
            End If

            ' The page and print job are closed before the preview is shown and brought to the
            ' front.
            .C_EndPage()
            .C_EndPrint()
            .C_FormShow() 'Mit Standard Programm anzeigen, Teilw. Probleme.
            .C_FormSetForeground()
        End With

    End Sub
End Class
