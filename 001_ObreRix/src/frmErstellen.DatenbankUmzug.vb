' Backs up and restores licence data and handles several settings on the form. The backup reads
' the registry values of licence slots Liz1 to Liz20 and writes them into the INI file at
' INILizenzDatei. The move-in step opens a prepared Access database through ADO, decrypts its CRY*
' rows from tblKA, and claims the first free registry slot. From these values it builds a licence
' number with CryptNG, fills the licence text boxes, and then runs Button14_Click and
' Button18_Click. The steps share form-level state: the Cn4 connection, the rsKAAdo recordset,
' UmzugBool and iBTBOPC.
Imports System.IO
Imports System.Text
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.FileIO
Imports System.Drawing.Color
Imports Microsoft.Win32
Imports System.ComponentModel
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Data.DataTable
Imports System.Reflection
Imports System.Runtime
Imports System.Math
Imports dalneVia.EinstellungenAllgemein
Imports System.Security.Cryptography
Imports ADODB
Imports System.Data.OleDb

Partial Public Class frmErstellen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies the registry licence values of each slot into the INI file. If the file already
    ''' exists, the user must confirm first, because the file is deleted and then rebuilt.
    ''' </summary>
    Private Sub btnLizenzBackupIniErstellen_Click(sender As Object, e As EventArgs) Handles btnLizenzBackupIniErstellen.Click
        Dim inifi As New IO.FileInfo(Me.INILizenzDatei)
        If inifi.Exists Then
            If MsgBoxResult.No = MsgBox("Die Datei 'LizenzBackup.ini' existiert bereits im Programmordner!" & vbCrLf & vbCrLf & "Wenn Sie fortfahren, wird die Datei mit den gespeicherten Lizenzinformationen gelöscht und dann anschließend wieder neu erstellt" & vbCrLf & vbCrLf & "Fortfahren?", MsgBoxStyle.Information Or MsgBoxStyle.YesNo) Then
                Exit Sub
            End If
        End If
        Try
            ' Any error from the delete is swallowed, so the loop below still runs and writes into
            ' the file, whether or not it could be removed.
            File.Delete(INILizenzDatei)
        Catch ex As Exception
        End Try
        ' Covers slots Liz1 through Liz20 only. GetSetting returns an empty string for a missing
        ' value, so an unused slot becomes a section of empty keys.
        For Zähler As Integer = 1 To 20
            Dim vBTBOPC As String
            Dim vBTBTyp As String
            Dim vDBPfad As String
            Dim vDBPfadTB As String

            vBTBOPC = GetSetting("DALTETECBtNet", "Liz" & Zähler, "BTBOPC")
            vBTBTyp = GetSetting("DALTETECBtNet", "Liz" & Zähler, "BTBtyp")
            vDBPfad = GetSetting("DALTETECBtNet", "Liz" & Zähler, "DBPfad")
            vDBPfadTB = GetSetting("DALTETECBtNet", "Liz" & Zähler, "DBPfadTB")
            Dim vNameAnlage As String = GetSetting("DALTETECBtNet", "Liz" & Zähler, "NameAnlage")
            Dim vLizenzNr As String = GetSetting("DALTETECBtNet", "Liz" & Zähler, "LizenzNr")

            Dim vUMSvers As String = GetSetting("DALTETECBtNet", "Liz" & Zähler, "UMSVersion")

            ' The warning section sits inside the loop, so the same three keys are written again
            ' on every one of the 20 passes.
            INI.iniW("Wichtiger Hinweis", "Achtung! In dieser Datei keine Änderungen vornehmen !!", "", Me.INILizenzDatei)
            INI.iniW("Wichtiger Hinweis", "Eine Änderung deaktiviert die Lizenz !!  ", "", Me.INILizenzDatei)
            INI.iniW("Wichtiger Hinweis", "", "", Me.INILizenzDatei)

            INI.iniW("Liz" & Zähler, "BTBOPC", vBTBOPC, Me.INILizenzDatei)
            ' The registry value BTBtyp is saved under the INI key BTBtyp2, so any reader of this
            ' file must use that key name.
            INI.iniW("Liz" & Zähler, "BTBtyp2", vBTBTyp, Me.INILizenzDatei)
            INI.iniW("Liz" & Zähler, "DBPfad", vDBPfad, Me.INILizenzDatei)
            INI.iniW("Liz" & Zähler, "DBPfadTB", vDBPfadTB, Me.INILizenzDatei)
            INI.iniW("Liz" & Zähler, "LizenzNr", vLizenzNr, Me.INILizenzDatei)
            INI.iniW("Liz" & Zähler, "NameAnlage", vNameAnlage, Me.INILizenzDatei)
            INI.iniW("Liz" & Zähler, "UMSVersion", vUMSvers, Me.INILizenzDatei)
            INI.iniW("Liz" & Zähler, "", "", Me.INILizenzDatei)

        Next

        ' Success is judged only by whether the file exists afterwards; the individual iniW calls
        ' are not checked.
        Dim LizExported As New IO.FileInfo(Me.INILizenzDatei)
        If LizExported.Exists Then
            MsgBox("Die Datei 'LizenzBackupini' wurde im Programmordner erstellt.", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "Betriebstagebuch Lizenzierung")
        Else
            MsgBox("Die Datei 'LizenzBackupini' konnte nicht erstellt werden.", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "Betriebstagebuch Lizenzierung")
        End If
    End Sub

    ''' <summary>
    ''' Deletes the licence backup INI only after the user confirms. If the file does not exist,
    ''' nothing happens and no message is shown.
    ''' </summary>
    Private Sub btnLizenzBackupIniLöschen_Click(sender As Object, e As EventArgs) Handles btnLizenzBackupIniLöschen.Click
        Dim inifi As New IO.FileInfo(Me.INILizenzDatei)
        If inifi.Exists Then
            If MsgBoxResult.No = MsgBox("Die Datei 'LizenzBackup.ini' existiert im Programmordner!" & vbCrLf & vbCrLf & "Wenn Sie fortfahren, wird die Datei mit den gespeicherten Lizenzinformationen gelöscht!" & vbCrLf & vbCrLf & "Fortfahren?", MsgBoxStyle.Information Or MsgBoxStyle.YesNo) Then
                Exit Sub
            End If
            File.Delete(Me.INILizenzDatei)
        End If
    End Sub

    ''' <summary>
    ''' Stores the checkbox state in the INI as the CheckState name, such as "Checked" or
    ''' "Unchecked". It then adds or removes this program's value under the current user's Windows
    ''' Run key.
    ''' </summary>
    Private Sub cbAutostartMitWin_CheckedChanged(sender As Object, e As EventArgs) Handles cbAutostartMitWin.CheckedChanged
        Dim apppath As String = My.Application.Info.DirectoryPath
        Dim appname As String = My.Application.Info.AssemblyName

        If cbAutostartMitWin.Checked = True Then
            INI.iniW("My.Settings", "cbAutostartMitWin", cbAutostartMitWin.CheckState.ToString(), Me.INIDatei)
            My.Computer.Registry.CurrentUser.CreateSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run\").SetValue("DALTETECBetriebstagebuchAutostart", apppath & "\" & appname)
        Else
            INI.iniW("My.Settings", "cbAutostartMitWin", cbAutostartMitWin.CheckState.ToString(), Me.INIDatei)
            ' Passing False to DeleteValue means no exception is raised when the autostart value
            ' is already absent.
            My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run\", True).DeleteValue("DALTETECBetriebstagebuchAutostart", False)
        End If
    End Sub

    ''' <summary>
    ''' Switches the second operand of the If-Then formula between a typed number and a parameter
    ''' reference. Index 5 hides the operand completely and clears it.
    ''' </summary>
    Private Sub cBWennDann_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cBWennDann.SelectedIndexChanged
        If cBWennDann.SelectedIndex = 5 Then
            Label21.Visible = False
            TextBox15.Visible = False
            TextBox15.Clear()
            Exit Sub
        End If
        ' Entries whose text ends in "(Wert)" take a literal value. For example, "größer (Wert)"
        ' makes TextBox15 editable and clears any non-numeric leftover.
        If Strings.Right(cBWennDann.Text, 6) = "(Wert)" Then
            Label21.Text = "wie...    (Wert)"
            Label21.Visible = True
            TextBox15.Visible = True
            TextBox15.BringToFront()
            TextBox15.ReadOnly = False
            If Not IsNumeric(TextBox15.Text) Then
                TextBox15.Clear()
            End If
        Else
            ' Every other entry refers to a parameter, so TextBox15 becomes read-only and
            ' ComboBox6 is brought in front for choosing it. Numeric leftovers are cleared, so a
            ' value from value mode is not kept as a parameter.
            Label21.Text = "als...    Parameter (P2)"
            Label21.Visible = True
            TextBox15.ReadOnly = True
            TextBox15.Visible = True
            If IsNumeric(TextBox15.Text) Then
                TextBox15.Clear()
            End If
            ComboBox6.BringToFront()
        End If
    End Sub

    Private Sub TextBox17_TextChanged(sender As Object, e As EventArgs) Handles TextBox17.TextChanged

    End Sub

    Private Sub TextBox15_TextChanged(sender As Object, e As EventArgs) Handles TextBox15.TextChanged

    End Sub

    Private Sub GroupBox3_Enter(sender As Object, e As EventArgs) Handles GroupBox3.Enter

    End Sub

    ''' <summary>
    ''' While the pointer moves over the group, the empty required fields of an If-Then formula are
    ''' shaded MistyRose and filled ones are shaded white.
    ''' </summary>
    Private Sub GroupBox3_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles GroupBox3.MouseMove
        If ComboBox5.Text = "Wenn-Dann" Then
            If TextBox19.Text = "" Then Me.TextBox19.BackColor = MistyRose Else Me.TextBox19.BackColor = White
            If TextBox15.Text = "" Then Me.TextBox15.BackColor = MistyRose Else Me.TextBox15.BackColor = White
            If ComboBox5.Text = "Eigene Formel" Or ComboBox5.Text = "Wenn-Dann" Then Me.TextBox17.BackColor = White
        End If
    End Sub

    Private Sub txFormelSonst_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txFormelSonst.KeyPress
    End Sub


    ''' <summary>
    ''' Caps the text at 30 characters. Pasting 35 characters beeps and truncates to 30. Assigning
    ''' the text raises this event once more, which beeps again, but leaves the text unchanged.
    ''' Typing the 30th character also beeps, because the check is "not less than 30".
    ''' </summary>
    Private Sub txFormelSonst_TextChanged(sender As Object, e As EventArgs) Handles txFormelSonst.TextChanged
        If Not Len(txFormelSonst.Text) < 30 Then
            Beep()
            txFormelSonst.Text = Strings.Left(txFormelSonst.Text, 30)
        End If
    End Sub


    ''' <summary>
    ''' Shows the default archive path first. The folder dialog opens at the ArchivPfad value read
    ''' from the INI into sb, and cancelling the dialog puts the default path back.
    ''' </summary>
    Private Sub BbtArchivPfadSuchen_Click(sender As Object, e As EventArgs) Handles btArchivPfadSuchen.Click
        Dim dbp As String
        Dim odbp As String
        odbp = ""
        dbp = ""

        Me.txArchivPfad.Text = frmMain.StandardArchivPfad

        INI.iniR("My.Settings", "ArchivPfad", "", Me.sb, Me.sb.Capacity, Me.INIDatei)
        Me.MyString = Me.sb.ToString

        With Me.FolderBrowserDialog1
            .SelectedPath = Me.MyString
            If .ShowDialog() = DialogResult.OK Then
                dbp = .SelectedPath
            End If
        End With
        If dbp.ToString = "" Then
            Me.txArchivPfad.Text = frmMain.StandardArchivPfad
            odbp = Me.txArchivPfad.Text
        Else
            Me.txArchivPfad.Text = dbp.ToString
            odbp = Me.txArchivPfad.Text
        End If
    End Sub

    ''' <summary>
    ''' Lets the user pick the .mdb file to move in from. Dialog texts follow Sprache, where "e"
    ''' gives English.
    ''' </summary>
    Private Sub btnPfadZurDatenbankUmzug_Click(sender As Object, e As EventArgs) Handles btnPfadZurDatenbankUmzug.Click
        Dim _dbp As String
        Dim _test As String
        Dim _TestWrite As Boolean = False

        _dbp = ""

        With OpenFileDialog1
            If Me.Sprache = "e" Then
                .Filter = "OD Database (Database.mdb)|*.mdb|All files (*.*)|*.*"
                .FilterIndex = 1
                .InitialDirectory = My.Application.Info.DirectoryPath
                .Title = "Path to the Operating log database"
            Else
                .Filter = "BTB Datenbank (Datenbank.mdb)|*.mdb|Alle Dateien (*.*)|*.*"
                .FilterIndex = 1
                .InitialDirectory = My.Application.Info.DirectoryPath
                .Title = "Pfad zur Betriebstagebuch Datenbank"
            End If
            If .ShowDialog() = DialogResult.OK Then
                _dbp = .FileName
            End If
        End With
        ' The chosen path goes into txtPfadZurDBUmzug before the write test below runs.
        If _dbp = "" Then
        Else : txtPfadZurDBUmzug.Text = _dbp
        End If


        If Not _dbp = "" Then
            ' Tests write access with a probe file named temp6234.txt in the database folder. The
            ' user is told both this folder and the program folder need read and write rights.
            _test = Path.GetDirectoryName(_dbp) & "\" & "temp6234.txt"
            _TestWrite = CanWrite(_test)
            If _TestWrite = False Then
                MsgBox("Der Datenbankordner ist schreibgeschützt (Benutzerrechte) !" & vbCrLf &
                        "Der Betrieb des Betriebstagebuchs ist somit nicht möglich." & vbCrLf & vbCrLf &
                        "Lösung:" & vbCrLf &
                        "Der Betriebstagebuchordner, und der Ordner in dem die Datenbank " & vbCrLf &
                        "gespeichert ist, müssen Schreib- und Leserechte haben." & vbCrLf &
                        "Ändern Sie die Benutzerrechte für diese(n) Ordner!",
                        MsgBoxStyle.Critical,
                        "Datenzugriff ist gesperrt!")
                _dbp = ""
            End If
        End If
    End Sub


    ''' <summary>
    ''' Completes a licence move. It reads the licence data stored in the chosen database, claims
    ''' the first free registry slot, computes the licence number for that slot and fills the
    ''' licence fields.
    ''' </summary>
    Private Sub btnUmzugAbschließen_Click(sender As Object, e As EventArgs) Handles btnUmzugAbschließen.Click

        Dim myLizenzNr As String = ""
        Dim Anlage As String = ""
        Dim INIDateiPath As String
        Dim Pfad As String
        Dim BestehtAlreadyAnlage As String
        Dim aLaenge As String

        Dim iBTBtyp2 As String
        Dim iDBName As String
        Dim iDBNameTB As String
        Dim iAnlagenNameGelbesFeld As String

        Pfad = "BTBUmzug.ini"
        ' UmzugBool is set before any of the early exits, so it stays True even when the method
        ' returns without finishing.
        UmzugBool = True

        iBTBtyp2 = "121"

        Dim AnlaKeyNr As Integer
        Dim iSeriennummer As String
        Dim BtbDllSeriennummer As String

        Dim iSeriennummerTeil1 As String

        Dim iSeriennummerTeil2 As String
        Dim AlteLizenz As String = ""
        iSeriennummer = ""

        ' If slot Liz0 has no licence number, or PfadZumBTB is missing, the method ends silently
        ' without a message.
        myLizenzNr = GetSetting("DALTETECBtNet", "Liz0", "LizenzNr")
        If myLizenzNr = "" Then Exit Sub
        INIDateiPath = GetSetting("DALTETECBtNet", "frmMain", "PfadZumBTB")
        If INIDateiPath = "" Then
            Exit Sub
        End If
        If txtPfadZurDBUmzug.Text = "" Then
            MsgBox("Datenbank wurde nicht gefunden. Vorgang wird abgebrochen", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Pfad = txtPfadZurDBUmzug.Text
        iDBNameTB = ""
        Dim fi As New System.IO.FileInfo(Pfad)
        If Not fi.Exists Then
            MsgBox("Datenbank wurde nicht gefunden. Vorgang wird abgebrochen", MsgBoxStyle.Critical)
            Exit Sub
        End If

        Try
            ' Uses a Jet 4.0 connection with a client-side cursor. If the connection cannot be
            ' opened, the method ends silently.
            Cn4 = New ADODB.Connection
            With Cn4
                .Provider = "Microsoft.Jet.OLEDB.4.0"
                .CursorLocation = CursorLocationEnum.adUseClient
                .Properties("Data Source").Value = Pfad
                .Open()
            End With
        Catch ex As Exception
            Exit Sub
        End Try

        UmzugBool = True


        rsKAAdo = dbOpenRs(Me.Cn4, "SELECT * FROM tblKA", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        ' ADO Find searches forward from the current record and sets EOF when nothing matches, so
        ' each lookup first moves back to the first record.
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()

        ' The CRYAnzeigeName row marks a database prepared for moving. Its decrypted value names
        ' the installation and is compared with the registry slots below.
        rsKAAdo.Find("Grunddaten = 'CRYAnzeigeName' ")
        If Not rsKAAdo.EOF Then
            ' Appending "" turns a Null field into an empty string before it is decrypted.
            Anlage = txtDecrypt(rsKAAdo.Fields("GdWerte").Value & "")
        Else
            MsgBox("Diese Datenbank wurde nicht für den Lizenz-Umzug auf einen neuen Computer vorbereitet." & vbCrLf & vbCrLf &
                   "Die Umzug-Vorbereitung müssen Sie von dem Computer durchführen, auf dem eine gültige Lizenz für das ausgewählte Betriebstagebuch vorhanden ist. " & vbCrLf & vbCrLf &
                   "Der Vorgang wird abgebrochen.",
                   MsgBoxStyle.Critical)
            Exit Sub
        End If

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'CRYBTBOPC' ")
        If Not rsKAAdo.EOF Then iBTBOPC = txtDecrypt(rsKAAdo.Fields("GdWerte").Value & "")

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'CRYBTBtyp2' ")
        ' If there is no CRYBTBtyp2 row, the type code keeps its default of "121".
        If Not rsKAAdo.EOF Then iBTBtyp2 = txtDecrypt(rsKAAdo.Fields("GdWerte").Value & "")

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'CRYDBName' ")
        ' The two database names are taken as stored, without decryption, unlike the other CRY
        ' values.
        If Not rsKAAdo.EOF Then iDBName = rsKAAdo.Fields("GdWerte").Value & ""

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'CRYDBNameTB' ")
        If Not rsKAAdo.EOF Then iDBNameTB = rsKAAdo.Fields("GdWerte").Value & ""

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'CRYAnlagenNameGelbesFeld' ")
        If Not rsKAAdo.EOF Then iAnlagenNameGelbesFeld = txtDecrypt(rsKAAdo.Fields("GdWerte").Value & "")

        ' The recordset and connection are closed here, once all lookups are done.
        rsKAAdo.Close()
        rsKAAdo = Nothing
        Cn4.Close()
        Cn4 = Nothing


        ' Walks slots 0 to 20. The move stops if the installation name already occupies a slot,
        ' except for "Demo-Version". Otherwise the first empty slot is claimed and the name is
        ' selected in ComboBox8, being added if missing. Slots after the first empty one are not
        ' compared.
        For AnlaKeyNr = 0 To 20
            AlteLizenz = GetSetting("DALTETECBtNet", "Liz" & AnlaKeyNr, "BTBOPC")

            If Anlage = AlteLizenz And Not Anlage = "Demo-Version" And Not AlteLizenz = "" Then
                MsgBox("Anlage ist bereits vorhanden, Vorgang wird abgebrochen.", MsgBoxStyle.Information)
                Exit Sub
            End If

            If AlteLizenz = "" Then
                iSeriennummer = AnlaKeyNr.ToString

                If Me.ComboBox8.Items.Contains(Anlage) = True Then
                    Me.ComboBox8.SelectedItem = Anlage
                Else : Me.ComboBox8.Items.Add(Anlage) : Me.ComboBox8.SelectedItem = Anlage
                End If

                Exit For
            End If
        Next


        ' When all 21 slots are taken, slot number "50" is used instead.
        If iSeriennummer = "" Then iSeriennummer = "50"

        ' The same two registry values are read again before the licence number is built, and the
        ' method ends silently if either is empty.
        myLizenzNr = GetSetting("DALTETECBtNet", "Liz0", "LizenzNr")
        If myLizenzNr = "" Then Exit Sub
        INIDateiPath = GetSetting("DALTETECBtNet", "frmMain", "PfadZumBTB")
        If INIDateiPath = "" Then
            Exit Sub
        End If

        BtbDllSeriennummer = frmMain.SerienNummer
        BestehtAlreadyAnlage = ""
        ' Takes the first three and the last three characters of the serial number; they overlap
        ' when it has fewer than six. A serial shorter than three characters is replaced by a
        ' fixed number.
        If Len(BtbDllSeriennummer) >= 3 Then
            iSeriennummerTeil1 = Strings.Left(BtbDllSeriennummer, 3)
            iSeriennummerTeil2 = Strings.Right(BtbDllSeriennummer, 3)
        Else : BtbDllSeriennummer = 895623
            iSeriennummerTeil1 = Strings.Left(BtbDllSeriennummer, 3)
            iSeriennummerTeil2 = Strings.Right(BtbDllSeriennummer, 3)
        End If

        ' Pads the slot number to two digits: slot 3 becomes "03", slot 12 stays "12", and the
        ' fallback stays "50".
        If Len(iSeriennummer) = 1 Then aLaenge = "0" & iSeriennummer Else aLaenge = iSeriennummer
        ' The input is the serial parts, the type code, "73415" and the slot digits. For serial
        ' "4711238", type "121" and slot 3, this gives "471" & "238" & "121" & "73415" & "03"
        ' before CryptNG is applied.
        BestehtAlreadyAnlage = CryptNG(iSeriennummerTeil1 & iSeriennummerTeil2 & iBTBtyp2 & "73415" & aLaenge, True)
        txtLizenzNr.Text = BestehtAlreadyAnlage
        txtPfadZurDB.Text = Pfad
        txtPfadZurDBTB.Text = iDBNameTB

        MsgBox("Die Datenbanken werden nun überprüft." & vbCrLf & "Bitte warten Sie, dieser Vorgang kann einige Sekunden dauern.", MsgBoxStyle.Information)
        ' The message says the databases are checked next. Both handlers are then called directly
        ' with Nothing as sender and event arguments, so they must not rely on those parameters.
        Button14_Click(Nothing, Nothing)
        Button18_Click(Nothing, Nothing)

    End Sub

    Private Sub InfoBox_Click(sender As Object, e As EventArgs) Handles InfoBox.Click

    End Sub

    Public Enum Directions As Integer
        Up = 0
        Down = 1
    End Enum
End Class
