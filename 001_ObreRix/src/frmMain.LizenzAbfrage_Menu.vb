Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks the plant's license number, decides whether the log is locked (BTBgesperrt), and
    ''' writes the edition text and remaining runtime into the two labels on the main page. A
    ''' decoded license must pass a digit checksum and match the serial number. Its characters 7 to
    ''' 9 then give the edition, and characters 10 to 14 give the expiry as a day count. Any failed
    ''' check sets BTBgesperrt and returns before either label is changed.
    ''' </summary>
    Public Sub LizenzAbfrage()
        ' Test Lizenz

        Dim NameAnlageGeprueft As String = ""
        ' The plant name stored under OpenLiz1 chooses the path. When it equals the current
        ' NameAnlage, no license number is decoded and the edition code is read from the registry
        ' instead.
        NameAnlageGeprueft = GetSetting("DALTETECBtNet", "OpenLiz1", "NameAnlage", "")

        Dim BTBtyp As Integer
        Dim BTB1Modul As String
        Dim TestLizenzNummer As String
        Dim tmpAbl As String
        Dim tmpAblTage As String
        Dim intANZAHL As Integer

        If NameAnlageGeprueft = NameAnlage Then
            ' BTBtyp is an Integer, so the stored text is converted to a number, and its three
            ' digits drive the edition text below.
            BTBtyp = GetSetting("DALTETECBtNet", "OpenLiz1", "BTBtyp", "")
            LizenzNr = "6234"
            BTBgesperrt = False
            ' boolOPENLiz makes the runtime label show as unlimited further down, and the expiry
            ' check is skipped.
            boolOPENLiz = True
        Else

            ' Without a license number or a plant name, the log is locked and both labels keep
            ' whatever text they had before.
            If LizenzNr = "" Or NameAnlage = "" Then
                BTBgesperrt = True
                Exit Sub
            End If

            Dim fehler As Boolean = False

            ' The first three and last three characters of the serial number are compared with
            ' characters 1-3 and 4-6 of the decoded license.
            Dim tmpSNR As String = SerienNummer
            Dim tmpName As String = ""

            ' A decoded result of exactly "1111" is treated as a failed license. Otherwise the
            ' first 16 characters carry the data and the last three carry the checksum.
            Dim CompZugLiz As String = CryptNG(LizenzNr, False)

            If CompZugLiz = "1111" Then
                fehler = True
            Else

                Dim StartAnzahlAnlage As Integer

                Dim z As Integer
                Dim varTesterFehler As Integer

                Dim TestTmpSerNr As Integer
                Dim TestBTBLizNummer As Integer

                Dim tmpLizenzNr1 As Integer

                ' As used below, characters 1-3 and 4-6 tie the license to the serial number, 7-9
                ' become BTBtyp, and 10-14 hold the expiry day count.
                TestLizenzNummer = Mid(CompZugLiz, 1, 16)


                varTesterFehler = 0
                ' Each digit of the 16 characters is added to the sum, because VB converts the
                ' one-character string to a number when adding.
                For z = 1 To Len(TestLizenzNummer) Step 1
                    varTesterFehler = varTesterFehler + Mid(TestLizenzNummer, z, 1)
                Next z
                ' For example, "1230000000000000" sums to 6, giving 106. Sixteen digits sum to
                ' between 0 and 144, so the result always lies between 100 and 244 and has three
                ' digits.
                varTesterFehler = varTesterFehler + 100

                ' The Integer is compared with the last three characters, which VB converts for
                ' the comparison. A sum of 106 passes only when the decoded text ends in "106".
                If varTesterFehler <> Strings.Right(CompZugLiz, 3) Then
                    fehler = True
                Else

                    '*** Prüfung Lizenzgültigkeit

                    StartAnzahlAnlage = CInt(Mid(TestLizenzNummer, 1, 3))
                    tmpLizenzNr1 = CInt(Mid(TestLizenzNummer, 4, 3))

                    ' Example: with SerienNummer "123456", characters 1-3 of the license must read
                    ' 123 and characters 4-6 must read 456. A mismatch in either half sets fehler.
                    TestBTBLizNummer = CInt(Strings.Left(tmpSNR, 3))
                    TestTmpSerNr = CInt(Strings.Right(tmpSNR, 3))

                    '*** Prüfung SNR = LNR ***

                    If StartAnzahlAnlage <> TestBTBLizNummer Or _
                        tmpLizenzNr1 <> TestTmpSerNr Then

                        fehler = True

                    End If
                End If

            End If

            ' Locking here leaves LTxt empty and both labels unchanged.
            If fehler = True Then
                BTBgesperrt = True
                Exit Sub
            End If

            ' This point is reached only by a license that decoded, passed the checksum and
            ' matched the serial number.
            BTBgesperrt = False

            ' Characters 7 to 9 become the three-digit edition code; for example "212" means
            ' category 2 with module "12".
            BTBtyp = Mid(TestLizenzNummer, 7, 3)

        End If

        'Betriebstagebuch Standard für Kläranlagen  -  Vollversion

        'Betriebstagebuch Standard für Kläranlagen  -  Laufzeitbegrenzt

        'Betriebstagebuch Pro für Kläranlagen  -  Vollversion

        'Betriebstagebuch Pro für Kläranlagen  -  Laufzeitbegrenzt

        'Betriebstagebuch Standard für Wasserwerke  -  Vollversion

        'Betriebstagebuch Standard für Wasserwerke  -  Laufzeitbegrenzt

        'Betriebstagebuch Pro für Wasserwerke  -  Vollversion

        'Betriebstagebuch Pro für Wasserwerke  -  Laufzeitbegrenzt

        'Betriebstagebuch Standard für Teichanlagen  -  Vollversion

        'Betriebstagebuch Standard für Teichanlagen  -  Laufzeitbegrenzt

        'Betriebstagebuch Pro für Teichanlagen  -  Vollversion


        BTB1Modul = Mid(BTBtyp, 2, 2)

        Dim LTxt As String
        LTxt = ""

        ' The first digit of BTBtyp picks the plant category (1 to 5). Digits 2-3 (BTB1Modul) pick
        ' the edition: "11" and "21" are full versions, "12" and "22" are time-limited, and a
        ' leading 1 or 2 means Standard or Pro. Example: 122 gives the time-limited Pro edition
        ' for sewage plants. Any other combination leaves LTxt empty, so the label shows only the
        ' version number.
        If Strings.Left(BTBtyp, 1) = "1" Then
            ' Kläranlagen

            If BTB1Modul = "11" Then
                LTxt = "Betriebstagebuch Standard für Kläranlagen  -  Vollversion"
                ' The English text replaces the German one only when Sprache is exactly "e"; any
                ' other value keeps German.
                If Sprache = "e" Then LTxt = "Operating Log Standard for sewage plant  -  Major version"
            ElseIf BTB1Modul = "12" Then
                LTxt = "Betriebstagebuch Standard für Kläranlagen  -  Laufzeitbegrenzt"
                If Sprache = "e" Then LTxt = "Operating Log Standard for sewage plant  -  Terminated version"
            ElseIf BTB1Modul = "21" Then
                LTxt = "Betriebstagebuch Pro für Kläranlagen  -  Vollversion"
                If Sprache = "e" Then LTxt = "Operating Log Pro for sewage plant  -  Major version"
            ElseIf BTB1Modul = "22" Then
                LTxt = "Betriebstagebuch Pro für Kläranlagen  -  Laufzeitbegrenzt"
                If Sprache = "e" Then LTxt = "Operating Log Pro for sewage plant  -  Terminated version"

            End If

        ElseIf Strings.Left(BTBtyp, 1) = "2" Then
            ' Wasserwerke

            If BTB1Modul = "11" Then
                LTxt = "Betriebstagebuch Standard für Wasserwerke  -  Vollversion"
                If Sprache = "e" Then LTxt = "Operating Log Standard for water supply companies  -  Major version"
            ElseIf BTB1Modul = "12" Then
                LTxt = "Betriebstagebuch Standard für Wasserwerke  -  Laufzeitbegrenzt"
                If Sprache = "e" Then LTxt = "Operating Log Standard for water supply companies  -  Terminated version"
            ElseIf BTB1Modul = "21" Then
                LTxt = "Betriebstagebuch Pro für Wasserwerke  -  Vollversion"
                If Sprache = "e" Then LTxt = "Operating Log Pro for water supply companies  -  Major version"
            ElseIf BTB1Modul = "22" Then
                LTxt = "Betriebstagebuch Pro für Wasserwerke  -  Laufzeitbegrenzt"
                If Sprache = "e" Then LTxt = "Operating Log Pro for water supply companies  -  Terminated version"

            End If

        ElseIf Strings.Left(BTBtyp, 1) = "3" Then
            ' Teiche

            If BTB1Modul = "11" Then
                LTxt = "Betriebstagebuch Standard für Teichanlagen  -  Vollversion"
                If Sprache = "e" Then LTxt = "Operating Log Standard for sewage pond -  Major version"
            ElseIf BTB1Modul = "12" Then
                LTxt = "Betriebstagebuch Standard für Teichanlagen  -  Laufzeitbegrenzt"
                If Sprache = "e" Then LTxt = "Operating Log Standard for sewage pond -  Terminated version"
            ElseIf BTB1Modul = "21" Then
                LTxt = "Betriebstagebuch Pro für Teichanlagen  -  Vollversion"
                If Sprache = "e" Then LTxt = "Operating Log Pro for sewage pond -  Major version"
            ElseIf BTB1Modul = "22" Then
                LTxt = "Betriebstagebuch Pro für Teichanlagen  -  Laufzeitbegrenzt"
                If Sprache = "e" Then LTxt = "Operating Log Pro for sewage pond -  Terminated version"
            End If

        ElseIf Strings.Left(BTBtyp, 1) = "4" Then
            ' Industrieanlagen

            If BTB1Modul = "11" Then
                LTxt = "Betriebstagebuch Standard für Industrieanlagen  -  Vollversion"
                If Sprache = "e" Then LTxt = "Operating Log Standard for industry -  Major version"
            ElseIf BTB1Modul = "12" Then
                LTxt = "Betriebstagebuch Standard für Industrieanlagen  -  Laufzeitbegrenzt"
                If Sprache = "e" Then LTxt = "Operating Log Standard for industry -  Terminated version"
            ElseIf BTB1Modul = "21" Then
                LTxt = "Betriebstagebuch Pro für Industrieanlagen  -  Vollversion"
                If Sprache = "e" Then LTxt = "Operating Log Pro for industry -  Major version"
            ElseIf BTB1Modul = "22" Then
                LTxt = "Betriebstagebuch Pro für Industrieanlagen  -  Laufzeitbegrenzt"
                If Sprache = "e" Then LTxt = "Operating Log Pro for industry -  Terminated version"
            End If

        ElseIf Strings.Left(BTBtyp, 1) = "5" Then
            ' Module

            If BTB1Modul = "11" Then
                LTxt = "Wartungskartei Standard -  Vollversion"
                If Sprache = "e" Then LTxt = "Operating Log Standard for maintenance tab -  Major version"
            ElseIf BTB1Modul = "12" Then
                LTxt = "Wartungskartei Standard -  Laufzeitbegrenzt"
                If Sprache = "e" Then LTxt = "Operating Log Standard for maintenance tab -  Terminated version"
            ElseIf BTB1Modul = "21" Then
                LTxt = "Wartungskartei Pro  -  Vollversion"
                If Sprache = "e" Then LTxt = "Operating Log Pro for maintenance tab -  Major version"
            ElseIf BTB1Modul = "22" Then
                LTxt = "Wartungskartei Pro  -  Laufzeitbegrenzt"
                If Sprache = "e" Then LTxt = "Operating Log Pro for maintenance tab -  Terminated version"
            End If

        End If


        If Mid(BTBtyp, 2, 1) = "2" Then
            NameAnlageGeprueft = NameAnlage
        Else
            NameAnlageGeprueft = ""
        End If

        ' The open-license path never fills TestLizenzNummer, so it has to leave here before the
        ' expiry part reads characters 10 to 14.
        If boolOPENLiz = True Then
            lbBTBVersionAufMainSeite.Text = "Version:   " & LTxt & " V" & VersionsNr
            lbLaufzeitAufMainSeite.Text = "Laufzeit:   Unbegrenzt "
            Exit Sub
        End If

        tmpAbl = Mid(TestLizenzNummer, 15, 2)
        ' The five characters are read as a day count and turned into a date by Date.FromOADate,
        ' which counts days from the OLE Automation base date.
        tmpAblTage = Mid(TestLizenzNummer, 10, 5)

        Dim Ablaufdatum As Date = Date.FromOADate(CDbl(tmpAblTage))
        ' An expiry date equal to today still counts as valid. Only a date before today beeps
        ' three falling tones, colours the label coral and locks the log.
        If Ablaufdatum < Now.Date Then
            Console.Beep(900, 90)
            Console.Beep(700, 90)
            Console.Beep(500, 90)

            lbLaufzeitAufMainSeite.ForeColor = Color.Coral
            lbBTBVersionAufMainSeite.Text = "Version:   " & LTxt & " V" & VersionsNr
            lbLaufzeitAufMainSeite.Text = "Laufzeit:  Abgelaufen "
            If Sprache = "e" Then lbLaufzeitAufMainSeite.Text = "Runtime:  out of date"

            ' The lock is set after the labels are written, so the edition text still shows for an
            ' expired license.
            BTBgesperrt = True
        Else
            lbLaufzeitAufMainSeite.ForeColor = Color.WhiteSmoke
            ' This exact day count is shown as unlimited, without a countdown.
            If tmpAblTage = "73415" Then
                lbBTBVersionAufMainSeite.Text = "Version:   " & LTxt & " V" & VersionsNr
                lbLaufzeitAufMainSeite.Text = "Laufzeit:   Unbegrenzt "
                If Sprache = "e" Then lbLaufzeitAufMainSeite.Text = "Runtime:  unlimited"
            Else

                ' DateDiff counts whole days from today to the expiry date. Expiry tomorrow gives
                ' 1 and the singular "Tag"; expiry today gives 0 and the text "Noch 0 Tage".
                intANZAHL = DateDiff(DateInterval.Day, Now.Date, Ablaufdatum)

                If intANZAHL = 1 Then
                    lbBTBVersionAufMainSeite.Text = "Version:   " & LTxt & " V" & VersionsNr

                    lbLaufzeitAufMainSeite.Text = "Laufzeit:   Noch " & intANZAHL & " Tag bis " & Format(Ablaufdatum, "dd.MM.yyyy")
                    If Sprache = "e" Then lbLaufzeitAufMainSeite.Text = "Runtime:   Only " & intANZAHL & " days to " & Format(Ablaufdatum, "dd.MM.yyyy")

                Else
                    lbBTBVersionAufMainSeite.Text = "Version: " & LTxt & " V" & VersionsNr

                    lbLaufzeitAufMainSeite.Text = "Laufzeit:   Noch " & intANZAHL & " Tage bis " & Format(Ablaufdatum, "dd.MM.yyyy")
                    If Sprache = "e" Then lbLaufzeitAufMainSeite.Text = "Runtime:   Only " & intANZAHL & " days to " & Format(Ablaufdatum, "dd.MM.yyyy")
                End If

            End If
        End If

    End Sub

    Private Sub ToolStripButton7_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripButton7.Click

        ' While the demo group box is shown or no plant is selected, the compiled help file opens
        ' in its own window, in English or German depending on Sprache. Otherwise the help form is
        ' shown inside the main window.
        If GroupBox1.Visible Or cbMainAnlage.Text = "" Then
            Try

                If Sprache = "e" Then
                    Process.Start(My.Application.Info.DirectoryPath & "\Help\OLNG_Help.chm")
                Else
                    Process.Start(My.Application.Info.DirectoryPath & "\Hilfe\BTNG_Hilfe.chm")
                End If

            Catch ex As Exception
                ' Any failure to start the help file, such as a missing file, ends in a message in
                ' the current language instead of an exception.
                If Sprache = "e" Then
                    MsgBox("Help not found")
                Else
                    MsgBox("Hilfe konnte nicht geladen werden.")
                End If
            End Try
        Else

            AlleFrmBeenden()

            ' Fenster anzeigen
            frmHilfe.MdiParent = Me
            frmHilfe.FormBorderStyle = FormBorderStyle.None
            frmHilfe.Anchor = AnchorStyles.Left
            frmHilfe.Anchor = AnchorStyles.Top

            frmHilfe.Show()
            ' Docking to Fill makes the borderless child cover the whole client area of the main
            ' window and follow its size.
            frmHilfe.Dock = DockStyle.Fill

            ' Both help buttons get the PBinfoLeer image, the same one the Shown handler sets at
            ' start.
            ToolStripButton7.Image = PBinfoLeer.Image
            btMenu_Hilfe.Image = PBinfoLeer.Image
        End If


    End Sub

    Private Sub PictureBox1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PictureBox1.Click

        Try

            ' The video is opened through the shell with whatever program is associated with the
            ' file. If the file or the program is missing, the message below is shown.
            Process.Start(My.Application.Info.DirectoryPath & "\Hilfe\BTB Setup und Lizenzierung.mp4")

        Catch ex As Exception
            If Sprache = "e" Then
                MsgBox("Video could not be loaded.")
            Else
                MsgBox("Lernvideo konnte nicht geladen werden.")
            End If
        End Try

    End Sub

    Private Sub cbMainAnlage_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cbMainAnlage.Click

    End Sub

    Private Sub cbSprachAuswahl_SelectionChangeCommitted1(ByVal sender As Object, ByVal e As EventArgs) Handles cbSprachAuswahl.SelectionChangeCommitted


        ' Index 0 stores German with de-DE and index 1 stores English with en-GB; both are read
        ' only at the next start. The End statement that follows stops the program whatever the
        ' index, so the user has to restart it.
        If cbSprachAuswahl.SelectedIndex = 0 Then
            SaveSetting("DALTETECBtNet", "frmMain", "Sprache", "d")
            SaveSetting("DALTETECBtNet", "frmMain", "Land", "de-DE")
            MessageBox.Show("Das Betriebstagebuch muss neu gestartet werden." & vbNewLine & "Dezimaltrennzeichen =   ','    (Komma)", "Sprachumstellung", MessageBoxButtons.OK)
        ElseIf cbSprachAuswahl.SelectedIndex = 1 Then
            SaveSetting("DALTETECBtNet", "frmMain", "Sprache", "e")
            SaveSetting("DALTETECBtNet", "frmMain", "Land", "en-GB")
            MessageBox.Show("Please restart the Operating Log " & vbNewLine & "Decimal delimiter =  '.'    (dot)", "Language change", MessageBoxButtons.OK)

        End If

        End

    End Sub


    Private Sub Label2_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles Label2.DoubleClick
        Dim Antwort As String
        ' InputBox returns an empty string on Cancel, so an empty or cancelled entry leaves
        ' txBetriebstagebuchTyp unchanged.
        Antwort = InputBox("DALTETEC Code", "Betriebstagbuch")
        If Antwort <> "" Then txBetriebstagebuchTyp.Text = Antwort
    End Sub


    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim Antwort As String
        Antwort = InputBox("DALTETEC Service", "Betriebstagbuch")
        If Antwort <> "" Then txBetriebstagebuchTyp.Text = Antwort
    End Sub

    Private Sub TimerInfo_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles TimerInfo.Tick

        ' The timer works as a one-shot. After its first tick it is disabled, so the check runs
        ' once until something enables the timer again.
        InfoWakaPlanerCheck()
        TimerInfo.Enabled = False

    End Sub

    Private Sub PanelBrand_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles PanelBrand.Paint

    End Sub

    Private Sub TimerHauptMenu_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles TimerHauptMenu.Tick

        ' Once the side menu is hidden the timer stops, but the rest of this tick still runs.
        If pnStartMenu.Visible = False Then TimerHauptMenu.Stop()

        ' The check applies only after the mouse has entered the panel, which sets IMpnStartMenu.
        ' Once the cursor is outside the panel's client area, the next tick hides the panel.
        If IMpnStartMenu = True Then
            Dim CursorClient As Point = pnStartMenu.PointToClient(Control.MousePosition)

            If pnStartMenu.ClientRectangle.Contains(CursorClient) Then
                Exit Sub
            Else
                pnStartMenu.Visible = False
            End If
        End If

    End Sub

    Private Sub pnStartMenu_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles pnStartMenu.MouseClick
        pnStartMenu.Visible = False
    End Sub

    Private Sub pnStartMenu_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles pnStartMenu.MouseEnter
        ' Entering the panel starts the timer that closes the panel when the mouse leaves it.
        IMpnStartMenu = True
        If pnStartMenu.Visible = True Then TimerHauptMenu.Start()
    End Sub

    Private Sub btMenu_Einstellungen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btMenu_Einstellungen.Click
        pnStartMenu.Visible = False
        ' Each side-menu button hides the menu and reuses the matching toolbar handler, passing
        ' Nothing as sender and event arguments.
        ToolStripButton1_Click(Nothing, Nothing)
    End Sub

    Private Sub btMenu_Berichte_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btMenu_Berichte.Click
        pnStartMenu.Visible = False
        ' StartSeitenMenuBericht is cleared here, while the report links set it to "MB" or "TB".
        StartSeitenMenuBericht = ""
        ToolStripButton4_Click(Nothing, Nothing)
    End Sub

    Private Sub btMenu_Extras_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btMenu_Extras.Click
        pnStartMenu.Visible = False
        ToolStripButton8_Click(Nothing, Nothing)
    End Sub

    Private Sub btMenu_Auswertung_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btMenu_Auswertung.Click
        pnStartMenu.Visible = False
        ToolStripButton5_Click(Nothing, Nothing)
    End Sub

    Private Sub btMenu_Drucken_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btMenu_Drucken.Click
        pnStartMenu.Visible = False
        ToolStripButton6_Click(Nothing, Nothing)
    End Sub

    Private Sub btMenu_Hilfe_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btMenu_Hilfe.Click
        pnStartMenu.Visible = False
        ToolStripButton7_Click(Nothing, Nothing)
    End Sub

    Private Sub btMenu_Beenden_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btMenu_Beenden.Click
        pnStartMenu.Visible = False
        ToolStripButton2_Click(Nothing, Nothing)
    End Sub

    Private Sub cbMenuSeite_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cbMenuSeite.Click

    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripButton3.Click

        pnStartMenu.Visible = True

        ' The stored flag is the opposite of the current toolbar state, so each click toggles
        ' between the top toolbar and the side panel. HauptmenuEinstellen then reads the flag back
        ' and applies it.
        If ToolStrip1.Visible = True Then
            SaveSetting("DALTETECBtNet", "frmMain", "MenuOben", False)
        Else
            SaveSetting("DALTETECBtNet", "frmMain", "MenuOben", True)
        End If

        HauptmenuEinstellen()


    End Sub

    ''' <summary>
    ''' This is the same toggle as ToolStripButton3, except that it hides the side menu first
    ''' instead of showing it.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button3.Click
        pnStartMenu.Visible = False


        If ToolStrip1.Visible = True Then
            SaveSetting("DALTETECBtNet", "frmMain", "MenuOben", False)
        Else
            SaveSetting("DALTETECBtNet", "frmMain", "MenuOben", True)
        End If

        HauptmenuEinstellen()
    End Sub


    ''' <summary>
    ''' Lays out the main window for the stored menu position, either with the toolbar at the top or
    ''' with the side panel. The brand panel appears only in toolbar mode with branding enabled, and
    ''' the side-menu hint follows the visibility of pnStart.
    ''' </summary>
    Public Sub HauptmenuEinstellen()

        Dim BrandAktivieren As Boolean = False


        BrandAktivieren = My.Settings.BrandAktivieren

        Dim pbHauptMenu As Boolean
        ' The default True chooses the toolbar layout when nothing is stored. SaveSetting stores
        ' the flag as the text "True" or "False", which CBool turns back into a Boolean.
        pbHauptMenu = CBool(GetSetting("DALTETECBtNet", "frmMain", "MenuOben", True))

        If pbHauptMenu = True Then
            ToolStrip1.Visible = True
            Label2.Visible = True
            pnStart.Visible = False
            pnOben.Visible = False
            If BrandAktivieren = True Then PanelBrand.Visible = True
        Else

            ToolStrip1.Visible = False
            Label2.Visible = False
            pnStart.Visible = True
            ' The side menu takes the start panel's top and height, so it opens over the same
            ' area.
            pnStartMenu.Top = pnStart.Top
            pnStartMenu.Height = pnStart.Height
            pnOben.Visible = True
            PanelBrand.Visible = False


        End If

        If pnStart.Visible = True Then
            lbSeitenMenuInfo.Visible = True
        Else
            lbSeitenMenuInfo.Visible = False
        End If

    End Sub

    Private Sub LLMonatsbericht_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles LLMonatsbericht.LinkClicked

        ' Any exception while opening the report is swallowed here, unlike in the daily-report
        ' handler.
        Try

            pnStartMenu.Visible = False

            ' The empty branch ignores the click while the demo group box is shown or no plant is
            ' selected.
            If GroupBox1.Visible Or cbMainAnlage.Text = "" Then

            Else
                AlleFrmBeenden()

                ' Fenster anzeigen
                frmBericht.MdiParent = Me
                frmBericht.FormBorderStyle = FormBorderStyle.None
                frmBericht.Anchor = AnchorStyles.Left
                frmBericht.Anchor = AnchorStyles.Top

                frmBericht.Show()
                frmBericht.Dock = DockStyle.Fill
                frmBericht.BringToFront()

                ' "MB" records that the monthly report link was used; the daily link sets "TB"
                ' instead.
                StartSeitenMenuBericht = "MB"

            End If

        Catch ex As Exception

        End Try

    End Sub


    Private Sub LLTagesbericht_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles LLTagesbericht.LinkClicked

        pnStartMenu.Visible = False

        ' As with the monthly link, the click does nothing while the demo group box is shown or no
        ' plant is selected. Here an exception is not caught.
        If GroupBox1.Visible Or cbMainAnlage.Text = "" Then

        Else
            AlleFrmBeenden()

            ' Fenster anzeigen
            frmBericht.MdiParent = Me
            frmBericht.FormBorderStyle = FormBorderStyle.None
            frmBericht.Anchor = AnchorStyles.Left
            frmBericht.Anchor = AnchorStyles.Top

            frmBericht.Show()
            frmBericht.Dock = DockStyle.Fill
            frmBericht.BringToFront()

            StartSeitenMenuBericht = "TB"

        End If

    End Sub

End Class
