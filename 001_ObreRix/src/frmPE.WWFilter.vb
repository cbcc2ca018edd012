' Prints a maintenance and flushing log of the filter list as paged report sheets through the KHPE
' print engine, then shows the engine's preview form. WWFilter first reads the plant name from
' table tblKA and stores it in the form's Name, which each page header prints. It then splits the
' rows of frmModule.lvFilter into pages of twenty entries. Each page gets a repeated header row, a
' centered title, a date and signature line and a page counter, with the wording chosen by
' Sprache. When the form is shown it records itself as active and calls the print/save button
' handler, and the page-size combo toggles the manual size group box.
Option Strict Off
Option Explicit On
Imports ADODB
Imports Microsoft.VisualBasic.PowerPacks
Imports Dorsatix.KHPE50

Partial Public Class frmPE
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Data rows come from frmModule.lvFilter and header texts from its column headers, with unit
    ''' suffixes from Label91 to Label93 on that form, so that form must be filled before this runs.
    ''' </summary>
    Private Sub WWFilter()
        ' tblKA holds key/value rows, with Grunddaten as the key and GdWerte as the value, read
        ' here through a client-side cursor.
        rsKAAdo = dbOpenRsTBL(Cn, "tblKA", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, _
                        CursorLocationEnum.adUseClient)
        With rsKAAdo
            ' Find searches forward from the current record, so the cursor is rewound before each
            ' lookup so that a key lying before the previous match can still be found.
            .MoveFirst()
            Call .Find("Grunddaten = 'KläranlagenName' ")
            ' Appending "" turns a DBNull value into an empty string, and the result becomes the
            ' form's Name, printed in every page header.
            Me.Name = .Fields("GdWerte").Value & ""
            .MoveFirst()
            Call .Find("Grunddaten = 'Unternehmensträger' ")
            Dim uTraeger As String = .Fields("GdWerte").Value & ""
            .Close()
        End With
        rsKAAdo = Nothing

        '<<Variable definition>>
        Dim iMaxI, idimlng, iSeite, iMaxSeite, ii, iii As Integer
        Dim iDimJ As Integer
        Dim j As Double
        Dim jetztzeile As Integer
        Dim jetztw As Integer
        Dim ilens As Integer
        Dim left As Integer
        Dim First As Boolean

        Dim TB As Dorsatix.KHPE50.Tables.TableCell
        Dim TR As Dorsatix.KHPE50.Tables.TableRow
        Dim TT As Dorsatix.KHPE50.Tables.Table

        '<<Loops>>

        iDimJ = 20

        iMaxI = 0

        ilens = 0
        iMaxSeite = 0
        idimlng = 150
        ' jetztzeile is added to the row counter ii to get the list index. Starting at -1 makes ii
        ' = 0 the header slot and ii = 1 to 20 the items 0 to 19 on page one.
        jetztzeile = -1

        iSeite = 0

        First = True

        iMaxI = frmModule.lvFilter.Items.Count

        ii = 1

        ' These are settings for the engine's preview form: the info and mail buttons are hidden,
        ' gray colors are used and zoom is set to 4.
        With KHPE1
            .C_FormShowInfo = False
            .C_FormShowMail = False
            .C_FormColor = Color.LightGray
            .C_FormColor1 = Color.Gray
            .C_FormZoom = 4

            ' The page count works out to the ceiling of items divided by 20. For example, 45
            ' items give j = 2.25, jetztw = 3 and three pages, while 40 items give exactly two. An
            ' empty list (j = 0) still yields one page holding only the header row.
            j = iMaxI / iDimJ
            If j < 1 Then
                iMaxSeite = 1
            Else
                jetztw = Math.Ceiling(j)
                If j > jetztw Then
                    iMaxSeite = iMaxSeite + 1
                Else
                    iMaxSeite = jetztw
                End If
            End If


            For iSeite = 1 To iMaxSeite
                '   Seiteninhalt

                ' Definition des Kopfes

                ' Logo über pPicture

                If CBLogo.Checked = True Then Call .pPicture(PictureboxLOGO, .gPrinter.PaperX_zmm - .gPrinter.right_zmm - PictureboxLOGO.Width - 10, .gPrinter.top_zmm + 10, PictureboxLOGO.Width, PictureboxLOGO.Height)

                ' Each later page opens a new page and moves the offset forward by 20, so page two
                ' uses offset 19 and prints items 20 to 39. Resetting First makes the header row
                ' repeat.
                If iSeite > 1 Then
                    .C_NewPage()
                    jetztzeile = jetztzeile + iDimJ
                    First = True
                    ' Logo über pPicture

                    If CBLogo.Checked = True Then Call .pPicture(PictureboxLOGO, .gPrinter.PaperX_zmm - .gPrinter.right_zmm - PictureboxLOGO.Width - 10, .gPrinter.top_zmm + 10, PictureboxLOGO.Width, PictureboxLOGO.Height)
                End If

                '   Kopf
                .sSetFontEasy("Arial", 12, FontStyle.Bold, FontStyle.Regular, FontStyle.Regular)
                ' The title is centered at half the paper width.
                Call .pTextOut("---------- " & Me.Name & " ----------", .gPrinter.PaperX_zmm / 2, 70, Dorsatix.KHPE50.KHPE.gTO.cTO_CENTER)
                .sSetFontEasy("Arial", 10, FontStyle.Bold, FontStyle.Regular, FontStyle.Regular)
                ' Sprache "e" selects English texts, and any other value gives German.
                If Sprache = "e" Then
                    Call .pTextOut("Filter  -   Maintenance and flushing", .gPrinter.PaperX_zmm / 2, 140, Dorsatix.KHPE50.KHPE.gTO.cTO_CENTER)
                Else
                    Call .pTextOut("Filter  -   Wartung und Spülung", .gPrinter.PaperX_zmm / 2, 140, Dorsatix.KHPE50.KHPE.gTO.cTO_CENTER)
                End If

                ' Inhalt

                '    Definition von Spalten
                left = (.gPrinter.PaperX_zmm - 300) / 15

                '   Tabelle definieren
                TT = New Dorsatix.KHPE50.Tables.Table
                TT.Width = .gPrinter.PaperSize
                TT.Height = .gPrinter.PaperY_zmm / 2
                ' The table starts 150 in from the left and 250 down, below the two title lines.
                TT.X = idimlng
                TT.Y = 250
                Call TT.LinesColor(Color.Gainsboro)

                '   Höhe der Tabelleneinträge

                For ii = 0 To iDimJ
                    ' Indexes past the last item are skipped, so the final page holds only the
                    ' remaining entries. The header slot always passes on a page that exists,
                    ' because its index is one below that page's first item.
                    If ii + jetztzeile < iMaxI Then
                        TR = New Dorsatix.KHPE50.Tables.TableRow
                        TR.Height = 70
                        TR.Width = TT.Width
                        TR.VCenter = True

                        '   Tabelleneinträge
                        For iii = 0 To 6
                            TB = New Dorsatix.KHPE50.Tables.TableCell
                            TB.Font.Size = 8

                            '   Einstellungen der Spalten

                            If iii = 0 Then
                                ' Column widths are multiples of left, which is one fifteenth of
                                ' the paper width less 300. The seven columns take 2, 3, 0.8, 0.8,
                                ' 2, 1 and 5 units, 14.6 in all. With PaperX_zmm = 2100, left is
                                ' 120 and the widths come to 240, 360, 96, 96, 240, 120 and 600.
                                TB.TextAligment = Tables.Table.gTableFormat.Left
                                TB.Width = left * 2
                                TB.VCenter = True
                            ElseIf iii = 1 Then
                                TB.TextAligment = Tables.Table.gTableFormat.Left
                                TB.Width = left * 3
                                TB.VCenter = True
                            ElseIf iii = 2 Or iii = 3 Then
                                TB.TextAligment = Tables.Table.gTableFormat.Center
                                TB.Width = left * 0.8
                                TB.VCenter = True
                            ElseIf iii = 4 Then
                                TB.TextAligment = Tables.Table.gTableFormat.Center
                                TB.Width = left * 2
                                TB.VCenter = True
                            ElseIf iii = 5 Then
                                TB.TextAligment = Tables.Table.gTableFormat.Left
                                TB.Width = left
                                TB.VCenter = True
                            ElseIf iii = 6 Then
                                TB.TextAligment = Tables.Table.gTableFormat.Left
                                TB.Width = left * 5
                                ' Only the last and widest column is left without vertical
                                ' centering.
                                TB.VCenter = False
                            End If

                            '   Inhalt der Spalten

                            If First = True Then
                                ' The header row overrides the column settings with centered text,
                                ' a gray background and no vertical centering.
                                TB.TextAligment = Tables.Table.gTableFormat.Center
                                TB.VCenter = False
                                TB.Backcolor = Color.Gainsboro
                                If iii = 2 Then
                                    ' Header texts for columns 2 to 4 gain a unit in brackets,
                                    ' taken from Label91, Label92 and Label93 in that order.
                                    TB.Text = frmModule.lvFilter.Columns(iii).Text & " [" & frmModule.Label91.Text & "]"
                                ElseIf iii = 3 Then
                                    TB.Text = frmModule.lvFilter.Columns(iii).Text & " [" & frmModule.Label92.Text & "]"
                                ElseIf iii = 4 Then
                                    TB.Text = frmModule.lvFilter.Columns(iii).Text & " [" & frmModule.Label93.Text & "]"
                                Else
                                    TB.Text = frmModule.lvFilter.Columns(iii).Text
                                End If
                            Else
                                ' Data rows read subitems 0 to 6, so every list item needs at
                                ' least seven subitems.
                                TB.Text = frmModule.lvFilter.Items.Item(ii + jetztzeile).SubItems(iii).Text
                            End If
                            Call TR.Add(TB, False)
                        Next iii
                        Call TT.Add(TR, False)
                        ' First is cleared after the first row added to a page, so only that row
                        ' is styled as a header.
                        First = False
                    End If
                Next

                ' The table is drawn once per page, after all its rows are added.
                Call .pTableDraw(TT)

                If Sprache = "e" Then
                    ' Unterer Zeilenanfang

                    .sSetFontEasy("Arial", 9, FontStyle.Regular, FontStyle.Regular, FontStyle.Regular)

                    Call .pTextOut("Date:  " & Format(Now, "dd.MM.yyyy") & "    Signature: _____________________________  ", 150, .gPrinter.PaperY_zmm - 180, Dorsatix.KHPE50.KHPE.gTO.cTO_LEFT)
                    Call .pTextOut("Page " & iSeite & " of " & iMaxSeite, .gPrinter.PaperX_zmm - 150, .gPrinter.PaperY_zmm - 80, Dorsatix.KHPE50.KHPE.gTO.cTO_right)
                    .sSetFontEasy("Arial", 5, FontStyle.Regular, FontStyle.Regular, FontStyle.Regular)
                    Call .pTextOut("(C)Rentetix DALTETEC Operating Log NG", 150, .gPrinter.PaperY_zmm - 60, Dorsatix.KHPE50.KHPE.gTO.cTO_LEFT)
                Else
                    ' Unterer Zeilenanfang

                    .sSetFontEasy("Arial", 9, FontStyle.Regular, FontStyle.Regular, FontStyle.Regular)

                    Call .pTextOut("Datum:  " & Format(Now, "dd.MM.yyyy") & "    Unterschrift: _____________________________  ", 150, .gPrinter.PaperY_zmm - 180, Dorsatix.KHPE50.KHPE.gTO.cTO_LEFT)
                    Call .pTextOut("Seite " & iSeite & " von " & iMaxSeite, .gPrinter.PaperX_zmm - 150, .gPrinter.PaperY_zmm - 80, Dorsatix.KHPE50.KHPE.gTO.cTO_right)
                    .sSetFontEasy("Arial", 5, FontStyle.Regular, FontStyle.Regular, FontStyle.Regular)
                    Call .pTextOut("(C)Rentetix DALTETEC Betriebstagebuch NG", 150, .gPrinter.PaperY_zmm - 60, Dorsatix.KHPE50.KHPE.gTO.cTO_LEFT)
                End If

                '   Ende der Seite

                .C_EndPage()

            Next iSeite

            '   Ende des Drucks
            .C_EndPrint()
            ' After the job ends, the preview form is brought to the foreground both before and
            ' after it is shown.
            .C_FormSetForeground()
            .C_FormShow()
            .C_FormSetForeground()
        End With

    End Sub

    Private Sub frmPE_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Records this form as the active one in frmMain.
        frmMain.xAktiveForm = "frmPE"
        ' Runs the print/save button handler once as soon as the form appears, passing Nothing for
        ' both sender and event args.
        Call btnDruckSpeichern_Click(Nothing, Nothing)
    End Sub

    Private Sub ComboSeitengröße_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboSeitengröße.SelectedIndexChanged

        ' German and English item texts are both compared, so the combo works in either language.
        ' Only the manual choice shows gbManuell, and any other text, including an empty one,
        ' hides it.
        If ComboSeitengröße.Text = "Druckervorgabe" Or ComboSeitengröße.Text = "Printer default" Then
            gbManuell.Visible = False
        ElseIf ComboSeitengröße.Text = "Manuell" Or ComboSeitengröße.Text = "Manually" Then
            gbManuell.Visible = True
        Else
            gbManuell.Visible = False
        End If

    End Sub

End Class
