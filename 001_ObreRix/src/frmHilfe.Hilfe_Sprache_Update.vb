Partial Public Class frmHilfe
    Inherits Form
    'Globale Variablen-------------------------------------------------------------------------------------
    Public INIDatei As String = Application.StartupPath & "\BTBConfig.ini"
    ''' <summary>
    ''' The client lives as long as the form and is reused by runUpdateNG to fetch the published
    ''' version string.
    ''' </summary>
    Dim Web As New System.Net.WebClient
    ''' <summary>
    ''' Copied from frmMain in Load, so Res and Button1_Click see the right language only after Load
    ''' has run. Only "e" selects English texts and files; every other value keeps the German ones.
    ''' </summary>
    Dim Sprache As String     'Sprache
    Dim Land As String        'Gewähltes Land
    '------------------------------------------------------------------------------
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents LLAufgabenplaner As System.Windows.Forms.LinkLabel
    Friend WithEvents LLWaka As System.Windows.Forms.LinkLabel
    Friend WithEvents LLUpdate As System.Windows.Forms.LinkLabel
#Region "Hilfe"
    ''' <summary>
    ''' Each video handler passes its path or address to Process.Start, which opens it with whatever
    ''' program the system associates with it. Any failure, such as a missing file or no handler,
    ''' lands in the bare Catch and shows the same German message.
    ''' </summary>
    Private Sub PictureBox16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Process.Start(My.Application.Info.DirectoryPath & "\Hilfe\opc.swf.html")
        Catch
            MsgBox("Lernvideo konnte nicht geladen werden.")
        End Try
    End Sub
    ''' <summary>
    ''' Opens the same video as the HTML page above, but as the .swf file itself, from the Hilfe
    ''' folder under the application directory.
    ''' </summary>
    Private Sub PictureBox15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Process.Start(My.Application.Info.DirectoryPath & "\Hilfe\opc.swf")
        Catch
            MsgBox("Lernvideo konnte nicht geladen werden.")
        End Try
    End Sub


    ''' <summary>
    ''' The help file is chosen by Sprache: English uses the file in the Help folder, any other
    ''' value the file in the Hilfe folder. The error text follows the same choice.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Sprache = "e" Then 'englisch
            Try
                Process.Start(My.Application.Info.DirectoryPath & "\Help\OLNG_Help.chm")
            Catch
                MsgBox("Help could not be loaded.")
            End Try
        Else
            Try
                Process.Start(My.Application.Info.DirectoryPath & "\Hilfe\BTNG_Hilfe.chm")
            Catch
                MsgBox("Hilfe konnte nicht geladen werden.")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' From here on the videos are opened by web address instead of local path, so they need a
    ''' browser that can reach the server; the pattern is otherwise unchanged.
    ''' </summary>
    Private Sub PictureBox27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Process.Start("http://www.hersteller.example/downloadNG/Programmueberblick.swf")
        Catch
            MsgBox("Lernvideo konnte nicht geladen werden.")
        End Try
    End Sub

    Private Sub PictureBox19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Process.Start("http://www.hersteller.example/downloadNG/Lizenzierung.swf")
        Catch
            MsgBox("Lernvideo konnte nicht geladen werden.")
        End Try
    End Sub

    Private Sub PictureBox20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Process.Start("http://www.hersteller.example/downloadNG/MBErstellen.swf")
        Catch
            MsgBox("Lernvideo konnte nicht geladen werden.")
        End Try
    End Sub

    Private Sub PictureBox21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Process.Start("http://www.hersteller.example/downloadNG/Arbeiten mit dem Monatsbericht.swf")
        Catch
            MsgBox("Lernvideo konnte nicht geladen werden.")
        End Try
    End Sub

    Private Sub PictureBox23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Process.Start("http://www.hersteller.example/downloadNG/Kategorie oder Parameter anlegen.swf")
        Catch
            MsgBox("Lernvideo konnte nicht geladen werden.")
        End Try
    End Sub

    Private Sub PictureBox22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Process.Start("http://www.hersteller.example/downloadNG/Parameter einstellen.swf")
        Catch
            MsgBox("Lernvideo konnte nicht geladen werden.")
        End Try
    End Sub
    Private Sub PictureBox24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Process.Start("http://www.hersteller.example/downloadNG/Wartungskartei.swf")
        Catch
            MsgBox("Lernvideo konnte nicht geladen werden.")
        End Try
    End Sub

    Private Sub PictureBox25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Process.Start("http://www.hersteller.example/downloadNG/csv.swf")
        Catch
            MsgBox("Lernvideo konnte nicht geladen werden.")
        End Try
    End Sub

    Private Sub PictureBox26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Process.Start("http://www.hersteller.example/downloadNG/opc.swf")
        Catch
            MsgBox("Lernvideo konnte nicht geladen werden.")
        End Try
    End Sub

