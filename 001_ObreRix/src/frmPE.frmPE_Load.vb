' Sets up the print-settings dialog when it loads, based on which report the main form has asked
' to print. It takes the language and country from frmMain and sizes an optional logo. It then
' finds the database path of the plant selected in frmMain and opens an ADODB connection to it.
' Next it fills the printer list, and frmMain.DSF picks one branch that sets the heading, page
' sizes and orientations and reads that report's saved print line from the INI file into DrArray.
' Last, the saved fields in DrArray, when present, overwrite the branch defaults on the controls.
Imports ADODB
Imports System.IO
Imports System.Drawing.Printing
Partial Public Class frmPE
    Inherits System.Windows.Forms.Form

    Private Sub frmPE_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Starts at 1 but is replaced at once from frmBericht; the value only feeds the month
        ' heading built below.
        Dim AktuMonat As Integer = 1

        Dim strAktuMonatMonatsbericht As String
        ' Reading frmBericht and parsing the date can fail, for example when the month or year is
        ' not set, so the month name falls back to an empty string and the load goes on.
        Try
            AktuMonat = frmBericht.AktuMonat
            ' Builds a day-month-year string and lets CDate parse it with the current culture,
            ' then "MMMM" gives the full month name. With AktuMonat 3 the string is "01.3." plus
            ' the year, which a German culture turns into "März".
            strAktuMonatMonatsbericht = Format(CDate("01." & AktuMonat & "." & frmBericht.AktuJahr), "MMMM")
        Catch ex As Exception
            ' With an empty month name, the Monatsbericht headings further down end with a
            ' trailing space and no month.
            strAktuMonatMonatsbericht = ""
        End Try


        ' Sprache and Land are copied from frmMain before Res() runs, so Res and every language
        ' check below see the main form's current choice. "e" selects the English texts and any
        ' other value the German ones.
        Sprache = frmMain.Sprache
        Land = frmMain.Land
        ' KHPE1 must exist before the default-printer and printer-present queries below, so it is
        ' created here on every load.
        KHPE1 = New Dorsatix.KHPE50.KHPE
        Dim DefPrinter As String
        DefPrinter = KHPE1.C_GetDefaultPrinter
        DefPrinter = Nothing
        ' The result of this second call is the name later compared with each installed printer to
        ' preselect it in ComboDrucker.
        DefPrinter = KHPE1.C_GetDefaultPrinter
        Res()
        ' The DWA operation group is hidden by default and shown again only by the four
        ' Erhebungsbogen branches (EHB1, EHB2, EHB31, EHB32).
        gbDWABetrieb.Visible = False

        Dim PfadLogo As String
        ' The logo is looked for only as Logo.jpg in the program's start folder. If it is missing,
        ' the picture box is cleared instead.
        PfadLogo = Application.StartupPath & "\Logo.jpg"
        Dim fiLogo As FileInfo = New FileInfo(PfadLogo)
        Dim Faktor As Double

        If fiLogo.Exists = True Then
            Dim fi As FileInfo
            fi = New FileInfo(PfadLogo)
            Dim Image1 As System.Drawing.Image = System.Drawing.Image.FromFile(fi.FullName)
            Dim PWidth As Integer = Image1.Width
            Dim PHeight As Integer = Image1.Height
            Dim LogoSize As Size
            LogoSize = Image1.Size
            ' The first Image is used only to read width and height and is released straight away.
            ' The picture box then gets its own Bitmap loaded from the same path.
            Image1.Dispose()

            PictureboxLOGO.Image = New Bitmap(PfadLogo)
            ' The aspect ratio lets the height follow the width: both factors below work out to a
            ' box 200 pixels wide and 200/ratio high.
            Dim ratio As Double = PWidth / PHeight
            Dim PicBreite As Integer
            Dim PicHoehe As Integer
            ' Dividing PWidth by PWidth/200 always gives 200, so PicBreite is 200 whatever the
            ' image width. For a 400 x 100 logo, Faktor is 2 and PicBreite is 200.
            Faktor = PWidth / (200 / 1)
            PicBreite = PWidth / Faktor
            ' The same 400 x 100 logo has ratio 4, so 200/ratio is 50, Faktor is 2 and PicHoehe is
            ' 50, which keeps the 4:1 shape.
            Faktor = PHeight / (200 / ratio)
            PicHoehe = PHeight / Faktor
            ' The picture box is sized first and then read back, so the 90 percent step below
            ' starts from the size the control really took.
            PictureboxLOGO.Width = PicBreite
            PictureboxLOGO.Height = PicHoehe
            ' StretchImage makes the bitmap fill the computed box. Because the box keeps the
            ' image's aspect ratio, the logo is scaled without distortion.
            PictureboxLOGO.SizeMode = PictureBoxSizeMode.StretchImage
            PicBreite = PictureboxLOGO.Width
            PicHoehe = PictureboxLOGO.Height

            ' The box is shrunk to 90 percent, and the Double result is rounded back to Integer.
            ' The 200 x 50 example becomes 180 x 45.
            PicBreite = PicBreite * 0.9
            PicHoehe = PicHoehe * 0.9
            PictureboxLOGO.Width = PicBreite
            PictureboxLOGO.Height = PicHoehe
        Else
            ' Without a logo file the box shows nothing. The CBLogo setting read at the end is
            ' still applied to the checkbox.
            PictureboxLOGO.Image = Nothing
        End If

        ' frmMain.BTBEinlesen runs before the plant tables are read, so ArrNameAnlage and
        ' ArrDBPfad below hold whatever it leaves in them.
        frmMain.BTBEinlesen()
        ' The plant selected in the main form's combo box decides which database this dialog
        ' opens.
        Dim AnlagenName As String = frmMain.cbMainAnlage.Text


        Dim ArrAnzahlAnlagen As Short
        Dim NameAnlage As String
        ' DBPfad is cleared first, so if no plant name matches it stays empty and the connection
        ' below is given an empty data source.
        DBPfad = ""
        Dim iAnlage As Short
        ' iAnlage starts at 0 as a Short, so slots 0 to 20, which is 21 entries, are scanned.
        ' Empty names are skipped.
        While (iAnlage <= 20)
            NameAnlage = frmMain.ArrNameAnlage(iAnlage)
            If (NameAnlage = "") Then
            Else
                ' The match is exact text equality. If two slots hold the same name, the later
                ' slot's path wins because the loop does not stop.
                If NameAnlage = AnlagenName Then
                    DBPfad = frmMain.ArrDBPfad(iAnlage)
                End If
                ' ArrAnzahlAnlagen counts the non-empty plant names found in the 21 slots.
                If NameAnlage <> "" Then
                    ArrAnzahlAnlagen = ArrAnzahlAnlagen + 1
                End If
            End If
            iAnlage = (iAnlage + 1)
        End While

        ' DBDatei receives the chosen path and is used as the Jet data source. It is the file of
        ' the plant matched above.
        DBDatei = DBPfad
        ' Cn is a shared connection object. It is created and opened on every load of this dialog,
        ' before the printer check that may leave the method early.
        Cn = New ConnectionClass
        With Cn
            .Provider = "Microsoft.Jet.OLEDB.4.0"
            ' The client-side cursor location is set before Open, so recordsets opened on Cn later
            ' use client cursors.
            .CursorLocation = CursorLocationEnum.adUseClient
            .Properties("Data Source").Value = DBDatei
            .Open()
        End With

        ' Printers are listed only when KHPE1 reports a printer. Otherwise the user gets a warning
        ' and the rest of the setup is skipped.
        If KHPE1.C_HavePrinter = True Then
            ' An empty default-printer name leaves ComboDrucker unfilled and the PDF button
            ' untouched, but the report setup below still runs.
            If DefPrinter <> "" Then
                ' Every installed printer name is added in the order PrinterSettings returns it,
                ' so the combo mirrors the system's printer list.
                For Each Drucker As String In PrinterSettings.InstalledPrinters
                    ComboDrucker.Items.Add(Drucker.ToString)
                    ' The PDF button is enabled when the installed printers include the one named
                    ' MSPDFDruckerName or another PDF printer. Once the flag is set, later matches change nothing.
                    If (Drucker.ToString = MSPDFDruckerName OrElse Drucker.ToString.ToUpper.Contains("PDF")) And blMSPDFDruckerIstInst = False Then
                        btnPDFErstellen.Enabled = True
                        blMSPDFDruckerIstInst = True
                    End If
                    ' The printer whose name equals the default printer is preselected. A stored
                    ' printer name from the INI line later replaces this choice.
                    If Drucker.ToString = DefPrinter Then
                        ComboDrucker.SelectedItem = Drucker.ToString
                    End If
                Next
            End If
        Else
            ' With no printer, the warning is shown in English only when Sprache is "e".
            If Sprache = "e" Then
                MessageBox.Show("No Printer is installed", "Printer", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                MessageBox.Show("Kein Drucker Installiert", "Drucker", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
            ' Leaving here skips the report branches and the stored settings, so the heading,
            ' page-size and orientation lists stay unfilled, while Cn is already open.
            Exit Sub
        End If

        Dim DSF As String = frmMain.DSF

        ' GroupBox1 starts hidden and is shown only by the day, month and year report branches.
        GroupBox1.Visible = False
        ' Each branch below follows one pattern: set the heading, fill page sizes and orientations
        ' by language, select defaults, then read that report's INI key into sb and split it into
        ' DrArray.
        If frmMain.DSF = "Weitere_FW" Then
            If Sprache = "e" Then
                Label4.Text = "Extraneous water report"
                ComboSeitengröße.Items.Add("A4")
                ComboSeitengröße.Items.Add("Letter")
                ComboAusrichtung.Items.Add("Landscape")
            Else
                Label4.Text = "Fremdwasserbericht aus ger. Nachtzufluss"
                ComboSeitengröße.Items.Add("DIN A4")
                ComboAusrichtung.Items.Add("Quer")
            End If

            ' Each list holds at least one entry at this point, so index 0 is always valid. In
            ' English that selects A4, in German DIN A4.
            ComboSeitengröße.SelectedIndex = 0
            ComboAusrichtung.SelectedIndex = 0

            Dim Text As String = ""
            ' sb is a shared buffer sized by its own Capacity, so its text is copied at once. The
            ' next iniR call reuses it.
            INI.iniR("My.Settings", "Dr_FW", "", sb, sb.Capacity, INIDatei)
            Text = sb.ToString
            ' The stored line is split on semicolons into DrArray. Each position is a fixed field
            ' read at the end of this method.
            DrArray = Split(Text, ";")

        ElseIf frmMain.DSF = "Weitere_FWGM" Then
            If Sprache = "e" Then
                Label4.Text = "Extraneous water report 'Gliding minimum'"

                ComboSeitengröße.Items.Add("A4")
                ComboSeitengröße.Items.Add("Letter")
                ComboAusrichtung.Items.Add("Landscape")
            Else
                Label4.Text = "Fremdwasserbericht  Gleitendes Minimum"
                ComboSeitengröße.Items.Add("DIN A4")
                ComboAusrichtung.Items.Add("Quer")
            End If
            ComboSeitengröße.SelectedIndex = 0
            ComboAusrichtung.SelectedIndex = 0

            Dim Text As String = ""
            INI.iniR("My.Settings", "Dr_FWGM", "", sb, sb.Capacity, INIDatei)
            Text = sb.ToString
            DrArray = Split(Text, ";")
        ElseIf frmMain.DSF = "Weitere_FWGMBY" Then
            If Sprache = "e" Then
                Label4.Text = "Extraneous water report 'Gliding minimum'"
                ComboSeitengröße.Items.Add("A4")
                ComboSeitengröße.Items.Add("Letter")
                ComboAusrichtung.Items.Add("Landscape")
            Else
                Label4.Text = "Fremdwasserbericht  Gleitendes Minimum (BY)"
                ComboSeitengröße.Items.Add("DIN A4")
                ComboAusrichtung.Items.Add("Quer")
            End If
            ComboSeitengröße.SelectedIndex = 0
            ComboAusrichtung.SelectedIndex = 0

            Dim Text As String = ""
            ' The checkbox text is set in German in both languages, because it is assigned outside
            ' the Sprache check.
            cbVorderseiteDrucken.Text = "Wertetabelle anzeigen"
            cbVorderseiteDrucken.Checked = True
            cbVorderseiteDrucken.Visible = True
            INI.iniR("My.Settings", "Dr_FWGMBY", "", sb, sb.Capacity, INIDatei)
            Text = sb.ToString
            DrArray = Split(Text, ";")
        ElseIf frmMain.DSF = "Weitere_FW_Trinkwasser" Then
            If Sprache = "e" Then
                Label4.Text = "Extraneous water report by drinking water"

                ComboSeitengröße.Items.Add("A4")
                ComboSeitengröße.Items.Add("Letter")
                ComboAusrichtung.Items.Add("Portrait")
            Else
                Label4.Text = "FWA aus dem Trinkwasserverbrauch"

                ComboSeitengröße.Items.Add("DIN A4")
                ComboAusrichtung.Items.Add("Hoch")
            End If

            ComboSeitengröße.SelectedIndex = 0
            ComboAusrichtung.SelectedIndex = 0

            Dim Text As String = ""
            INI.iniR("My.Settings", "Dr_FWTrinkwasser", "", sb, sb.Capacity, INIDatei)
            Text = sb.ToString
            DrArray = Split(Text, ";")
        ElseIf frmMain.DSF = "Auswertung" Then
            If Sprache = "e" Then
                Label4.Text = "Graphical evaluation "
                ComboSeitengröße.Items.Add("A4")
                ComboSeitengröße.Items.Add("Letter")
                ComboAusrichtung.Items.Add("Landscape")
            Else
                Label4.Text = "Auswertung, Grafik"
                ComboSeitengröße.Items.Add("DIN A4")
                ComboAusrichtung.Items.Add("Quer")
            End If
            ComboSeitengröße.SelectedIndex = 0
            ComboAusrichtung.SelectedIndex = 0

            Dim Text As String = ""
            INI.iniR("My.Settings", "Dr_Auswertung", "", sb, sb.Capacity, INIDatei)
            Text = sb.ToString
            DrArray = Split(Text, ";")
        ElseIf frmMain.DSF = "Weitere_LV" Or frmMain.DSF = "Weitere_LV2013" Then
            If Sprache = "e" Then
                Label4.Text = "DWA Rating Comparison "
                ComboSeitengröße.Items.Add("A4")
                ComboSeitengröße.Items.Add("Letter")
                ComboAusrichtung.Items.Add("Portrait")
            Else
                Label4.Text = "DWA Leistungsvergleich "
                ComboSeitengröße.Items.Add("DIN A4")
                ComboAusrichtung.Items.Add("Hoch")
            End If
            ComboSeitengröße.SelectedIndex = 0
            ComboAusrichtung.SelectedIndex = 0

            Dim Text As String = ""
            INI.iniR("My.Settings", "Dr_LV", "", sb, sb.Capacity, INIDatei)
            Text = sb.ToString
            DrArray = Split(Text, ";")
        ElseIf frmMain.DSF = "Weitere_EHB1" Then
            gbDWABetrieb.Visible = True
            btnDWABetrieb.Visible = True
            If Sprache = "e" Then
                Label4.Text = "DWA Rating Comparison  - survey document 1"

                ComboSeitengröße.Items.Add("A4")
                ComboSeitengröße.Items.Add("Letter")
                ComboAusrichtung.Items.Add("Landscape")
            Else
                Label4.Text = "DWA Leistungsvergleich - Erhebungsbogen 1"

                ComboSeitengröße.Items.Add("DIN A4")
                ComboAusrichtung.Items.Add("Quer")
            End If
            ComboSeitengröße.SelectedIndex = 0
            ComboAusrichtung.SelectedIndex = 0

            Dim Text As String = ""
            INI.iniR("My.Settings", "Dr_EHB1", "", sb, sb.Capacity, INIDatei)
            Text = sb.ToString
            DrArray = Split(Text, ";")
        ElseIf frmMain.DSF = "Weitere_EHB2" Then
            gbDWABetrieb.Visible = True
            btnDWABetrieb.Visible = True
            If Sprache = "e" Then
                Label4.Text = "DWA Rating Comparison  - survey document 2"

                ComboSeitengröße.Items.Add("A4")
                ComboSeitengröße.Items.Add("Letter")
                ComboAusrichtung.Items.Add("Landscape")
            Else
                Label4.Text = "DWA Leistungsvergleich - Erhebungsbogen 2"

                ComboSeitengröße.Items.Add("DIN A4")
                ComboAusrichtung.Items.Add("Quer")
            End If
            ComboSeitengröße.SelectedIndex = 0
            ComboAusrichtung.SelectedIndex = 0

            Dim Text As String = ""
            INI.iniR("My.Settings", "Dr_EHB2", "", sb, sb.Capacity, INIDatei)
            Text = sb.ToString
            DrArray = Split(Text, ";")
        ElseIf frmMain.DSF = "Weitere_EHB31" Then
            gbDWABetrieb.Visible = True
            btnDWABetrieb.Visible = True
            cbEH3_LinieEinzeichnen.Visible = True
            If Sprache = "e" Then
                Label4.Text = "DWA Rating Comparison  - survey document 31"

                ComboSeitengröße.Items.Add("A4")
                ComboSeitengröße.Items.Add("Letter")
                ComboAusrichtung.Items.Add("Landscape")
            Else
                Label4.Text = "DWA Leistungsvergleich - Erhebungsbogen 3.1"

                ComboSeitengröße.Items.Add("DIN A4")
                ComboAusrichtung.Items.Add("Quer")
            End If
            ComboSeitengröße.SelectedIndex = 0
            ComboAusrichtung.SelectedIndex = 0

            Dim Text As String = ""
            INI.iniR("My.Settings", "Dr_EHB31", "", sb, sb.Capacity, INIDatei)
            Text = sb.ToString
            DrArray = Split(Text, ";")
        ElseIf frmMain.DSF = "Weitere_EHB32" Then
            gbDWABetrieb.Visible = True
            btnDWABetrieb.Visible = True
            cbEH3_LinieEinzeichnen.Visible = True
            If Sprache = "e" Then
                Label4.Text = "DWA Rating Comparison  - survey document 3.2"

                ComboSeitengröße.Items.Add("A4")
                ComboSeitengröße.Items.Add("Letter")
                ComboAusrichtung.Items.Add("Landscape")
            Else
                Label4.Text = "DWA Leistungsvergleich - Erhebungsbogen 3.2"

                ComboSeitengröße.Items.Add("DIN A4")
                ComboAusrichtung.Items.Add("Quer")
            End If
            ComboSeitengröße.SelectedIndex = 0
            ComboAusrichtung.SelectedIndex = 0

            Dim Text As String = ""
            INI.iniR("My.Settings", "Dr_EHB32", "", sb, sb.Capacity, INIDatei)
            Text = sb.ToString
            DrArray = Split(Text, ";")
        ElseIf frmMain.DSF = "Weitere_AmtMessungen" Then
            If Sprache = "e" Then
                Label4.Text = "Authority measurements"

                ComboSeitengröße.Items.Add("A4")
                ComboSeitengröße.Items.Add("Letter")
                ComboAusrichtung.Items.Add("Landscape")
            Else
                Label4.Text = "Amtliche Messungen"

                ComboSeitengröße.Items.Add("DIN A4")
                ComboAusrichtung.Items.Add("Quer")
            End If
            ComboSeitengröße.SelectedIndex = 0
            ComboAusrichtung.SelectedIndex = 0

            Dim Text As String = ""
            INI.iniR("My.Settings", "Dr_AmtMessungen", "", sb, sb.Capacity, INIDatei)
            Text = sb.ToString
            DrArray = Split(Text, ";")

        ElseIf frmMain.DSF = "Weitere_DatenAmt" Then
            If Sprache = "e" Then
                Label4.Text = "Data Determination for Authority"

                ComboSeitengröße.Items.Add("A4")
                ComboSeitengröße.Items.Add("Letter")
                ComboAusrichtung.Items.Add("Portrait")
            Else
                Label4.Text = "Datenermittlung für Amt (WWA)"

                ComboSeitengröße.Items.Add("DIN A4")
                ComboAusrichtung.Items.Add("Hoch")
            End If
            ComboSeitengröße.SelectedIndex = 0
            ComboAusrichtung.SelectedIndex = 0

            Dim Text As String = ""
            INI.iniR("My.Settings", "Dr_DatenAmt", "", sb, sb.Capacity, INIDatei)
            Text = sb.ToString
            DrArray = Split(Text, ";")
        ElseIf frmMain.DSF = "EKVO" Then
            If Sprache = "e" Then
                Label4.Text = "Extraneous water report"

                ComboSeitengröße.Items.Add("A4")
                ComboSeitengröße.Items.Add("Letter")
                ComboAusrichtung.Items.Add("Landscape")
            Else
                Label4.Text = "EKVO, " & frmBerichtW.GroupBoxEKVO.Text

                ComboSeitengröße.Items.Add("DIN A4")
                ComboAusrichtung.Items.Add("Quer")
            End If
            ComboSeitengröße.SelectedIndex = 0
            ComboAusrichtung.SelectedIndex = 0

            Dim Text As String = ""
            INI.iniR("My.Settings", "Dr_EKVO", "", sb, sb.Capacity, INIDatei)
            Text = sb.ToString
            DrArray = Split(Text, ";")
        ElseIf frmMain.DSF = "Weitere_Messprogramm" Then
            cbVorderseiteDrucken.Visible = True
            If Sprache = "e" Then
                Label4.Text = "Measuring program"

                ComboSeitengröße.Items.Add("A4")
                ComboSeitengröße.Items.Add("Letter")
                ComboAusrichtung.Items.Add("Portrait")
            Else
                ' The German heading joins frmBerichtW's ComboBox1 text and GroupBox11 caption, so
                ' it depends on what that form holds when this dialog loads.
                Label4.Text = "Messprogramm, " & frmBerichtW.ComboBox1.Text & ", " & frmBerichtW.GroupBox11.Text


                ComboSeitengröße.Items.Add("DIN A4")
                ComboAusrichtung.Items.Add("Hoch")
            End If
            ComboSeitengröße.SelectedIndex = 0
            ComboAusrichtung.SelectedIndex = 0

            Dim Text As String = ""
            INI.iniR("My.Settings", "Dr_Messprogramm", "", sb, sb.Capacity, INIDatei)
            Text = sb.ToString
            DrArray = Split(Text, ";")
        ElseIf frmMain.DSF = "AbGEK" Then
            If Sprache = "e" Then
                Label4.Text = "Delivery statement"

                ComboSeitengröße.Items.Add("A4")
                ComboSeitengröße.Items.Add("Letter")
                ComboAusrichtung.Items.Add("Portrait")
            Else
                Label4.Text = frmBerichtW.Label55.Text


                ComboSeitengröße.Items.Add("DIN A4")
                ComboAusrichtung.Items.Add("Hoch")
            End If
            ComboSeitengröße.SelectedIndex = 0
            ComboAusrichtung.SelectedIndex = 0

            Dim Text As String = ""
            INI.iniR("My.Settings", "Dr_Messprogramm", "", sb, sb.Capacity, INIDatei)
            Text = sb.ToString
            DrArray = Split(Text, ";")

        ElseIf frmMain.DSF = "AbGEK2" Then
            If Sprache = "e" Then
                Label4.Text = "Delivery statement"

                ComboSeitengröße.Items.Add("A4")
                ComboSeitengröße.Items.Add("Letter")
                ComboAusrichtung.Items.Add("Portrait")
            Else
                Label4.Text = frmBerichtW.Label55.Text


                ComboSeitengröße.Items.Add("DIN A4")
                ComboAusrichtung.Items.Add("Hoch")
            End If
            ComboSeitengröße.SelectedIndex = 0
            ComboAusrichtung.SelectedIndex = 0

            Dim Text As String = ""
            INI.iniR("My.Settings", "Dr_Messprogramm", "", sb, sb.Capacity, INIDatei)
            Text = sb.ToString
            DrArray = Split(Text, ";")
        ElseIf frmMain.DSF = "Weitere_AQS" Then
            If Sprache = "e" Then
                Label4.Text = "General quality control (GQC)"

                ComboSeitengröße.Items.Add("A4")
                ComboSeitengröße.Items.Add("Letter")
                ComboAusrichtung.Items.Add("Portrait")
            Else
                Label4.Text = "AQS"

                ComboSeitengröße.Items.Add("DIN A4")
                ComboAusrichtung.Items.Add("Hoch")
            End If
            ComboSeitengröße.SelectedIndex = 0
            ComboAusrichtung.SelectedIndex = 0

            Dim Text As String = ""
            INI.iniR("My.Settings", "Dr_AQS", "", sb, sb.Capacity, INIDatei)
            Text = sb.ToString
            DrArray = Split(Text, ";")
        ElseIf frmMain.DSF = "Weitere_EinzelParameter" Then
            If Sprache = "e" Then
                Label4.Text = "Single Parameter"

                ComboSeitengröße.Items.Add("A4")
                ComboSeitengröße.Items.Add("Letter")
                ComboAusrichtung.Items.Add("Portrait")
            Else
                ' If nothing is chosen in cbxParaAuswahl, the heading starts with a comma.
                Label4.Text = frmBerichtW.cbxParaAuswahl.Text & ", " & frmBerichtW.GroupBox19.Text

                ComboSeitengröße.Items.Add("DIN A4")
                ComboAusrichtung.Items.Add("Hoch")
            End If
            ComboSeitengröße.SelectedIndex = 0
            ComboAusrichtung.SelectedIndex = 0

            Dim Text As String = ""
            INI.iniR("My.Settings", "Dr_Einzelparameter", "", sb, sb.Capacity, INIDatei)
            Text = sb.ToString
            DrArray = Split(Text, ";")
        ElseIf frmMain.DSF = "Tagesbericht" Then
            cbNameAusBericht.Visible = True
            If Sprache = "e" Then
                Label4.Text = "Daily report"

                ComboSeitengröße.Items.Add("A4")
                ComboSeitengröße.Items.Add("Letter")
                ' The English list has seven page sizes but the German list only five, so a stored
                ' index-based choice made in one language does not line up with the other.
                ComboSeitengröße.Items.Add("A3")
                ComboSeitengröße.Items.Add("Tabloid")
                ComboSeitengröße.Items.Add("Printer default")
                ComboSeitengröße.Items.Add("Printer default2")
                ComboSeitengröße.Items.Add("Manually")
                ComboAusrichtung.Items.Add("Portrait")
                ComboAusrichtung.Items.Add("Landscape")
            Else
                Label4.Text = "Tagesbericht"

                ComboSeitengröße.Items.Add("DIN A4")
                ComboSeitengröße.Items.Add("DIN A3")
                ComboSeitengröße.Items.Add("Druckervorgabe")
                ComboSeitengröße.Items.Add("Druckervorgabe2")
                ComboSeitengröße.Items.Add("Manuell")
                ComboAusrichtung.Items.Add("Hoch")
                ComboAusrichtung.Items.Add("Quer")
            End If
            ' Two orientations are added in both languages, so index 1 selects Landscape or Quer
            ' as the default for the daily report.
            ComboSeitengröße.SelectedIndex = 0
            ComboAusrichtung.SelectedIndex = 1
            GroupBox1.Visible = True

            Dim Text As String = ""
            INI.iniR("My.Settings", "Dr_TB", "", sb, sb.Capacity, INIDatei)
            Text = sb.ToString
            DrArray = Split(Text, ";")
        ElseIf frmMain.DSF = "Monatsbericht_Standard" Then

            cbNameAusBericht.Visible = True
            If Sprache = "e" Then
                Label4.Text = "Monthly report"

                ComboSeitengröße.Items.Add("A4")
                ComboSeitengröße.Items.Add("Letter")
                ComboSeitengröße.Items.Add("A3")
                ComboSeitengröße.Items.Add("Tabloid")
                ComboSeitengröße.Items.Add("Printer default")
                ComboSeitengröße.Items.Add("Printer default2")
                ComboSeitengröße.Items.Add("Manually")
                ComboAusrichtung.Items.Add("Portrait")
                ComboAusrichtung.Items.Add("Landscape")
            Else
                ' The month name worked out at the top of the method is added here. It is empty if
                ' that step failed.
                Label4.Text = "Monatsbericht " & strAktuMonatMonatsbericht

                ComboSeitengröße.Items.Add("DIN A4")
                ComboSeitengröße.Items.Add("DIN A3")
                ComboSeitengröße.Items.Add("Druckervorgabe")
                ComboSeitengröße.Items.Add("Druckervorgabe2")
                ComboSeitengröße.Items.Add("Manuell")
                ComboAusrichtung.Items.Add("Hoch")
                ComboAusrichtung.Items.Add("Quer")
            End If
            ComboSeitengröße.SelectedIndex = 0
            ComboAusrichtung.SelectedIndex = 1
            GroupBox1.Visible = True

            Dim Text As String = ""
            INI.iniR("My.Settings", "Dr_MB", "", sb, sb.Capacity, INIDatei)
            Text = sb.ToString
            DrArray = Split(Text, ";")
        ElseIf frmMain.DSF = "Monatsbericht_PD" Then
            cbNameAusBericht.Visible = True
            If Sprache = "e" Then
                Label4.Text = "Monthly report PD"

                ComboSeitengröße.Items.Add("A4")
                ComboSeitengröße.Items.Add("Letter")
                ComboSeitengröße.Items.Add("A3")
                ComboSeitengröße.Items.Add("Tabloid")
                ComboSeitengröße.Items.Add("Printer default")
                ComboSeitengröße.Items.Add("Printer default2")
                ComboSeitengröße.Items.Add("Manually")
                ComboAusrichtung.Items.Add("Portrait")
                ComboAusrichtung.Items.Add("Landscape")
            Else
                Label4.Text = "Monatsbericht PD " & strAktuMonatMonatsbericht

                ComboSeitengröße.Items.Add("DIN A4")
                ComboSeitengröße.Items.Add("DIN A3")
                ComboSeitengröße.Items.Add("Druckervorgabe")
                ComboSeitengröße.Items.Add("Druckervorgabe2")
                ComboSeitengröße.Items.Add("Manuell")
                ComboAusrichtung.Items.Add("Hoch")
                ComboAusrichtung.Items.Add("Quer")
            End If
            ComboSeitengröße.SelectedIndex = 0
            ComboAusrichtung.SelectedIndex = 1
            GroupBox1.Visible = True

            Dim Text As String = ""
            INI.iniR("My.Settings", "Dr_MBPD", "", sb, sb.Capacity, INIDatei)
            Text = sb.ToString
            DrArray = Split(Text, ";")
        ElseIf frmMain.DSF = "Tagesbericht_ZF" Then
            cbNameAusBericht.Visible = True
            If Sprache = "e" Then
                Label4.Text = "Daily report evaluation"

                ComboSeitengröße.Items.Add("A4")
                ComboSeitengröße.Items.Add("Letter")
                ComboSeitengröße.Items.Add("A3")
                ComboSeitengröße.Items.Add("Tabloid")

                ' In English, Letter and Tabloid are offered here. The German list has only DIN A4
                ' and DIN A3.
                ComboAusrichtung.Items.Add("Portrait")
            Else
                Label4.Text = "Tagesbericht Zusammenfassung"

                ComboSeitengröße.Items.Add("DIN A4")
                ComboSeitengröße.Items.Add("DIN A3")
                ComboAusrichtung.Items.Add("Hoch")
            End If
            ComboSeitengröße.SelectedIndex = 0
            ComboAusrichtung.SelectedIndex = 0
            GroupBox1.Visible = True
            Dim Text As String = ""
            INI.iniR("My.Settings", "Dr_TBZF", "", sb, sb.Capacity, INIDatei)
            Text = sb.ToString
            DrArray = Split(Text, ";")
        ElseIf frmMain.DSF = "Monatsbericht_ZF" Then
            cbNameAusBericht.Visible = True
            If Sprache = "e" Then
                Label4.Text = "Monthly report evaluation"

                ComboSeitengröße.Items.Add("A4")
                ComboSeitengröße.Items.Add("Letter")
                ComboSeitengröße.Items.Add("A3")
                ComboSeitengröße.Items.Add("Tabloid")

                ComboAusrichtung.Items.Add("Portrait")
            Else
                Label4.Text = "Monatsbericht Zusammenfassung " & strAktuMonatMonatsbericht

                ComboSeitengröße.Items.Add("DIN A4")
                ComboSeitengröße.Items.Add("DIN A3")
                ComboAusrichtung.Items.Add("Hoch")
            End If
            ComboSeitengröße.SelectedIndex = 0
            ComboAusrichtung.SelectedIndex = 0
            GroupBox1.Visible = True
            Dim Text As String = ""
            INI.iniR("My.Settings", "Dr_MBZF", "", sb, sb.Capacity, INIDatei)
            Text = sb.ToString
            DrArray = Split(Text, ";")
        ElseIf frmMain.DSF = "Jahresbericht_ZF" Then
            cbNameAusBericht.Visible = True
            If Sprache = "e" Then
                Label4.Text = "Annual report evaluation "

                ComboSeitengröße.Items.Add("A4")
                ComboSeitengröße.Items.Add("Letter")
                ComboSeitengröße.Items.Add("A3")
                ComboSeitengröße.Items.Add("Tabloid")

                ComboAusrichtung.Items.Add("Portrait")
            Else
                Label4.Text = "Jahresbericht Zusammenfassung"

                ComboSeitengröße.Items.Add("DIN A4")
                ComboSeitengröße.Items.Add("DIN A3")
                ComboAusrichtung.Items.Add("Hoch")
            End If
            ComboSeitengröße.SelectedIndex = 0
            ComboAusrichtung.SelectedIndex = 0
            GroupBox1.Visible = True
            Dim Text As String = ""
            INI.iniR("My.Settings", "Dr_JBZF", "", sb, sb.Capacity, INIDatei)
            Text = sb.ToString
            DrArray = Split(Text, ";")
        ElseIf frmMain.DSF = "JB365" Then
            cbNameAusBericht.Visible = True
            If Sprache = "e" Then
                Label4.Text = "Annual report 365 days"

                ComboSeitengröße.Items.Add("A4")
                ComboSeitengröße.Items.Add("Letter")
                ComboSeitengröße.Items.Add("A3")
                ComboSeitengröße.Items.Add("Tabloid")
                ComboSeitengröße.Items.Add("Printer default")
                ComboSeitengröße.Items.Add("Printer default2")
                ComboSeitengröße.Items.Add("Manually")
                ComboAusrichtung.Items.Add("Portrait")
                ComboAusrichtung.Items.Add("Landscape")
            Else
                Label4.Text = "Jahresbericht 365 Tage"

                ComboSeitengröße.Items.Add("DIN A4")
                ComboSeitengröße.Items.Add("DIN A3")
                ComboSeitengröße.Items.Add("Druckervorgabe")
                ComboSeitengröße.Items.Add("Druckervorgabe2")
                ComboSeitengröße.Items.Add("Manuell")
                ComboAusrichtung.Items.Add("Hoch")
                ComboAusrichtung.Items.Add("Quer")
            End If
            ComboSeitengröße.SelectedIndex = 0
            ComboAusrichtung.SelectedIndex = 1
            GroupBox1.Visible = True

            Dim Text As String = ""
            INI.iniR("My.Settings", "Dr_JB365", "", sb, sb.Capacity, INIDatei)
            Text = sb.ToString
            DrArray = Split(Text, ";")
        ElseIf frmMain.DSF = "JB12" Or frmMain.DSF = "JB12KA" Then
            cbNameAusBericht.Visible = True
            If Sprache = "e" Then
                Label4.Text = "Annual report"

                ComboSeitengröße.Items.Add("A4")
                ComboSeitengröße.Items.Add("Letter")
                ComboSeitengröße.Items.Add("A3")
                ComboSeitengröße.Items.Add("Tabloid")
                ComboSeitengröße.Items.Add("Printer default")
                ComboSeitengröße.Items.Add("Printer default2")
                ComboSeitengröße.Items.Add("Manually")
                ComboAusrichtung.Items.Add("Landscape")
            Else
                Label4.Text = "Jahresbericht"

                ComboSeitengröße.Items.Add("DIN A4")
                ComboSeitengröße.Items.Add("DIN A3")
                ComboSeitengröße.Items.Add("Druckervorgabe")
                ComboSeitengröße.Items.Add("Druckervorgabe2")
                ComboSeitengröße.Items.Add("Manuell")
                ComboAusrichtung.Items.Add("Quer")
            End If
            ComboSeitengröße.SelectedIndex = 0
            ComboAusrichtung.SelectedIndex = 0
            GroupBox1.Visible = True

            Dim Text As String = ""
            INI.iniR("My.Settings", "Dr_JB12", "", sb, sb.Capacity, INIDatei)
            Text = sb.ToString
            DrArray = Split(Text, ";")
        ElseIf frmMain.DSF = "Logbuch" Then
            If Sprache = "e" Then
                Label4.Text = "Logbook"

                ComboSeitengröße.Items.Add("A4")
                ComboSeitengröße.Items.Add("Letter")
                ComboAusrichtung.Items.Add("Portrait")
            Else
                Label4.Text = "Logbuch"

                ComboSeitengröße.Items.Add("DIN A4")
                ComboAusrichtung.Items.Add("Hoch")
            End If
            ComboSeitengröße.SelectedIndex = 0
            ComboAusrichtung.SelectedIndex = 0

            Dim Text As String = ""
            INI.iniR("My.Settings", "Dr_Logbuch", "", sb, sb.Capacity, INIDatei)
            Text = sb.ToString
            DrArray = Split(Text, ";")
        ElseIf frmMain.DSF = "Planer" Then
            If Sprache = "e" Then
                Label4.Text = "Task scheduler"

                ComboSeitengröße.Items.Add("A4")
                ComboSeitengröße.Items.Add("Letter")
                ' Because only one orientation is added either way, SelectedIndex 0 below picks
                ' it, and the stored field 2 can only be 0.
                If frmModule.cbPlanerErlTermAnz.Checked = True Then
                    ComboAusrichtung.Items.Add("Landscape")
                Else
                    ComboAusrichtung.Items.Add("Portrait")
                End If
            Else
                Label4.Text = "Aufgabenplaner"

                ComboSeitengröße.Items.Add("DIN A4")

                If frmModule.cbPlanerErlTermAnz.Checked = True Then
                    ComboAusrichtung.Items.Add("Quer")
                Else
                    ComboAusrichtung.Items.Add("Hoch")
                End If
            End If
            ComboSeitengröße.SelectedIndex = 0
            ComboAusrichtung.SelectedIndex = 0

            Dim Text As String = ""
            INI.iniR("My.Settings", "Dr_Planer", "", sb, sb.Capacity, INIDatei)
            Text = sb.ToString
            DrArray = Split(Text, ";")
        ElseIf frmMain.DSF = "WakaListe" Then
            If Sprache = "e" Then
                Label4.Text = "Maintenance tab, parameter list"

                ComboSeitengröße.Items.Add("A4")
                ComboSeitengröße.Items.Add("Letter")
                ComboAusrichtung.Items.Add("Landscape")
            Else
                Label4.Text = "Wartungskartei (Parameterliste)"

                ComboSeitengröße.Items.Add("DIN A4")
                ComboAusrichtung.Items.Add("Quer")
            End If
            ComboSeitengröße.SelectedIndex = 0
            ComboAusrichtung.SelectedIndex = 0

            Dim Text As String = ""
            INI.iniR("My.Settings", "Dr_WakaListe", "", sb, sb.Capacity, INIDatei)
            Text = sb.ToString
            DrArray = Split(Text, ";")
        ElseIf frmMain.DSF = "WakaParameter" Then
            If Sprache = "e" Then
                Label4.Text = "Maintenance tab"

                ComboSeitengröße.Items.Add("A4")
                ComboSeitengröße.Items.Add("Letter")
                ComboAusrichtung.Items.Add("Portrait")
            Else
                Label4.Text = "Wartungskartei (Einzelparameter)"

                ComboSeitengröße.Items.Add("DIN A4")
                ComboAusrichtung.Items.Add("Hoch")
            End If
            ComboSeitengröße.SelectedIndex = 0
            ComboAusrichtung.SelectedIndex = 0

            Dim Text As String = ""
            INI.iniR("My.Settings", "Dr_WakaEinzelParameter", "", sb, sb.Capacity, INIDatei)
            Text = sb.ToString
            DrArray = Split(Text, ";")
        ElseIf frmMain.DSF = "WakaGemachteWartungen" Then
            If Sprache = "e" Then
                Label4.Text = "Maintenance tab, completed maintenance"

                ComboSeitengröße.Items.Add("A4")
                ComboSeitengröße.Items.Add("Letter")
                ComboAusrichtung.Items.Add("Portrait")
            Else
                Label4.Text = "Wartungskartei, durchgeführte Wartungen"

                ComboSeitengröße.Items.Add("DIN A4")
                ComboAusrichtung.Items.Add("Hoch")
            End If
            ComboSeitengröße.SelectedIndex = 0
            ComboAusrichtung.SelectedIndex = 0

            Dim Text As String = ""
            INI.iniR("My.Settings", "Dr_WakaWartungen", "", sb, sb.Capacity, INIDatei)
            Text = sb.ToString
            DrArray = Split(Text, ";")
        ElseIf frmMain.DSF = "WakaStoerungen" Then
            If Sprache = "e" Then
                Label4.Text = "Maintenance tab, failure"

                ComboSeitengröße.Items.Add("A4")
                ComboSeitengröße.Items.Add("Letter")
                ComboAusrichtung.Items.Add("Portrait")
            Else
                Label4.Text = "Wartungskartei, Störungen"

                ComboSeitengröße.Items.Add("DIN A4")
                ComboAusrichtung.Items.Add("Hoch")
            End If
            ComboSeitengröße.SelectedIndex = 0
            ComboAusrichtung.SelectedIndex = 0

            Dim Text As String = ""
            INI.iniR("My.Settings", "Dr_WakaStoerungen", "", sb, sb.Capacity, INIDatei)
            Text = sb.ToString
            DrArray = Split(Text, ";")
        ElseIf frmMain.DSF = "WWAnalyse" Then
            If Sprache = "e" Then
                Label4.Text = "Analysis"

                ComboSeitengröße.Items.Add("A4")
                ComboSeitengröße.Items.Add("Letter")
                ComboAusrichtung.Items.Add("Landscape")
            Else
                Label4.Text = "Analyse"

                ComboSeitengröße.Items.Add("DIN A4")
                ComboAusrichtung.Items.Add("Quer")
            End If
            ComboSeitengröße.SelectedIndex = 0
            ComboAusrichtung.SelectedIndex = 0

            Dim Text As String = ""
            INI.iniR("My.Settings", "Dr_WWAnalyse", "", sb, sb.Capacity, INIDatei)
            Text = sb.ToString
            DrArray = Split(Text, ";")
        ElseIf frmMain.DSF = "WWBrunnen" Then
            If Sprache = "e" Then
                Label4.Text = "Wells and springs"

                ComboSeitengröße.Items.Add("A4")
                ComboSeitengröße.Items.Add("Letter")
                ComboAusrichtung.Items.Add("Portrait")
            Else
                Label4.Text = "Brunnen und Quellen"

                ComboSeitengröße.Items.Add("DIN A4")
                ComboAusrichtung.Items.Add("Hoch")
            End If
            ComboSeitengröße.SelectedIndex = 0
            ComboAusrichtung.SelectedIndex = 0

            Dim Text As String = ""
            INI.iniR("My.Settings", "Dr_WWBrunnen", "", sb, sb.Capacity, INIDatei)
            Text = sb.ToString
            DrArray = Split(Text, ";")
        ElseIf frmMain.DSF = "WWFilter" Then

            If Sprache = "e" Then
                Label4.Text = "Filter"

                ComboSeitengröße.Items.Add("A4")
                ComboSeitengröße.Items.Add("Letter")
                ComboAusrichtung.Items.Add("Landscape")
            Else
                Label4.Text = "Filter"

                ComboSeitengröße.Items.Add("DIN A4")
                ComboAusrichtung.Items.Add("Quer")
            End If
            ComboSeitengröße.SelectedIndex = 0
            ComboAusrichtung.SelectedIndex = 0

            Dim Text As String = ""
            INI.iniR("My.Settings", "Dr_WWFilter", "", sb, sb.Capacity, INIDatei)
            Text = sb.ToString
            DrArray = Split(Text, ";")
        ElseIf frmMain.DSF = "Änderungen" Then
            If Sprache = "e" Then
                Label4.Text = "Changes"

                ComboSeitengröße.Items.Add("A4")
                ComboSeitengröße.Items.Add("Letter")
                ComboAusrichtung.Items.Add("Portrait")
            Else
                Label4.Text = "Änderungen"

                ComboSeitengröße.Items.Add("DIN A4")
                ComboAusrichtung.Items.Add("Hoch")
            End If
            ComboSeitengröße.SelectedIndex = 0
            ComboAusrichtung.SelectedIndex = 0

            Dim Text As String = ""
            INI.iniR("My.Settings", "Dr_Änderungen", "", sb, sb.Capacity, INIDatei)
            Text = sb.ToString
            DrArray = Split(Text, ";")
        ElseIf frmMain.DSF = "RUEB" Then
            If Sprache = "e" Then
                Label4.Text = "Special Buildings"

                ComboSeitengröße.Items.Add("A4")
                ComboSeitengröße.Items.Add("Letter")

                ComboAusrichtung.Items.Add("Landscape")
            Else
                Label4.Text = "Sonderbauwerke"

                ComboSeitengröße.Items.Add("DIN A4")

                ComboAusrichtung.Items.Add("Quer")
            End If
            ComboSeitengröße.SelectedIndex = 0
            ComboAusrichtung.SelectedIndex = 0

            Dim Text As String = ""
            INI.iniR("My.Settings", "Dr_RUEB", "", sb, sb.Capacity, INIDatei)
            Text = sb.ToString
            DrArray = Split(Text, ";")
        Else
            If Sprache = "e" Then
                Label4.Text = "Print settings"
            Else
                Label4.Text = "Druckeinstellungen"
            End If
            ' Saving and starting the print are disabled, so only the generic heading shows for an
            ' unknown report code.
            btnDruckSpeichern.Enabled = False
            btnDruckenStarten.Enabled = False
            GroupBox1.Visible = False

        End If


        ' A stored line that is empty leaves DrArray(0) empty, and every default chosen in the
        ' branch above stays as it is.
        If DrArray(0) = "" Then
        Else
            ' Fields are read by position: 0 printer, 1 page size, 2 orientation index, 3 to 5
            ' checkbox and two text boxes, 6 and 7 column width and row height, 8 font size, 9 and
            ' 10 sheet size, 11 and 12 two checkboxes. The stored line needs at least 13 fields.
            ComboDrucker.Text = DrArray(0)
            ' The page size is restored as text, not by index, so a name saved in the other
            ' language, such as A4 against DIN A4, does not match a list entry.
            ComboSeitengröße.Text = DrArray(1).ToString
            ' The stored orientation text is converted to an index and must exist in the list the
            ' branch just filled. For a portrait-only report only 0 is present.
            ComboAusrichtung.SelectedIndex = DrArray(2)
            ' The stored text is converted to Boolean by VB's string conversion, so values such as
            ' True, False or a number are expected here.
            CheckBox1.Checked = DrArray(3)
            TextBox1.Text = DrArray(4)
            TextBox2.Text = DrArray(5)
            Dim SpalteSpaltenbreite As String
            SpalteSpaltenbreite = DrArray(6)
            ' A non-numeric column width is stored as 0 rather than raising an error. A numeric
            ' one is converted with CInt, so 12.6 becomes 13.
            If IsNumeric(SpalteSpaltenbreite) = True Then NUD_Spaltenbreite.Value = CInt(SpalteSpaltenbreite) Else NUD_Spaltenbreite.Value = 0
            Dim SpalteZeilenhöhe As String
            SpalteZeilenhöhe = DrArray(7)
            ' The row height follows the same rule: a non-numeric value gives 0 and a numeric one
            ' is rounded to an integer.
            If IsNumeric(SpalteZeilenhöhe) = True Then NUD_Zeilenhoehe.Value = CInt(SpalteZeilenhöhe) Else NUD_Zeilenhoehe.Value = 0
            ' Unlike the two fields above, the font size has no numeric check before it is
            ' assigned to the up-down control.
            UD_SchriftGroesse.Value = DrArray(8)
            txBlattBreite.Text = DrArray(9)
            txBlattHoehe.Text = DrArray(10)
            ' The line checkbox is restored for every report, even when it stays hidden because
            ' the branch was not one of the part-3 forms.
            cbEH3_LinieEinzeichnen.Checked = DrArray(11)
            cbNameAusBericht.Checked = DrArray(12)
        End If
        ' The logo setting is stored under its own key, separate from the per-report line, so it
        ' applies to every report type.
        INI.iniR("My.Settings", "Dr_LogoBild", "", sb, sb.Capacity, INIDatei)
        If sb.ToString <> "" Then
            ' Only numeric text is applied. VB converts it to Boolean, so "0" unchecks CBLogo and
            ' any other number checks it, while text such as "True" is ignored.
            If IsNumeric(sb.ToString) = True Then
                CBLogo.Checked = sb.ToString
            End If
        End If
        ' The start-print button gets the focus, so pressing Enter in the dialog starts printing.
        btnDruckenStarten.Select()
        ' The form is hidden and then brought to the front at the end of loading. Whatever shows
        ' it again finds all settings already applied.
        Me.Visible = False
        Me.BringToFront()
    End Sub

End Class
