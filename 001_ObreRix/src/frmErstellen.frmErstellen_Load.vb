' Builds the parameter tree of the form from the category and parameter tables, and on load
' prepares the form: it restores saved layout settings, finds the installation matching the main
' window's selection, opens the main database connection and a second daily-report database
' connection, then fills the combos, list and tree. The tree walks categories in KatSort order and
' scans all parameter rows for each one. A category node is added only when the category has a
' matching parameter. Cn and CnTB are opened in Load, used by the fill routines, and closed in
' FormClosed.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.IO.Stream
Imports ADODB
Imports System.Drawing.Printing
Imports dalneVia

Partial Public Class frmErstellen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds TreeView1 with categories as top nodes and their parameters as children, then
    ''' refills ComboBox6 and ComboBox7 with parameter names and shows the counts in the status bar;
    ''' Cn must already be open.
    ''' </summary>
    Public Sub TreeviewFüllen()

        Dim i As Integer
        Dim zz As Integer
        Dim xx(400) As String
        Dim ParameterKategorie As String

        ParkKatSortNeuSchreiben()
        ' The tree stays hidden while nodes are added and is shown again only after both loops
        ' finish.
        Me.TreeView1.Visible = False
        Me.TreeView1.Nodes.Clear()
        Me.TreeView1.Refresh()

        Dim Kategorie As String
        Dim Parameter As String
        Dim Level As Integer
        Dim MasterNode As TreeNode
        Dim ChildNode As TreeNode = Nothing

        'Aktuelle Nodes löschen
        Me.TreeView1.Nodes.Clear()
        ' Mono's TreeView keeps the cleared selection; as on Windows, the refilled tree has none.
        Me.TreeView1.SelectedNode = Nothing
        Kategorie = ""
        Parameter = ""
        Level = 0
        MasterNode = Nothing
        ChildNode = Nothing

        'Alle Kategorien einlesen, sortieren und in den TV1 stellen
        rsKatAdo = dbOpenRs(Cn, "SELECT * FROM tblKAT order by KatSort", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        ' Moving to the last row and back before reading RecordCount makes all rows fetched when
        ' the count is taken; on an empty table EOF is true, both moves are skipped and zz is 0.
        If rsKatAdo.EOF = False Then
            rsKatAdo.MoveLast()
        End If
        If rsKatAdo.EOF = False Then
            rsKatAdo.MoveFirst()
        End If
        zz = rsKatAdo.RecordCount
        If rsKatAdo.EOF = False Then
            rsKatAdo.MoveFirst()
        End If

        While Not rsKatAdo.EOF
            Kategorie = rsKatAdo.Fields("KategorieName").Value & "" 'DB Abfrage
            ' The parameter table is reopened for every category, so 10 categories and 200
            ' parameters mean 10 queries and 2000 row reads.
            Me.rsBtAdo = dbOpenRs(Cn, "SELECT * FROM tblbt order by ParKatSort", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
            ' "Intern_Data" gets no node, but rsBtAdo is still closed below because it was opened
            ' before this check.
            If Kategorie = "Intern_Data" Then
            Else
                ' With category A holding P1 and P2, the first match adds node A with child P1 and
                ' sets Level to 1, and the second adds P2 under the same node; a category without
                ' parameters never gets a node.
                Level = 0 'Flag zum Überprüfen, ob die Kategorie schon angefügt wurde
                While Not rsBtAdo.EOF
                    ParameterKategorie = rsBtAdo.Fields("Kategorien").Value & "" 'DB Abfrage
                    Parameter = rsBtAdo.Fields("Parameter").Value & "" 'DB Abfrage
                    'Kategorie hinzufügen
                    If Kategorie = ParameterKategorie And Level = 0 Then
                        MasterNode = Me.TreeView1.Nodes.Add(Kategorie)

                        MasterNode.Nodes.Add(Parameter)

                        Level = 1
                    ElseIf Kategorie = ParameterKategorie And Level = 1 Then
                        MasterNode.Nodes.Add(Parameter)
                    End If

                    rsBtAdo.MoveNext()
                End While
            End If
            rsBtAdo.Close() : rsBtAdo = Nothing
            rsKatAdo.MoveNext()
        End While
        rsKatAdo.Close() : rsKatAdo = Nothing


        Me.TreeView1.Visible = True

        ' The flag is set only after the tree holds its nodes and before the second
        ' ParkKatSortNeuSchreiben call; Load resets it to 0 beforehand.
        TV1MussParKatSortFlag = 1

        ParkKatSortNeuSchreiben()

        ComboBox6.Items.Clear()
        ComboBox7.Items.Clear()
        rsBtAdo = dbOpenRs(Cn, "SELECT * FROM tblbt order by Parameter asc", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        If rsBtAdo.EOF = False Then
            rsBtAdo.MoveLast()
        End If
        If rsBtAdo.EOF = False Then
            rsBtAdo.MoveFirst()
        End If
        i = rsBtAdo.RecordCount
        ' Each combo starts with an empty entry. "ParameterKopieren" is left out of both combos
        ' but is still counted in i.
        ComboBox6.Items.Add("")
        ComboBox7.Items.Add("")
        While Not rsBtAdo.EOF
            If rsBtAdo.Fields("Parameter").Value & "" <> "ParameterKopieren" Then
                ComboBox6.Items.Add(rsBtAdo.Fields("Parameter").Value & "")
                ComboBox7.Items.Add(rsBtAdo.Fields("Parameter").Value & "")
            End If
            rsBtAdo.MoveNext()
        End While
        rsBtAdo.Close() : rsBtAdo = Nothing

        ' Only "e" gives English text; any other value gives German.
        If Sprache = "e" Then
            ToolStripStatusLabel2.Text = "Number of Categories: " & zz & "   Number of parameters: " & i
        Else
            ToolStripStatusLabel2.Text = "Anzahl Kategorien: " & zz & "   Anzahl Parameter: " & i
        End If

    End Sub

    Private Sub frmErstellen_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        ' The flag is cleared before closing, so one setting of the flag causes one close.
        If frmBericht.OptionenFensterFlag = True Then
            frmBericht.OptionenFensterFlag = False
            Me.Close()
        End If
    End Sub

    Private Sub frmErstellen_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Errors are skipped so every cleanup step still runs, for example when CnTB was never
        ' opened because the daily-report database was missing.
        On Error Resume Next
        frmMain.xAktiveForm = ""

        ParkKatSortNeuSchreiben()

        ' These values are read back in Load, with 248 and False as defaults.
        SaveSetting("DALTETECBtNet", "frmErstellen", "SplitterDistance", CStr(SplitContainer1.SplitterDistance))
        SaveSetting("DALTETECBtNet", "frmErstellen", "AutoSave", CStr(CheckBox2.Checked))
        Cn.Close()
        Cn = Nothing
        CnTB.Close()
        CnTB = Nothing

        frmMain.xAktiveForm = ""
    End Sub

    Private Sub frmErstellen_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus

    End Sub

    Private Sub frmErstellen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim pfadmdb As String
        Dim si As String
        Dim xAnlagename As String = ""
        Dim xLizenzNr As String = ""
        Dim xDBPfad As String = ""
        Dim xumsversion As String = "False"
        Dim exi As Boolean = False
        Dim b As Integer
        Dim AnzN As Integer
        Dim Nummer As Integer

        Sprache = frmMain.Sprache
        lbWarnHinweis.Visible = False
        frmMain.DSF = ""

        Me.AutoScaleMode = Windows.Forms.AutoScaleMode.Inherit
        TV1MussParKatSortFlag = 0

        KlickWegFlag = 0
        Parameter_Alt = ""
        Kategorie_alt = ""
        AufklappenFlag = False

        Res()
        frmMain.BTBEinlesen()
        SplitContainer1.SplitterDistance = GetSetting("DALTETECBtNet", "frmErstellen", "SplitterDistance", 248)
        CheckBox2.Checked = GetSetting("DALTETECBtNet", "frmErstellen", "AutoSave", False)

        Label48.Text = frmMain.SerienNummer

        Dim AnlName As String
        Dim DBPfad As String
        Dim BtbTyp As String = ""

        AnlName = frmMain.cbMainAnlage.Text
        DBPfad = frmMain.BTBtyp
        ' When the single OpenLiz1 installation matches the selection, its paths and type come
        ' from the registry and the array scan is skipped, so AnzN and b stay 0.
        Dim sektion As String = "" : Dim AnlNameNeu As String : sektion = "OpenLiz1"
        AnlNameNeu = GetSetting("DALTETECBtNet", "OpenLiz1", "NameAnlage", "")
        If AnlNameNeu = AnlName Then
            xLizenzNr = "6234"
            exi = True
            xDBPfad = GetSetting("DALTETECBtNet", "OpenLiz1", "DBPfad")
            NeuerDBNameTB = GetSetting("DALTETECBtNet", "OpenLiz1", "DBPfadTB")
            BtbTyp = GetSetting("DALTETECBtNet", "OpenLiz1", "BTBtyp")

            ComboBox8.Items.Add(AnlNameNeu)

            ComboBox8.Items.Remove("Demo-Version")
        Else
            Nummer = 0
            ' Scans slots 0 through 20 of the main window's arrays. Each non-empty name goes into
            ' ComboBox8 and counts in AnzN. The matching one supplies license, path, type and UMS
            ' flag and sets b. With names in slots 0 and 3 and slot 3 selected, AnzN is 2 and b is
            ' 3.
            Do
                xAnlagename = frmMain.ArrNameAnlage(Nummer)
                If xAnlagename = "" Then
                Else
                    ComboBox8.Items.Add(xAnlagename)

                    If xAnlagename = AnlName Then
                        xLizenzNr = frmMain.ArrLizenzNr(Nummer)
                        xDBPfad = frmMain.ArrDBPfad(Nummer)
                        BtbTyp = "" & frmMain.ArrBTBtyp(Nummer)
                        xumsversion = frmMain.ArrUMSVersion(Nummer)
                        b = Nummer
                        NeuerDBNameTB = GetSetting("DALTETECBtNet", "Liz" & CStr(b), "DBPfadTB", "")
                    End If

                    If xAnlagename <> "" Then
                        AnzN = AnzN + 1
                    End If
                End If
                Nummer = Nummer + 1
            Loop Until Nummer > 20
        End If

        ' The "Demo-Version" entry is removed only when more than one installation is listed.
        If AnzN > 1 Then
            ComboBox8.Items.Remove("Demo-Version")
        End If

        If xumsversion = "True" Then
            TabControl3.TabPages.Remove(TabKA)
        End If

        ' KlickWegFlag is held at 1 only around this programmatic selection.
        KlickWegFlag = 1 : ComboBox8.SelectedItem = AnlName
        If ComboBox8.Text = "Demo-Version" Then txtLizenzNr.Enabled = False Else txtLizenzNr.Enabled = True
        KlickWegFlag = 0
        ' If the main database cannot be opened, Load ends here: no settings, combos or tree are
        ' filled and CnTB stays unopened.
        Try

            DBDatei = xDBPfad
            Cn = New ADODB.Connection
            With Cn
                .Provider = "Microsoft.Jet.OLEDB.4.0"
                .CursorLocation = 3
                .Properties("Data Source").value = DBDatei
                .Open()
            End With
        Catch ex As Exception
            Exit Sub
        End Try


        ' The daily-report path normally comes from the "Liz" section for b. An empty path
        ' branches to the demo setup. A path to a missing file shows the error and leaves CnTB
        ' unopened.
        If frmMain.ErsterStartDerDemoFlag = False Then
            If exi = False Then
                NeuerDBNameTB = GetSetting("DALTETECBtNet", "Liz" & CStr(b), "DBPfadTB", "")
            End If
            If NeuerDBNameTB = "" Then GoTo DemoEinstellen

            exi = File.Exists(NeuerDBNameTB)
            If exi = False Or NeuerDBNameTB = "" Then
                MsgBox("Es ist ein Fehler aufgetreten." & vbCrLf & "Tagesbericht Datenbank konnte nicht gefunden werden." & vbCrLf & "Diese können Sie auf [TAB Datenbank Service] wieder an die Hauptdatenbank koppeln")
                txtPfadZurDBTB.Text = ""
            Else
                txtPfadZurDBTB.Text = NeuerDBNameTB

                CnTB = New ADODB.Connection
                With CnTB
                    .Provider = "Microsoft.Jet.OLEDB.4.0"
                    .CursorLocation = 3
                    .Properties("Data Source").value = NeuerDBNameTB
                    .Open()
                End With
            End If

        Else
            'Hier beginnt die Demoversion zu laufen

DemoEinstellen:
            ' Places a daily-report file next to the main database, with "Tagesbericht" prefixed
            ' to its file name: C:\Daten\Anlage.mdb gives C:\Daten\TagesberichtAnlage.mdb.
            pfadmdb = System.IO.Path.GetDirectoryName(DBDatei)
            si = System.IO.Path.GetFileName(DBDatei)

            si = pfadmdb & "\" & "Tagesbericht" & si
            Dim sii As String
            sii = System.IO.Path.GetFullPath(Application.StartupPath & "\DemoTB_.mdb")

            Try
                ' File.Copy throws when the target already exists, so the error is ignored and an
                ' existing copy is kept.
                File.Copy(sii, si)
            Catch ex As Exception

            End Try

            ' Storing the path lets later non-first starts take the normal branch instead of this
            ' setup.
            SaveSetting("DALTETECBtNet", "Liz" & CStr(b), "DBPfadTB", si)


            exi = File.Exists(si)
            If exi = False Or si = "" Then
                MsgBox("Es ist ein Fehler aufgetreten." & vbCrLf & "Tagesbericht Datenbank konnte nicht gefunden werden." & vbCrLf & "Diese können Sie auf [TAB Datenbank Service] wieder an die Hauptdatenbank koppeln")
                txtPfadZurDBTB.Text = ""
            Else
                CnTB = New ADODB.Connection
                With CnTB
                    .Provider = "Microsoft.Jet.OLEDB.4.0"
                    .CursorLocation = 3
                    .Properties("Data Source").value = si
                    .Open()

                End With
            End If
        End If

        ' All INI reads share the buffer sb, so each result is taken with ToString before the next
        ' read overwrites it.
        INI.iniR("My.Settings", "ArchivPfad", "C:\Musterfirma\Archiv", sb, sb.Capacity, INIDatei)
        MyString = sb.ToString
        txArchivPfad.Text = MyString

        INI.iniR("My.Settings", "FreeBackupPfad", "", sb, sb.Capacity, INIDatei)
        MyString = sb.ToString
        txBackupOrdner.Text = MyString

        Try
            INI.iniR("My.Settings", "cbAutostartMitWin", "", sb, sb.Capacity, INIDatei)
            MyString = sb.ToString
            ' Only the exact text "Checked" ticks the box; an empty or missing entry leaves it
            ' unticked.
            If MyString = "Checked" Then
                cbAutostartMitWin.Checked = True
            Else
                cbAutostartMitWin.Checked = False
            End If

        Catch ex As Exception

        End Try

        ' These fill routines run only after Cn is open, which the early exit above guarantees.
        CombosFüllen()
        KatListefüllen() : TreeviewFüllen()

        ' The KA tab is removed for a BTBtyp starting with "2" as well as for the UMS case
        ' earlier.
        If Mid(frmMain.BTBtyp, 1, 1) = "2" Then
            TabControl3.TabPages.Remove(TabKA)
        End If

        ' Nothing happens for the listed serial number, a demo selection or an empty selection.
        ' Otherwise, if tblKA has no row with Grunddaten 'CRYAnzeigeName', Find leaves EOF true
        ' and btNeuinstallation_Click is run.
        If Label48.Text = "100535351158" Or frmMain.cbMainAnlage.Text = "Demo-Version" Or frmMain.cbMenuSeite.Text = "Demo-Version" Or frmMain.cbMainAnlage.Text = "" Or frmMain.cbMenuSeite.Text = "" Then
        Else
            rsKAAdo = dbOpenRsTBL(Cn, "tblKA", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            If rsKAAdo.EOF = False Then
                rsKAAdo.MoveFirst()
            End If
            rsKAAdo.Find("Grunddaten = 'CRYAnzeigeName' ")

            If rsKAAdo.EOF = True Then
                MussLizenzInDBeintragen = True
            Else
                MussLizenzInDBeintragen = False
            End If

            rsKAAdo.Close() : rsKAAdo = Nothing
            If MussLizenzInDBeintragen = True Then
                btNeuinstallation_Click(Nothing, Nothing)
            End If

        End If

        TreeView1.Focus()

    End Sub

End Class
