' Handlers for the main MDI window's toolbar and for the cbMainAnlage selector. Toolbar buttons
' first close any open child forms through AlleFrmBeenden, then show one child form borderless and
' docked to fill the window, but only when cbMainAnlage has text and GroupBox1 is hidden. Changing
' the selection stores it in the registry and reloads data, licence and password access. It also
' resets the one-time info flags in the INI file and in memory, and may start a background update
' check. A logger warning appears when the selected entry's runtime check is enabled but its
' logger flag is off.
Imports System.Text
Imports Microsoft.Win32
Imports System.Data.OleDb
Imports System.Threading
Imports ADODB
Imports System.Collections.Generic


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' With no selection and intKeinBTBgewähltAnzahl at zero, the prompt appears in English when
    ''' Sprache is "e" and in German otherwise; the empty selection then also ends the handler at
    ''' the next check.
    ''' </summary>
    Public Sub ToolStripButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        If cbMainAnlage.Text = "" Then
            If intKeinBTBgewähltAnzahl = 0 Then
                If Sprache = "e" Then MsgBox("Please first select an operating log from the list", MsgBoxStyle.OkOnly, Nothing) Else MsgBox("Bitte wählen Sie zuerst ein Betriebstagebuch aus der Liste.", MsgBoxStyle.OkOnly, Nothing)
            End If
        End If
        ' VB's Or evaluates both sides; either a visible GroupBox1 or an empty selection stops the
        ' form from opening.
        If GroupBox1.Visible = True Or cbMainAnlage.Text = "" Then
            Exit Sub
        Else
            'Weitere mögliche offene Fenster Schließen
            AlleFrmBeenden()
            ' MdiParent is set before Show so the form opens inside this window; Dock is applied
            ' after Show so it fills the client area.
            frmErstellen.MdiParent = Me
            frmErstellen.FormBorderStyle = FormBorderStyle.None
            frmErstellen.Anchor = System.Windows.Forms.AnchorStyles.Left
            frmErstellen.Anchor = System.Windows.Forms.AnchorStyles.Top
            frmErstellen.Show()
            frmErstellen.Dock = DockStyle.Fill
        End If
    End Sub

    ''' <summary>
    ''' The toolbar text is set in the current language each time the tooltip pops up.
    ''' </summary>
    Private Sub ToolTip1_Popup(ByVal sender As Object, ByVal e As System.Windows.Forms.PopupEventArgs) Handles ToolTip1.Popup
        If Sprache = "e" Then
            ToolStrip1.Text = "Operating logs"
        Else
            ToolStrip1.Text = "Betriebstagebücher"
        End If
    End Sub

    ''' <summary>
    ''' Child forms are closed before the main form so none is left open when it closes.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        AlleFrmBeenden()
        Me.Close()
    End Sub
    ''' <summary>
    ''' Each named child form is closed only if FormIsLoaded reports it loaded. An exception from
    ''' any check or Close is swallowed and skips the forms after it.
    ''' </summary>
    Sub AlleFrmBeenden()


        Dim i As Integer = 0
        Try
            If FormIsLoaded("frmAuswertung") = True Then
                frmAuswertung.Close()
            Else
                i = i + 1
            End If
            If FormIsLoaded("frmBericht") = True Then
                frmBericht.Close()
            Else
                i = i + 1
            End If
            If FormIsLoaded("frmBerichtW") = True Then
                frmBerichtW.Close()
            Else
                i = i + 1
            End If
            If FormIsLoaded("frmDaBay") = True Then
                frmDaBay.Close()
            Else
                i = i + 1
            End If
            If FormIsLoaded("frmErstellen") = True Then
                frmErstellen.Close()
            Else
                i = i + 1
            End If
            If FormIsLoaded("frmModule") = True Then
                frmModule.Close()
            Else
                i = i + 1
            End If
            If FormIsLoaded("frmPE") = True Then
                frmPE.Close()
            Else
                i = i + 1
            End If
            If FormIsLoaded("frmHilfe") = True Then
                frmHilfe.Close()
            Else
                i = i + 1
            End If

            If FormIsLoaded("frmAuswertung") = True Then
                frmAuswertung.Close()
            Else
                i = i + 1
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same guard and layout as ToolStripButton1 but for frmBericht, with no prompt on an empty
    ''' selection; BringToFront raises it above other MDI children.
    ''' </summary>
    Sub ToolStripButton4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        If GroupBox1.Visible = True Or cbMainAnlage.Text = "" Then
            Exit Sub
        Else
            'Weitere mögliche offene Fenster Schließen
            AlleFrmBeenden()
            frmBericht.MdiParent = Me
            frmBericht.FormBorderStyle = FormBorderStyle.None
            frmBericht.Anchor = System.Windows.Forms.AnchorStyles.Left
            frmBericht.Anchor = System.Windows.Forms.AnchorStyles.Top
            frmBericht.Show()
            frmBericht.Dock = DockStyle.Fill
            frmBericht.BringToFront()
        End If
    End Sub

    Private Sub cbMainAnlage_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbMainAnlage.MouseUp

    End Sub

    Private Sub cbMainAnlage_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbMainAnlage.SelectedIndexChanged

        cbMenuSeite.Text = cbMainAnlage.Text
        AlleFrmBeenden()
        Dim selBTB As String = cbMainAnlage.Text
        ' The selected entry and VersionsNr are stored under the "frmMain" section.
        SaveSetting("DALTETECBtNet", "frmMain", "AktuBTB", selBTB)
        SaveSetting("DALTETECBtNet", "frmMain", "AktuBTBVersion", VersionsNr)
        ' An exception in any reload step is swallowed and the remaining steps of this block are
        ' skipped; the handler continues afterwards.
        Try
            Call BTBEinlesen()
            Call LizenzAbfrage()
            Me.Refresh()
            ' Reapplies the text captured before the reload calls so the selector shows the chosen
            ' entry afterwards.
            cbMainAnlage.Text = selBTB
            ' Access is reset to admin with no person before PWZugangFreigabeSperre and PWZugang
            ' recompute it.
            ZugangAdmin = True
            ZugangPerson = ""
            Call PWZugangFreigabeSperre()
            Call PWZugang()
        Catch ex As Exception

        End Try

        Me.Refresh()
        ToolStripButton7.Image = PBinfoLeer.Image
        btMenu_Hilfe.Image = PBinfoLeer.Image
        AufUpdatePruefenFertig = False
        '
        'hier die .ini löschen damit die Messages nur einmal angezeigt werden
        Call INI.iniW("My.Settings", "BoolWakaInfo", CStr(False), INIDatei)
        Call INI.iniW("My.Settings", "BoolPlanerInfo", CStr(False), INIDatei)
        Call INI.iniW("My.Settings", "BoolupdateInfo", CStr(False), INIDatei)

        ' The in-memory flags mirror the INI reset above.
        WakaInfo = False
        PlanerInfo = False
        UpdateInfo = False

        ' Reads ckUpdateInfo into sb with "True" as the default; CBool then parses the text.
        Call INI.iniR("My.Settings", "ckUpdateInfo", CStr(True), sb, sb.Capacity, INIDatei)
        MyBool = CBool(sb.ToString)

        If MyBool = True Then
            ' The update check runs on a background thread so the UI stays responsive, and
            ' IsBackground keeps it from holding the process open at exit.
            trd = New Thread(AddressOf InfoUpdateCheck)
            trd.IsBackground = True
            trd.Start()
        End If
        TimerInfo.Enabled = True

        AufUpdatePruefenFertig = False


        'Laufzeitprüfung: Beim Öffnen der BTB muss auch der Logger in Betrieb sein

        Try
            selBTB = cbMainAnlage.Text
            ' Runtime-check settings are stored per selected entry, using its text as the section
            ' name; both values default to "False".
            Dim LaufzPrfg As String = GetSetting("DALTETECBtNet", selBTB, "DL_LaufzeitPrufung", CStr(False))
            If CBool(LaufzPrfg) = True Then
                'Prüfen ob Logger-läuft schon beim Gerätestart - 
                Dim _LoggerIstAktiv As String = GetSetting("DALTETECBtNet", selBTB, "_LoggerIstAktiv", CStr(False))
                If CBool(_LoggerIstAktiv) = False Then
                    MsgBox("Hinweis" & vbCrLf & "Der Datenlogger ist ausgeschaltet!", MsgBoxStyle.Information, Nothing)

                End If
            End If
        Catch ex As Exception

        End Try
        ' lbSeitenMenuInfo is shown exactly when pnStart is visible.
        If pnStart.Visible = True Then lbSeitenMenuInfo.Visible = True Else lbSeitenMenuInfo.Visible = False

        ArchivPfadErmitteln()
    End Sub

End Class
