' Fills in and previews the one-page form "Anlage 4a" for proving compliance with a lower declared
' pollutant value. The pollutant and the declared period come from controls on frmBerichtW. The
' plant and authority master data come from key/value rows of tblKA, read through the shared
' recordset field rsKAAdo over the connection Cn. That data is turned into plain strings (size
' class, sampling type, the chosen pollutant's declared and monitoring values), and the recordset
' is closed before any drawing starts. Text, two tables, a line and two check boxes are then
' placed on the KHPE1 print component. Every position is an offset from an origin taken from
' TextBox1 and TextBox2, and the page is ended and shown last.
Partial Public Class frmPE
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and returns nothing. Its inputs are the selection on frmBerichtW, the
    ''' origin text boxes on this form and the tblKA rows. Its only output is the preview page built
    ''' on KHPE1.
    ''' </summary>
    Public Sub MessprogrammVorderseite_Drucken()

        '############################################
        '############# Anlage 4A erzeugen ############
        '############################################

        Dim x As Integer
        Dim intErklarterWert As String = ""
        Dim strKaName As String
        Dim strNameEntnahmeart As String = ""
        Dim strSchadstoff1 As String
        Dim intOrtDerProbenahme As String
        Dim Amt_AblTyp As String
        Dim WWAStrasse As String
        Dim WWAOrt As String
        Dim IhrZeichen As String
        Dim UnserZeichen As String
        Dim strErklarterWert As String = ""
        Dim WWAName As String
        Dim strTraeger As String
        Dim strNBNr As String

        Dim strAbgabenNummer As String
        Dim strStrasse As String
        Dim strOrt As String

        Dim strTel As String
        Dim gschaetzteEinwohnerWerte As String

        Dim strMitteilungsDatum As String
        Dim selektierterWert As String = ""
        Dim strErklarteMessbereiche As String
        Dim intÜWCSBW As String

        ' Only the reads from frmBerichtW are guarded. If any of them throws, both the pollutant
        ' and the period become empty. Then neither pollutant branch below matches, and the
        ' declared and monitoring values print as empty text.
        Try
            strSchadstoff1 = frmBerichtW.ComboBox1.Text
            ' Maps the combo text to the pollutant name printed after "Schadstoff:".
            ' "Abwassermenge je h" and any other text give an empty name here, even though the
            ' value selection further down does handle "Abwassermenge je h".
            If strSchadstoff1 = "CSB Ablauf" Then
                selektierterWert = "CSB"
            ElseIf strSchadstoff1 = "Nges Ablauf" Then
                selektierterWert = "Stickstoff"
            ElseIf strSchadstoff1 = "Pges Ablauf" Then
                selektierterWert = "Phosphor"
            Else
                selektierterWert = ""
            End If

            strErklarteMessbereiche = frmBerichtW.GroupBox11.Text
            ' Keeps all but the first 23 characters of the group caption as the declared period; a
            ' 30-character caption leaves its last 7. A caption of 23 characters or fewer leaves
            ' the period empty.
            strErklarteMessbereiche = Mid(strErklarteMessbereiche, 24)
        Catch ex As Exception
            strSchadstoff1 = ""
            strErklarteMessbereiche = ""
        End Try

        ' tblKA is used as a key/value store: each row carries a key in Grunddaten and its value
        ' in GdWerte. Each lookup below depends on its key being present in the table.
        rsKAAdo = dbOpenRsTBL(Cn, "tblKA", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        ' Find searches forward from the current record, so every lookup first rewinds with
        ' MoveFirst. Without that, a key stored before the previous match would not be found.
        ' Appending "" makes each field value a String.
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'KläranlagenName' ")
        strKaName = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'NBNr' ")
        strNBNr = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'Unternehmensträger' ")
        strTraeger = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'AbgabenNummer' ")
        strAbgabenNummer = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'Straße' ")
        strStrasse = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'Ort' ")
        strOrt = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'Telefon1' ")
        strTel = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'AusbauEW' ")
        gschaetzteEinwohnerWerte = rsKAAdo.Fields("GdWerte").Value & ""
        ' Turns the design population into a size class. The string is compared as a number, for
        ' example "7500" becomes "3   (7500 EW)" and "250" becomes "1   (250 EW)". A value between
        ' two bands, such as 1000.5, reaches the Else branch and prints as "1000.5 EW".
        ' Non-numeric text is printed unchanged.
        If IsNumeric(gschaetzteEinwohnerWerte) = True Then
            If gschaetzteEinwohnerWerte <= 1000 Then
                gschaetzteEinwohnerWerte = "1   (" & gschaetzteEinwohnerWerte & " EW)"
            ElseIf gschaetzteEinwohnerWerte >= 1001 And gschaetzteEinwohnerWerte <= 5000 Then
                gschaetzteEinwohnerWerte = "2   (" & gschaetzteEinwohnerWerte & " EW)"
            ElseIf gschaetzteEinwohnerWerte >= 5001 And gschaetzteEinwohnerWerte <= 10000 Then
                gschaetzteEinwohnerWerte = "3   (" & gschaetzteEinwohnerWerte & " EW)"
            ElseIf gschaetzteEinwohnerWerte >= 10001 And gschaetzteEinwohnerWerte <= 100000 Then
                gschaetzteEinwohnerWerte = "4   (" & gschaetzteEinwohnerWerte & " EW)"
            ElseIf gschaetzteEinwohnerWerte >= 100001 Then
                gschaetzteEinwohnerWerte = "5   (" & gschaetzteEinwohnerWerte & " EW)"
            Else
                gschaetzteEinwohnerWerte = gschaetzteEinwohnerWerte & " EW"
            End If
        End If

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'OrtProbenahme' ")
        intOrtDerProbenahme = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'Amt_AblTyp ' ")
        Amt_AblTyp = rsKAAdo.Fields("GdWerte").Value & ""
        ' Codes 100, 110 and 111 select the sampling type. Every other code, including an empty
        ' value, prints "2h-Mischprobe", the same text as code 100.
        If Amt_AblTyp = "100" Then
            strNameEntnahmeart = "2h-Mischprobe"
        ElseIf Amt_AblTyp = "110" Then
            strNameEntnahmeart = "24h/2h -Mischprobe"
        ElseIf Amt_AblTyp = "111" Then
            strNameEntnahmeart = "24h/2h/Stich- Probe"
        Else
            strNameEntnahmeart = "2h-Mischprobe"
        End If

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'Behörde_WWA' ")
        WWAName = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'WWAStrasse' ")
        WWAStrasse = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'WWAOrt' ")
        WWAOrt = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'WWAIhrZeichen' ")
        IhrZeichen = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'WWAUnserZeichen' ")
        UnserZeichen = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'tbAntragVom' ")
        strMitteilungsDatum = rsKAAdo.Fields("GdWerte").Value & ""
        ' With no stored notification date, an underline is printed so the date can be written in
        ' by hand.
        If strMitteilungsDatum = "" Then
            strMitteilungsDatum = "__________________"
        End If

        '####################################################################
        '################# Messwerte zusammenstellen ########################
        '####################################################################

        rsKAAdo.MoveFirst()
        ' All four monitoring values (ÜW) and all four declared values (ErW) are read whatever the
        ' selection, so the recordset can be closed before the choice is made.
        rsKAAdo.Find("Grunddaten = 'tbMPÜWCSB' ")
        intÜWCSBW = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'tbMPÜWNges ' ")
        Dim intÜWNgesW As String = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'tbMPÜWPges' ")
        Dim intÜWPgesW As String = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'tbMPÜWWassermenge' ")
        Dim intÜWWassermengeW As String = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'tbMPErWCSB' ")
        Dim strErwCSB As String = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'tbMPErWNges' ")
        Dim strErwNges As String = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'tbMPErWPges' ")
        Dim strErwPges As String = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'tbMPErWWassermenge' ")
        Dim strErwWassermenge As String = rsKAAdo.Fields("GdWerte").Value & ""

        ' Picks the declared/monitoring pair matching the combo text. With no match, or after the
        ' guarded read failed, both strings keep their initial "".
        If strSchadstoff1 = "CSB Ablauf" Then
            strErklarterWert = strErwCSB
            intErklarterWert = intÜWCSBW
        ElseIf strSchadstoff1 = "Nges Ablauf" Then
            strErklarterWert = strErwNges
            intErklarterWert = intÜWNgesW
        ElseIf strSchadstoff1 = "Pges Ablauf" Then
            strErklarterWert = strErwPges
            intErklarterWert = intÜWPgesW
        ElseIf strSchadstoff1 = "Abwassermenge je h" Then
            strErklarterWert = strErwWassermenge
            intErklarterWert = intÜWWassermengeW
        End If

        '##############################
        '######### Recordset zu #######
        '##############################

        rsKAAdo.Close()
        rsKAAdo = Nothing

        Dim x_posi As Integer
        Dim y_posi As Integer

        ' TextBox1 sets the vertical origin and TextBox2 the horizontal one. Non-numeric text
        ' falls back to 5 and 20. CInt rounds decimals, so "3.5" gives 4.
        If IsNumeric(TextBox1.Text) = True Then
            y_posi = CInt(TextBox1.Text)
        Else
            y_posi = 5
        End If

        If IsNumeric(TextBox2.Text) = True Then
            x_posi = CInt(TextBox2.Text)
        Else
            x_posi = 20
        End If

        ' Both origins are scaled by ten, so TextBox1 "8" puts every element 80 units lower and
        ' the default 5 gives 50.
        y_posi = y_posi * 10
        x_posi = x_posi * 10

        ' The preview form's appearance and zoom are set before anything is drawn.
        With KHPE1
            .C_FormShowInfo = False
            .C_FormShowMail = False
            .C_FormColor = System.Drawing.Color.LightGray
            .C_FormColor1 = System.Drawing.Color.Gray
            .C_FormZoom = 4

            Dim spalteTabelle As Integer
            ' One column unit is a sixth of the paper width less 350, and it is rounded because it
            ' is an Integer. For PaperX_zmm 2100, 1750/6 gives 291.67, which becomes 292. The
            ' header columns use 1.8 + 2.4 + 1.8 = 6 units, so together they span about that
            ' reduced width.
            spalteTabelle = (.gPrinter.PaperX_zmm - 350) / 6

            '######################
            '### Seite 1  oben ####
            '######################

            .sSetFontEasy("Arial", 10, 1, 0, 1)
            ' Every coordinate is a fixed offset added to x_posi/y_posi, so changing the text
            ' boxes shifts the whole page without altering its layout.
            .pTextOut("Anlage 4a", x_posi + 1500, y_posi + 150)

            .sSetFontEasy("Arial", 8, 0, 0, 0)
            .pTextOut("3fache Fertigung", x_posi + 1000, y_posi + 350)
            .pTextOut("Bitte in 2facher Fertigung bis spätestens 3 Monate nach", x_posi + 1000, y_posi + 450)
            .pTextOut("Ende des Erklärungszeitraums dem Wasserwirt-", x_posi + 1000, y_posi + 500)
            .pTextOut("schaftsamt vorlegen, das eine Fertigung an die Kreisver-", x_posi + 1000, y_posi + 550)
            .pTextOut("waltungsbehörde weiterleitet. Die dritte Fertigung ist", x_posi + 1000, y_posi + 600)
            .pTextOut("für die Akten des Antragsstellers bestimmt.", x_posi + 1000, y_posi + 650)

            .sSetFontEasy("Arial", 9, 0, 0, 0)
            .pTextOut("Träger: " & strTraeger, x_posi, y_posi + 50)

            .sSetFontEasy("Arial", 10, 1, 0, 0)
            .pTextOut("" & WWAName, x_posi + 50, y_posi + 500)

            .sSetFontEasy("Arial", 10, 0, 0, 0)
            .pTextOut(WWAStrasse, x_posi + 50, y_posi + 550)
            .sSetFontEasy("Arial", 10, 0, 0, 0)
            .pTextOut(WWAOrt, x_posi + 50, y_posi + 590)

            Dim table As Dorsatix.KHPE50.Tables.Table
            Dim row As Dorsatix.KHPE50.Tables.TableRow
            Dim cell As Dorsatix.KHPE50.Tables.TableCell


            ' The header table starts 850 units below the origin, under the authority address
            ' block.
            table = New Dorsatix.KHPE50.Tables.Table
            table.Width = .gPrinter.PaperSize
            table.Height = CInt(.gPrinter.PaperY_zmm / 2)
            table.X = x_posi
            table.Y = y_posi + 850
            table.LinesColor(Drawing.Color.Black)

            '##########################
            '### Seite 1 unter ####
            '##########################


            Dim zaeh As Integer = 1
            ' Builds two rows of three cells each. Row 1 holds the references and the levy number,
            ' row 2 today's date, the plant name and the phone. The loop ends once zaeh reaches 3.
            Do
                row = New Dorsatix.KHPE50.Tables.TableRow
                row.Height = 65
                row.Width = table.Width


                For x = 0 To 2
                    cell = New Dorsatix.KHPE50.Tables.TableCell
                    cell.Font.Size = 8
                    cell.VCenter = True

                    If x = 0 Then
                        cell.TextAligment = 0
                        ' Outer columns take 1.8 units and the middle one 2.4. With a unit of 292
                        ' that gives widths of 526, 701 and 526.
                        cell.Width = CInt(spalteTabelle * 1.8)
                        If zaeh = 1 Then
                            cell.Text = "Ihr Zeichen: " & IhrZeichen
                        End If

                        If zaeh = 2 Then
                            ' Now.Date is turned into text by concatenation, so the printed format
                            ' follows the current culture.
                            cell.Text = "Datum: " & Now.Date
                        End If
                    ElseIf x = 1 Then
                        cell.TextAligment = 0
                        cell.Width = CInt(spalteTabelle * 2.4)
                        If zaeh = 1 Then
                            cell.Text = "Unser Zeichen: " & UnserZeichen
                        End If

                        If zaeh = 2 Then
                            cell.Text = "Anlage: " & strKaName
                        End If

                    ElseIf x = 2 Then
                        cell.TextAligment = 0
                        cell.Width = CInt(spalteTabelle * 1.8)

                        If zaeh = 1 Then
                            cell.Text = "Abgabenummer: " & strAbgabenNummer
                        End If
                        If zaeh = 2 Then
                            cell.Text = "Tel: " & strTel
                        End If

                    End If
                    row.Add(cell, False)
                Next x
                table.Add(row, False)
                zaeh += 1
            Loop Until zaeh = 3

            ' The table is drawn right away and then disposed, and it is not used again.
            .pTableDraw(table)
            table.Dispose()


            .sSetFontEasy("Arial", 10, 1, 0, 0)
            .pTextOut("Vollzug der Abwasserabgabengesetze:", x_posi, y_posi + 1050)
            .pTextOut("Nachweis der Einhaltung von niedriger erklärten Werten", x_posi, y_posi + 1100)
            .sSetFontEasy("Arial", 8, 0, 0, 0)
            .pTextOut("(§ 4 Abs.5 AbwAG. Art. 5 BayAbwAG)", x_posi + 1000, y_posi + 1100)

            ' The notification date and the period taken from the group caption are set into the
            ' fixed sentence, padded with spaces.
            .pTextOut("Die Einhaltung des am     " & strMitteilungsDatum & "     für den Zeitraum     " & strErklarteMessbereiche & "     niedriger erklärten Wertes", x_posi, y_posi + 1200)
            .pTextOut("wird hiermit durch die durchgeführten Messungen (Rückseite) im Rahmen der Eigenüberwachung nach den hierfür geltenden", x_posi, y_posi + 1250)
            .pTextOut("Bestimmungen nachgewiesen. Die notwendigen Proben wurden jeweils um einen Tag und zwei Stunden verschoben entnommen.", x_posi, y_posi + 1300)

            .sSetFontEasy("Arial", 8, 1, 0, 0)
            .pTextOut("Schadstoff:   " & selektierterWert, x_posi, y_posi + 1400)

            .sSetFontEasy("Arial", 8, 0, 0, 0)
            .pTextOut("Erklärter Wert (mg/l): " & strErklarterWert, x_posi, y_posi + 1450)
            .pTextOut("Ort der Probenahme: " & intOrtDerProbenahme, x_posi, y_posi + 1500)

            .pTextOut("Art der Probenahme: " & strNameEntnahmeart, x_posi, y_posi + 1550)
            .pTextOut("Analyseverfahren:  Betriebsmethode mit Fertigküvetten und Fotometer", x_posi, y_posi + 1600)

            ' These lines form a second column 1000 units to the right, level with the pollutant
            ' and declared-value lines at 1400 and 1450.
            .pTextOut("Überwachungswert (mg/l): " & intErklarterWert, x_posi + 1000, y_posi + 1400)
            .pTextOut("Größenklasse: " & gschaetzteEinwohnerWerte, x_posi + 1000, y_posi + 1450)

            .pTextOut("Unterschrift: ____________________________________", x_posi, y_posi + 1710)

            .pLineX(0, 1, Drawing.Color.Black, y_posi + 1800, x_posi - 100, (.gPrinter.PaperX_zmm - 100))

            .pTextOut("Wasserwirtschaftsamt: ", x_posi, y_posi + 1805)

            .sSetFontEasy("Arial", 8, 1, 0, 0)
            .pTextOut("Kreisverwaltung: ", x_posi, y_posi + 2000)

            .sSetFontEasy("Arial", 8, 0, 0, 0)

            Dim table1 As Dorsatix.KHPE50.Tables.Table
            Dim row1 As Dorsatix.KHPE50.Tables.TableRow
            Dim cell1 As Dorsatix.KHPE50.Tables.TableCell


            ' The authority box is a single-column table 900 units right of the origin. It holds
            ' only labels, to be filled in by hand.
            table1 = New Dorsatix.KHPE50.Tables.Table
            table1.Width = .gPrinter.PaperSize
            table1.Height = CInt(.gPrinter.PaperY_zmm / 2)
            table1.X = x_posi + 900
            table1.Y = y_posi + 1950
            table1.LinesColor(Drawing.Color.Black)

            zaeh = 1
            ' Four rows of one cell each, since the inner loop runs only for x = 0. zaeh selects
            ' the label, and the loop stops when it reaches 5.
            Do
                row1 = New Dorsatix.KHPE50.Tables.TableRow
                row1.Height = 65
                row1.Width = table1.Width

                For x = 0 To 0
                    cell1 = New Dorsatix.KHPE50.Tables.TableCell
                    cell1.Font.Size = 7
                    cell1.VCenter = True
                    If x = 0 Then
                        cell1.TextAligment = 0
                        cell1.Width = CInt(spalteTabelle * 2.5)
                        If zaeh = 1 Then
                            cell1.Text = "Unser Zeichen:"
                        End If
                        If zaeh = 2 Then
                            cell1.Text = "Bearbeiter/in: "
                        End If
                        If zaeh = 3 Then
                            cell1.Text = "Telefon:"
                        End If
                        If zaeh = 4 Then
                            cell1.Text = "Ort, Datum"
                        End If
                    End If

                    row1.Add(cell1, False)
                Next x
                table1.Add(row1, False)
                zaeh += 1
            Loop Until zaeh = 5

            .pTableDraw(table1)
            table1.Dispose()

            .pTextOut("Die Messergebnisse der behördlichen Überwachung", x_posi + 900, y_posi + 2300)
            .pTextOut("wurden nachgetragen.", x_posi + 900, y_posi + 2350)
            .pTextOut("Das Messprogramm wurde ordnungsgemäß durchgeführt.", x_posi + 900, y_posi + 2400)


            ' Two 50 by 50 rectangles act as "ja"/"nein" check boxes, with their labels 10 units
            ' to the right of each box.
            .pRectangle(x_posi + 900, y_posi + 2450, x_posi + 950, y_posi + 2500, Color.Gainsboro, Color.Black)
            .pTextOut("ja", x_posi + 960, y_posi + 2455)
            .pRectangle(x_posi + 1000, y_posi + 2450, x_posi + 1050, y_posi + 2500, Color.Gainsboro, Color.Black)
            .pTextOut("nein  (Gründe auf einem Beiblatt erläutern)", x_posi + 1060, y_posi + 2455)
            .pTextOut("Unterschrift: ____________________________________", x_posi, y_posi + 2700)

            '###########################
            ' Druck Beenden
            '###########################

            .C_EndPage()
            ' Closes the page and the print job after the last drawing call, then shows the
            ' preview form in front.
            .C_EndPrint()
            .C_FormSetForeground()
            .C_FormShow()
            .C_FormSetForeground()
        End With

    End Sub

End Class
