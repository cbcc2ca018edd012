' Builds and previews a one-page printed evaluation report through the shared KHPE1 object. It
' reads plant master data from the key/value table tblKA, then writes a title and a plant line in
' English or German depending on Sprache. It copies the rows and the first ten columns of
' frmAuswertung.GridGrafik into a printed table, and places a captured image of
' frmAuswertung.Chart1 below that table. The order of calls matters: the chart's vertical position
' comes from KHPE1.gCurrentY_Table after pTableDraw, and the page is ended and the preview shown
' only after everything has been drawn.
Partial Public Class frmPE
    Inherits System.Windows.Forms.Form

#Region "Report generieren"

    Public Sub Auswertung_Drucken()

        ' Opens tblKA client-side. Each master-data item is a row found by its Grunddaten key,
        ' with its value in GdWerte.
        rsKAAdo = dbOpenRsTBL(Cn, "tblKA", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

        ' Each lookup rewinds first because Find searches forward from the current record, so a
        ' key stored before the previous match would otherwise be missed. A key that is not found
        ' leaves the recordset at EOF and gives an empty string. Appending "" also turns a Null
        ' GdWerte into an empty string.
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'KläranlagenName' ")
        Dim KAName As String = If(rsKAAdo.EOF, "", rsKAAdo.Fields("GdWerte").Value & "")

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'KFZ_Landkreis' ")
        Dim KAKreis As String = If(rsKAAdo.EOF, "", rsKAAdo.Fields("GdWerte").Value & "")

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'AusbauEW' ")
        Dim AUSBAUEW As String = If(rsKAAdo.EOF, "", rsKAAdo.Fields("GdWerte").Value & "")

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'RealeEW' ")
        Dim RealeEW As String = If(rsKAAdo.EOF, "", rsKAAdo.Fields("GdWerte").Value & "")


        ' All needed values are already copied into local strings, so the recordset can be
        ' released here.
        rsKAAdo.Close()
        rsKAAdo = Nothing

        'Monatszahl zu Monatsname konvertieren
        Dim Monatsname As String = Format(CDate("1." & frmAuswertung.udMonatsZahl.Value & "." & frmAuswertung.udJahrAW.Value), "MMMM")
        ' Monatsname, above, is built by parsing day 1 of the chosen month and year (e.g.
        ' "1.3.<year>") and formatting it as "MMMM". Both the parsing and the month name follow
        ' the current culture, not Sprache.
        Dim Jahr As String = frmAuswertung.udJahrAW.Value

        ' Jahr2 is printed only when CBJahr2 is checked. It gives a comparison title such as
        ' "Month Jahr / Month Jahr2", which uses the same month for both years.
        Dim Jahr2 As String = frmAuswertung.udDTPJahr2AW.Value

        With KHPE1

            .C_FormShowInfo = False
            .C_FormShowMail = False
            .C_FormColor = Color.LightGray
            .C_FormColor1 = Color.Gray

            .C_FormZoom = 4


            If CBLogo.Checked Then

                ' Places the logo at the top right. Its x is the paper width minus the right
                ' margin, minus the logo width, minus 10, and its y is 10 below the top margin.
                .pPicture(PictureboxLOGO, CInt(.gPrinter.PaperX_zmm - .gPrinter.right_zmm - PictureboxLOGO.Width - 10), .gPrinter.top_zmm + 10, PictureboxLOGO.Width, PictureboxLOGO.Height)

            End If

            ' The title is centred at half the paper width, at y 100. If neither RBMonat nor
            ' RBJahr is checked, no title line is printed.
            If Sprache = "e" Then

                If frmAuswertung.CBJahr2.Checked Then
                    If frmAuswertung.RBMonat.Checked Then

                        .sSetFontEasy("Arial", 14, 1, 0, 0)
                        .pTextOut("Graphical analysis   -   Period: " & Monatsname & " " & Jahr & " / " & Monatsname & " " & Jahr2, CInt(.gPrinter.PaperX_zmm / 2), 100, Dorsatix.KHPE50.KHPE.gTO.cTO_CENTER)

                    ElseIf frmAuswertung.RBJahr.Checked Then

                        .sSetFontEasy("Arial", 14, 1, 0, 0)
                        .pTextOut("Graphical analysis   -   Period: " & Jahr & " / " & Jahr2, CInt(.gPrinter.PaperX_zmm / 2), 100, Dorsatix.KHPE50.KHPE.gTO.cTO_CENTER)

                    End If

                Else
                    If frmAuswertung.RBMonat.Checked Then

                        .sSetFontEasy("Arial", 14, 1, 0, 0)
                        .pTextOut("Graphical analysis   -   Period: " & Monatsname & " " & Jahr, CInt(.gPrinter.PaperX_zmm / 2), 100, Dorsatix.KHPE50.KHPE.gTO.cTO_CENTER)

                    ElseIf frmAuswertung.RBJahr.Checked Then

                        .sSetFontEasy("Arial", 14, 1, 0, 0)
                        .pTextOut("Graphical analysis   -   Period: " & Jahr, CInt(.gPrinter.PaperX_zmm / 2), 100, Dorsatix.KHPE50.KHPE.gTO.cTO_CENTER)

                    End If
                End If


                ' The comment text, when present, is appended to the plant line on the same row at
                ' (200,160) rather than printed on a separate line.
                If frmAuswertung.txtBemerkungen.Text = "" Then

                    .sSetFontEasy("Arial", 10, 1, 0, 0)
                    .pTextOut("Plant:  " & KAName, 200, 160, Dorsatix.KHPE50.KHPE.gTO.cTO_LEFT)

                Else

                    .sSetFontEasy("Arial", 10, 1, 0, 0)
                    .pTextOut("Plant:  " & KAName & "                       Comments:  " & frmAuswertung.txtBemerkungen.Text, 200, 160, Dorsatix.KHPE50.KHPE.gTO.cTO_LEFT)

                End If

            Else

                If frmAuswertung.CBJahr2.Checked Then
                    If frmAuswertung.RBMonat.Checked Then

                        .sSetFontEasy("Arial", 14, 1, 0, 0)
                        .pTextOut("Grafische Auswertung   -   Zeitraum: " & Monatsname & " " & Jahr & " / " & Monatsname & " " & Jahr2, CInt(.gPrinter.PaperX_zmm / 2), 100, Dorsatix.KHPE50.KHPE.gTO.cTO_CENTER)

                    ElseIf frmAuswertung.RBJahr.Checked Then

                        .sSetFontEasy("Arial", 14, 1, 0, 0)
                        .pTextOut("Grafische Auswertung   -   Zeitraum: " & Jahr & " / " & Jahr2, CInt(.gPrinter.PaperX_zmm / 2), 100, Dorsatix.KHPE50.KHPE.gTO.cTO_CENTER)

                    End If
                Else

                    If frmAuswertung.RBMonat.Checked Then

                        .sSetFontEasy("Arial", 14, 1, 0, 0)
                        .pTextOut("Grafische Auswertung   -   Zeitraum: " & Monatsname & " " & Jahr, CInt(.gPrinter.PaperX_zmm / 2), 100, Dorsatix.KHPE50.KHPE.gTO.cTO_CENTER)

                    ElseIf frmAuswertung.RBJahr.Checked Then

                        .sSetFontEasy("Arial", 14, 1, 0, 0)
                        .pTextOut("Grafische Auswertung   -   Zeitraum: " & Jahr, CInt(.gPrinter.PaperX_zmm / 2), 100, Dorsatix.KHPE50.KHPE.gTO.cTO_CENTER)

                    End If
                End If

                If frmAuswertung.txtBemerkungen.Text = "" Then

                    .sSetFontEasy("Arial", 10, 1, 0, 0)
                    .pTextOut("Anlage:  " & KAName, 200, 160, Dorsatix.KHPE50.KHPE.gTO.cTO_LEFT)

                Else

                    .sSetFontEasy("Arial", 10, 1, 0, 0)
                    .pTextOut("Anlage:  " & KAName & "                       Bemerkungen:  " & frmAuswertung.txtBemerkungen.Text, 200, 160, Dorsatix.KHPE50.KHPE.gTO.cTO_LEFT)

                End If
            End If

            'Tabelle
            '-------------
            Dim myCell As Dorsatix.KHPE50.Tables.TableCell
            Dim myRow As Dorsatix.KHPE50.Tables.TableRow
            Dim myTable As Dorsatix.KHPE50.Tables.Table
            myTable = New Dorsatix.KHPE50.Tables.Table()

            ' The table starts at (200,210). Its width is set to the full paper size and its
            ' height to half the paper height.
            myTable.Width = .gPrinter.PaperSize
            myTable.Height = CInt(.gPrinter.PaperY_zmm / 2)
            myTable.X = 200
            myTable.Y = 210
            myTable.LinesColor(Color.Black)

            'Spaltenüberschriften

            Dim l As Integer
            Dim k As Integer
            For l = 0 To frmAuswertung.GridGrafik.Rows.Count - 1

                myRow = New Dorsatix.KHPE50.Tables.TableRow()

                ' Screen sizes are scaled to print units: row heights by 2 and column widths by
                ' 3.5. For example, a 40 px column becomes 140 wide.
                myRow.Height = CInt(frmAuswertung.GridGrafik.Rows.Item(l).Height * 2)
                myRow.Width = myTable.Width

                For k = 0 To 9

                    myCell = New Dorsatix.KHPE50.Tables.TableCell()

                    If k = 0 Then

                        myCell.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Left
                        myCell.Width = CInt(frmAuswertung.GridGrafik.Cells(k, l).Column.Width * 3.5)
                        myCell.Text = frmAuswertung.GridGrafik.Cells(k, l).Value
                        myCell.VCenter = True

                    Else

                        myCell.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Right
                        myCell.Width = CInt(frmAuswertung.GridGrafik.Cells(k, l).Column.Width * 3.5)
                        myCell.Backcolor = Color.White
                        myCell.Text = frmAuswertung.GridGrafik.Cells(k, l).Value
                        myCell.VCenter = True

                    End If

                    If l = 0 Then

                        myCell.Backcolor = Color.Gainsboro

                    End If

                    myRow.Add(myCell, False)
                Next

                'Daten werden eingefügt
                myTable.Add(myRow, False)

            Next

            'Tabelle zeichnen
            .pTableDraw(myTable)


            Dim imageHeight, imageWidth, imageTop, imageLeft As Long
            ' These values are derived from where the table ended. With PaperY_zmm 2970 and
            ' gCurrentY_Table 1500, imageTop is 1370 and is used as the height. The image is drawn
            ' from y 1505 down to 2875 and is 200 narrower than the paper.
            imageTop = .gPrinter.PaperY_zmm - .gCurrentY_Table - 100
            imageLeft = .gPrinter.PaperX_zmm
            imageWidth = imageLeft - 200
            imageHeight = imageTop

            Dim img As System.Drawing.Bitmap
            ' The chart is captured into a bitmap and routed through PictureBox2 because pPicture
            ' takes a PictureBox. The previous image is disposed first so that its bitmap is not
            ' left undisposed on each print.
            img = Screenshot(frmAuswertung.Chart1)
            If frmAuswertung.PictureBox2.Image IsNot Nothing Then frmAuswertung.PictureBox2.Image.Dispose()
            frmAuswertung.PictureBox2.Image = img

            .pPicture(frmAuswertung.PictureBox2, 20, .gCurrentY_Table + 5, CInt(imageWidth), CInt(imageHeight))

            ' The footer has a signature line at x 150 and a small right-aligned notice ending at
            ' paper width minus 200. Both sit 100 above the bottom edge.
            If Sprache = "e" Then

                .sSetFontEasy("Arial", 9, 0, 0, 0)
                .pTextOut("Date and signature: _______________________________________________________  ", 150, CInt(.gPrinter.PaperY_zmm - 100), Dorsatix.KHPE50.KHPE.gTO.cTO_LEFT)

                .sSetFontEasy("Arial", 5, 0, 0, 0)
                .pTextOut("(C)Rentetix DALTETEC Operating Log NG", CInt(.gPrinter.PaperX_zmm - 200), CInt(.gPrinter.PaperY_zmm - 100), Dorsatix.KHPE50.KHPE.gTO.cTO_right)


            Else

                .sSetFontEasy("Arial", 9, 0, 0, 0)
                .pTextOut("Datum und Unterschrift: _______________________________________________________  ", 150, CInt(.gPrinter.PaperY_zmm - 100), Dorsatix.KHPE50.KHPE.gTO.cTO_LEFT)

                .sSetFontEasy("Arial", 5, 0, 0, 0)
                .pTextOut("(C)Rentetix DALTETEC Betriebstagebuch NG", CInt(.gPrinter.PaperX_zmm - 200), CInt(.gPrinter.PaperY_zmm - 100), Dorsatix.KHPE50.KHPE.gTO.cTO_right)


            End If

            ' The page and print job are closed before the preview form is shown.
            ' C_FormSetForeground is called both before and after C_FormShow.
            .C_EndPage()

            .C_EndPrint()

            .C_FormSetForeground()

            .C_FormShow()

            .C_FormSetForeground()

            ' The table is disposed only after it has been drawn and the preview shown, since
            ' pTableDraw reads from it.
            myTable.Dispose()

        End With

    End Sub

#End Region

End Class
