Imports System.IO
Imports System.Net
Imports Microsoft.Win32
Imports System.Data
Imports ADODB
Imports JRO
Imports System.Threading.Thread
Imports system.windows.forms.DataVisualization
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Drawing.Printing
Imports System.Drawing

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


    Public Sub InfoUpdateCheck()
        ' Reports whether a newer program version is published, sets the UpdateInfo flag, swaps
        ' the info icons when it is set and persists the result to the INI file;
        ' AufUpdatePruefenFertig is raised at the end so other code can tell the check is done.
        ' Without a connection, or on any error while downloading or parsing, UpdateInfo ends up
        ' False.
        Dim NeustesUpdateVorhanden As Boolean = False
        Dim AktVersArr() As String
        Dim NeuVersArr() As String
        Dim CHAktVersion As String
        Dim CHNeuVersion As String

        NeustesUpdateVorhanden = False
        ' The variable is reused here as the connection result; only a True result leads to the
        ' version download.
        NeustesUpdateVorhanden = frmHilfe.TestinternetConnection()
        If NeustesUpdateVorhanden = True Then
            Dim AktuelleVersion As String = ""
            Try
                'URL
                AktuelleVersion = Web.DownloadString(My.Settings.UpdateVersionURL)

                ' The downloaded text and VersionsNr are both expected in major.minor form; fewer
                ' than two dot-separated parts makes the index access below throw, which the outer
                ' Catch turns into UpdateInfo = False.
                AktVersArr = Strings.Split(VersionsNr, ".")
                NeuVersArr = Strings.Split(AktuelleVersion, ".")
                CHAktVersion = AktVersArr(1)
                ' The minor part is padded to two digits and joined with a comma so the pair can
                ' be read as a decimal number: "2.5" becomes "2,05" and "2.12" stays "2,12", so
                ' 2.12 ranks above 2.5. The comma is only read as a decimal separator under a
                ' culture that uses it, since IsNumeric and CDbl follow the current culture.
                If CHAktVersion.Length = 1 Then CHAktVersion = "0" & CHAktVersion
                CHAktVersion = AktVersArr(0) & "," & CHAktVersion

                CHNeuVersion = NeuVersArr(1)
                If CHNeuVersion.Length = 1 Then CHNeuVersion = "0" & CHNeuVersion
                CHNeuVersion = NeuVersArr(0) & "," & CHNeuVersion

                ' A non-numeric server answer skips the comparison and leaves UpdateInfo at
                ' whatever value it already held.
                If IsNumeric(CHNeuVersion) Then
                    Try

                        ' Only a strictly greater server version counts, so an equal version
                        ' reports no update.
                        If CDbl(CHNeuVersion) > CDbl(CHAktVersion) Then
                            UpdateInfo = True
                        Else
                            UpdateInfo = False
                        End If
                    Catch ex As Exception

                    End Try
                End If
            Catch ex As Exception
                UpdateInfo = False
            End Try
        Else
            UpdateInfo = False
        End If
        ' The flag is written under the "My.Settings" section of INIDatei in both branches, so the
        ' stored value always matches the latest check.
        If UpdateInfo = True Then
            ToolStripButton7.Image = PBinfoVoll.Image
            btMenu_Hilfe.Image = PBinfoVoll.Image
            INI.iniW("My.Settings", "BoolupdateInfo", True, INIDatei)

        Else
            INI.iniW("My.Settings", "BoolupdateInfo", False, INIDatei)
        End If
        AufUpdatePruefenFertig = True
    End Sub
    ''' <summary>
    ''' Finds the database of the plant selected in cbMainAnlage, migrates old role markers, then
    ''' tries to log in from the process arguments and sets ZugangPerson, ZugangAdmin and
    ''' ZugangNurLesen. The password dialog opens only when access records exist and none matched.
    ''' The controls are adjusted at the end by PWZugangFreigabeSperre.
    ''' </summary>
    Public Sub PWZugang()
        Dim GefundenZugang As Boolean = False
        Dim Pw As String = ""
        Dim PwName As String = ""
        Dim StatusArt As String = ""
        Dim AnlagenNr As Integer
        Dim DBPfad As String = ""

        ' Slots 0 to 20 of ArrNameAnlage are scanned, with empty names skipped; the first name
        ' equal to the combo box text gives the database path from the same slot of ArrDBPfad.
        For AnlagenNr = 0 To 20
            NameAnlage = ArrNameAnlage(AnlagenNr)
            If NameAnlage = "" Then
            Else
                If NameAnlage = cbMainAnlage.Text Then
                    DBPfad = ArrDBPfad(AnlagenNr)
                    Exit For
                End If
            End If
        Next

        ' With no matching plant nothing is opened and the access flags and controls keep their
        ' previous state.
        If DBPfad = "" Then Exit Sub
        ' The connection is held in the shared CnPW field; every path below closes it and sets it
        ' to Nothing.
        CnPW = New ADODB.Connection
        With CnPW
            .Provider = "Microsoft.Jet.OLEDB.4.0"
            .CursorLocation = ADODB.CursorLocationEnum.adUseClient
            .Properties("Data Source").Value = DBPfad
            .Open()
        End With
        Try


        ' Tabelle Öffnen

        rsPWAdo = dbOpenRs(CnPW, "SELECT * FROM tblKA WHERE  GDBemerkungen = '0_Adm'  or GDBemerkungen = '1_Ben' ", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

        ' Solange Datensätze gefunden werden..
        If Not rsPWAdo.EOF Then
            ' Zugewiesene Felder ausgeben von allen Datensätzen....
            While Not rsPWAdo.EOF


                ' The first pass rewrites the markers "1_Ben" and "0_Adm" to "Ben" and "Adm" in
                ' place, so the second query finds these rows as well.
                Pw = ""
                StatusArt = ""
                PwName = ""
                Dim DBPWTemp As String = ""
                ' Appending "" turns a database Null into an empty string instead of failing the
                ' string assignment.
                PwName = rsPWAdo.Fields("Grunddaten").Value & ""
                Pw = rsPWAdo.Fields("GdWerte").Value & ""
                StatusArt = rsPWAdo.Fields("GdBemerkungen").Value & ""
                If StatusArt = "1_Ben" Then
                    rsPWAdo.Fields("GdBemerkungen").Value = "Ben"
                    rsPWAdo.Update()
                ElseIf StatusArt = "0_Adm" Then
                    rsPWAdo.Fields("GdBemerkungen").Value = "Adm"
                    rsPWAdo.Update()
                End If

                rsPWAdo.MoveNext()
            End While
            rsPWAdo.Close()
            rsPWAdo = Nothing
        Else
            rsPWAdo.Close()
            rsPWAdo = Nothing
        End If

        rsPWAdo = dbOpenRs(CnPW, "SELECT * FROM tblKA WHERE GDBemerkungen = 'MP' or GDBemerkungen = 'Adm'  or GDBemerkungen = 'Ben' or GDBemerkungen = 'Les' ", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

        ' Solange Datensätze gefunden werden..
        If Not rsPWAdo.EOF Then
            ' In this second pass Grunddaten holds the user name and GdWerte the password, and a
            ' row matches when ReadProcessArguments accepts the token "Login_<name>_<password>".
            ' Rows marked "MP" are read but never tested.
            rsPWAdo.MoveFirst()
            ' Zugewiesene Felder ausgeben von allen Datensätzen....
            While Not rsPWAdo.EOF


                PwName = rsPWAdo.Fields("GdBemerkungen").Value & ""
                Pw = rsPWAdo.Fields("Grunddaten").Value & ""

                If PwName = "Adm" Then

                    ' "Adm" grants full rights. The first matching row ends the loop, so row order
                    ' decides which role wins if several rows match.
                    GefundenZugang = ReadProcessArguments("Login_" & Pw & "_" & rsPWAdo.Fields("GdWerte").Value)

                    If GefundenZugang = True Then
                        ZugangPerson = Pw
                        ZugangAdmin = True
                        ZugangNurLesen = False
                        Exit While
                    End If
                ElseIf PwName = "Ben" Then
                    ' "Ben" is a normal user: neither administrator nor read-only.
                    GefundenZugang = ReadProcessArguments("Login_" & Pw & "_" & rsPWAdo.Fields("GdWerte").Value)

                    If GefundenZugang = True Then
                        ZugangPerson = Pw
                        ZugangAdmin = False
                        ZugangNurLesen = False
                        Exit While
                    End If
                ElseIf PwName = "Les" Then
                    ' "Les" is read-only access.
                    GefundenZugang = ReadProcessArguments("Login_" & Pw & "_" & rsPWAdo.Fields("GdWerte").Value)

                    If GefundenZugang = True Then
                        ZugangPerson = Pw
                        ZugangAdmin = False
                        ZugangNurLesen = True
                        Exit While
                    End If
                End If


                rsPWAdo.MoveNext()
            End While
            ' Both a match (Exit While) and an exhausted loop end here on the first row, so the
            ' EOF test below is true only when the query returned no rows at all.
            rsPWAdo.MoveFirst()
        End If
        Catch ex As Exception
            ' On any error the connection is closed and released before the exception is passed
            ' on, so no Jet connection stays open.
            If CnPW IsNot Nothing Then
                CnPW.Close()
                CnPW = Nothing
            End If
            Throw
        End Try

        'Connection Schliessen,
        If rsPWAdo.EOF Then
            rsPWAdo.Close()
            rsPWAdo = Nothing
            CnPW.Close()
            CnPW = Nothing
        Else
            rsPWAdo.Close()
            rsPWAdo = Nothing
            CnPW.Close()
            CnPW = Nothing
            ' When a matching login was found, the dialog is skipped; otherwise frmPW asks for the
            ' credentials.
            If GefundenZugang = True Then
            Else
                frmPW.ShowDialog()
            End If

        End If
        ' Applied even when access came from the dialog, so the controls reflect the final flags.
        PWZugangFreigabeSperre()
    End Sub

    ''' <summary>
    ''' Enables the administration controls for administrators and disables them for the listed
    ''' non-administrator combinations. Any other combination of the four flags (for example BenTag
    ''' set while NurLesen is not) leaves the controls in their previous state.
    ''' </summary>
    Public Sub PWZugangFreigabeSperre()
        If ZugangAdmin = True Then
            ToolStripButton1.Enabled = True
            btMenu_Einstellungen.Enabled = True
            LLOptionen.Enabled = True
            LLizenzierung.Enabled = True
            LLPflegenummer.Enabled = True
            LLDatenbankService.Enabled = True
            btDALTETECService.Enabled = True
        ElseIf Not ZugangAdmin And Not ZugangNurLesen And Not ZugangBenTag And Not ZugangBenWK Then
            ToolStripButton1.Enabled = False
            btMenu_Einstellungen.Enabled = False
            LLOptionen.Enabled = False
            LLizenzierung.Enabled = False
            LLPflegenummer.Enabled = False
            LLDatenbankService.Enabled = False
            btDALTETECService.Enabled = False
        ElseIf Not ZugangAdmin And ZugangNurLesen And Not ZugangBenTag And Not ZugangBenWK Then
            ToolStripButton1.Enabled = False
            btMenu_Einstellungen.Enabled = False
            LLOptionen.Enabled = False
            LLizenzierung.Enabled = False
            LLPflegenummer.Enabled = False
            LLDatenbankService.Enabled = False
            btDALTETECService.Enabled = False
        ElseIf Not ZugangAdmin And ZugangNurLesen And Not ZugangBenWK And ZugangBenTag Then
            ToolStripButton1.Enabled = False
            btMenu_Einstellungen.Enabled = False
            LLOptionen.Enabled = False
            LLizenzierung.Enabled = False
            LLPflegenummer.Enabled = False
            LLDatenbankService.Enabled = False
            btDALTETECService.Enabled = False
        ElseIf Not ZugangAdmin And ZugangNurLesen And Not ZugangBenTag And ZugangBenWK Then
            ToolStripButton1.Enabled = False
            btMenu_Einstellungen.Enabled = False
            LLOptionen.Enabled = False
            LLizenzierung.Enabled = False
            LLPflegenummer.Enabled = False
            LLDatenbankService.Enabled = False
            btDALTETECService.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Ignored while GroupBox1 is showing or no plant is selected; otherwise AlleFrmBeenden is
    ''' called and frmModule is shown as a borderless MDI child.
    ''' </summary>
    Public Sub ToolStripButton8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click
        If GroupBox1.Visible = True Or cbMainAnlage.Text = "" Then
            Exit Sub
        End If

        AlleFrmBeenden()

        Try
            Dim Divisor As Integer = 0
            Dim Ergebnis As Integer
            Ergebnis = 1 / Divisor
        Catch ex As Exception

        End Try


        ' Dock is set after Show so the child fills the main form's client area.
        frmModule.MdiParent = Me
        frmModule.FormBorderStyle = FormBorderStyle.None
        frmModule.Anchor = AnchorStyles.Left
        frmModule.Anchor = AnchorStyles.Top
        frmModule.Show()
        frmModule.Dock = DockStyle.Fill
    End Sub

    ''' <summary>
    ''' Opens frmPE modally, but only when DSF holds a value.
    ''' </summary>
    Public Sub ToolStripButton6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        If GroupBox1.Visible = True Or cbMainAnlage.Text = "" Then
            Exit Sub
        End If
        If Not DSF = "" Then
            frmPE.ShowDialog()
            frmPE.BringToFront()

        End If
    End Sub
    ''' <summary>
    ''' Reads the service pack number of the running .NET runtime from the registry. The key path is
    ''' built from the runtime version, for example "v2.0.50727".
    ''' </summary>
    Private Function GetServicePackNumber() As Integer
        Dim obj As Object
        Dim Res As Integer
        Dim v As Version = Environment.Version
        Dim strVersion = "v" & v.Major.ToString & "." & v.Minor.ToString & "." & _
        v.Build.ToString
        v = Nothing
        Dim key As RegistryKey = Registry.LocalMachine.OpenSubKey( _
        "Software\Microsoft\NET Framework Setup\NDP\" & _
        strVersion)
        ' A missing key gives 0; a missing "SP" value also gives 0, because CInt(Nothing) is 0.
        If key Is Nothing Then Return 0
        obj = key.GetValue("SP")
        Res = CInt(obj)
        Return Res
    End Function
    ''' <summary>
    ''' Uses the same guard as the other toolbar buttons, then shows frmAuswertung as a borderless
    ''' MDI child filling the form.
    ''' </summary>
    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        If GroupBox1.Visible = True Or cbMainAnlage.Text = "" Then
            Exit Sub
        End If


        AlleFrmBeenden()


        frmAuswertung.MdiParent = Me
        frmAuswertung.FormBorderStyle = FormBorderStyle.None
        frmAuswertung.Anchor = AnchorStyles.Left
        frmAuswertung.Anchor = AnchorStyles.Top
        frmAuswertung.Show()
        frmAuswertung.Dock = DockStyle.Fill

    End Sub

    ''' <summary>
    ''' Compacts the Jet database whose path is stored in the registry setting AktuDBPress. A backup
    ''' copy protects the original while a compacted copy is written next to it and then replaces
    ''' the file.
    ''' </summary>
    Public Sub DBPress()
        ' GetSetting reads from the per-user VB/VBA program settings registry area; an empty value
        ' means nothing is pending.
        Dim AktuDB As String = GetSetting("DALTETECBtNet", "frmMain", "AktuDBPress", "")
        If AktuDB = "" Then
            Exit Sub
        End If


        ' The request is cleared before any work, so a failing compaction is not retried at the
        ' next call.
        SaveSetting("DALTETECBtNet", "frmMain", "AktuDBPress", "")

        Dim bakDataname As String = ""
        Dim dtbFile As System.IO.FileInfo

        dtbFile = New IO.FileInfo(AktuDB)
        If dtbFile.Exists Then
            Dim DB As String = System.IO.Path.GetFileName(AktuDB)
            Dim Ordner As String = System.IO.Path.GetDirectoryName(AktuDB)
            ' For "C:\Daten\x.mdb" the backup is "C:\Daten\Backupx.mdb"; an existing backup is
            ' overwritten.
            bakDataname = Ordner & "\Backup" & DB
            System.IO.File.Copy(AktuDB, bakDataname, True)
            Dim bakFile As System.IO.FileInfo
            bakFile = New IO.FileInfo(bakDataname)
            If Not bakFile.Exists Then
                Exit Sub
            End If
        Else
            Exit Sub
        End If
        Dim UBEDB As String = ""
        Dim DB2 As String = System.IO.Path.GetFileName(AktuDB)
        Dim Ordner2 As String = System.IO.Path.GetDirectoryName(AktuDB)
        Dim dateiSperre As System.IO.FileInfo


        ' The compacted copy is written to "new6234"+name in the same folder. A leftover from an
        ' earlier run is deleted first, because CompactDatabase needs a target that does not exist
        ' yet.
        UBEDB = (Ordner2 & "\" & "new6234" & DB2)
        dateiSperre = New IO.FileInfo(UBEDB)
        If dateiSperre.Exists Then
            System.IO.File.Delete(UBEDB)
        End If

        Dim e As JRO.JetEngine
        Try

            e = New JRO.JetEngine
            ' Engine Type=5 writes the target in Jet 4.0 format; compaction needs exclusive access
            ' to the source, so any open connection to it makes this throw.
            e.CompactDatabase("Provider=Microsoft.Jet.OLEDB.4.0;Data Source='" & AktuDB & "'", _
                                          "Provider=Microsoft.Jet.OLEDB.4.0;Data Source='" & UBEDB & "';Jet OLEDB:Engine Type=5")

            Dim dateiSperre2 As System.IO.FileInfo

            dateiSperre2 = New IO.FileInfo(UBEDB)
            ' The original is replaced only when the compacted file exists, and the temporary file
            ' is removed only once the copy is in place.
            If dateiSperre2.Exists Then
                System.IO.File.Delete(AktuDB)
                System.IO.File.Copy(UBEDB, AktuDB, True)
                Dim EndeSicherung As System.IO.FileInfo
                EndeSicherung = New IO.FileInfo(AktuDB)
                If EndeSicherung.Exists Then
                    System.IO.File.Delete(UBEDB)
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally

            ' If the original was deleted but the copy failed, the backup is copied back;
            ' otherwise the backup is no longer needed and is deleted.
            Dim aktDtbFile As System.IO.FileInfo
            aktDtbFile = New IO.FileInfo(AktuDB)
            If aktDtbFile.Exists Then
                System.IO.File.Delete(bakDataname)
            Else
                System.IO.File.Copy(bakDataname, AktuDB, True)
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Follows the same backup, compact and replace sequence as DBPress, for the path in the
    ''' setting AktuDBPressTB. It then compacts TBTemp.mdb as well.
    ''' </summary>
    Public Sub DBTBPress()
        Dim AktuDB As String = GetSetting("DALTETECBtNet", "frmMain", "AktuDBPressTB", "")
        If AktuDB = "" Then
            Exit Sub
        End If


        SaveSetting("DALTETECBtNet", "frmMain", "AktuDBPressTB", "")

        Dim UBEDB As String = ""
        Dim bakDataname As String = ""
        Dim dtbFileAktu As System.IO.FileInfo
        ' Errors while preparing the backup and temporary file are swallowed, so the compaction
        ' below is still attempted.
        Try
            dtbFileAktu = New IO.FileInfo(AktuDB)
            If dtbFileAktu.Exists Then
                Dim DB As String = System.IO.Path.GetFileName(AktuDB)
                Dim Ordner As String = System.IO.Path.GetDirectoryName(AktuDB)
                bakDataname = Ordner & "\Backup" & DB
                System.IO.File.Copy(AktuDB, bakDataname, True)
                Dim bakFile As System.IO.FileInfo
                bakFile = New IO.FileInfo(bakDataname)
                If Not bakFile.Exists Then
                    Exit Sub
                End If

                Dim dateiSperre As System.IO.FileInfo
                UBEDB = (Ordner & "\" & "new6234" & DB)
                dateiSperre = New IO.FileInfo(UBEDB)
                If dateiSperre.Exists Then
                    System.IO.File.Delete(UBEDB)
                End If
            Else
                Exit Sub
            End If
        Catch ex As Exception

        End Try


        Dim e As JRO.JetEngine
        Try

            e = New JRO.JetEngine
            e.CompactDatabase("Provider=Microsoft.Jet.OLEDB.4.0;Data Source='" & AktuDB & "'", _
                                          "Provider=Microsoft.Jet.OLEDB.4.0;Data Source='" & UBEDB & "';Jet OLEDB:Engine Type=5")

            Dim dateiSperre2 As System.IO.FileInfo

            dateiSperre2 = New IO.FileInfo(UBEDB)
            If dateiSperre2.Exists Then
                System.IO.File.Delete(AktuDB)
                System.IO.File.Copy(UBEDB, AktuDB, True)
                Dim EndeSicherung As System.IO.FileInfo
                EndeSicherung = New IO.FileInfo(AktuDB)
                If EndeSicherung.Exists Then
                    System.IO.File.Delete(UBEDB)
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally

            Dim aktDtbFile As System.IO.FileInfo
            aktDtbFile = New IO.FileInfo(AktuDB)
            If aktDtbFile.Exists Then
                Try
                    System.IO.File.Delete(bakDataname)
                Catch ex As Exception

                End Try

            Else
                System.IO.File.Copy(bakDataname, AktuDB, True)
            End If

        End Try
        ' Runs even when the compaction above failed or showed an error.
        DBTBTempPress()

    End Sub

    ''' <summary>
    ''' Compacts TBTemp.mdb in the program folder in the same way, without a registry request; if
    ''' the file does not exist the method returns without doing anything.
    ''' </summary>
    Public Sub DBTBTempPress()
        Dim AktuDB As String = System.Windows.Forms.Application.StartupPath & "\" & "TBTemp.mdb"
        If AktuDB = "" Then
            Exit Sub
        End If

        Dim UBEDB As String = ""
        Dim bakDataname As String = ""
        Dim dtbFileAktu As System.IO.FileInfo
        Try
            dtbFileAktu = New IO.FileInfo(AktuDB)
            If dtbFileAktu.Exists Then
                Dim DB As String = System.IO.Path.GetFileName(AktuDB)
                Dim Ordner As String = System.IO.Path.GetDirectoryName(AktuDB)
                bakDataname = Ordner & "\Backup" & DB
                System.IO.File.Copy(AktuDB, bakDataname, True)
                Dim bakFile As System.IO.FileInfo
                bakFile = New IO.FileInfo(bakDataname)
                If Not bakFile.Exists Then
                    Exit Sub
                End If

                Dim dateiSperre As System.IO.FileInfo
                UBEDB = (Ordner & "\" & "new6234" & DB)
                dateiSperre = New IO.FileInfo(UBEDB)
                If dateiSperre.Exists Then
                    System.IO.File.Delete(UBEDB)
                End If
            Else
                Exit Sub
            End If
        Catch ex As Exception

        End Try


        Dim e As JRO.JetEngine
        Try

            e = New JRO.JetEngine
            e.CompactDatabase("Provider=Microsoft.Jet.OLEDB.4.0;Data Source='" & AktuDB & "'", _
                                          "Provider=Microsoft.Jet.OLEDB.4.0;Data Source='" & UBEDB & "';Jet OLEDB:Engine Type=5")

            Dim dateiSperre2 As System.IO.FileInfo

            dateiSperre2 = New IO.FileInfo(UBEDB)
            If dateiSperre2.Exists Then
                System.IO.File.Delete(AktuDB)
                System.IO.File.Copy(UBEDB, AktuDB, True)
                Dim EndeSicherung As System.IO.FileInfo
                EndeSicherung = New IO.FileInfo(AktuDB)
                If EndeSicherung.Exists Then
                    System.IO.File.Delete(UBEDB)
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally

            Dim aktDtbFile As System.IO.FileInfo
            aktDtbFile = New IO.FileInfo(AktuDB)
            If aktDtbFile.Exists Then
                Try
                    System.IO.File.Delete(bakDataname)
                Catch ex As Exception

                End Try

            Else
                System.IO.File.Copy(bakDataname, AktuDB, True)
            End If

        End Try

    End Sub


#Region "Microsoft Organisation"
    ''' <summary>
    ''' Opens the publisher's web page with the default handler for web links.
    ''' </summary>
    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        System.Diagnostics.Process.Start("http://www.verlag.example")
    End Sub

    ''' <summary>
    ''' Opens the software company's web page with the default handler for web links.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        System.Diagnostics.Process.Start("http://www.softwarehaus.example")
    End Sub
#End Region


End Class