#End Region
    '-----------------------------------------------------------------------------------------------------------
#Region "SPRACHE"
    ''' <summary>
    ''' Changes texts only for English; for any other Sprache nothing is touched, so the controls
    ''' keep the texts they already have.
    ''' </summary>
    Sub Res()
        If Sprache = "e" Then 'englisch
            '-------------------------------------------------------------------------------------
            GroupBox1.Visible = False
            Button1.Text = "Help" & vbCrLf & "for the operating log"
            GroupBox2.Text = "Contact Information"
            Label20.Text = "Hotline and Service"
            Label19.Text = "Questions about the program? Please contact us."
            Label9.Text = "Service phone: +49 (0)1234 567 890    Fax: +49 (0)1234-5678900    email: kontakt@hersteller.example"
            Label21.Text = "Licensing, purchase orders, sales"
            Label3.Text = "Phone: +49 (0)1234 567 891    Fax +49 (0)1234 567 892    email: info@vertrieb.example."
        End If
        '-------------------------------------------------------------------------------------
    End Sub
#End Region

    Private Sub frmHilfe_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Sprache = frmMain.Sprache     'Sprache
        Land = frmMain.Land        'Gewähltes Land
        ' Res must run after Sprache is read from frmMain, since it branches on that field.
        Res() 'Sprache holen
        Try
            Dim div As Integer, x As Integer
            div = 0
            ' With "/", VB divides as Double, so 1 / 0 yields infinity, and storing it in an
            ' Integer raises an OverflowException. The empty Catch swallows it, so Load always
            ' finishes normally.
            x = 1 / div ' création exception
        Catch ex As Exception
        End Try
    End Sub

