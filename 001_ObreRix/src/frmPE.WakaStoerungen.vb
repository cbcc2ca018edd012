' Prints the disturbance list shown in frmModule.GridStörung as a paginated report through the
' KHPE1 print engine, then opens the print preview form. When the option to print work
' instructions is checked and a parameter is chosen, the type plate, manufacturer and maintenance
' texts for that parameter are read from tblBt first. Their line counts then size a two-column
' header table that appears only on the first page. The grid cells are copied into a local buffer,
' the plant name is read from tblKA, and a Do loop emits one page per pass. Each page repeats the
' title and filter line and fills a five-column table until a fixed height budget is used up.
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports System.Drawing.Printing
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Runtime.InteropServices
Imports ADODB
Imports Dorsatix.KHPE50

Partial Public Class frmPE
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the whole report in one pass, so it expects GridStörung to be filled already and its
    ''' row 0 to hold the column captions.
    ''' </summary>
    Public Sub WakaStoerungen()

        Dim i As Integer, iz As Integer, ikopf As Integer

        Dim i_RS As Integer
        Dim i_Zeile As Integer
        Dim tmp_Zeile() As String
        Dim tmp_Spalte As String
        ' Sized here, but each Split below replaces it with an array holding exactly one element
        ' per line of the text being measured.
        Dim Rangkopf(200) As String
        Dim Rangzeile(200) As String
        Dim tmp_Kopfzeile(200) As String
        Dim i_C_Kopfzeile As Integer
        Dim i_Zeilen As Integer
        ' Buffer of grid cell texts, indexed (column, row); only columns 0 to 4 are used, and rows
        ' run from 0 up to the capped i_Zeilen.
        Dim tmp(5, 5000) As String
        ' The first index selects the label (0) or the value (1), the second selects the header
        ' row (0 to 2). The header table reads it as WL(column, row).
        Dim WL(2, 2) As String
        Dim iSh As Integer
        Dim Zeilen As Integer
        Dim ZwSumme As Boolean
        Dim SumKopfzeile As Integer
        'hineingesetzt für Summe je Seite>>
        Dim tmp_ges As Long = 0
        ' Total height of the header table; it is added to the first page's running height once
        ' and then set back to zero.
        Dim tmp_gesGrid As Long = 0
        ' Running height of the data rows on the current page only, reset after each page.
        Dim tmp_gesGridTMP As Long = 0
        Dim tmp_Kopfhoehe As Integer

        'unmöglich für eine Störung aber wegen eindimensionaler Matrix mußte ich es so haben
        'Zeilen nehme ich nur in besonderem Fall wenn mehr als 1 Zeile in der Störung
        Dim AnzAnz1 As Integer
        Dim AnzAnz2 As Integer
        Dim AnzAnz3 As Integer

        'Kopfzeile
        Dim tmp_TAGBUECHER As String
        Dim NB_Nr As String
        Dim HausNr As String

        'Text
        Dim tmp_Anschrift As String = "" 'Standort
        Dim tmp_Waka_Typenschild As String = "" 'Typenschild
        Dim tmp_Waka_Wartungsarbeiten As String = "" 'Wartungsarbeiten

        WL(0, 0) = "Typenschild: "
        WL(0, 1) = "Hersteller: "
        WL(0, 2) = "Wartungsarbeiten: "

        Dim tmp_LS As Integer
        Dim tmp_ZS As Integer
        Dim tmp_50 As Integer

        Dim ZLS1 As Integer
        Dim ZLS2 As Integer
        Dim ZLS3 As Integer

        Dim PEdfNr_ZL As Integer

        'Makkierung für Aufteilung einer Störung 
        Dim tmp_MkEinStoer As Integer = 0

        'Makkierung für Kopf
        Dim tmp_MkKopf As Boolean = False
        Dim tmp_MkKopfy As Integer = 0

        ' The header block is printed only when this checkbox is set and a parameter is selected;
        ' an empty parameter turns it off below.
        tmp_MkKopf = frmModule.cbStörungMitArbeitsAnwDrucken.Checked

        If tmp_MkKopf = True Then
            tmp_MkKopf = True

            If frmModule.ComboStörParameter.Text = "" Then
                tmp_MkKopf = False

            End If

        Else

            tmp_MkKopf = False
        End If

        If tmp_MkKopf = True Then
            'Prüfen ob in mit angekreutzt
            rsBtAdo = dbOpenRs(Cn, "SELECT * FROM tblBt", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
            rsBtAdo.MoveFirst()

            Try
                ' Single quotes in the parameter are doubled so the Find criterion stays one
                ' string literal. If Find throws, the method leaves before anything is printed.
                rsBtAdo.Find("Parameter = '" & Replace(frmModule.ComboStörParameter.Text, "'", "''") & "' ")
            Catch ex As Exception
                Exit Sub
            End Try


            ' EOF after Find means no row matched, so all three texts stay empty and the header
            ' shows only its labels.
            If Not rsBtAdo.EOF Then

                ' Appending "" turns a database Null into an empty string before Trim is called.
                tmp_Waka_Typenschild = rsBtAdo.Fields("WakaMemo").Value & ""
                tmp_Waka_Typenschild = tmp_Waka_Typenschild.Trim

                tmp_Anschrift = rsBtAdo.Fields("Anschrift").Value & ""
                tmp_Anschrift = tmp_Anschrift.Trim

                tmp_Waka_Wartungsarbeiten = rsBtAdo.Fields("WakaWartungsarbeiten").Value & ""
                tmp_Waka_Wartungsarbeiten = tmp_Waka_Wartungsarbeiten.Trim

            Else
                'mitkreuzen >> Text anhängen
                tmp_Waka_Typenschild = ""
                tmp_Anschrift = ""
                tmp_Waka_Wartungsarbeiten = ""
            End If

            rsBtAdo.Close()
            rsBtAdo = Nothing

            ' The stored texts are RTF, so they are reduced to plain text first. Each is then
            ' trimmed and ends with one newline, which guarantees at least one LF in every text
            ' for the line counts below.
            tmp_Waka_Typenschild = ConvertRtfToText(tmp_Waka_Typenschild)
            tmp_Anschrift = ConvertRtfToText(tmp_Anschrift)
            tmp_Waka_Wartungsarbeiten = ConvertRtfToText(tmp_Waka_Wartungsarbeiten)

            tmp_Waka_Typenschild = tmp_Waka_Typenschild.Trim
            tmp_Waka_Typenschild = tmp_Waka_Typenschild & vbNewLine
            tmp_Anschrift = tmp_Anschrift.Trim
            tmp_Anschrift = tmp_Anschrift & vbNewLine
            tmp_Waka_Wartungsarbeiten = tmp_Waka_Wartungsarbeiten.Trim
            tmp_Waka_Wartungsarbeiten = tmp_Waka_Wartungsarbeiten & vbNewLine

            ' Only the labels differ by language; the value column always holds the same three
            ' texts in the order type plate, manufacturer (the Anschrift field), maintenance work.
            If Sprache = "e" Then

                WL(0, 0) = "Machine data plate: " '"1 Typenschild" 'dazukommt ZL='Zeilennummer
                WL(0, 1) = "Manufacturer: " '"2 Hersteller" 
                WL(0, 2) = "Maintenance work: " '"4 Wartungsanforderung"

                WL(1, 0) = tmp_Waka_Typenschild '"1 Typenschild" 'dazukommt ZL='Zeilennummer
                WL(1, 1) = tmp_Anschrift '"2 Hersteller" 
                WL(1, 2) = tmp_Waka_Wartungsarbeiten '"4 Wartungsanforderung"

            Else
                WL(0, 0) = "Typenschild: " '"1 Typenschild" 'dazukommt ZL='Zeilennummer
                WL(0, 1) = "Hersteller: " '"2 Hersteller" 
                WL(0, 2) = "Wartungsarbeiten: " '"4 Wartungsanforderung"

                WL(1, 0) = tmp_Waka_Typenschild '"1 Typenschild" 'dazukommt ZL='Zeilennummer
                WL(1, 1) = tmp_Anschrift '"2 Hersteller" 
                WL(1, 2) = tmp_Waka_Wartungsarbeiten '"4 Wartungsanforderung"
            End If

            ZLS1 = 0
            ZLS2 = 0
            ZLS3 = 0

            With KHPE1.gPrinter

                ' Here tmp_50 is one twentieth of the printable width, so the limit tmp_50 * 15 is
                ' three quarters of it. For PaperX_zmm 2100 this gives tmp_50 = 85 and a limit of
                ' 1275.
                tmp_50 = (.PaperX_zmm - 400) / 20

            End With
            ' Every line wider than the limit counts as one extra wrapped line in ZLS1; ZLS2 and
            ' ZLS3 are counted the same way for the other two texts.
            Rangkopf = Split(tmp_Waka_Typenschild, vbLf)

            ' UBound of the split is the number of LF characters in the text, which matches the
            ' last index of Rangkopf.
            For i = 0 To UBound(tmp_Waka_Typenschild.Split(ControlChars.Lf))

                tmp_Spalte = Rangkopf(i)

                If KHPE1.gstr_Len_ZMM(tmp_Spalte) > (tmp_50 * 15) Then
                    ZLS1 = ZLS1 + 1
                End If

            Next i

            Rangkopf = Split(tmp_Anschrift, vbLf)

            For i = 0 To UBound(tmp_Anschrift.Split(ControlChars.Lf))

                tmp_Spalte = Rangkopf(i)

                If KHPE1.gstr_Len_ZMM(tmp_Spalte) > (tmp_50 * 15) Then
                    ZLS2 = ZLS2 + 1
                End If

            Next i

            Rangkopf = Split(tmp_Waka_Wartungsarbeiten, vbLf)

            For i = 0 To UBound(tmp_Waka_Wartungsarbeiten.Split(ControlChars.Lf))

                tmp_Spalte = Rangkopf(i)

                If KHPE1.gstr_Len_ZMM(tmp_Spalte) > (tmp_50 * 15) Then
                    ZLS3 = ZLS3 + 1
                End If

            Next i

            Dim tosw As Char
            ' Adds one row for each LF, so a text with two lines plus the added newline counts 3.
            ' tmp_MkEinStoer gets the same total over all three texts.
            For Each tosw In tmp_Waka_Typenschild
                If tosw = vbLf Then
                    ZLS1 = ZLS1 + 1
                    tmp_MkEinStoer = tmp_MkEinStoer + 1
                End If
            Next

            Dim tosw2 As Char
            For Each tosw2 In tmp_Anschrift
                If tosw2 = vbLf Then
                    ZLS2 = ZLS2 + 1
                    tmp_MkEinStoer = tmp_MkEinStoer + 1
                End If
            Next

            Dim tosw3 As Char
            For Each tosw3 In tmp_Waka_Wartungsarbeiten
                If tosw3 = vbLf Then
                    ZLS3 = ZLS3 + 1
                    tmp_MkEinStoer = tmp_MkEinStoer + 1
                End If
            Next

        End If
        'maxiZ>

        i_Zeilen = frmModule.GridStörung.Rows.Count - 1

        ' Keeps the last row index inside the bounds of tmp, whose second dimension ends at 5000.
        If i_Zeilen > 5000 Then i_Zeilen = 4995
        '<maxiZ


        tmp_ges = 0
        iSh = 1
        tmp_Kopfhoehe = 0

        ' Row 0 of the grid is copied too, because its cells become the captions of each page's
        ' table header row.
        For i_Zeile = 0 To i_Zeilen

            For i_C_Kopfzeile = 0 To 4
                tmp(i_C_Kopfzeile, i_Zeile) = frmModule.GridStörung.Cells(i_C_Kopfzeile, i_Zeile).Value
            Next

        Next

        ' Only the KläranlagenName value is printed, as the plant name in the page title.
        rsKAAdo = dbOpenRsTBL(Cn, "tblKA", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'KläranlagenName' ")
        NB_Nr = rsKAAdo.Fields("GdWerte").Value & ""
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'NBNr' ")
        HausNr = rsKAAdo.Fields("GdWerte").Value & ""
        rsKAAdo.Close()
        rsKAAdo = Nothing

        ' Left X position shared by the header table and the data table.
        PEdfNr_ZL = 200

        With KHPE1
            .C_FormShowInfo = False
            .C_FormShowMail = False

            .C_FormColor = Color.LightGray
            .C_FormColor1 = Color.Gray
            .C_FormZoom = 4

            With .gPrinter
                ' tmp_50 is reassigned to one percent of the printable width. The column widths
                ' below use it as a percentage: 17 + 10 + 23 + 40 + 10 = 100 for the data table
                ' and 30 + 70 = 100 for the header table.
                tmp_50 = (.PaperX_zmm - 400) / 100
            End With

            Dim Table As Dorsatix.KHPE50.Tables.Table

            ' Each pass builds and draws one page. The pass that finishes the last grid row leaves
            ' through Exit Do and skips the page end, so the footer after the loop lands on that
            ' page.
            Do While True

                ' The logo is placed at the top right, 10 units inside the right margin and below
                ' the top margin.
                If CBLogo.Checked = True Then
                    .pPicture(PictureboxLOGO, .gPrinter.PaperX_zmm - .gPrinter.right_zmm - PictureboxLOGO.Width - 10, .gPrinter.top_zmm + 10, PictureboxLOGO.Width, PictureboxLOGO.Height)
                End If

                If Sprache = "e" Then
                    .sSetFontEasy("Arial", 12, 1, 0, 0)
                    .pTextOut("Maintenance tab, disturbances", .gPrinter.PaperX_zmm / 2, 100, .gTO.cTO_CENTER)
                    .sSetFontEasy("Arial", 12, 0, 0, 0)
                    .pTextOut("Plant: " & NB_Nr, .gPrinter.PaperX_zmm / 2, 170, .gTO.cTO_CENTER)
                    .sSetFontEasy("Arial", 9, 0, 0, 0)

                    ' The filter line describes the selection: the chosen parameter or all,
                    ' CheckBox5 as a year filter taken from DTPStörung, and TextBox12 as a text
                    ' filter. The record count shown is i_Zeilen.
                    If frmModule.ComboStörParameter.Text = "" Then
                        If frmModule.CheckBox5.Checked = False And frmModule.TextBox12.Text = "" Then
                            .pTextOut("Selection = all Parameter          Filter = off          determined records = " & i_Zeilen, .gPrinter.PaperX_zmm / 2, 230, .gTO.cTO_CENTER)
                        ElseIf frmModule.CheckBox5.Checked = False And frmModule.TextBox12.Text <> "" Then
                            .pTextOut("Selection = all Parameter          Filter = '" & frmModule.TextBox12.Text & "'          determined records = " & i_Zeilen, .gPrinter.PaperX_zmm / 2, 230, .gTO.cTO_CENTER)
                        ElseIf frmModule.CheckBox5.Checked = True And frmModule.TextBox12.Text = "" Then
                            .pTextOut("Selection = all Parameter          Filter = Year " & Format(frmModule.DTPStörung.Value, "yyyy") & "          determined records = " & i_Zeilen, .gPrinter.PaperX_zmm / 2, 230, .gTO.cTO_CENTER)
                        ElseIf frmModule.CheckBox5.Checked = True And frmModule.TextBox12.Text <> "" Then
                            .pTextOut("Selection = all Parameter          Filter1 = Year " & Format(frmModule.DTPStörung.Value, "yyyy") & "     Filter2 = '" & frmModule.TextBox12.Text & "'          determined records = " & i_Zeilen, .gPrinter.PaperX_zmm / 2, 230, .gTO.cTO_CENTER)
                        End If
                    Else
                        If frmModule.CheckBox5.Checked = False And frmModule.TextBox12.Text = "" Then
                            .pTextOut("Parameter = " & frmModule.ComboStörParameter.Text & "          Filter = off          determined records = " & i_Zeilen, .gPrinter.PaperX_zmm / 2, 230, .gTO.cTO_CENTER)
                        ElseIf frmModule.CheckBox5.Checked = False And frmModule.TextBox12.Text <> "" Then
                            .pTextOut("Parameter = " & frmModule.ComboStörParameter.Text & "          Filter = '" & frmModule.TextBox12.Text & "'          determined records = " & i_Zeilen, .gPrinter.PaperX_zmm / 2, 230, .gTO.cTO_CENTER)
                        ElseIf frmModule.CheckBox5.Checked = True And frmModule.TextBox12.Text = "" Then
                            .pTextOut("Parameter = " & frmModule.ComboStörParameter.Text & "          Filter = Year " & Format(frmModule.DTPStörung.Value, "yyyy") & "          determined records = " & i_Zeilen, .gPrinter.PaperX_zmm / 2, 230, .gTO.cTO_CENTER)
                        ElseIf frmModule.CheckBox5.Checked = True And frmModule.TextBox12.Text <> "" Then
                            .pTextOut("Parameter = " & frmModule.ComboStörParameter.Text & "          Filter1 = Year " & Format(frmModule.DTPStörung.Value, "yyyy") & "     Filter2 = '" & frmModule.TextBox12.Text & "'          determined records = " & i_Zeilen, .gPrinter.PaperX_zmm / 2, 230, .gTO.cTO_CENTER)
                        End If
                    End If
                Else
                    .sSetFontEasy("Arial", 12, 1, 0, 0)
                    .pTextOut("Wartungskartei, Störungen", .gPrinter.PaperX_zmm / 2, 100, .gTO.cTO_CENTER)
                    .sSetFontEasy("Arial", 12, 0, 0, 0)
                    .pTextOut("Anlage: " & NB_Nr, .gPrinter.PaperX_zmm / 2, 170, .gTO.cTO_CENTER)
                    .sSetFontEasy("Arial", 9, 0, 0, 0)

                    If frmModule.ComboStörParameter.Text = "" Then
                        If frmModule.CheckBox5.Checked = False And frmModule.TextBox12.Text = "" Then
                            .pTextOut("Auswahl = Alle Parameter          Filter = aus          Ermittelte Datensätze = " & i_Zeilen, .gPrinter.PaperX_zmm / 2, 230, .gTO.cTO_CENTER)
                        ElseIf frmModule.CheckBox5.Checked = False And frmModule.TextBox12.Text <> "" Then
                            .pTextOut("Auswahl = Alle Parameter          Filter = '" & frmModule.TextBox12.Text & "'          Ermittelte Datensätze = " & i_Zeilen, .gPrinter.PaperX_zmm / 2, 230, .gTO.cTO_CENTER)
                        ElseIf frmModule.CheckBox5.Checked = True And frmModule.TextBox12.Text = "" Then
                            .pTextOut("Auswahl = Alle Parameter          Filter = Jahr " & Format(frmModule.DTPStörung.Value, "yyyy") & "          Ermittelte Datensätze = " & i_Zeilen, .gPrinter.PaperX_zmm / 2, 230, .gTO.cTO_CENTER)
                        ElseIf frmModule.CheckBox5.Checked = True And frmModule.TextBox12.Text <> "" Then
                            .pTextOut("Auswahl = Alle Parameter          Filter1 = Jahr " & Format(frmModule.DTPStörung.Value, "yyyy") & "     Filter2 = '" & frmModule.TextBox12.Text & "'          Ermittelte Datensätze = " & i_Zeilen, .gPrinter.PaperX_zmm / 2, 230, .gTO.cTO_CENTER)
                        End If
                    Else
                        If frmModule.CheckBox5.Checked = False And frmModule.TextBox12.Text = "" Then
                            .pTextOut("Parameter = " & frmModule.ComboStörParameter.Text & "          Filter = aus          Ermittelte Datensätze = " & i_Zeilen, .gPrinter.PaperX_zmm / 2, 230, .gTO.cTO_CENTER)
                        ElseIf frmModule.CheckBox5.Checked = False And frmModule.TextBox12.Text <> "" Then
                            .pTextOut("Parameter = " & frmModule.ComboStörParameter.Text & "          Filter = '" & frmModule.TextBox12.Text & "'          Ermittelte Datensätze = " & i_Zeilen, .gPrinter.PaperX_zmm / 2, 230, .gTO.cTO_CENTER)
                        ElseIf frmModule.CheckBox5.Checked = True And frmModule.TextBox12.Text = "" Then
                            .pTextOut("Parameter = " & frmModule.ComboStörParameter.Text & "          Filter = Jahr " & Format(frmModule.DTPStörung.Value, "yyyy") & "          Ermittelte Datensätze = " & i_Zeilen, .gPrinter.PaperX_zmm / 2, 230, .gTO.cTO_CENTER)
                        ElseIf frmModule.CheckBox5.Checked = True And frmModule.TextBox12.Text <> "" Then
                            .pTextOut("Parameter = " & frmModule.ComboStörParameter.Text & "          Filter1 = Jahr " & Format(frmModule.DTPStörung.Value, "yyyy") & "     Filter2 = '" & frmModule.TextBox12.Text & "'          Ermittelte Datensätze = " & i_Zeilen, .gPrinter.PaperX_zmm / 2, 230, .gTO.cTO_CENTER)
                        End If
                    End If
                End If

                ' Kopfdaten

                If tmp_MkKopf = True And tmp_MkKopfy = 0 Then

                    Dim ih0 As Integer
                    Dim ih1 As Integer
                    Dim ih2 As Integer

                    ' Each text gets 40 units per counted line, with at least 40. For example,
                    ' three LFs give ZLS1 = 3 and a row height of 120.
                    ih0 = ZLS1 * 40
                    ih1 = ZLS2 * 40
                    ih2 = ZLS3 * 40

                    If ih0 < 40 Then ih0 = 40
                    If ih1 < 40 Then ih1 = 40
                    If ih2 < 40 Then ih2 = 40

                    ' Kept together with tmp_gesGrid, which is what actually feeds the page height
                    ' budget.
                    tmp_Kopfhoehe = ih0 + ih1 + ih2

                    Dim TableOW As Dorsatix.KHPE50.Tables.Table
                    TableOW = New Dorsatix.KHPE50.Tables.Table

                    ' The header table starts at Y 330, where the data table would otherwise
                    ' start, and the data table is moved below it.
                    TableOW.Width = .gPrinter.PaperSize
                    TableOW.Height = .gPrinter.PaperY_zmm / 2
                    TableOW.X = PEdfNr_ZL
                    TableOW.Y = 330
                    TableOW.LinesColor(Color.Gainsboro)

                    'Array 0-2 dafür
                    For iZ = 0 To 2

                        Dim RowOW As Dorsatix.KHPE50.Tables.TableRow
                        RowOW = New Dorsatix.KHPE50.Tables.TableRow

                        ' The three row heights are added into tmp_gesGrid so the first page's
                        ' height budget includes the header table.
                        If iZ = 0 Then
                            RowOW.Height = ih0
                            tmp_gesGrid = tmp_gesGrid + RowOW.Height
                        ElseIf iZ = 1 Then
                            RowOW.Height = ih1
                            tmp_gesGrid = tmp_gesGrid + RowOW.Height
                        ElseIf iZ = 2 Then
                            RowOW.Height = ih2
                            tmp_gesGrid = tmp_gesGrid + RowOW.Height
                        End If

                        RowOW.VCenter = False

                        'nur 2 Array 0-1 dafür
                        For ic As Integer = 0 To 1

                            Dim CellOW As Dorsatix.KHPE50.Tables.TableCell
                            CellOW = New Dorsatix.KHPE50.Tables.TableCell

                            CellOW.Font.Size = 8


                            If ic = 0 Then
                                CellOW.TextAligment = Tables.Table.gTableFormat.Left
                                CellOW.Width = tmp_50 * 30
                                CellOW.VCenter = False
                            ElseIf ic = 1 Then
                                CellOW.TextAligment = Tables.Table.gTableFormat.Left
                                CellOW.Width = tmp_50 * 70
                                CellOW.VCenter = False
                            End If

                            ' Column 0 takes the label WL(0, row) and column 1 takes the text
                            ' WL(1, row).
                            CellOW.Text = WL(ic, iZ)
                            RowOW.Add(CellOW, False)

                        Next

                        TableOW.Add(RowOW, False)
                    Next

                    ' Drawn before the data table so gCurrentY_Table reflects the header table's
                    ' bottom when the data table's Y is set below.
                    .pTableDraw(TableOW)

                End If

                ' A new table is built for every page. The Table variable still points at the last
                ' one after the loop, which is why it is disposed at the end.
                Table = New Dorsatix.KHPE50.Tables.Table

                Table.Width = .gPrinter.PaperSize
                Table.Height = .gPrinter.PaperY_zmm / 2
                Table.X = PEdfNr_ZL

                If tmp_MkKopf = True Then
                    If tmp_MkKopfy = 0 Then
                        ' On the first page with a header, the data table starts 20 units below
                        ' the header table. On all later pages it starts at the fixed Y 330.
                        Table.Y = .gCurrentY_Table + 20

                    Else
                        Table.Y = 330
                    End If
                Else
                    Table.Y = 330
                End If

                Table.LinesColor(Color.Black)

                Dim Row As Dorsatix.KHPE50.Tables.TableRow 'TableRow
                Row = New Dorsatix.KHPE50.Tables.TableRow

                ' The caption row is 2.8 times the height of grid row 0. Its height is not added
                ' to tmp_ges, so the height budget counts only data rows and the header table.
                Row.Height = 2.8 * frmModule.GridStörung.Rows(0).Height

                Row.Width = Table.Width
                Row.VCenter = True


                ' The five caption cells use the same width and alignment as the data cells below,
                ' so the columns line up.
                For iz = 0 To 4


                    Dim Cell As Dorsatix.KHPE50.Tables.TableCell
                    Cell = New Dorsatix.KHPE50.Tables.TableCell


                    ''hineingesetzt
                    Cell.Backcolor = Color.Gainsboro
                    Cell.Font.Bold = 255
                    Cell.Font.Size = 8 'Änderung

                    If iz = 0 Then
                        Cell.TextAligment = Tables.Table.gTableFormat.Left
                        Cell.Width = tmp_50 * 17

                    ElseIf iz = 1 Then '
                        Cell.TextAligment = Tables.Table.gTableFormat.Left
                        Cell.Width = tmp_50 * 10

                    ElseIf iz = 2 Then '
                        Cell.TextAligment = Tables.Table.gTableFormat.Left
                        Cell.Width = tmp_50 * 23

                    ElseIf iz = 3 Then '
                        Cell.TextAligment = Tables.Table.gTableFormat.Left
                        Cell.Width = tmp_50 * 40
                        Cell.VCenter = False

                    ElseIf iz = 4 Then '
                        Cell.TextAligment = Tables.Table.gTableFormat.Left
                        Cell.Width = tmp_50 * 10
                    End If


                    ' Captions come from grid row 0, not from fixed strings.
                    Cell.Text = tmp(iz, 0)

                    Row.Add(Cell, False)


                Next

                Table.Add(Row, False)

                'Text einsetzen der auszugebenden Zellen

                For i = iSh To i_Zeilen

                    ' Data rows start at iSh, which is 1 on the first page and the first row that
                    ' did not fit on each later page.
                    Row = New Dorsatix.KHPE50.Tables.TableRow
                    Row.Height = 24
                    Row.Width = Table.Width
                    Row.VCenter = False

                    ' This replaces the 24 set above: each printed row is 3.7 times the grid row
                    ' height, so 20 becomes 74.
                    Row.Height = frmModule.GridStörung.Rows(i).Height * 3.7

                    tmp_ges = tmp_ges + Row.Height
                    tmp_gesGridTMP = tmp_gesGridTMP + Row.Height

                    ' On the first page the header height is added into tmp_ges once. On later
                    ' pages with a header, tmp_ges is taken from the page-only sum, which holds
                    ' the same value since both sums are reset together.
                    If tmp_MkKopf = True Then
                        If tmp_MkKopfy = 0 Then
                            tmp_ges = (tmp_ges + tmp_gesGrid)
                            tmp_gesGrid = 0
                        Else
                            tmp_ges = tmp_gesGridTMP
                        End If
                    End If

                    ' A row that would push the page to 2300 or more is not added and starts the
                    ' next page. With 74-unit rows, 31 rows fit (2294). With a 120-unit header,
                    ' the 30th row reaches 2340, so 29 rows fit.
                    If tmp_ges >= 2300 Then
                        'Einen aus;
                        Exit For
                    End If

                    For iz = 0 To 4

                        Dim Cell As Dorsatix.KHPE50.Tables.TableCell
                        Cell = New Dorsatix.KHPE50.Tables.TableCell
                        Cell.Font.Size = 8
                        Cell.VCenter = False

                        If iz = 0 Then
                            Cell.TextAligment = Tables.Table.gTableFormat.Left
                            Cell.Width = tmp_50 * 17

                        ElseIf iz = 1 Then '
                            Cell.TextAligment = Tables.Table.gTableFormat.Left
                            Cell.Width = tmp_50 * 10

                        ElseIf iz = 2 Then '
                            Cell.TextAligment = Tables.Table.gTableFormat.Left
                            Cell.Width = tmp_50 * 23

                        ElseIf iz = 3 Then '
                            Cell.TextAligment = Tables.Table.gTableFormat.Left
                            Cell.Width = tmp_50 * 40
                            Cell.VCenter = False

                        ElseIf iz = 4 Then '
                            Cell.TextAligment = Tables.Table.gTableFormat.Left
                            Cell.Width = tmp_50 * 10
                        End If


                        ' Cell texts come from the buffer, not from the grid, at the same row
                        ' index.
                        Cell.Text = tmp(iz, i)

                        Row.Add(Cell, False)


                    Next

                    Table.Add(Row, False)

                Next

                .pTableDraw(Table)

                ' If the For loop ran to its end, i is i_Zeilen + 1, so every row has been
                ' printed. After an early Exit For, i still names the pending row.
                If i_Zeilen < i Then Exit Do

                tmp_ges = 0
                tmp_gesGridTMP = 0

                ' The row that broke the height budget becomes the first row of the next page.
                iSh = i

                .pTableDraw(Table)

                ' Counts finished pages, so from here on the header table is no longer drawn and
                ' the page number can be printed.
                tmp_MkKopfy = tmp_MkKopfy + 1

                .sSetFontEasy("Arial", 8, 0, 0, 0)
                'Seitennr drucken
                If Sprache = "e" Then
                    .pTextOut("Page: " & tmp_MkKopfy, .gPrinter.PaperX_zmm - 200, .gPrinter.PaperY_zmm - 80, .gTO.cTO_right)
                Else
                    .pTextOut("Seite: " & tmp_MkKopfy, .gPrinter.PaperX_zmm - 200, .gPrinter.PaperY_zmm - 80, .gTO.cTO_right)
                End If

                ' Ends the full page and starts a new one for the next pass of the loop.
                .C_EndPage()
                .C_NewPage()

            Loop

            'Seitennr drucken
            If Sprache = "e" Then
                .sSetFontEasy("Arial", 8, 0, 0, 0)
                ' The last page was never counted in the loop, so its number is the finished-page
                ' count plus 1.
                .pTextOut("Page: " & tmp_MkKopfy + 1 & "", .gPrinter.PaperX_zmm - 200, .gPrinter.PaperY_zmm - 80, .gTO.cTO_right)
                .sSetFontEasy("Arial", 9, 0, 0, 0)
                ' Date and signature line placed 180 units above the bottom edge, left aligned at
                ' X 150.
                .pTextOut("Date:  " & Format(DateTime.Now, "dd.MM.yyyy") & "    Signature: _____________________________  ", 150, .gPrinter.PaperY_zmm - 180, .gTO.cTO_LEFT)
                .sSetFontEasy("Arial", 5, 0, 0, 0)
                .pTextOut("(C)Rentetix DALTETEC Operating Log NG", 150, .gPrinter.PaperY_zmm - 60, .gTO.cTO_LEFT)
            Else
                .sSetFontEasy("Arial", 8, 0, 0, 0)
                .pTextOut("Seite: " & tmp_MkKopfy + 1 & "", .gPrinter.PaperX_zmm - 200, .gPrinter.PaperY_zmm - 80, .gTO.cTO_right)
                .sSetFontEasy("Arial", 9, 0, 0, 0)
                .pTextOut("Datum:  " & Format(DateTime.Now, "dd.MM.yyyy") & "    Unterschrift: _____________________________  ", 150, .gPrinter.PaperY_zmm - 180, .gTO.cTO_LEFT)
                .sSetFontEasy("Arial", 5, 0, 0, 0)
                .pTextOut("(C)Rentetix DALTETEC Betriebstagebuch NG", 150, .gPrinter.PaperY_zmm - 60, .gTO.cTO_LEFT)
            End If

            ' The page ends here and then the print job ends, followed by showing the preview form
            ' in the foreground.
            .C_EndPage()

            .C_EndPrint()
            .C_FormSetForeground()
            .C_FormShow()
            .C_FormSetForeground()

            ' Only the last page's data table is still referenced at this point, so it is the one
            ' disposed.
            Table.Dispose()

        End With

    End Sub

End Class
