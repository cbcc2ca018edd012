' Handles the print button by building an archive PDF path, creating a fresh KHPE1 print engine,
' configuring it from the form's printer controls and handing it to a report routine chosen by
' frmMain.DSF. Control runs in a fixed order: the old engine is discarded, the path is derived
' from BtnFlag, Label4 and the INI archive setting, the printer is checked, then the engine is
' configured and opened. Only after that is the routine named by DSF called to fill the document.
' It shares state with the rest of the class through KHPE1, sb, INIDatei, Sprache, PDFDocErstellen
' and SG9, while the status strip reports progress.
Imports System.Text

Partial Public Class frmPE
    Inherits System.Windows.Forms.Form

    Private Sub btnDruckenStarten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDruckenStarten.Click
        Dim PDFDateiName, DestPath, Monat, DK, BerichtTitel As String
        Dim Breite As Integer = 210
        Dim Hoehe As Integer = 297

        ToolStripProgressBar1.Value = 0
        ToolStripProgressBar1.Visible = True

        Dim PDFPfad, DSF As String

        ' The bar was just set to 0, so this check always passes here and the bar shows 20; the
        ' cap at 80 keeps two +20 steps from running past a maximum of 100.
        If ToolStripProgressBar1.Value < 80 Then

            ToolStripProgressBar1.Value = ToolStripProgressBar1.Value + 20

        End If
        ' Lets the form repaint the progress bar before the slower work below.
        Application.DoEvents()

        ' Any engine from an earlier print is released and the field cleared, so each click starts
        ' from a new instance with no leftover settings.
        If KHPE1 IsNot Nothing Then
            KHPE1.Dispose()


            KHPE1.C_FormUnload()
            KHPE1.C_KillDoc()
        End If

        KHPE1 = Nothing

        ' The period suffix depends on the report mode: "Monat", "Jahr" and "Weitere" read their
        ' up-down or date control, while "Tag" or any other flag leaves the file name without a
        ' suffix.
        If frmBericht.BtnFlag = "Tag" Then
            Monat = ""
        ElseIf frmBericht.BtnFlag = "Monat" Then
            Monat = frmBericht.udMonat.Value
        ElseIf frmBericht.BtnFlag = "Jahr" Then
            Monat = frmBericht.udJahr.Value
        ElseIf frmBericht.BtnFlag = "Weitere" Then
            Monat = frmBerichtW.udDTPWeitere.Value
        Else
            Monat = ""
        End If
        BerichtTitel = Label4.Text

        ' The archive root comes from the INI file through the shared buffer sb, whose Capacity is
        ' passed along as the buffer size.
        INI.iniR("My.Settings", "ArchivPfad", "", sb, sb.Capacity, INIDatei)
        DestPath = sb.ToString
        DK = frmMain.ArchivAnlagenName

        ' Example: title "Monatsbericht" with Monat "5" gives "Monatsbericht 5.pdf", and an empty
        ' Monat gives "Monatsbericht.pdf".
        If Monat = "" Then
            PDFDateiName = BerichtTitel & ".pdf"
        Else
            PDFDateiName = BerichtTitel & " " & Monat & ".pdf"
        End If
        ' The backslash test avoids a doubled separator: root "D:\Archiv" or "D:\Archiv\" with DK
        ' "AnlageA" both give "D:\Archiv\AnlageA\" plus the file name.
        If DestPath.EndsWith("\") Then
            PDFPfad = DestPath & DK & "\" & PDFDateiName
        Else
            PDFPfad = DestPath & "\" & DK & "\" & PDFDateiName
        End If

        Me.TopMost = False

        ' Without a printer the method returns here, leaving KHPE1 as Nothing and the progress bar
        ' visible at 20, because the reset at the end is skipped.
        If ComboDrucker.Text = "" Then
            If Sprache = "e" Then
                MsgBox("Please first select a printer.")
            Else
                MsgBox("Bitte wählen Sie zuerst einen Drucker aus.")
            End If
            Exit Sub
        End If

        ToolStripStatusLabel2.Visible = True
        ToolStripProgressBar1.Visible = True
        ToolStripStatusLabel2.Text = "Daten werden aufbereitet. Bitte warten!"
        DSF = frmMain.DSF

        KHPE1 = New Dorsatix.KHPE50.KHPE


        If Sprache = "e" Then
            KHPE1.C_SetLanguage = 1
        Else
            KHPE1.C_SetLanguage = 0
        End If
        SG9 = UD_SchriftGroesse.Value

        ' Width and height fall back to A4 in millimetres, 210 by 297, if either box is not
        ' numeric; numeric text is converted implicitly, so a fractional entry is rounded to an
        ' Integer.
        If Not IsNumeric(txBlattBreite.Text) Or Not IsNumeric(txBlattHoehe.Text) Then
            Breite = 210
            Hoehe = 297
        Else
            Breite = txBlattBreite.Text
            Hoehe = txBlattHoehe.Text
        End If

        ToolStripStatusLabel2.Text = "Daten werden ermittelt..."

        With KHPE1

            ' If the engine reports its form as already loaded, only a notice is shown and nothing
            ' is configured or printed; the status reset at the end still runs.
            If .C_FormIsLoad Then

                ToolStripProgressBar1.Visible = False
                ToolStripStatusLabel2.Text = ""
                Me.Refresh()
                Me.BringToFront()
                MsgBox("Die Druckvorschau ist bereits geöffnet!" & _
                       vbNewLine & vbNewLine & _
                       "Wenn diese nicht sichtbar ist, dann fahren Sie mit der Maus" & vbNewLine & _
                       "über das ICON des Betriebstagebuchs unten in der Taskleiste. " & vbNewLine & _
                       "Die Druckvorschau wird dort minimiert angezeigt.", MsgBoxStyle.Information, Title:="Hinweis")
            Else

                .C_SetPrinterName(ComboDrucker.Text)


                ' Codes 9, 1, 8 and 3 are the Windows paper-size values for A4, Letter, A3 and
                ' Tabloid. Only German "Manuell" passes the entered width and height, while
                ' "Manually" takes the same code as "Printer default2". Text matching no branch
                ' leaves the paper size unset.
                If ComboSeitengröße.Text = "DIN A4" Or ComboSeitengröße.Text = "A4" Then
                    .C_SetPrinterPaperSize(9)
                ElseIf ComboSeitengröße.Text = "Letter" Then
                    .C_SetPrinterPaperSize(1)
                ElseIf ComboSeitengröße.Text = "DIN A3" Or ComboSeitengröße.Text = "A3" Then
                    .C_SetPrinterPaperSize(8)
                ElseIf ComboSeitengröße.Text = "Tabloid" Then
                    .C_SetPrinterPaperSize(3)
                ElseIf ComboSeitengröße.Text = "Druckervorgabe" Then
                    .C_SetPrinterPaperSize(&H100)
                ElseIf ComboSeitengröße.Text = "Printer default" Then
                    .C_SetPrinterPaperSize(&H100)
                ElseIf ComboSeitengröße.Text = "Druckervorgabe2" Then
                    .C_SetPrinterPaperSize(&H102)
                ElseIf ComboSeitengröße.Text = "Printer default2" Then
                    .C_SetPrinterPaperSize(&H102)
                ElseIf ComboSeitengröße.Text = "Manually" Then
                    .C_SetPrinterPaperSize(&H102)
                ElseIf ComboSeitengröße.Text = "Manuell" Then
                    .C_SetPrinterPaperSize(Breite, Hoehe)
                End If

                ' Any other text, including an empty box, selects portrait.
                If ComboAusrichtung.Text = "Quer" Or ComboAusrichtung.Text = "Landscape" Then
                    .C_SetPrinterOrientation(Dorsatix.KHPE50.KHPE.PrinterOrientation.Landscape)
                Else
                    .C_SetPrinterOrientation(Dorsatix.KHPE50.KHPE.PrinterOrientation.Portrait)
                End If

                If CheckBox1.Checked Then
                    .C_SetPrinterColorMode(True)
                Else
                    .C_SetPrinterColorMode(False)
                End If
                If Sprache = "e" Then
                    .C_FormSetCaption = "Printer:  " & ComboDrucker.Text & ")"
                Else
                    .C_FormSetCaption = "Drucker:  " & ComboDrucker.Text & ")"
                End If
                ' Second progress step, normally taking the bar from 20 to 40.
                If ToolStripProgressBar1.Value < 80 Then

                    ToolStripProgressBar1.Value = ToolStripProgressBar1.Value + 20

                End If
                Application.DoEvents()

                ' In PDF mode the save path is cleared and then set to the archive path, and the
                ' bare file name replaces the clipboard contents. C_PdfCreateNative is called
                ' before C_Open, whereas the other branch only opens.
                If PDFDocErstellen Then
                    .C_FormSavePath = vbNullString
                    .C_FormShowFileSave = True
                    .C_FormSavePath = PDFPfad

                    Clipboard.Clear()
                    Clipboard.SetText(PDFDateiName)

                    .C_PdfCreateNative(PDFPfad, "PDF", "Betriebstagebuch")
                    .C_Open(False)
                Else
                    .C_Open(False)
                End If

                ' Set after opening and before the report routine writes the document.
                .C_ShowPrintDlg = True

                ' Several keys share a routine: "Tagesbericht" and "JB365" both use
                ' JB365_Drucken_KATneu, and "Monatsbericht_PD" plus the three "_ZF" keys use
                ' MB_Drucken_PD. A DSF value matching no branch leaves the opened document without
                ' report content.
                If frmMain.DSF = "Weitere_FW" Then

                    FW_Drucken()

                ElseIf frmMain.DSF = "Weitere_FWGM" Then

                    FWGM_Drucken()

                ElseIf frmMain.DSF = "Weitere_FWGMBY" Then

                    FWGMBY_Drucken()

                ElseIf frmMain.DSF = "Weitere_FW_Trinkwasser" Then

                    FWTrinkwasser_Drucken()

                ElseIf frmMain.DSF = "Weitere_LV2013" Then

                    LV_Neu_Drucken()
                ElseIf frmMain.DSF = "Weitere_LV" Then
                    LV_Drucken()

                ElseIf frmMain.DSF = "Weitere_EHB1" Or _
                       frmMain.DSF = "Weitere_EHB2" Or _
                       frmMain.DSF = "Weitere_EHB31" Or _
                       frmMain.DSF = "Weitere_EHB32" Then


                    ' For the four EHB keys the freight checkbox chooses the plain print; when it
                    ' is ticked, ExportInDWABetrieb chooses between the DWA export and the freight
                    ' report.
                    If frmBerichtW.cbEH123Frachten.Checked = False Then

                        EHB123_Drucken()

                    Else
                        If ExportInDWABetrieb Then
                            EHB123_DWABetrieb()
                        Else
                            EHB123Frachten_Drucken()
                        End If

                    End If

                ElseIf frmMain.DSF = "Weitere_AmtMessungen" Then

                    AmtlicheMessungen_Drucken()

                ElseIf frmMain.DSF = "EKVO" Then

                    EKVO_Drucken()

                ElseIf frmMain.DSF = "Weitere_Messprogramm" Then

                    ' The checkbox selects between the normal measurement-programme print and the
                    ' version with the front page.
                    If cbVorderseiteDrucken.Checked = False Then

                        Messprogramm_Drucken()

                    Else
                        MessprogrammVorderseite_Drucken()

                    End If
                ElseIf frmMain.DSF = "Weitere_EinzelParameter" Then

                    Einzelparameter_Drucken()

                ElseIf frmMain.DSF = "AbGEK" Then

                    AbgabeerklärungBWDruckenTyp1()

                ElseIf frmMain.DSF = "AbGEK2" Then

                    AbgabeerklärungBWDruckenTyp2()

                ElseIf frmMain.DSF = "Tagesbericht" Then

                    JB365_Drucken_KATneu()

                ElseIf frmMain.DSF = "Monatsbericht_Standard" Then
                    MB_Drucken_KATneu()
                ElseIf frmMain.DSF = "Monatsbericht_PD" Then
                    MB_Drucken_PD()
                ElseIf frmMain.DSF = "Tagesbericht_ZF" Or frmMain.DSF = "Monatsbericht_ZF" Or frmMain.DSF = "Jahresbericht_ZF" Then
                    MB_Drucken_PD()

                ElseIf frmMain.DSF = "JB365" Then

                    JB365_Drucken_KATneu()

                ElseIf frmMain.DSF = "JB12" Or frmMain.DSF = "JB12KA" Then

                    JB12_Drucken()

                ElseIf frmMain.DSF = "Logbuch" Then

                    Logbuch_Drucken()

                ElseIf frmMain.DSF = "Planer" Then

                    Planer_Drucken()

                ElseIf frmMain.DSF = "Auswertung" Then

                    Auswertung_Drucken()

                ElseIf frmMain.DSF = "WakaListe" Then

                    WakaListe()

                ElseIf frmMain.DSF = "WakaParameter" Then

                    WakaEinzelParameter()

                ElseIf frmMain.DSF = "WakaGemachteWartungen" Then

                    WakaGemachteWartungen()

                ElseIf frmMain.DSF = "WakaStoerungen" Then

                    WakaStoerungen()

                ElseIf frmMain.DSF = "WWAnalyse" Then

                    WWAnalyse()

                ElseIf frmMain.DSF = "WWBrunnen" Then

                    WWBrunnen()

                ElseIf frmMain.DSF = "WWFilter" Then

                    WWFilter()

                ElseIf frmMain.DSF = "RUEB" Then
                    ' The yearly flag is tested first, so it wins if both module flags are set;
                    ' with neither set the plain RUEB routine runs.
                    If frmModule.SBWJahresberichtFlag Then
                        RUEBJB()
                    ElseIf frmModule.SBWMBZF_Flag Then
                        RUEBMBZF()
                    Else
                        RUEB()
                    End If

                ElseIf frmMain.DSF = "Änderungen" Then

                    Aenderungen_Drucken()

                End If

            End If

        End With

        ' Resets the status strip after either the preview notice or the report routine; the
        ' missing-printer exit never reaches this point.
        ToolStripStatusLabel2.Visible = False
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0

    End Sub

End Class