#Region "Update"
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Try
            ' Choosing No leaves without opening anything; Yes opens the update address from
            ' My.Settings with the system's default handler.
            If MsgBoxResult.No = MsgBox("Update für das Betriebstagebuch herunterladen?" & vbCrLf & "Downloaddatei:   'BtNG2_Update.exe' ", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Beispiel Software") Then
                Exit Sub
            End If
            Process.Start(My.Settings.UpdateDownloadURL)
        Catch
            MsgBox("Update konnte nicht geladen werden.", MsgBoxStyle.OkOnly, "Fehler")
        End Try
    End Sub
    ''' <summary>
    ''' The result of TestinternetConnection decides whether the version check runs at all; without
    ''' a connection only a message is shown.
    ''' </summary>
    Private Sub AufInternetverbindungPrüfen()
        Dim ok As Boolean = False
        ok = TestinternetConnection()
        If ok = True Then
            runUpdateNG()
        Else
            MsgBox("Keine Internetverbindung verfügbar", MsgBoxStyle.OkOnly, "")
        End If
        ' The cursor was set to wait in LLUpdate_LinkClicked, and runUpdateNG can leave early at
        ' its first question without resetting it, so this reset covers every path back from the
        ' check.
        Me.Cursor = Cursors.Default
    End Sub

    Public Sub runUpdateNG()
        Dim currentVersion As String
        Dim neueVersion As String
        Dim NV As Array
        Dim CV As Array
        Dim CurrentVer As String
        Dim nameOfFileAndPath As String = ""
        Try
            ' The downloaded text and frmMain.VersionsNr are both split at dots; only the first
            ' two parts are used. A version without a dot makes index 1 fail, which the outer
            ' Catch reports.
            currentVersion = Web.DownloadString(My.Settings.HilfeVersionURL)
            NV = Split(frmMain.VersionsNr, ".")                                'Versionsnr
            CV = Split(currentVersion, ".")                                    'aktuelle Versionsnr
            CurrentVer = NV(1)                                                  'version 
            ' The minor part is padded to two digits so both versions compare as decimals.
            ' Example: local "2.5" becomes "2,05" and published "2.12" becomes "2,12", so 2.12 >
            ' 2.05 and the update is offered.
            If CurrentVer.Length = 1 Then                                       '0 einsetzen
                CurrentVer = "0" & CurrentVer
            End If
            CurrentVer = NV(0) & "," & CurrentVer                              'Komma einsetzen
            neueVersion = CV(1)                                                'aktuelle Version 
            If neueVersion.Length = 1 Then                                     '0 einsetzen
                neueVersion = "0" & neueVersion
            End If
            neueVersion = CV(0) & "," & neueVersion                            'Komma einsetzen

            ' The comma form is read as a decimal only under a culture that uses a comma as its
            ' decimal separator, such as German; IsNumeric and CDbl both follow the current
            ' culture.
            If IsNumeric(neueVersion) Then
                Try
                    If CDbl(neueVersion) > CDbl(CurrentVer) Then
                        ' The comma goes back to a dot only for display in the messages; the
                        ' comparison is already done.
                        neueVersion = Replace(neueVersion, ",", ".")
                        If MsgBoxResult.No = MsgBox("Eine neue Version  V" & neueVersion & "  ist verfügbar!" & vbCrLf & "Version herunterladen?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Betriebstagebuch") Then
                            Exit Sub
                        End If
                        Me.Cursor = Cursors.WaitCursor
                        Dim address As String
                        address = My.Settings.UpdateDownloadURL
                        nameOfFileAndPath = Application.StartupPath & "\Downloads\BtNG2_Update.exe"
                        Dim info As IO.FileInfo = New IO.FileInfo(nameOfFileAndPath)
                        ' DownloadFile with two arguments does not overwrite and throws if the
                        ' file exists, so an older download is deleted first.
                        If info.Exists Then
                            Dim File As New IO.FileInfo(nameOfFileAndPath)
                            File.Delete()
                        End If
                        IO.Directory.CreateDirectory(Application.StartupPath & "\Downloads") ' .NET's DownloadFile makes the folder, Mono's does not
                        My.Computer.Network.DownloadFile(address, nameOfFileAndPath)                     'Datei im Verzeichnis Downloads  (läuft schon)
                        Dim info1 As IO.FileInfo = New IO.FileInfo(nameOfFileAndPath)
                        ' The installer is offered only if the file really exists after the
                        ' download.
                        If info1.Exists Then
                            If MsgBoxResult.No = MsgBox("Update-Datei wurde heruntergeladen." & vbCrLf & vbCrLf & "Neue Version V" & neueVersion & " installieren?" & vbCrLf & vbCrLf & "Beenden Sie bitte nach dem Klick auf  < Ja >  das Betriebstagebuch und alle laufenden Datenlogger.", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Betriebstagebuch") Then
                                Me.Cursor = Cursors.Default : Exit Sub               'vom Kunden ausgeschlossen
                            End If
                            ' The installer is started as a separate process and this program
                            ' keeps running, which is why the message asks the user to close it.
                            Process.Start(nameOfFileAndPath)
                        End If
                    Else
                        ' Equal or older published versions land here, so nothing is downloaded.
                        MsgBox("Keine neue Version verfügbar." & vbCrLf & "Ihr Betriebstagebuch ist aktuell! ", MsgBoxStyle.Information, "Betriebstagebuch Update")
                        Me.Cursor = Cursors.Default
                    End If
                Catch ex As Exception
                    Me.Cursor = Cursors.Default
                    ' Errors in comparing, downloading or starting the installer show the full
                    ' exception text, including the call stack.
                    MsgBox(ex.ToString)
                End Try
            End If
        Catch ex As Exception
            ' Covers failures before the comparison, such as the version download or a missing
            ' version part.
            Me.Cursor = Cursors.Default
            MsgBox("Update-Prüfung fehlgeschlagen." & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "Fehler")
        End Try
        Me.Cursor = Cursors.Default
    End Sub

#End Region
    Private Sub LLWaka_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLWaka.LinkClicked
        Dim ok As Boolean = False
        ' The same two values go to My.Settings and to the INI file, so both places hold the same
        ' autostart setting. This handler and the planner handler differ only in the module value
        ' written.
        frmMain.ToolStripButton8_Click(Nothing, Nothing)
        My.Settings.frmModuleAutostart = "20"
        My.Settings.ckAutostart = True
        'schreiben in INI
        Call INI.iniW("My.Settings", "frmModuleAutostart", "20", INIDatei)
        ' The Boolean is passed to iniW as it is; its text form in the file depends on iniW's
        ' conversion.
        Call INI.iniW("My.Settings", "ckAutostart", True, INIDatei)
    End Sub

    Private Sub LLAufgabenplaner_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLAufgabenplaner.LinkClicked
        Dim ok As Boolean = False
        frmMain.ToolStripButton8_Click(Nothing, Nothing)
        My.Settings.frmModuleAutostart = "40"
        My.Settings.ckAutostart = True
        'schreiben in INI
        Call INI.iniW("My.Settings", "frmModuleAutostart", "40", INIDatei)
        Call INI.iniW("My.Settings", "ckAutostart", True, INIDatei)
    End Sub

    Private Sub LLUpdate_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLUpdate.LinkClicked
        ' The wait cursor stays on for the whole connection and version check and is reset in
        ' AufInternetverbindungPrüfen.
        Me.Cursor = Cursors.WaitCursor
        AufInternetverbindungPrüfen()
    End Sub

    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Process.Start("https://www.hersteller.example")
    End Sub

    Private Sub LinkLabel1_LinkClicked_1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Try
            ' Same confirmation as LinkLabel1_LinkClicked, bound to LinkLabel1 through Handles.
            If MsgBoxResult.No = MsgBox("Update für das Betriebstagebuch herunterladen?" & vbCrLf & "Downloaddatei:   'BtNG2_Update.exe' ", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Beispiel Software") Then
                Exit Sub
            End If
            Process.Start(My.Settings.UpdateDownloadURL)
        Catch
            MsgBox("Update konnte nicht geladen werden.", MsgBoxStyle.OkOnly, "Fehler")
        End Try
    End Sub

    Private Sub ckWakaInfoEinAus_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ckWakaInfoEinAus.MouseUp
        ' Checked already holds the new state when MouseUp fires, since the click toggles it
        ' first. The value goes to My.Settings and the INI file together.
        If ckWakaInfoEinAus.Checked = True Then
            My.Settings.ckWakaInfo = True
            Call INI.iniW("My.Settings", "ckWakaInfo", True, INIDatei)
        Else
            My.Settings.ckWakaInfo = False
            Call INI.iniW("My.Settings", "ckWakaInfo", False, INIDatei)
            ' Turning the hint off also hides its link; turning it on again does not show the link
            ' here.
            LLWaka.Visible = False
        End If
        ' Save writes My.Settings at once, after the INI file was already written.
        My.Settings.Save()
    End Sub

    Private Sub ckPlanerInfoEinAus_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ckPlanerInfoEinAus.MouseUp
        If ckPlanerInfoEinAus.Checked = True Then
            My.Settings.ckPlanerInfo = True
            Call INI.iniW("My.Settings", "ckPlanerInfo", True, INIDatei)
        Else
            My.Settings.ckPlanerInfo = False
            Call INI.iniW("My.Settings", "ckPlanerInfo", False, INIDatei)
            LLAufgabenplaner.Visible = False
        End If
        My.Settings.Save()
    End Sub

    Private Sub ckUpdateInfoEinAus_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ckUpdateInfoEinAus.MouseUp
        If ckUpdateInfoEinAus.Checked = True Then
            My.Settings.ckUpdateInfo = True
            Call INI.iniW("My.Settings", "ckUpdateInfo", True, INIDatei)
        Else
            My.Settings.ckUpdateInfo = False
            Call INI.iniW("My.Settings", "ckUpdateInfo", False, INIDatei)
            LLUpdate.Visible = False
        End If
        My.Settings.Save()
    End Sub


    Private Sub btnPflegeInfo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPflegeInfo.MouseDown
        ' BringToFront keeps the info label above overlapping controls while it is shown.
        lbInfoPflege.BringToFront()
        lbInfoPflege.Visible = True
    End Sub

    Private Sub btnPflegeInfo_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPflegeInfo.MouseLeave
        ' The label stays visible after the mouse button is released and hides only when the
        ' pointer leaves the button.
        lbInfoPflege.Visible = False
    End Sub

    Private Sub btnPflegeInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPflegeInfo.Click

    End Sub
End Class
