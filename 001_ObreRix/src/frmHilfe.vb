' A help and information form that, when shown, loads display flags from the INI file into three
' checkboxes and three link labels. It then narrows those flags by the user's rights and by the
' type code held on frmMain, and shows the maintenance number with a current or expired status.
' While open it records its name in frmMain.xAktiveForm and clears it on close. The picture-box
' handlers start help video files from the Hilfe folder under the application directory, mostly in
' pairs of an .swf.html page and the bare .swf file, and the link labels open web pages.
Partial Public Class frmHilfe
    Inherits System.Windows.Forms.Form

    Friend WithEvents PictureBox32 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox34 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox33 As System.Windows.Forms.PictureBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents ckUpdateInfoEinAus As System.Windows.Forms.CheckBox
    Friend WithEvents ckPlanerInfoEinAus As System.Windows.Forms.CheckBox
    Friend WithEvents ckWakaInfoEinAus As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox35 As System.Windows.Forms.PictureBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents lbStatusAbgelaufen As System.Windows.Forms.Label
    Friend WithEvents lbStatusOK As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents lbPflegeStatus As System.Windows.Forms.Label
    Friend WithEvents lbPflegenummer As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents btnPflegeInfo As System.Windows.Forms.Button
    Friend WithEvents lbInfoPflege As System.Windows.Forms.Label

    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label


    ''' <summary>
    ''' Sends a single ping to a fixed host using Ping.Send's default timeout. Returns True only
    ''' when the reply status is Success; any exception, such as no network or an unresolvable name,
    ''' is caught and returns False instead of propagating.
    ''' </summary>
    Public Shared Function TestinternetConnection() As Boolean
        Try
            Dim ping As System.Net.NetworkInformation.Ping
            ping = New System.Net.NetworkInformation.Ping
            Return ping.Send("softwarehaus.example").Status = System.Net.NetworkInformation.IPStatus.Success
        Catch ex As Exception

            Return False
        End Try
    End Function

    ''' <summary>
    ''' Clears the active-form marker that frmMain_Shown set, so frmMain no longer sees this form as
    ''' open.
    ''' </summary>
    Private Sub frmHilfe_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        frmMain.xAktiveForm = ""
    End Sub

    Private Sub frmHilfe_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim xBool As String = ""
        Dim BoolVar As Boolean = False
        ' Holds the current year minus 2000 for the maintenance-status check below.
        Dim SN As Integer = 0
        ' Set first so the marker is in place even if reading the INI file fails.
        frmMain.xAktiveForm = "frmHilfe"
        Try
            '********************************************************************
            ' Ini-Datei Einstellungen lesen
            INI.iniR("My.Settings", "ckWakaInfo", True, sb, sb.Capacity, INIDatei)
            ' Assigning the string to a Boolean uses VB string conversion: "True" or "False" in
            ' any case, or numeric text, converts. Any other text throws, which jumps to the Catch
            ' and skips every later read, so those controls keep their designer state.
            BoolVar = sb.ToString
            ' Only mirrors BoolVar into Checked; the same pattern repeats for each key.
            Select Case BoolVar
                Case True
                    ckWakaInfoEinAus.Checked = True
                Case False
                    ckWakaInfoEinAus.Checked = False
            End Select

            '***********************************************************

            INI.iniR("My.Settings", "ckPlanerInfo", True, sb, sb.Capacity, INIDatei)
            BoolVar = sb.ToString
            Select Case BoolVar
                Case True
                    ckPlanerInfoEinAus.Checked = True
                Case False
                    ckPlanerInfoEinAus.Checked = False
            End Select
            '*************************************************************

            INI.iniR("My.Settings", "ckUpdateInfo", True, sb, sb.Capacity, INIDatei)
            BoolVar = sb.ToString
            Select Case BoolVar
                Case True
                    ckUpdateInfoEinAus.Checked = True
                Case False
                    ckUpdateInfoEinAus.Checked = False
            End Select

            'Infos
            INI.iniR("My.Settings", "BoolWakaInfo", True, sb, sb.Capacity, INIDatei)
            BoolVar = sb.ToString
            Select Case BoolVar
                Case True
                    LLWaka.Visible = True
                Case False
                    LLWaka.Visible = False
            End Select

            INI.iniR("My.Settings", "BoolPlanerInfo", True, sb, sb.Capacity, INIDatei)
            BoolVar = sb.ToString
            Select Case BoolVar
                Case True
                    LLAufgabenplaner.Visible = True
                Case False
                    LLAufgabenplaner.Visible = False
            End Select

            INI.iniR("My.Settings", "BoolupdateInfo", True, sb, sb.Capacity, INIDatei)
            BoolVar = sb.ToString
            Select Case BoolVar
                Case True
                    LLUpdate.Visible = True
                Case False
                    LLUpdate.Visible = False
            End Select

        Catch ex As Exception

        End Try

        'Infoeinstellungen nur für Admin Sichtbar 16.12.2015
        Select Case frmMain.ZugangAdmin = True And frmMain.ZugangNurLesen = False
            ' GroupBox4 stays enabled only for an admin who is not read-only. Every other
            ' combination disables it.
            Case True
            Case Else
                GroupBox4.Enabled = False
        End Select

        ' Runs after the Try, so it overrides the INI values even when reading stopped early. A
        ' first character of "5" keeps the checkbox enabled whatever follows. Otherwise a second
        ' character of "1" unchecks it, disables it and hides LLWaka. For example, "51" stays
        ' enabled, "21" is forced off and "23" stays enabled.
        Select Case Strings.Left(frmMain.BTBtyp, 1)
            Case "5"
                ckWakaInfoEinAus.Enabled = True
            Case Else
                Select Case Mid(frmMain.BTBtyp, 2, 1)
                    Case "1"
                        ' Only the control changes here; this method writes nothing back to the
                        ' INI file.
                        ckWakaInfoEinAus.Checked = False
                        ckWakaInfoEinAus.Enabled = False
                        LLWaka.Visible = False
                    Case Else
                        ckWakaInfoEinAus.Enabled = True
                End Select
        End Select

        'Abfragen ob Programm gepflegtist , wenn nicht dann rot ausgeben ! 15.07.2018
        Select Case frmMain.PflegeNummer = "" Or frmMain.PflegeNummerKurz = ""
            ' If either number is empty, a dash is shown and neither status label is touched, so
            ' both keep their designer visibility.
            Case True
                lbPflegenummer.Text = "Ihre Programm Pflegenummer: " & " -"
            Case Else
                lbPflegenummer.Text = "Ihre Programm Pflegenummer: " & frmMain.PflegeNummer
                ' For example, in 2024 SN is 24.
                SN = (Now.Year) - 2000

                ' PflegeNummerKurz must be numeric text for CInt, and this part lies outside the
                ' Try. It is compared as a two-digit year: with "25", the years 2024 and 2025 show
                ' Aktuell and 2026 shows Abgelaufen, so the matching year still counts as current.
                Select Case SN <= CInt(frmMain.PflegeNummerKurz)
                    Case True
                        lbStatusOK.Text = "Aktuell"
                        lbStatusOK.Visible = True
                        ' Exactly one of the two status labels ends up visible in this branch.
                        lbStatusAbgelaufen.Visible = False
                    Case Else
                        lbStatusAbgelaufen.Text = "Abgelaufen"

                        lbStatusAbgelaufen.Visible = True
                        lbStatusOK.Visible = False
                End Select


        End Select

    End Sub

    ''' <summary>
    ''' Process.Start hands the path to the shell's default handler. A missing file or an
    ''' unregistered file type throws, and the bare Catch turns that into a message box.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            System.Diagnostics.Process.Start(My.Application.Info.DirectoryPath & "\Hilfe\Programmueberblick.swf.html")
        Catch
            MsgBox("Lernvideo konnte nicht geladen werden.")
        End Try
    End Sub

    ''' <summary>
    ''' Same video as PictureBox1, but it launches the .swf file directly instead of its HTML
    ''' wrapper page.
    ''' </summary>
    Private Sub PictureBox12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            System.Diagnostics.Process.Start(My.Application.Info.DirectoryPath & "\Hilfe\Programmueberblick.swf")
        Catch
            MsgBox("Lernvideo konnte nicht geladen werden.")
        End Try
    End Sub


    ''' <summary>
    ''' Same pattern as above: the HTML page, paired with PictureBox2, which opens the bare .swf.
    ''' </summary>
    Private Sub PictureBox3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            System.Diagnostics.Process.Start(My.Application.Info.DirectoryPath & "\Hilfe\Lizenzierung.swf.html")
        Catch
            MsgBox("Lernvideo konnte nicht geladen werden.")
        End Try
    End Sub

    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            System.Diagnostics.Process.Start(My.Application.Info.DirectoryPath & "\Hilfe\Lizenzierung.swf")
        Catch
            MsgBox("Lernvideo konnte nicht geladen werden.")
        End Try
    End Sub

    ''' <summary>
    ''' HTML page for the video that PictureBox4 opens as a bare .swf.
    ''' </summary>
    Private Sub PictureBox5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            System.Diagnostics.Process.Start(My.Application.Info.DirectoryPath & "\Hilfe\MBErstellen.swf.html")
        Catch
            MsgBox("Lernvideo konnte nicht geladen werden.")
        End Try
    End Sub

    Private Sub PictureBox4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            System.Diagnostics.Process.Start(My.Application.Info.DirectoryPath & "\Hilfe\MBErstellen.swf")
        Catch
            MsgBox("Lernvideo konnte nicht geladen werden.")
        End Try
    End Sub


    ''' <summary>
    ''' The file name contains spaces, but Process.Start receives it as a single path, so no quoting
    ''' is needed.
    ''' </summary>
    Private Sub PictureBox11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            System.Diagnostics.Process.Start(My.Application.Info.DirectoryPath & "\Hilfe\Arbeiten mit dem Monatsbericht.swf.html")
        Catch
            MsgBox("Lernvideo konnte nicht geladen werden.")
        End Try

    End Sub

    Private Sub PictureBox10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            System.Diagnostics.Process.Start(My.Application.Info.DirectoryPath & "\Hilfe\Arbeiten mit dem Monatsbericht.swf")
        Catch
            MsgBox("Lernvideo konnte nicht geladen werden.")
        End Try


    End Sub

    ''' <summary>
    ''' HTML page paired with PictureBox8, which opens the same video as a bare .swf.
    ''' </summary>
    Private Sub PictureBox7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            System.Diagnostics.Process.Start(My.Application.Info.DirectoryPath & "\Hilfe\Parameter einstellen.swf.html")
        Catch
            MsgBox("Lernvideo konnte nicht geladen werden.")
        End Try

    End Sub

    Private Sub PictureBox8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try
            System.Diagnostics.Process.Start(My.Application.Info.DirectoryPath & "\Hilfe\Parameter einstellen.swf")
        Catch
            MsgBox("Lernvideo konnte nicht geladen werden.")
        End Try

    End Sub

    ''' <summary>
    ''' HTML page paired with PictureBox6, which opens the same video as a bare .swf.
    ''' </summary>
    Private Sub PictureBox9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            System.Diagnostics.Process.Start(My.Application.Info.DirectoryPath & "\Hilfe\Kategorie oder Parameter anlegen.swf.html")
        Catch
            MsgBox("Lernvideo konnte nicht geladen werden.")
        End Try

    End Sub

    Private Sub PictureBox6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            System.Diagnostics.Process.Start(My.Application.Info.DirectoryPath & "\Hilfe\Kategorie oder Parameter anlegen.swf")
        Catch
            MsgBox("Lernvideo konnte nicht geladen werden.")
        End Try

    End Sub

    Private Sub PictureBox14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try
            System.Diagnostics.Process.Start(My.Application.Info.DirectoryPath & "\Hilfe\Wartungskartei.swf.html")
        Catch
            ' This message speaks of a missing file, but any launch failure ends up here as well.
            MsgBox("Lernvideo ist im Programmordner nicht vorhanden.")
        End Try

    End Sub

    Private Sub PictureBox13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try
            System.Diagnostics.Process.Start(My.Application.Info.DirectoryPath & "\Hilfe\Wartungskartei.swf")
        Catch
            MsgBox("Lernvideo konnte nicht geladen werden.")
        End Try

    End Sub

    ''' <summary>
    ''' HTML page paired with PictureBox17, which opens the same video as a bare .swf.
    ''' </summary>
    Private Sub PictureBox18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            System.Diagnostics.Process.Start(My.Application.Info.DirectoryPath & "\Hilfe\csv.swf.html")
        Catch
            MsgBox("Lernvideo konnte nicht geladen werden.")
        End Try
    End Sub

    Private Sub PictureBox17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            System.Diagnostics.Process.Start(My.Application.Info.DirectoryPath & "\Hilfe\csv.swf")
        Catch
            MsgBox("Lernvideo konnte nicht geladen werden.")
        End Try
    End Sub


    Private Sub LinkLabel9_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel9.LinkClicked

        ' Opens the address in the default browser. No Try surrounds this call, so a launch
        ' failure propagates out of the handler.
        System.Diagnostics.Process.Start("http://www.buchpartner.example")
    End Sub

    Private Sub LinkLabel8_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel8.LinkClicked
        ' Same as LinkLabel9: a direct launch with no exception handling.
        System.Diagnostics.Process.Start("http://www.softwarehaus.example")
    End Sub

End Class
