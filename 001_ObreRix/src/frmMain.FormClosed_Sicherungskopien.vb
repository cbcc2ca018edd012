' On closing, the form copies each configured pair of database files into a dated backup file,
' then saves window placement and the application folder to the registry and closes the error log
' writer. A backup folder read from the INI file is used when it exists; otherwise each database
' gets a Backup subfolder beside it. Res switches the visible texts to English. PCSeriennummer
' turns the machine name into a numeric value stored in SerienNummer.
Imports ADODB
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Text
Imports System.Windows.Forms
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub frmMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'Sicherungskopien erstellen
        Dim neudatei, datenbankname As String
        Dim i As Integer

        Dim pfad As String = ""
        ' The INI value lands in the shared StringBuilder sb; a configured folder that does not
        ' exist is reset to empty so the per-database Backup folder is used instead.
        INI.iniR("My.Settings", "FreeBackupPfad", "", sb, sb.Capacity, INIDatei)
        pfad = sb.ToString
        If pfad <> "" Then
            'Pfad existiert nicht
            If Not Directory.Exists(pfad) Then
                pfad = ""
            End If
        End If
        Dim ausw As String = Me.cbMainAnlage.Text
        Me.Text = "Datenbanken werden gesichert.     Bitte warten..."
        Dim anzahl As Integer = 0
        ' Registry sections Liz0 to Liz20 are read, 21 in all; NameAnlage, BTBtyp, LizenzNr and
        ' PfadZurDB are overwritten on each pass, so afterwards they hold the values of Liz20.
        For i = 0 To 20
            NameAnlage = GetSetting("DALTETECBtNet", "Liz" & i, "NameAnlage", "")
            BTBtyp = GetSetting("DALTETECBtNet", "Liz" & i, "BTBtyp", "")
            LizenzNr = GetSetting("DALTETECBtNet", "Liz" & i, "LizenzNr", "")
            PfadZurDB = GetSetting("DALTETECBtNet", "Liz" & i, "DBPfad", "")
            Dim PfadZurDBTB As String = GetSetting("DALTETECBtNet", "Liz" & i, "DBPfadTB", "")
            ' A section is backed up only when both database paths are set.
            If PfadZurDB <> "" And PfadZurDBTB <> "" Then
                Dim f As String = System.IO.Path.GetDirectoryName(PfadZurDB)
                If pfad = "" Then
                    'Pfad existiert noch nicht
                    If Not Directory.Exists(f & "\Backup") Then
                        'neuen unterordner erzeugen
                        System.IO.Directory.CreateDirectory(f & "\Backup")
                    End If
                End If

                Dim datei As String = System.IO.Path.GetFileName(PfadZurDB)
                Dim dateiTB As String = System.IO.Path.GetFileName(PfadZurDBTB)
                ' Databases whose file name starts with "Demo_" are never copied.
                If Microsoft.VisualBasic.Left(datei, 5) <> "Demo_" Then
                    If pfad = "" Then
                        ' The backup name is the current date plus the original file name; slashes
                        ' from the culture's short date format become hyphens so the date is
                        ' usable in a file name.
                        datenbankname = f & "\Backup\" & CStr(Now.Date).Replace("/", "-") & "_" & datei
                        neudatei = f & "\Backup\" & CStr(Now.Date).Replace("/", "-") & "_" & dateiTB
                    Else
                        datenbankname = pfad & "\" & CStr(Now.Date).Replace("/", "-") & "_" & datei
                        neudatei = pfad & "\" & CStr(Now.Date).Replace("/", "-") & "_" & dateiTB
                    End If

                    ' Any copy error is swallowed and the loop moves on; if the first copy fails,
                    ' the second file of that section is not copied.
                    Try
                        Dim FOP As New IO.FileInfo(datenbankname)
                        ' Because the name carries only the date, a backup made earlier the same
                        ' day is kept and not replaced, giving at most one copy per file per day.
                        If Not FOP.Exists Then
                            'Sicherungskopie erzeugen
                            System.IO.File.Copy(PfadZurDB, datenbankname, False)
                        End If
                        Dim FTB As New IO.FileInfo(neudatei)
                        If Not FTB.Exists Then
                            'Sicherungskopie erzeugen
                            System.IO.File.Copy(PfadZurDBTB, neudatei, False)
                        End If
                    Catch ex As Exception
                    End Try
                End If
            End If
        Next i

        ' Nothing is saved when minimized; when maximized only the Max flag is written, so the
        ' last normal bounds stay stored.
        If WindowState <> FormWindowState.Minimized Then
            If WindowState = FormWindowState.Maximized Then
                SaveSetting("DALTETECBtNet", "frmMain", "Max", 1)
            Else
                SaveSetting("DALTETECBtNet", "frmMain", "Max", 0)
                SaveSetting("DALTETECBtNet", "frmMain", "Left", Me.Left)
                SaveSetting("DALTETECBtNet", "frmMain", "Top", Me.Top)
                SaveSetting("DALTETECBtNet", "frmMain", "Width", Me.Width)
                SaveSetting("DALTETECBtNet", "frmMain", "Height", Me.Height)
            End If
        End If

        Dim appPfad As String = My.Application.Info.DirectoryPath
        SaveSetting("DALTETECBtNet", "frmMain", "PfadZumBTB", appPfad)
        SaveSetting("DALTETECBtNet", "frmMain", "BTBEinAus", "0")
        ' The error log writer is closed last, after all other work of the handler.
        swErrorDatei.Close()
    End Sub

    Sub Res()
        ' Only the value "e" changes anything; in every other case the existing texts remain.
        If Me.Sprache = "e" Then
            Me.GroupBox1.Text = "Welcome"
            Me.Label8.Text = "Thank you for your interest in our software." & vbNewLine & _
                "The test duration is 30 days." & vbNewLine & _
                "In the module 'Settings, Licensing', you can activate " & vbNewLine & _
                "the trial-version to a full version." & vbNewLine & vbNewLine & "Please also use the program description in the 'Help'." & _
                vbNewLine & "There, you will find many useful tips and informations" & vbNewLine & "about this program."

            Me.Label1.Text = "Which operating log do you want to activate?" & vbNewLine & "Please select ..."
            Me.Label3.Text = "Help video on trial-version"
            Me.ToolTip1.SetToolTip(Me.btDemoStart, "Activate trial version")
            Me.Label3.Visible = False
            Me.ToolStripButton1.Text = "   Settings   "
            Me.Label2.Text = "Operating log"
            Me.ToolStripButton4.Text = "Reports"
            Me.ToolStripButton8.Text = "Extra"
            Me.ToolStripButton5.Text = "Analysis"
            Me.ToolStripButton6.Text = "Print"
            Me.ToolStripButton7.Text = "Help"
            Me.ToolStripButton2.Text = "Exit"
            Me.ToolStripButton2.ToolTipText = "Operating log Exit"
        End If

    End Sub

    Sub PCSeriennummer()

        Dim i As Integer
        Dim PCName As String = ""
        Dim buchstabe As String
        Dim ziffer As String
        Dim abc As String = ""
        Dim nummer As String = ""

        PCName = Environment.MachineName
        buchstabe = ""
        ziffer = ""
        ' Digits are collected in order, and every other character is replaced by its Asc code,
        ' with all codes concatenated.
        For i = 1 To Len(PCName)
            If IsNumeric(Mid(PCName, i, 1)) = True Then
                ziffer = ziffer & Mid(PCName, i, 1)
            Else
                Try
                    buchstabe = Mid(PCName, i, 1)
                    abc = abc & Asc(buchstabe)

                Catch ex As Exception

                End Try
            End If
        Next i
        PCName = ""

        ' Example for machine name "PC1": the codes give "8067" and the digits give "1", so the
        ' result is "80671".
        PCName = abc & ziffer
        ' A longer string is cut to at most 10 characters, starting at position 7 or 6; a short
        ' one is padded by repetition. "80671" becomes "8067135806".
        If Len(PCName) > 20 Then
            PCName = Mid(PCName, 7, 10)
        ElseIf Len(PCName) > 10 And Len(PCName) <= 20 Then
            PCName = Mid(PCName, 6, 10)
        ElseIf Len(PCName) <= 10 Then
            PCName = Mid(PCName & "35" & PCName & PCName & PCName & "7799776677", 1, 10)
        ElseIf PCName = "" Then
            PCName = "9977799777"
        End If
        ' For "8067135806" this gives 8067135806 × 22 = 177476987732.
        If IsNumeric(PCName) Then
            SerienNummer = CLng(PCName) * 22
        Else
            SerienNummer = "7799776677"
        End If

    End Sub


End Class
