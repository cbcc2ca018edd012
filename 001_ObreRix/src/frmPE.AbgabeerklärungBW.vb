' Two routines that each print a one-page form with the KHPE1 print engine. Each copies a
' 25-column block of frmBerichtW.GridAbGEK into a local string array and looks up two values in
' tblKA through the shared recordset rsKAAdo. It then writes a logo and heading text, builds a
' Table row by row and cell by cell, draws it, and adds a dated signature footer before ending the
' page and print job and showing KHPE1's form. The routines share Cn, rsKAAdo, Sprache, CBLogo and
' PictureboxLOGO. The grid must already hold its values before either routine is called.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms
Imports ADODB
Imports System.Drawing.Drawing2D
Imports Dorsatix.KHPE50.Tables
Partial Public Class frmPE
    Inherits System.Windows.Forms.Form
#Region "Deklarationen"
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '++   Abgabeerklärung Entwicklungsfall / Sonderfall

#End Region
#Region "AbgabeerklärungBW"
    ''' <summary>
    ''' Prints 42 rows by 25 columns. Column 0 is a wide label column, followed by twelve pairs of
    ''' narrow (odd) and wide (even) columns. Rows 33, 35, 37, 39 and 41 collapse into column 0 plus
    ''' one wide cell.
    ''' </summary>
    Public Sub AbgabeerklärungBWDruckenTyp1()
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        'Abgabeerklärung Formblatt 2 Baden Württemberg Druck Entwicklungsfall / Sonderfall

        Dim Wert(25, 45) As String

        Dim LP As Integer
        Dim grWer As String
        Dim grWerZahl As String

        ' The array is filled as Wert(column, row) from Cells(column, row), so the grid is
        ' expected to hold at least 25 columns and 42 rows.
        For zk1 As Integer = 0 To 41
            For zs1 As Integer = 0 To 24
                Wert(zs1, zk1) = frmBerichtW.GridAbGEK.Cells(zs1, zk1).Value
            Next
        Next

        ' The recordset is client-side so that Find can move through it. Each lookup starts with
        ' MoveFirst because ADO's Find searches forward from the current record; without it, the
        ' second search could start after its target.
        rsKAAdo = dbOpenRsTBL(Cn, "tblKA", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        '------------------------------
        With rsKAAdo
            .MoveFirst()
            .Find("Grunddaten = 'KläranlagenName' ")
            ' Appending "" turns a Null GdWerte into an empty string. If Find matches nothing, the
            ' recordset is at EOF and reading the field raises an error.
            grWer = rsKAAdo.Fields("GdWerte").Value & ""
        End With

        With rsKAAdo
            .MoveFirst()
            .Find("Grunddaten = 'AbgabenNummer' ")
            grWerZahl = rsKAAdo.Fields("GdWerte").Value & ""
        End With

        ' The recordset is closed and released before any printing starts, so later code must not
        ' use rsKAAdo without reopening it.
        rsKAAdo.Close()
        rsKAAdo = Nothing

        ' k is the left x position shared by the headings, the table and the footer.
        Dim k As Integer = 140
        With KHPE1
            .C_FormShowInfo = False
            .C_FormShowMail = False
            .C_FormColor = Color.LightGray
            .C_FormColor1 = Color.Gray
            .C_FormZoom = 4
            ' LP is the width unit for every column. For example, with PaperX_zmm = 2100, (2100 −
            ' 180) / 51 = 37.6, which CInt rounds to 38. Column 0 is then CInt(117.8) = 118, each
            ' odd column CInt(30.4) = 30 and each even column 114, for 1846 in total.
            LP = CInt((KHPE1.gPrinter.PaperX_zmm - 180) / 51)
            '' LOGO
            If CBLogo.Checked = True Then
                ' The logo's right edge sits 10 units inside the right margin and its top 10 units
                ' below the top margin, using the picture box's own size.
                .pPicture(PictureboxLOGO, KHPE1.gPrinter.PaperX_zmm - KHPE1.gPrinter.right_zmm - PictureboxLOGO.Width - 10, KHPE1.gPrinter.top_zmm + 10, PictureboxLOGO.Width, PictureboxLOGO.Height)
            End If
            '#################################################################################
            If Sprache = "e" Then
                .sSetFontEasy("Arial", 10, 1, 0, 0)
                .pTextOut("Delivery statement", KHPE1.gPrinter.PaperX_zmm / 2, 100, 6)
                .sSetFontEasy("Arial", 10, 0, 0, 0)
                .pTextOut("Plant: " & grWer, KHPE1.gPrinter.PaperX_zmm / 2, 130, 6)
            Else
                .sSetFontEasy("Arial", 10, 1, 0, 0)
                .pTextOut("Ermittlung der Jahresschmutzwassermenge  " & frmBerichtW.udDTPWeitere.Value, KHPE1.gPrinter.PaperX_zmm / 2, 80, 6)
                .sSetFontEasy("Arial", 10, 0, 0, 0)
                .pTextOut("Anlage: " & grWer, KHPE1.gPrinter.PaperX_zmm / 2, 120, 6)
                '#################################################################################
                .sSetFontEasy("Arial", 8, 1, 0, 0)
                .pTextOut("Anlage zur Abgabeerklärung ", k, 180)
                .pTextOut("Abgabenummer:  " & grWerZahl, k, 210)
                '#################################################################################
                .sSetFontEasy("Arial", 8, 0, 0, 0)
                .pTextOut("Methode: Auswertung aufgrund von Tagesergebnissen bei Trockenwetter", k, 245)
                .pTextOut("Vordruck Nr.6.1 Wassergesetz Land Baden-Württemberg", k, 275)
                .sSetFontEasy("Arial", 7, 0, 0, 0)
                .pTextOut("A = Wetterschlüssel für das Wetter des gesamten Tages    (Trocken = 1; Frost = 2; Regen = 3; Gewitter = 4; Schneeschmelze = 5; Schneefall = 6; Regennachlauf = 7)", k, 330)
                .pTextOut("B = Tagesabfluss in m³", k, 360)
                .sSetFontEasy("Arial", 8, 0, 0, 0)
            End If
        End With
        ' The table spans the printer's PaperSize width and half the page height. Y = 410 places
        ' it just below the last header line at 360.
        Dim NewTables As New Table()
        '------------------------------------------------------------------------
        With NewTables
            .Width = KHPE1.gPrinter.PaperSize
            .Height = CInt(KHPE1.gPrinter.PaperY_zmm / 2)
        End With
        NewTables.X = k
        NewTables.Y = 410
        NewTables.LinesColor(Color.Black)
        '------------------------------------------
        For zk1 As Integer = 0 To 41
            ' Every row is 53 units high; only the first row gets a gray background.
            Dim NrTabelleZ As New TableRow()
            '----------------------- 
            NrTabelleZ.Height = 53
            NrTabelleZ.Width = NewTables.Width
            If zk1 = 0 Then
                NrTabelleZ.Backcolor = Color.Gainsboro
            End If

            For zs1 As Integer = 0 To 24
                Dim CellNr As New TableCell()
                '-----------------------
                CellNr.Font.Size = 7
                CellNr.VCenter = True
                ' Column 0 starts centered here, but the check on zs1 = 0 further down sets it to
                ' Left, so Left is what gets drawn.
                If zs1 = 0 Then
                    CellNr.TextAligment = Table.gTableFormat.Center
                    CellNr.Font.Size = 7
                    CellNr.Font.Bold = 0
                    CellNr.Backcolor = Drawing.Color.Gainsboro
                    CellNr.Width = CInt(LP * 3.1)

                ElseIf zs1 = 1 Or zs1 = 3 Or zs1 = 5 Or zs1 = 7 Or zs1 = 9 Or zs1 = 11 Or zs1 = 13 Or zs1 = 15 Or zs1 = 17 Or zs1 = 19 Or zs1 = 21 Or zs1 = 23 Then
                    CellNr.TextAligment = Table.gTableFormat.Left
                    CellNr.Width = CInt(LP * 0.8)

                ElseIf zs1 = 2 Or zs1 = 4 Or zs1 = 6 Or zs1 = 8 Or zs1 = 10 Or zs1 = 12 Or zs1 = 14 Or zs1 = 16 Or zs1 = 18 Or zs1 = 20 Or zs1 = 22 Or zs1 = 24 Then
                    CellNr.TextAligment = Table.gTableFormat.Left
                    CellNr.Width = LP * 3

                End If

                ' In these five rows column 1 widens to 45.5 LP (1729 with LP = 38), and the
                ' ElseIf gives every column from 2 on a width of 0. Each such row therefore shows
                ' only column 0 and one long cell.
                If (zk1 = 33 Or zk1 = 35 Or zk1 = 37 Or zk1 = 39 Or zk1 = 41) And zs1 = 1 Then
                    CellNr.Width = CInt(LP * 45.5)
                    CellNr.TextAligment = Table.gTableFormat.Left
                    CellNr.Backcolor = Color.Gainsboro
                ElseIf (zk1 = 33 Or zk1 = 35 Or zk1 = 37 Or zk1 = 39 Or zk1 = 41) And zs1 >= 1 Then
                    CellNr.Width = 0
                End If

                If zs1 = 0 Then
                    CellNr.TextAligment = Table.gTableFormat.Left
                End If

                ' Rows 0 and 1 form the header. Their bold, gray, left-aligned style overrides the
                ' column settings above.
                If zk1 = 0 Or zk1 = 1 Then
                    CellNr.Font.Size = 7
                    CellNr.Font.Bold = 255
                    CellNr.Backcolor = Drawing.Color.Gainsboro
                    CellNr.TextAligment = Table.gTableFormat.Left
                End If

                ' A thick left line (4) starts each odd column, visually grouping every odd/even
                ' pair after column 0.
                If zs1 = 1 Or zs1 = 3 Or zs1 = 5 Or zs1 = 7 Or zs1 = 9 Or zs1 = 11 Or zs1 = 13 Or zs1 = 15 Or zs1 = 17 Or zs1 = 19 Or zs1 = 21 Or zs1 = 23 Then
                    CellNr.LineWidthLeft = 4
                Else
                    CellNr.LineWidthLeft = 1
                End If
                ' A thick bottom line (5) closes the header under row 1 and sits above each
                ' collapsed row (33 to 41).
                If zk1 = 1 Or zk1 = 32 Or zk1 = 34 Or zk1 = 36 Or zk1 = 38 Or zk1 = 40 Then
                    CellNr.LineWidthButtom = 5
                Else
                    CellNr.LineWidthButtom = 1
                End If

                ' In the header row the odd cells stay empty, so only the even cells' text appears
                ' above each pair.
                If zk1 = 0 And (zs1 = 1 Or zs1 = 3 Or zs1 = 5 Or zs1 = 7 Or zs1 = 9 Or zs1 = 11 Or zs1 = 13 Or zs1 = 15 Or zs1 = 17 Or zs1 = 19 Or zs1 = 21 Or zs1 = 23) Then
                    CellNr.Text = ""
                Else
                    CellNr.Text = Wert(zs1, zk1)
                End If
                ' The last row keeps column 0 empty and prints its remaining text bold at size 8.
                If zk1 = 41 And zs1 = 0 Then
                    CellNr.Text = ""
                End If
                If zk1 = 41 Then
                    CellNr.Font.Bold = 255
                    CellNr.Font.Size = 8
                End If
                '-----------------------
                NrTabelleZ.Add(CellNr)
            Next
            NewTables.Add(NrTabelleZ)
        Next
        ' The table is drawn before the footer, whose y positions are measured up from the paper's
        ' bottom edge (PaperY_zmm − 180 and − 60).
        KHPE1.pTableDraw(NewTables)

        If Sprache = "e" Then
            KHPE1.sSetFontEasy("Arial", 9, 0, 0, 0)
            ' The date is the current system date at print time, formatted as day.month.year.
            KHPE1.pTextOut("Date:  " & Format(Date.Now, "dd.MM.yyyy") & "    Signature: _____________________________  ", k, KHPE1.gPrinter.PaperY_zmm - 180)
            KHPE1.sSetFontEasy("Arial", 5, 0, 0, 0)
            KHPE1.pTextOut("(C)Rentetix DALTETEC Operating Log NG", k, KHPE1.gPrinter.PaperY_zmm - 60)
        Else
            KHPE1.sSetFontEasy("Arial", 9, 0, 0, 0)
            KHPE1.pTextOut("Datum:  " & Format(Date.Now, "dd.MM.yyyy") & "    Unterschrift: _____________________________  ", k, KHPE1.gPrinter.PaperY_zmm - 180)
            KHPE1.sSetFontEasy("Arial", 5, 0, 0, 0)
            KHPE1.pTextOut("(C)Rentetix DALTETEC Betriebstagebuch NG", k, KHPE1.gPrinter.PaperY_zmm - 60)
        End If
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        KHPE1.C_EndPage()
        ' After the print job ends, KHPE1's form is shown. C_FormSetForeground is called both
        ' before and after C_FormShow.
        KHPE1.C_EndPrint()
        KHPE1.C_FormSetForeground()
        KHPE1.C_FormShow()
        KHPE1.C_FormSetForeground()
        ' The table is disposed only after pTableDraw has used it.
        NewTables.Dispose()
    End Sub
    ''' <summary>
    ''' Same flow as the first routine, but with 40 rows and a different layout. Column 0 is 4.9 LP
    ''' wide, odd columns are 2.9 LP and even columns 0.75 LP. The header blanks the even cells, and
    ''' only rows 33 and 39 collapse into one wide cell.
    ''' </summary>
    Public Sub AbgabeerklärungBWDruckenTyp2()
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        'Abgabeerklärung Formblatt 2 Baden Württemberg Druck Entwicklungsfall / Sonderfall

        Dim Wert(25, 40) As String

        Dim LP As Integer
        Dim grWer As String
        Dim grWerZahl As String

        ' Only rows 0 to 39 of the grid are read here.
        For zk1 As Integer = 0 To 39
            For zs1 As Integer = 0 To 24
                Wert(zs1, zk1) = frmBerichtW.GridAbGEK.Cells(zs1, zk1).Value
            Next
        Next

        ' Same tblKA lookups as in the first routine. Each Find starts from MoveFirst, and a
        ' missing key leaves the recordset at EOF before the field read.
        rsKAAdo = dbOpenRsTBL(Cn, "tblKA", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        '------------------------------
        With rsKAAdo
            .MoveFirst()
            .Find("Grunddaten = 'KläranlagenName' ")
            grWer = rsKAAdo.Fields("GdWerte").Value & ""
        End With
        '------------------------------
        With rsKAAdo
            .MoveFirst()
            .Find("Grunddaten = 'AbgabenNummer' ")
            grWerZahl = rsKAAdo.Fields("GdWerte").Value & ""
        End With

        rsKAAdo.Close()
        rsKAAdo = Nothing

        Dim k As Integer = 140
        With KHPE1
            .C_FormShowInfo = False
            .C_FormShowMail = False
            .C_FormColor = Color.LightGray
            .C_FormColor1 = Color.Gray
            .C_FormZoom = 4
            ' LP uses the same formula as in the first routine, so both layouts scale with the
            ' paper width in the same way.
            LP = CInt((KHPE1.gPrinter.PaperX_zmm - 180) / 51)
            '' LOGO
            If CBLogo.Checked = True Then
                .pPicture(PictureboxLOGO, KHPE1.gPrinter.PaperX_zmm - KHPE1.gPrinter.right_zmm - PictureboxLOGO.Width - 10, KHPE1.gPrinter.top_zmm + 10, PictureboxLOGO.Width, PictureboxLOGO.Height)
            End If
            '#################################################################################
            If Sprache = "e" Then
                .sSetFontEasy("Arial", 10, 1, 0, 0)
                .pTextOut("Delivery statement", KHPE1.gPrinter.PaperX_zmm / 2, 100, 6)
                .sSetFontEasy("Arial", 10, 0, 0, 0)
                .pTextOut("Plant: " & grWer, KHPE1.gPrinter.PaperX_zmm / 2, 130, 6)
            Else
                .sSetFontEasy("Arial", 10, 1, 0, 0)
                ' The German heading lines come from label texts on frmBerichtW rather than fixed
                ' strings, and no legend is printed.
                .pTextOut(frmBerichtW.Label55.Text, KHPE1.gPrinter.PaperX_zmm / 2, 120, 6)
                '#################################################################################
                .sSetFontEasy("Arial", 8, 1, 0, 0)
                .pTextOut(frmBerichtW.lbKlaranlage.Text, k, 200)
                .pTextOut(frmBerichtW.lbAusbaugr.Text, k, 250)
                .pTextOut(frmBerichtW.lbBetreiber.Text, k, 300)
            End If
        End With
        ' Table size and position match the first routine, so the table starts at y = 410 below
        ' the heading lines ending at 300.
        Dim NewTables As New Table()
        '------------------------------------------------------------------------
        With NewTables
            .Width = KHPE1.gPrinter.PaperSize
            .Height = CInt(KHPE1.gPrinter.PaperY_zmm / 2)
        End With
        NewTables.X = k
        NewTables.Y = 410
        NewTables.LinesColor(Color.Black)
        '------------------------------------------
        For zk1 As Integer = 0 To 39
            Dim NrTabelleZ As New TableRow()
            '----------------------- 
            NrTabelleZ.Height = 53
            NrTabelleZ.Width = NewTables.Width
            If zk1 = 0 Then
                NrTabelleZ.Backcolor = Color.Gainsboro
            End If

            For zs1 As Integer = 0 To 24
                Dim CellNr As New TableCell()
                '-----------------------
                CellNr.Font.Size = 7
                CellNr.VCenter = True
                ' With LP = 38, column 0 is CInt(186.2) = 186, each odd column CInt(110.2) = 110
                ' and each even column CInt(28.5) = 28.
                If zs1 = 0 Then
                    CellNr.TextAligment = Table.gTableFormat.Center
                    CellNr.Font.Size = 7
                    CellNr.Font.Bold = 0
                    CellNr.Backcolor = Drawing.Color.Gainsboro
                    CellNr.Width = CInt(LP * 4.9)

                ElseIf zs1 = 1 Or zs1 = 3 Or zs1 = 5 Or zs1 = 7 Or zs1 = 9 Or zs1 = 11 Or zs1 = 13 Or zs1 = 15 Or zs1 = 17 Or zs1 = 19 Or zs1 = 21 Or zs1 = 23 Then
                    CellNr.TextAligment = Table.gTableFormat.Left
                    CellNr.Width = CInt(LP * 2.9)

                ElseIf zs1 = 2 Or zs1 = 4 Or zs1 = 6 Or zs1 = 8 Or zs1 = 10 Or zs1 = 12 Or zs1 = 14 Or zs1 = 16 Or zs1 = 18 Or zs1 = 20 Or zs1 = 22 Or zs1 = 24 Then
                    CellNr.TextAligment = Table.gTableFormat.Left
                    CellNr.Width = CInt(LP * 0.75)

                End If

                ' Row 33 becomes column 0 plus one gray cell of CInt(48.5 × LP) (1843 with LP =
                ' 38); all its other columns get width 0.
                If zk1 = 33 And zs1 = 1 Then
                    CellNr.Width = CInt(LP * 48.5)
                    CellNr.Font.Size = 7
                    CellNr.TextAligment = Table.gTableFormat.Left
                    CellNr.Backcolor = Color.Gainsboro
                ElseIf zk1 = 33 Then
                    CellNr.Width = 0
                End If

                ' Row 39 collapses the same way but prints bold at size 8.
                If zk1 = 39 And zs1 = 1 Then
                    CellNr.Width = CInt(LP * 48.5)
                    CellNr.Font.Size = 8
                    CellNr.Font.Bold = 255
                    CellNr.TextAligment = Table.gTableFormat.Left
                    CellNr.Backcolor = Color.Gainsboro
                ElseIf zk1 = 39 Then
                    CellNr.Width = 0
                End If

                If zs1 = 0 Then
                    CellNr.TextAligment = Table.gTableFormat.Left
                End If

                ' As in the first routine, rows 0 and 1 take the bold gray header style after the
                ' column-specific settings.
                If zk1 = 0 Or zk1 = 1 Then
                    CellNr.Font.Size = 7
                    CellNr.Font.Bold = 255
                    CellNr.Backcolor = Drawing.Color.Gainsboro
                    CellNr.TextAligment = Table.gTableFormat.Left
                End If

                ' Here the even cells of the header row stay empty, the reverse of the first
                ' routine, matching the swapped narrow and wide columns.
                If zk1 = 0 And (zs1 = 2 Or zs1 = 4 Or zs1 = 6 Or zs1 = 8 Or zs1 = 10 Or zs1 = 12 Or zs1 = 14 Or zs1 = 16 Or zs1 = 18 Or zs1 = 20 Or zs1 = 22 Or zs1 = 24) Then
                    CellNr.Text = ""
                Else
                    CellNr.Text = Wert(zs1, zk1)
                End If
                '--------------------------
                NrTabelleZ.Add(CellNr)
            Next
            NewTables.Add(NrTabelleZ)
        Next
        ' Drawing happens before the footer text, which uses the same bottom-relative positions as
        ' the first routine.
        KHPE1.pTableDraw(NewTables)

        If Sprache = "e" Then
            KHPE1.sSetFontEasy("Arial", 9, 0, 0, 0)
            KHPE1.pTextOut("Date:  " & Format(Date.Now, "dd.MM.yyyy") & "    Signature: _____________________________  ", k, KHPE1.gPrinter.PaperY_zmm - 180)
            KHPE1.sSetFontEasy("Arial", 5, 0, 0, 0)
            KHPE1.pTextOut("(C)Rentetix DALTETEC Operating Log NG", k, KHPE1.gPrinter.PaperY_zmm - 60)
        Else
            KHPE1.sSetFontEasy("Arial", 9, 0, 0, 0)
            KHPE1.pTextOut("Datum:  " & Format(Date.Now, "dd.MM.yyyy") & "    Unterschrift: _____________________________  ", k, KHPE1.gPrinter.PaperY_zmm - 180)
            KHPE1.sSetFontEasy("Arial", 5, 0, 0, 0)
            KHPE1.pTextOut("(C)Rentetix DALTETEC Betriebstagebuch NG", k, KHPE1.gPrinter.PaperY_zmm - 60)
        End If
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        KHPE1.C_EndPage()
        ' The print job ends here, and KHPE1's form is then brought forward and shown.
        KHPE1.C_EndPrint()
        KHPE1.C_FormSetForeground()
        KHPE1.C_FormShow()
        KHPE1.C_FormSetForeground()
        ' Disposed after drawing, as in the first routine.
        NewTables.Dispose()
    End Sub
#End Region
End Class
