' Drives the main window's slide-in side menu and what its entries open. Hovering over pnStart
' arms a delay timer whose single tick shows pnStartMenu at zero width and hands over to a second
' timer that widens it step by step. The navigation links hide the menu again and, once a log is
' chosen in cbMainAnlage and GroupBox1 is hidden, call AlleFrmBeenden and dock one MDI child
' (frmBericht, frmBerichtW, frmErstellen or frmModule) to fill the window. Each link then leaves
' either a marker string or a selected tab that tells the child what to show. The archive button
' reads the archive root from the INI file, falls back to a default folder, lays out year folders
' for the plant, opens the folder and places a desktop shortcut, passing state through class-level
' fields such as sb, MyString, ArchivPfad and AnlagenName.
Option Strict Off
Option Explicit On

Imports System.Text
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


    'Aufruf vom Seitenbutton Menü


    Private Sub LLJahresbericht_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLJahresbericht.LinkClicked


        ' Hiding the panel comes before the guard, so a click always closes the menu even when the
        ' guard below then does nothing.
        pnStartMenu.Visible = False

        'Wenn kein BTB ausgewählt
        If GroupBox1.Visible = True Or cbMainAnlage.Text = "" Then
        Else

            ' Reached only when a log is chosen and GroupBox1 is hidden; otherwise the click just
            ' closes the menu with no message, unlike the Options-type links further down.
            AlleFrmBeenden()

            ' The child is attached to this window as a borderless MDI child; Dock is set to Fill
            ' after Show so it takes the whole client area.
            frmBericht.MdiParent = Me
            frmBericht.FormBorderStyle = FormBorderStyle.None
            frmBericht.Anchor = AnchorStyles.Left
            frmBericht.Anchor = AnchorStyles.Top
            frmBericht.Show()
            frmBericht.Dock = DockStyle.Fill
            frmBericht.BringToFront()

            ' StartSeitenMenuBericht records which report view the side menu launched; the
            ' other-reports link writes "WB" into the same field, so the last click decides its
            ' value.
            StartSeitenMenuBericht = "JB"

        End If


    End Sub

    Private Sub LLWeitereBerichte_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLWeitereBerichte.LinkClicked

        pnStartMenu.Visible = False
        'Wenn kein BTB ausgewählt
        If GroupBox1.Visible = True Or cbMainAnlage.Text = "" Then
        Else

            AlleFrmBeenden()

            frmBerichtW.MdiParent = Me
            frmBerichtW.FormBorderStyle = FormBorderStyle.None
            frmBerichtW.Anchor = AnchorStyles.Left
            frmBerichtW.Anchor = AnchorStyles.Top
            frmBerichtW.Show()
            frmBerichtW.Dock = DockStyle.Fill
            frmBerichtW.BringToFront()

            StartSeitenMenuBericht = "WB"
        End If


    End Sub

    ''' <summary>
    ''' Unlike the report links, an empty selection here shows a message, in English when Sprache is
    ''' "e" and in German otherwise; a visible GroupBox1 with a chosen log exits without any
    ''' message.
    ''' </summary>
    Private Sub LLOptionen_LinkClicked_1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLOptionen.LinkClicked

        pnStartMenu.Visible = False


        'Wenn kein BTB ausgewählt
        If cbMainAnlage.Text = "" Then
            If Sprache = "e" Then
                MsgBox("Please first select an operating log from the list")
            Else
                MsgBox("Bitte wählen Sie zuerst ein Betriebstagebuch aus der Liste.")
            End If
        End If
        ' The empty-text test is repeated here so that the message branch above needs no exit of
        ' its own.
        If GroupBox1.Visible = True Or cbMainAnlage.Text = "" Then
            Exit Sub
        End If

        AlleFrmBeenden()


        frmErstellen.MdiParent = Me
        frmErstellen.FormBorderStyle = FormBorderStyle.None
        frmErstellen.Anchor = AnchorStyles.Left
        frmErstellen.Anchor = AnchorStyles.Top
        frmErstellen.Show()
        frmErstellen.Dock = DockStyle.Fill

        ' The four frmErstellen handlers differ only in the tabs they select; the names must match
        ' the Name of tab pages inside frmErstellen.
        frmErstellen.TabControl1.SelectTab("TabOptionen")


    End Sub

    Private Sub LLizenzierung_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLizenzierung.LinkClicked
        pnStartMenu.Visible = False

        'Wenn kein BTB ausgewählt
        If cbMainAnlage.Text = "" Then
            If Sprache = "e" Then
                MsgBox("Please first select an operating log from the list")
            Else
                MsgBox("Bitte wählen Sie zuerst ein Betriebstagebuch aus der Liste.")
            End If
        End If
        If GroupBox1.Visible = True Or cbMainAnlage.Text = "" Then
            Exit Sub
        End If

        AlleFrmBeenden()

        frmErstellen.MdiParent = Me
        frmErstellen.FormBorderStyle = FormBorderStyle.None
        frmErstellen.Anchor = AnchorStyles.Left
        frmErstellen.Anchor = AnchorStyles.Top
        frmErstellen.Show()
        frmErstellen.Dock = DockStyle.Fill

        ' Selection happens on two levels: TabPage5 in TabControl1 first, then a page of
        ' TabControl6.
        frmErstellen.TabControl1.SelectTab("TabPage5")
        frmErstellen.TabControl6.SelectTab("TabPageLizenzierung")

    End Sub

    Private Sub LLDatenbankService_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLDatenbankService.LinkClicked
        pnStartMenu.Visible = False

        'Wenn kein BTB ausgewählt
        If cbMainAnlage.Text = "" Then
            If Sprache = "e" Then
                MsgBox("Please first select an operating log from the list")
            Else
                MsgBox("Bitte wählen Sie zuerst ein Betriebstagebuch aus der Liste.")
            End If
        End If
        If GroupBox1.Visible = True Or cbMainAnlage.Text = "" Then
            Exit Sub
        End If

        AlleFrmBeenden()

        frmErstellen.MdiParent = Me
        frmErstellen.FormBorderStyle = FormBorderStyle.None
        frmErstellen.Anchor = AnchorStyles.Left
        frmErstellen.Anchor = AnchorStyles.Top
        frmErstellen.Show()
        frmErstellen.Dock = DockStyle.Fill

        frmErstellen.TabControl1.SelectTab("TabPage3")

    End Sub

    Private Sub LLPflegenummer_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLPflegenummer.LinkClicked

        pnStartMenu.Visible = False
        'Wenn kein BTB ausgewählt
        If cbMainAnlage.Text = "" Then
            If Sprache = "e" Then
                MsgBox("Please first select an operating log from the list")
            Else
                MsgBox("Bitte wählen Sie zuerst ein Betriebstagebuch aus der Liste.")
            End If
        End If
        If GroupBox1.Visible = True Or cbMainAnlage.Text = "" Then
            Exit Sub
        End If

        AlleFrmBeenden()

        frmErstellen.MdiParent = Me
        frmErstellen.FormBorderStyle = FormBorderStyle.None
        frmErstellen.Anchor = AnchorStyles.Left
        frmErstellen.Anchor = AnchorStyles.Top
        frmErstellen.Show()
        frmErstellen.Dock = DockStyle.Fill

        frmErstellen.TabControl1.SelectTab("TabPage5")
        frmErstellen.TabControl6.SelectTab("TabPagePflegeNr")

    End Sub

    ''' <summary>
    ''' This button has no log-selection guard. The first InputBox argument is the prompt and the
    ''' second the title; Cancel or an empty entry returns "" and leaves the field unchanged, while
    ''' any other entry is written into txBetriebstagebuchTyp and so raises its TextChanged handler.
    ''' </summary>
    Private Sub btDALTETECService_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDALTETECService.Click

        pnStartMenu.Visible = False
        Dim BtbTyp As String
        BtbTyp = InputBox("DALTETEC Service", "Betriebstagbuch")
        If BtbTyp <> "" Then txBetriebstagebuchTyp.Text = BtbTyp

    End Sub

    Private Sub LLLogbuch_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLLogbuch.LinkClicked

        pnStartMenu.Visible = False

        'Wenn kein BTB ausgewählt
        If GroupBox1.Visible = True Or cbMainAnlage.Text = "" Then
        Else

            AlleFrmBeenden()

            frmModule.MdiParent = Me
            frmModule.FormBorderStyle = FormBorderStyle.None
            frmModule.Anchor = AnchorStyles.Left
            frmModule.Anchor = AnchorStyles.Top
            frmModule.Show()
            frmModule.Dock = DockStyle.Fill
            frmModule.BringToFront()

            ' frmModule is shared by four links; only this start string differs ("StarteLogbuch",
            ' "StartePlaner", "StarteWaka", "StarteSB"), and it is set after the form is shown.
            frmModuleStartModul = "StarteLogbuch"

        End If


    End Sub

    Private Sub LLAufgabenplaner_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLAufgabenplaner.LinkClicked

        pnStartMenu.Visible = False

        'Wenn kein BTB ausgewählt
        If GroupBox1.Visible = True Or cbMainAnlage.Text = "" Then
        Else

            AlleFrmBeenden()

            frmModule.MdiParent = Me
            frmModule.FormBorderStyle = FormBorderStyle.None
            frmModule.Anchor = AnchorStyles.Left
            frmModule.Anchor = AnchorStyles.Top
            frmModule.Show()
            frmModule.Dock = DockStyle.Fill
            frmModule.BringToFront()

            ' Same sequence as the log-book link; only the start string differs.
            frmModuleStartModul = "StartePlaner"

        End If


    End Sub

    Private Sub LLWaka_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLWaka.LinkClicked

        pnStartMenu.Visible = False

        'Wenn kein BTB ausgewählt
        If GroupBox1.Visible = True Or cbMainAnlage.Text = "" Then
        Else

            AlleFrmBeenden()

            frmModule.MdiParent = Me
            frmModule.FormBorderStyle = FormBorderStyle.None
            frmModule.Anchor = AnchorStyles.Left
            frmModule.Anchor = AnchorStyles.Top
            frmModule.Show()
            frmModule.Dock = DockStyle.Fill
            frmModule.BringToFront()

            frmModuleStartModul = "StarteWaka"

        End If

    End Sub

    Private Sub LLSB_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLSB.LinkClicked

        pnStartMenu.Visible = False

        'Wenn kein BTB ausgewählt
        If GroupBox1.Visible = True Or cbMainAnlage.Text = "" Then
        Else

            AlleFrmBeenden()

            frmModule.MdiParent = Me
            frmModule.FormBorderStyle = FormBorderStyle.None
            frmModule.Anchor = AnchorStyles.Left
            frmModule.Anchor = AnchorStyles.Top
            frmModule.Show()
            frmModule.Dock = DockStyle.Fill
            frmModule.BringToFront()

            frmModuleStartModul = "StarteSB"

        End If


    End Sub

    ''' <summary>
    ''' Copying the side-menu choice into cbMainAnlage makes it the selection that every guard in
    ''' this file tests.
    ''' </summary>
    Private Sub cbMenuSeite_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbMenuSeite.SelectedIndexChanged
        cbMainAnlage.Text = cbMenuSeite.Text
    End Sub

    ''' <summary>
    ''' This fires on every edit, including when btDALTETECService writes the text.
    ''' </summary>
    Private Sub txBetriebstagebuchTyp_TextChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txBetriebstagebuchTyp.TextChanged

        DALTETECRettungsring()

    End Sub


    ''' <summary>
    ''' First stage of the slide-in: the width is reset to 0 before the panel is shown, the widening
    ''' timer starts, and this timer stops itself, so it fires once per hover.
    ''' </summary>
    Private Sub TimerSeitenMenüStartverz_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerSeitenMenüStartverz.Tick

        pnStartMenu.Width = 0
        pnStartMenu.Visible = True
        pnStartMenu.BringToFront()
        TimerSeitenMenüEinblenden.Start()
        TimerSeitenMenüStartverz.Stop()


    End Sub

    Private Sub pnStart_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pnStart.MouseEnter

        ' Entering pnStart stops TimerHauptMenu and arms the delay; leaving before the tick
        ' cancels it, so a brief pass of the mouse does not open the menu.
        TimerHauptMenu.Stop()
        TimerSeitenMenüStartverz.Start()
        lbSeitenMenuInfo.Visible = False
    End Sub

    Private Sub pnStart_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pnStart.MouseLeave
        TimerSeitenMenüStartverz.Stop()


    End Sub

    ''' <summary>
    ''' wert is declared anew on every tick, so each tick adds exactly 40 pixels: from width 0 the
    ''' widths go 40, 80, …, 360 after nine ticks, where the test stops the timer and sets the final
    ''' 365.
    ''' </summary>
    Private Sub TimerSeitenMenüEinblenden_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerSeitenMenüEinblenden.Tick
        Dim wert As Integer = 0
        wert = wert + 40

        pnStartMenu.Width += wert
        If pnStartMenu.Width >= 360 Then
            TimerSeitenMenüEinblenden.Stop()
            pnStartMenu.Width = 365
        End If
    End Sub

    Private Sub LinkLabel2_LinkClicked_1(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        ' Process.Start with the URL stored in the settings hands it to the system's default
        ' handler.
        Process.Start(My.Settings.DownloadPageURL)
    End Sub

    Private Sub lbSeitenMenuInfo_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbSeitenMenuInfo.MouseLeave
        ' The info label hides when the pointer leaves it, and pnStart_MouseEnter hides it as
        ' well.
        lbSeitenMenuInfo.Visible = False
    End Sub


    ' The archive root used when none is stored: C:\Rentetix\Archiv\ on Windows, the same folders in
    ' the user's home on other systems.
    Public Shared ReadOnly StandardArchivPfad As String = If(IO.Path.DirectorySeparatorChar = "\"c, "C:", Environment.GetFolderPath(Environment.SpecialFolder.UserProfile)) & "\Rentetix\Archiv\"

    ' Opens a folder in the Explorer. The quotes hand the path over as one argument with its
    ' backslashes.
    Public Shared Sub OrdnerImExplorerOeffnen(ByVal Pfad As String)
        Process.Start("explorer.exe", """" & Pfad & """")
    End Sub

    Private Sub ToolStripButtonArchiv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonArchiv.Click

        ' Reads key "ArchivPfad" of section "My.Settings" from INIDatei, with "" as the default,
        ' into the shared buffer sb, then passes it through MyString into ArchivPfad.
        INI.iniR("My.Settings", "ArchivPfad", "", sb, sb.Capacity, INIDatei)
        MyString = sb.ToString

        ArchivPfad = MyString

        ' Outcomes: no stored value uses the default root and creates it if missing; a stored
        ' value whose folder exists is kept; a stored folder that is missing, or a default that
        ' still does not exist after creation, shows a message, clears ArchivPfad and aborts.
        If ArchivPfad = "" Then
            ArchivPfad = StandardArchivPfad
            If System.IO.Directory.Exists(ArchivPfad) = False Then
                System.IO.Directory.CreateDirectory(ArchivPfad)

                If System.IO.Directory.Exists(ArchivPfad) = False Then
                    Beep()
                    MsgBox("Archiv-Ordner konnte nicht erstellt werden." & vbNewLine & "Vorgang wird abgebrochen")
                    ArchivPfad = ""
                    Exit Sub
                Else
                    ' Writing the path back means the next click reads it from the INI file
                    ' instead of falling back to the default again.
                    INI.iniW("My.Settings", "ArchivPfad", ArchivPfad, INIDatei)
                End If
            Else
                INI.iniW("My.Settings", "ArchivPfad", ArchivPfad, INIDatei)
            End If

        Else
            If System.IO.Directory.Exists(ArchivPfad) = False Then
                Beep()
                MsgBox("Archiv-Ordner wurde nicht gefunden." & vbNewLine & "Vorgang wird abgebrochen")
                ArchivPfad = ""
                Exit Sub
            Else
                INI.iniW("My.Settings", "ArchivPfad", ArchivPfad, INIDatei)

            End If
        End If


        AnlagenName = ArchivAnlagenName

        ' "XXX" stands in for an empty plant name, so the plant folder below never collapses onto
        ' the archive root itself.
        If AnlagenName = "" Then AnlagenName = "XXX"

        INI.iniW("My.Settings", "ArchivPfad", ArchivPfad, INIDatei)

        If ArchivPfad <> "" And AnlagenName <> "" Then

            ' The two branches differ only in whether a backslash is inserted after the root.
            ' Because - binds tighter than &, the year is computed first: for a current year Y the
            ' folders Y-3 through Y+1 are created, plus Dokumente. CreateDirectory does nothing
            ' for folders that already exist, so repeated clicks leave existing content untouched.
            If ArchivPfad.EndsWith("\") Then
                System.IO.Directory.CreateDirectory(ArchivPfad & AnlagenName & "\" & Now.Year - 3)
                System.IO.Directory.CreateDirectory(ArchivPfad & AnlagenName & "\" & Now.Year - 2)
                System.IO.Directory.CreateDirectory(ArchivPfad & AnlagenName & "\" & Now.Year - 1)
                System.IO.Directory.CreateDirectory(ArchivPfad & AnlagenName & "\" & Now.Year)
                System.IO.Directory.CreateDirectory(ArchivPfad & AnlagenName & "\" & Now.Year + 1)

                System.IO.Directory.CreateDirectory(ArchivPfad & AnlagenName & "\Dokumente")
            Else

                System.IO.Directory.CreateDirectory(ArchivPfad & "\" & AnlagenName & "\" & Now.Year - 3)
                System.IO.Directory.CreateDirectory(ArchivPfad & "\" & AnlagenName & "\" & Now.Year - 2)
                System.IO.Directory.CreateDirectory(ArchivPfad & "\" & AnlagenName & "\" & Now.Year - 1)
                System.IO.Directory.CreateDirectory(ArchivPfad & "\" & AnlagenName & "\" & Now.Year)
                System.IO.Directory.CreateDirectory(ArchivPfad & "\" & AnlagenName & "\" & Now.Year + 1)

                System.IO.Directory.CreateDirectory(ArchivPfad & "\" & AnlagenName & "\Dokumente")
            End If
        End If


        If ArchivPfad.EndsWith("\") Then
            ' ArchivPfadJahr points at the current year's folder and uses the same separator rule
            ' as the folder creation above.
            ArchivPfadJahr = ArchivPfad & AnlagenName & "\" & Now.Year
        Else
            ArchivPfadJahr = ArchivPfad & "\" & AnlagenName & "\" & Now.Year
        End If


        ' The Try covers only the opening and shortcut steps; any exception there is dropped, so
        ' the folders created above remain even if Explorer or the shortcut fails.
        Try 'Archivverzeichnis im Explorer aufrufen

            Dim Path As String = ""

            If ArchivPfad <> "" And AnlagenName <> "" Then

                If ArchivPfad.EndsWith("\") Then
                    Path = ArchivPfad & AnlagenName
                Else
                    Path = ArchivPfad & "\" & AnlagenName
                End If

                ' ArchivPfadZuDatenbank keeps the plant folder (root plus plant name) for use
                ' outside this handler.
                ArchivPfadZuDatenbank = Path
                OrdnerImExplorerOeffnen(Path)

                ' Get the path to the user's desktop.
                Dim DesktopPath As String = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)

                ' With more than one entry in cbMainAnlage, MakeShortcut is given the archive
                ' root, which holds every plant folder; with one entry or none, it is given only
                ' this plant's folder.
                If cbMainAnlage.Items.Count > 1 Then

                    MakeShortcut(ArchivPfad, DesktopPath, "Archiv Rentetix DALTETEC Betriebstagebuch", ArchivPfad)
                Else
                    MakeShortcut(ArchivPfadZuDatenbank, DesktopPath, "Archiv Rentetix DALTETEC Betriebstagebuch", ArchivPfadZuDatenbank)
                End If


            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub btMenu_Archiv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btMenu_Archiv.Click

        ' The archive handler reads neither sender nor e, so passing Nothing for both runs the
        ' same archive steps as the toolbar button.
        ToolStripButtonArchiv_Click(Nothing, Nothing)
    End Sub


End Class
