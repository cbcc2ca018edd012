' Builds a one-page print preview of an extraneous-water report ("gliding minimum"), drawn through
' the KHPE1 print object. Plant master data comes from the tblKA recordset, and the remaining
' values are read from controls on frmBerichtW. The page gets header text, a statistics table, a
' chart screenshot and a signature footer, in that order, because the chart's position depends on
' where the table ended. Button1 disposes the print object and closes the form, and two Leave
' handlers force text box entries to whole numbers from 0 to 50.
Imports ADODB
Imports Dorsatix.KHPE50.Drawing.LoadSaveFile

Partial Public Class frmPE
    Inherits System.Windows.Forms.Form

    ' -----------------------------------------------------------------------------------
    '  Sub.....: FWGM_Drucken                                              20.07.2012
    '  Version.: all
    ' -----------------------------------------------------------------------------------
    Public Sub FWGM_Drucken()
        ' Everything is gathered as text before drawing starts, so the page layout below works
        ' only with finished strings.
        Dim KlaeranlagenName As String, LasntKreis As String, AusbauEW As String, RealeEW As String
        Dim Verauslagungsjahr As String, Datum As Decimal, JahrLang As String
        Dim KalenderTage As String, Fremdwasser As String, Feld80bearbeiten As String
        Dim Betreiber As String, Verpflichtete As String, Anschrift As String, Bemerkung As String
        Dim QMMischwasserabfluss As String
        Dim Table1 As Dorsatix.KHPE50.Tables.Table
        Dim tmpRow As Dorsatix.KHPE50.Tables.TableRow
        Dim tmpCell As Dorsatix.KHPE50.Tables.TableCell
        Dim a As Long, b As Long, c As Long, d As Long
        Dim rowcnt As Integer
        Dim colcnt As Integer
        Dim bmpTemp As Bitmap

        ' The step is skipped once the bar is at 80 or more, so this step alone can raise it to at
        ' most 99; DoEvents lets the bar repaint before the slower database and drawing work.
        If ToolStripProgressBar1.Value < 80 Then ToolStripProgressBar1.Value = ToolStripProgressBar1.Value + 20
        Application.DoEvents()

        ' tblKA is a key/value table: each Grunddaten row names a setting and GdWerte holds its
        ' value.
        rsKAAdo = dbOpenRsTBL(Cn, "tblKA", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        ' Find searches forward from the current row, so the cursor is moved back to the first row
        ' before every lookup; without that, a key stored above an earlier match would not be
        ' found.
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'KläranlagenName' ")
        ' Appending "" turns a DBNull field into an empty string instead of raising an error.
        KlaeranlagenName = rsKAAdo.Fields("GdWerte").Value & "" : rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'KFZ_Landkreis' ") : LasntKreis = rsKAAdo.Fields("GdWerte").Value & "" : rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'AusbauEW' ") : AusbauEW = rsKAAdo.Fields("GdWerte").Value & "" : rsKAAdo.MoveFirst()
        ' The last lookup closes the recordset right away, since nothing else here reads it.
        rsKAAdo.Find("Grunddaten = 'RealeEW' ") : RealeEW = rsKAAdo.Fields("GdWerte").Value & "" : rsKAAdo.Close() : rsKAAdo = Nothing
        ' Datum is converted to text only to appear in the German title.
        Datum = frmBerichtW.udDTPWeitere.Value() : Verauslagungsjahr = Datum.ToString

        KalenderTage = frmBerichtW.Label36.Text
        Feld80bearbeiten = frmBerichtW.Label30.Text
        Fremdwasser = frmBerichtW.Label31.Text
        Bemerkung = frmBerichtW.Label85.Text
        Anschrift = frmBerichtW.Label86.Text
        Verpflichtete = frmBerichtW.Label87.Text
        Betreiber = frmBerichtW.Label88.Text
        QMMischwasserabfluss = frmBerichtW.tbQMMischwasserabfluss.Text
        JahrLang = frmBerichtW.TextBox2.Text
        Betreiber = frmBerichtW.Label88.Text

        ' The preview window is set up with info and mail hidden and a fixed zoom of 4 before any
        ' output is placed.
        With KHPE1
            .C_FormShowInfo = False
            .C_FormShowMail = False
            .C_FormColor = Color.LightGray
            .C_FormColor1 = Color.Gray
            .C_FormZoom = 4
            .sSetFontEasy("Arial", 14, 1, 0, 0)
            If Sprache = "e" Then
                ' The English title does not include the assessment year.
                .pTextOut("Extraneous water content with 'gliding Minimum'' ", CInt(.gPrinter.PaperX_zmm / 2), 90, 6)
            Else
                .pTextOut("Fremdwasserbestimmung " & Verauslagungsjahr & " mit 'Gleitendem Minimum' ", CInt(.gPrinter.PaperX_zmm / 2), 90, 6)
            End If

            ' Right-aligns the logo: x is the paper width minus the right margin minus the logo
            ' width minus 10, so it never overlaps the centred title.
            If CBLogo.Checked = True Then .pPicture(PictureboxLOGO, CInt(.gPrinter.PaperX_zmm - .gPrinter.right_zmm - PictureboxLOGO.Width - 10), CInt(.gPrinter.top_zmm + 10), PictureboxLOGO.Width, PictureboxLOGO.Height)

            ' The English branch prints no detail block, so English pages go straight from the
            ' title to the table.
            If Sprache = "e" Then
            Else
                .sSetFontEasy("Arial", 10, 1, 0, 0)
                .pTextOut("Anlage:  " & KlaeranlagenName, 200, 200)
                .sSetFontEasy("Arial", 10, 0, 0, 0)
                .pTextOut(Betreiber, 200, 250)
                .sSetFontEasy("Arial", 10, 0, 0, 0)
                .pTextOut("QM Mischwasserabfluss [l/s]:  " & QMMischwasserabfluss, 200, 300)
                .sSetFontEasy("Arial", 10, 0, 0, 0)
                .pTextOut(Fremdwasser, 200, 350)
                .sSetFontEasy("Arial", 10, 0, 0, 0)
                .pTextOut(Bemerkung, 200, 400)
                .sSetFontEasy("Arial", 10, 0, 0, 0)
                .pTextOut(Anschrift, 200, 450)
                .sSetFontEasy("Arial", 10, 0, 0, 0)
                .pTextOut(Verpflichtete, 200, 500)

                .sSetFontEasy("Arial", 10, 1, 0, 0)
                .pTextOut("Für den jährlichen Schmutzwasserabfluss wurden angesetzt:", 1400, 200)

                ' Only the first checked box among CheckBox5 to CheckBox8 prints its basis line;
                ' if none is checked, the line at y=250 stays blank.
                If frmBerichtW.CheckBox5.Checked = True Then
                    .sSetFontEasy("Arial", 10, 0, 0, 0)
                    .pTextOut("Gebührenpflichtiger Abwasseranfall des Veranlagungsjahres", 1400, 250)
                ElseIf frmBerichtW.CheckBox6.Checked = True Then
                    .sSetFontEasy("Arial", 10, 0, 0, 0)
                    .pTextOut("Verkaufte Trinkwassermenge des Veranlagungsjahres x 0,9", 1400, 250)
                ElseIf frmBerichtW.CheckBox7.Checked = True Then
                    .sSetFontEasy("Arial", 10, 0, 0, 0)
                    .pTextOut("Gebührenfähiger Abwasseranfall des Vorjahres (nur Leistungsvergleich !)", 1400, 250)
                ElseIf frmBerichtW.CheckBox8.Checked = True Then
                    .sSetFontEasy("Arial", 10, 0, 0, 0)
                    .pTextOut("Verkaufte Trinkwassermenge des Vorjahres (nur Leistungsvergleich !)", 1400, 250)
                End If

                .sSetFontEasy("Arial", 10, 1, 0, 0)
                .pTextOut("Jährlicher Schmutzwasserabfluss:  " & JahrLang & " m³", 1400, 300)
                .sSetFontEasy("Arial", 10, 0, 0, 0)
                .pTextOut("Kalendertage im Veranlagungsjahr:  " & KalenderTage, 1400, 350)

                .sSetFontEasy("Arial", 16, 1, 0, 0)
                .pTextOut(Feld80bearbeiten, 1400, 450)
            End If

            '==================================================================================
            'Table
            Table1 = New Dorsatix.KHPE50.Tables.Table
            ' The table starts at y=600, below the header block that ends at y=450.
            Table1.Width = .gPrinter.PaperSize
            Table1.Height = CInt(.gPrinter.PaperY_zmm / 2)
            Table1.X = 200 : Table1.Y = 600
            Table1.LinesColor(Color.Black)

            tmpRow = New Dorsatix.KHPE50.Tables.TableRow
            ' The header row copies grid row 5, with its height scaled by 2.3; for example, a grid
            ' row of 22 becomes CInt(50.6) = 51.
            tmpRow.Height = CInt(frmBerichtW.GridWeitere.Rows(5).Height * 2.3)
            tmpRow.Width = Table1.Width

            For colcnt = 0 To 7
                tmpCell = New Dorsatix.KHPE50.Tables.TableCell
                If colcnt = 0 Then
                    tmpCell.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Left
                    tmpCell.Width = 300
                    tmpCell.Backcolor = Color.Gainsboro
                    tmpCell.Text = ""
                Else
                    tmpCell.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Right
                    ' Table column colcnt maps to grid column colcnt+2, so columns 1 to 7 show
                    ' grid columns 3 to 9, each three times as wide as on screen.
                    tmpCell.Width = frmBerichtW.GridWeitere.Cells(colcnt + 2, 5).Column.Width * 3
                    tmpCell.Backcolor = Color.Gainsboro
                    tmpCell.Text = frmBerichtW.GridWeitere.Cells(colcnt + 2, 5).Value
                End If
                tmpRow.Add(tmpCell, False)
            Next
            Table1.Add(tmpRow, False)
            '------------------------------------------------------------------------
            For rowcnt = 0 To 4
                tmpRow = New Dorsatix.KHPE50.Tables.TableRow
                ' The five body rows copy grid rows 0 to 4, with the same 2.3 height scaling as
                ' the header.
                tmpRow.Height = CInt(frmBerichtW.GridWeitere.Rows(rowcnt).Height * 2.3)
                tmpRow.Width = Table1.Width

                For colcnt = 0 To 7
                    tmpCell = New Dorsatix.KHPE50.Tables.TableCell
                    If colcnt = 0 Then
                        tmpCell.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Left
                        tmpCell.Width = 300
                        tmpCell.Backcolor = Color.Gainsboro
                        ' The row labels are fixed by position, so grid rows 0 to 4 must stay in
                        ' the order maximum, second highest, third highest, mean, minimum.
                        If rowcnt = 0 Then
                            tmpCell.Text = "Maximum"
                        ElseIf rowcnt = 1 Then
                            tmpCell.Text = "2. Höchstwert"
                        ElseIf rowcnt = 2 Then
                            tmpCell.Text = "3. Höchstwert"
                        ElseIf rowcnt = 3 Then
                            tmpCell.Text = "Mittelwert"
                        ElseIf rowcnt = 4 Then
                            tmpCell.Text = "Minimum"
                        End If
                        tmpCell.VCenter = True
                    Else
                        tmpCell.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Right
                        ' Body cells are white while the header and label cells are Gainsboro,
                        ' which sets the data apart from the captions.
                        tmpCell.Width = frmBerichtW.GridWeitere.Cells(colcnt + 2, rowcnt).Column.Width * 3
                        tmpCell.Backcolor = Color.White
                        tmpCell.Text = frmBerichtW.GridWeitere.Cells(colcnt + 2, rowcnt).Value
                        tmpCell.VCenter = True
                    End If
                    tmpRow.Add(tmpCell, False)
                Next
                Table1.Add(tmpRow, False)
            Next
            ' Drawing the table updates gCurrentY_Table, which the chart placement below relies
            ' on.
            .pTableDraw(Table1)
            '==================================================================================   

            ' Screenshot und Bild ausgeben
            c = CLng(.gPrinter.PaperX_zmm)
            d = CLng(.gPrinter.PaperY_zmm)

            ' The picture box gets its size from the paper size; with a paper of 2100 by 3000, a =
            ' 1900 and b = 1000 + 200 = 1200.
            a = c - 200
            b = (d / 3) + 200

            ' The splitter is moved to half the panel height so that the chart has this size when
            ' the screenshot is taken.
            frmBerichtW.SplitConWeitere.SplitterDistance = frmBerichtW.PanelWeitere.Height / 2

            bmpTemp = Screenshot(frmBerichtW.Chart1)
            frmBericht.PictureBox3.Image = bmpTemp
            ' The chart image is placed 50 units below the bottom of the drawn table.
            .pPicture(frmBericht.PictureBox3, 100, .gCurrentY_Table + 50, a, b)

            ' After capture, the splitter goes to 1.85/3 of the panel height; for example, a 600
            ' panel goes from 300 during capture to 370.
            frmBerichtW.SplitConWeitere.SplitterDistance = frmBerichtW.PanelWeitere.Height / 3 * 1.85
            Table1.Dispose()

            '==================================================================================

            If Sprache = "e" Then
                .sSetFontEasy("Arial", 9, 0, 0, 0)
                .pTextOut("Date and signature: _______________________________________________________  ", 150, CInt(.gPrinter.PaperY_zmm - 160))
                .sSetFontEasy("Arial", 5, 0, 0, 0)
                .pTextOut("(C)Rentetix DALTETEC Operating Log NG", 150, CInt(.gPrinter.PaperY_zmm - 80))
            Else
                .sSetFontEasy("Arial", 9, 0, 0, 0)
                .pTextOut("Datum und Unterschrift: _______________________________________________________  ", 150, CInt(.gPrinter.PaperY_zmm - 160))
                .sSetFontEasy("Arial", 5, 0, 0, 0)
                .pTextOut("(C)Rentetix DALTETEC Betriebstagebuch NG", 150, CInt(.gPrinter.PaperY_zmm - 80))
            End If
            ' The page and the print job are ended before the preview form is shown, so all output
            ' above is complete when it appears.
            .C_EndPage()
            .C_EndPrint()

            ' The form is brought to the foreground both before and after it is shown, so the
            ' preview appears on top of frmBerichtW.
            .C_FormSetForeground()
            .C_FormShow()
            .C_FormSetForeground()
        End With
    End Sub

    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' After this, KHPE1 is Nothing, so FWGM_Drucken cannot draw again on this form instance.
        KHPE1.Dispose() : KHPE1 = Nothing : Me.Close()
    End Sub

    Private Sub TextBox1_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.Leave
        ' Non-numeric and negative input silently becomes 5, and values above 50 become 5 with a
        ' message; valid input is then rounded to a whole number, so "7.5" becomes "8" and "1e3"
        ' is reset to 5.
        If IsNumeric(TextBox1.Text) Then
            If CInt(TextBox1.Text) < 0 Then
                TextBox1.Text = "5"
            ElseIf CInt(TextBox1.Text) > 50 Then
                TextBox1.Text = "5" : MsgBox("Gültiger Wert = 0 - 50")
            End If
            TextBox1.Text = CInt(TextBox1.Text).ToString
        Else
            TextBox1.Text = "5"
        End If
    End Sub

    Private Sub TextBox2_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.Leave
        ' Same rules as TextBox1 with a default of 20: non-numeric, negative or above-50 input
        ' becomes 20, and only the above-50 case shows a message, here before the reset.
        If IsNumeric(TextBox2.Text) Then
            If CInt(TextBox2.Text) < 0 Then
                TextBox2.Text = "20"
            ElseIf CInt(TextBox2.Text) > 50 Then
                MsgBox("Gültiger Wert = 0 - 50") : TextBox2.Text = "20"
            End If
            TextBox2.Text = CInt(TextBox2.Text).ToString
        Else
            TextBox2.Text = "20"
        End If
    End Sub
End Class
