Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' frmErstellen (the settings window) on the demo plant (the program's demo start), through the form's
' own handlers. Message boxes the handlers show are closed by a timer.
Public Class ErstellenTests
    Private ReadOnly Dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "obrerix-erstellen-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly DbReg, Db As String ' the demo plant's database as the licence slot names it, and as a path here
    Private ReadOnly Ordner As String = Global.ObreRix.My.MyProject.Application.Info.DirectoryPath
    Private WithEvents Schliesser As New Timer With {.Interval = 300}

    Public Sub New()
        IO.Directory.CreateDirectory(Dir)
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        DbReg = DemoStart.Demo(Dir)
        Db = Replace(DbReg, "\", "/")
        Schliesser.Start()
    End Sub

    ' Message boxes are answered Yes/OK.
    Private Sub Schliesser_Tick(sender As Object, e As EventArgs) Handles Schliesser.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.GetType().Name.Contains("MessageBox")).ToList()
            Dim Knopf = f.Controls.OfType(Of Button).FirstOrDefault(Function(b) {"OK", "Yes", "Ja"}.Contains(b.Text.Replace("&", "")))
            If Knopf IsNot Nothing Then Knopf.PerformClick() Else f.Close()
        Next
    End Sub

    Private Function Abfrage(Sql As String) As ADODB.Recordset
        Dim cn As New ADODB.Connection
        cn.Provider = "Microsoft.Jet.OLEDB.4.0"
        cn.Properties("Data Source").Value = Db
        cn.Open()
        If Not Sql.StartsWith("SELECT") Then cn.Execute(Sql) : cn.Close() : Return Nothing
        Return ObreRix.dbOpenRs(cn, Sql, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
    End Function

    Private Function Erstellen() As ObreRix.frmErstellen
        Dim f As New ObreRix.frmErstellen
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Private Shared Function Feld(Of T As Control)(f As Form, Name As String) As T
        Return CType(f.Controls.Find(Name, True)(0), T)
    End Function

    <Fact>
    Public Sub WrongMaintenanceNumberIsRefused()
        Dim f = Erstellen()
        Feld(Of TextBox)(f, "txPW").Text = "123456-99"
        Rufe(f, "btPflegeNrFreischalten_Click")
        Assert.Equal("", GetSetting("DALTETECBtNet", "frmMain", "PflCode", ""))
        Assert.True(Feld(Of TextBox)(f, "txPW").Enabled)
        For i = 2 To 5
            Rufe(f, "btPflegeNrFreischalten_Click")
        Next
        Assert.False(Feld(Of TextBox)(f, "txPW").Enabled)
        f.Close()
    End Sub

    <Fact>
    Public Sub AllTabsHaveTheirControls()
        Dim f = Erstellen()
        Dim t = Feld(Of TabControl)(f, "TabControl1")
        Assert.Equal(5, t.TabPages.Count)
        Assert.Same(t.TabPages("TabPage3"), Feld(Of Button)(f, "btDBreparieren").Parent)
        Assert.Equal("TabControl4", Feld(Of TabPage)(f, "TabMenu").Parent.Name)
        f.Close()
    End Sub

    ' A category and a parameter in it: the tblKAT/tblBt rows, the category's data table with the
    ' parameter's column (ADOX); then the parameter's limit and formula saved into its row.
    <Fact>
    Public Sub ParameterCreatedWithSettingsAndFormula()
        Dim f = Erstellen()
        ParameterAnlegen(f, "Belebung", "Sauerstoff")
        Dim rs = Abfrage("SELECT * FROM tblBt WHERE Parameter = 'Sauerstoff'")
        Assert.Equal("Belebung", rs.Fields("Kategorien").Value)
        Dim DBNr As String = rs.Fields("DBNr").Value, KatID As String = rs.Fields("KatID").Value
        Dim Daten = Abfrage("SELECT Datum, DatumWert, [" & DBNr & "] FROM [" & KatID & "]") ' the category's table and the parameter's column
        Assert.Equal(3, Daten.Fields.Count)
        Assert.Contains("Sauerstoff", f.TreeView1.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Belebung").Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))

        Waehlen(f, "Sauerstoff")
        f.TextBox4.Text = "2.5"
        f.ComboBox5.SelectedIndex = 1 ' Faktor anwenden
        f.TextBox14.Text = "1.2"
        Rufe(f, "Button10_Click")
        rs = Abfrage("SELECT * FROM tblBt WHERE Parameter = 'Sauerstoff'")
        Assert.Equal("2,5", rs.Fields("eGrenzwertMax").Value)
        Assert.Equal("Faktor anwenden", rs.Fields("eFormel").Value)
        Assert.Equal("1,2", rs.Fields("eFormelFaktor").Value)
        Assert.Equal("1", rs.Fields("CK9").Value) ' a limit set shows the limits
        f.Close()
    End Sub

    ' A "Fracht" parameter (P1 * P2 / 1000) and an own formula (a + b), their inputs picked on screen (the
    ' own formula's placeholders put into its formula by double-click), saved, put into a month template;
    ' the inputs typed into the month report: both results computed into the database.
    <Fact>
    Public Sub FormulaInputsPickedOnScreenComputeInTheMonthReport()
        Dim f = Erstellen()
        ParameterAnlegen(f, "Zulauf", "Menge", "CSB", "CSB-Fracht", "Summe MC")
        f.TabControl2.SelectedTab = f.TabPage7
        Waehlen(f, "CSB-Fracht")
        f.ComboBox5.SelectedIndex = 5 ' Fracht
        Assert.True(f.TextBox19.Visible And f.TextBox15.Visible)
        Picken(f, f.TextBox19, "Menge")
        Picken(f, f.TextBox15, "CSB")
        Rufe(f, "Button10_Click")
        Waehlen(f, "Summe MC")
        f.ComboBox5.SelectedIndex = 21 ' Eigene Formel
        Picken(f, f.TextBox19, "Menge")
        Picken(f, f.TextBox19, "CSB")
        f.ListBox2.SelectedIndex = 0 : Rufe(f.ListBox2, "OnDoubleClick", EventArgs.Empty)
        f.TextBox42.AppendText("+")
        f.ListBox2.SelectedIndex = 1 : Rufe(f.ListBox2, "OnDoubleClick", EventArgs.Empty)
        Assert.Equal("a+b", f.TextBox42.Text)
        Rufe(f, "Button10_Click")
        f.Close()

        Vorlage("Monat", "MB1") ' the month template "MB1" with all parameters, made in the report window
        Dim b = Monatsbericht("MB1", 2024, 3)
        Dim g = b.Grid1
        Dim Spalte = Function(Para As String) Enumerable.Range(1, g.Cols.Count - 1).First(Function(c) g.Cells(c, 2).Value & "" = Para)
        For Each w In {({"Menge", "100"}), ({"CSB", "250"}), ({"CSB-Fracht", Nothing}), ({"Summe MC", Nothing})} ' a formula column fills itself
            Eingabe(b, Spalte(w(0)), 20, w(1))
        Next
        b.Close()
        For Each w In {({"CSB-Fracht", 25.0}), ({"Summe MC", 350.0})}
            Dim rs = Abfrage("SELECT * FROM tblBt WHERE Parameter = '" & w(0) & "'")
            Assert.Equal(w(1), CDbl(Abfrage("SELECT [" & rs.Fields("DBNr").Value & "] FROM [" & rs.Fields("KatID").Value & "] WHERE DatumWert = '45371'").Fields(0).Value)) ' 20.03.2024
        Next
    End Sub

    ' Neu (Button7) while a parameter with limits is chosen, settings entered and saved: the tree chooses no
    ' parameter after its refill, so the chosen one keeps its limits; the new one, chosen, gets its own.
    <Fact>
    Public Sub NewParametersSaveLeavesTheChosenParameter()
        Dim f = Erstellen()
        ParameterAnlegen(f, "Zulauf", "Pegel")
        Einstellen(f, "Pegel", Sub()
                                   f.TextBox3.Text = "10"
                                   f.TextBox4.Text = "500"
                               End Sub)
        ParameterAnlegen(f, "Zulauf", "Leitwert")
        f.UpDownNKS.Value = 2
        Rufe(f, "Button10_Click")
        Einstellen(f, "Leitwert", Sub() f.UpDownNKS.Value = 2)
        Dim rs = Abfrage("SELECT * FROM tblBt WHERE Parameter = 'Pegel'")
        Assert.Equal("10/500", rs.Fields("eGrenzwertMin").Value & "/" & rs.Fields("eGrenzwertMax").Value)
        rs = Abfrage("SELECT * FROM tblBt WHERE Parameter = 'Leitwert'")
        Assert.Equal("/ 2", rs.Fields("eGrenzwertMin").Value & "/" & rs.Fields("eGrenzwertMax").Value & " " & rs.Fields("eKommaStellen").Value)
        f.Close()
    End Sub

    ' The developer tab opens only with the developer password that ZendaVex's developer area takes.
    <Fact>
    Public Sub DeveloperTabRefusesAWrongPassword()
        Dim f = Erstellen()
        f.tbPWAdminZugang.Text = "falsch123"
        Rufe(f, "btnBrandEntwickler_Click")
        Assert.False(f.gbEntwickler.Enabled)
        f.Close()
    End Sub

    ' Branding saved (btnEntwicklerSpeichern, no logo) with the window fixed while frmMain stands at 150,60: frmMain,
    ' moved and restarted, stands there again (not at 60,150, nor where it was closed).
    <Fact>
    Public Sub FixedBrandedWindowKeepsItsPlace()
        Dim m = DemoStart.Haupt()
        m.WindowState = FormWindowState.Normal
        m.Left = 150 : m.Top = 60
        Dim f = Erstellen()
        f.cbBrandAktivieren.Checked = True
        f.cbBrandFensterFixieren.Checked = True
        Rufe(f, "btnEntwicklerSpeichern_Click")
        Try
            m.Left = 300 : m.Top = 200
            DemoStart.Neu().Show()
            Application.DoEvents()
            Assert.Equal("150,60", DemoStart.Haupt().Left & "," & DemoStart.Haupt().Top)
        Finally
            f.cbBrandAktivieren.Checked = False
            f.cbBrandFensterFixieren.Checked = False
            Rufe(f, "btnEntwicklerSpeichern_Click")
            f.Close()
        End Try
    End Sub

    ' The archive folder chosen on the Menü tab (btArchivPfadSuchen: in the folder dialog's tree the folder opened
    ' from the root folder down and clicked, OK) and saved with the tab's save (btFarbenSchriftSpeichern) is stored in
    ' tblKA and is the one the restarted program's archive button fills.
    <Fact>
    Public Sub ArchiveFolderChosenOnTheMenuTabTakesTheArchive()
        Dim Archiv = IO.Directory.CreateDirectory(IO.Path.Combine(Dir, "NeuesArchiv")).FullName
        Dim f = Erstellen()
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               Dim d = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(o) o.Text = "Browse For Folder")
                               If d Is Nothing Then Exit Sub
                               Dim n = d.Controls.OfType(Of TreeView).First().Nodes(0).Nodes(1) ' Desktop, My Computer
                               n.Expand()
                               n = n.Nodes(0) ' the root folder
                               For Each Teil In Archiv.Split("/"c).Skip(1)
                                   n.Expand()
                                   n = n.Nodes.Cast(Of TreeNode).First(Function(k) k.Text = Teil)
                               Next
                               n.TreeView.SelectedNode = n
                               d.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
                           End Sub
        f.TabControl1.SelectedTab = f.TabSonstiges
        f.TabControl4.SelectedTab = f.TabMenu
        t.Start()
        f.btArchivPfadSuchen.PerformClick()
        t.Stop()
        f.btFarbenSchriftSpeichern.PerformClick()
        f.Close()
        Assert.Equal(Archiv, Abfrage("SELECT GdWerte FROM tblKA WHERE Grunddaten = 'PfadZumArchiv'").Fields(0).Value)
        DemoStart.Neu().Show()
        DemoStart.Haupt().ToolStripButtonArchiv.PerformClick()
        Assert.True(IO.Directory.Exists(IO.Path.Combine(Archiv, "Demo-Kläranlage", CStr(Now.Year))))
    End Sub

    ' One parameter's settings copied (Button24) onto another (Button25, then saved); then the first deleted
    ' (Button3): its row and its column in the category table are gone.
    <Fact>
    Public Sub ParameterSettingsCopiedPastedAndParameterDeleted()
        Dim f = Erstellen()
        ParameterAnlegen(f, "Zulauf", "Menge", "Temperatur")
        Waehlen(f, "Menge")
        f.TextBox3.Text = "7"
        f.ComboBox10.Text = "m3"
        Rufe(f, "Button10_Click")
        Rufe(f, "Button24_Click")
        Waehlen(f, "Temperatur")
        Rufe(f, "Button25_Click")
        Assert.Equal("7", f.TextBox3.Text)
        Rufe(f, "Button10_Click")
        Dim rs = Abfrage("SELECT * FROM tblBt WHERE Parameter = 'Temperatur'")
        Assert.Equal("7", rs.Fields("eGrenzwertMin").Value)
        Assert.Equal("m3", rs.Fields("eEinheit").Value)

        rs = Abfrage("SELECT * FROM tblBt WHERE Parameter = 'Menge'")
        Dim DBNr As String = rs.Fields("DBNr").Value, KatID As String = rs.Fields("KatID").Value
        f.CBKategorien.Text = "Zulauf"
        f.CBParameter.Text = "Menge"
        Rufe(f, "Button3_Click")
        Assert.True(Abfrage("SELECT * FROM tblBt WHERE Parameter = 'Menge'").EOF)
        Assert.ThrowsAny(Of Exception)(Function() Abfrage("SELECT [" & DBNr & "] FROM [" & KatID & "]"))
        Assert.False(Abfrage("SELECT * FROM tblBt WHERE Parameter = 'Temperatur'").EOF)
        f.Close()
    End Sub

    ' DBreparieren (btDBreparieren, answered Yes) puts back a dropped column (tblWartung.DBNr), makes
    ' the missing tblTB, and gives a category table's rows (the category made in the settings) the date text
    ' of their day number: an older database lacks the column, a row of it has only its day number.
    <Fact>
    Public Sub DBreparierenAddsDroppedColumnAndMissingTable()
        Dim f = Erstellen()
        ParameterAnlegen(f, "Ablauf")
        Dim KatID As String = Abfrage("SELECT KatID FROM tblKat WHERE KategorieName = 'Ablauf'").Fields("KatID").Value
        Abfrage("ALTER TABLE tblWartung DROP COLUMN DBNr")
        Abfrage("INSERT INTO [" & KatID & "] (Datum, DatumWert) VALUES ('', '45292')")
        Assert.ThrowsAny(Of Exception)(Function() Abfrage("SELECT DBNr FROM tblWartung"))
        Rufe(f, "btDBreparieren_Click")
        Assert.True(Abfrage("SELECT DBNr FROM tblWartung").EOF)
        Assert.True(Abfrage("SELECT * FROM tblTB").EOF)
        Assert.Equal("01.01.2024", Abfrage("SELECT Datum FROM [" & KatID & "]").Fields("Datum").Value)
        f.Close()
    End Sub

    ' The compaction (Button11, answered OK) is noted for the next start, whose DBPress writes a
    ' compacted copy (JRO) over the plant database: the space of deleted rows is gone, the rows stay.
    <Fact>
    Public Sub CompactionAtNextStartWritesACompactedCopy()
        Abfrage("INSERT INTO tblKA (Grunddaten, GdWerte) VALUES ('Notiz', '" & New String("x"c, 200000) & "')")
        Abfrage("DELETE FROM tblKA WHERE Grunddaten = 'Notiz'")
        Dim Vorher As Long = New FileInfo(Db).Length
        Dim f = Erstellen()
        Rufe(f, "Button11_Click")
        Assert.Equal(DbReg, GetSetting("DALTETECBtNet", "frmMain", "AktuDBPress", ""))
        Global.ObreRix.My.MyProject.Forms.frmMain.DBPress()
        Assert.True(New FileInfo(Db).Length < Vorher / 2)
        Assert.Equal("", GetSetting("DALTETECBtNet", "frmMain", "AktuDBPress", ""))
        Assert.False(Abfrage("SELECT * FROM tblKat WHERE KategorieName = 'Intern_Data'").EOF)
        Assert.Empty(Directory.GetFiles(Ordner, "*new6234*").Concat(Directory.GetFiles(Ordner, "Backup*")))
    End Sub
    ' A parameter in two month templates moved (Button8, then a click on the target category in the tree): both
    ' template rows (tblFD) name the new category, as tblBt does.
    <Fact>
    Public Sub MovedParameterTakesAllItsTemplateRows()
        Dim f = Erstellen()
        ParameterAnlegen(f, "Vorklärung", "Trübung")
        ParameterAnlegen(f, "Nachklärung", "Sichttiefe")
        f.Close()
        Vorlage("Monat", "Klärung1", "Trübung")
        Vorlage("Monat", "Klärung2", "Trübung")
        f = Erstellen()
        f.CBKategorien.Text = "Vorklärung"
        f.CBParameter.Text = "Trübung"
        Rufe(f, "Button8_Click")
        Dim Ziel = f.TreeView1.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Nachklärung")
        Rufe(f, "TreeView1_MouseUp", f.TreeView1, New MouseEventArgs(MouseButtons.Left, 1, Ziel.Bounds.X + 2, Ziel.Bounds.Y + 2, 0))
        f.Close()
        Assert.Equal("Nachklärung", Abfrage("SELECT * FROM tblBt WHERE Parameter = 'Trübung'").Fields("Kategorien").Value)
        Dim rs = Abfrage("SELECT FDVorlagenName, FDKategorie FROM tblFD WHERE FDParameter = 'Trübung' ORDER BY FDVorlagenName")
        Dim Zeilen As New List(Of String)
        Do Until rs.EOF
            Zeilen.Add(rs.Fields("FDVorlagenName").Value & " " & rs.Fields("FDKategorie").Value)
            rs.MoveNext()
        Loop
        Assert.Equal({"Klärung1 Nachklärung", "Klärung2 Nachklärung"}, Zeilen)
    End Sub

    ' A limit saved (Button22) with a stage typed that the list does not hold changes no stored limit.
    <Fact>
    Public Sub LimitWithAnUnknownStageOverwritesNoOtherLimit()
        Dim f = Erstellen()
        f.TabControl1.SelectedTab = f.TabOptionen
        f.ComboBox11.Text = "CSB"
        f.ComboBox12.Text = "Wert 2"
        f.TextBox70.Text = "90"
        Rufe(f, "Button22_Click")
        f.Close()
        Dim rs = Abfrage("SELECT Grunddaten FROM tblKA WHERE GdWerte = '90'")
        Assert.True(rs.EOF, If(rs.EOF, "", rs.Fields("Grunddaten").Value & " overwritten"))
    End Sub

    ' After an if/then/else formula compared with a typed value, the next calculation chosen (Fracht) takes its
    ' second input (P2) through the parameter picker again.
    <Fact>
    Public Sub SecondInputPickedAgainAfterIfThenElseWithValue()
        Dim f = Erstellen()
        ParameterAnlegen(f, "Zulauf2", "Q", "TOC", "TOC-Fracht")
        f.TabControl2.SelectedTab = f.TabPage7
        Waehlen(f, "TOC-Fracht")
        f.ComboBox5.SelectedIndex = 23 ' Wenn, Dann, Sonst
        f.cBWennDann.SelectedItem = "= (Wert)"
        Assert.False(f.TextBox15.ReadOnly)
        f.ComboBox5.SelectedIndex = 5 ' Fracht
        Picken(f, f.TextBox15, "TOC")
        Assert.Equal("TOC", f.TextBox15.Text)
        f.Close()
    End Sub

    ' Deleting a parameter whose name holds "_" (NO3_N) while NO3-N was made before it: only NO3_N's
    ' column goes, NO3-N keeps its row and its column in the category table.
    <Fact>
    Public Sub DeletedParameterWithUnderscoreLeavesTheSimilarOne()
        Dim f = Erstellen()
        ParameterAnlegen(f, "Stickstoff", "NO3-N", "NO3_N")
        Dim rs = Abfrage("SELECT * FROM tblBt WHERE Parameter = 'NO3-N'")
        Dim DBNr As String = rs.Fields("DBNr").Value, KatID As String = rs.Fields("KatID").Value
        Dim DBNr2 As String = Abfrage("SELECT * FROM tblBt WHERE Parameter = 'NO3_N'").Fields("DBNr").Value
        f.CBKategorien.Text = "Stickstoff"
        f.CBParameter.Text = "NO3_N"
        Rufe(f, "Button3_Click")
        f.Close()
        Assert.True(Abfrage("SELECT * FROM tblBt WHERE Parameter = 'NO3_N'").EOF)
        Assert.ThrowsAny(Of Exception)(Function() Abfrage("SELECT [" & DBNr2 & "] FROM [" & KatID & "]"))
        Assert.Equal(1, Abfrage("SELECT [" & DBNr & "] FROM [" & KatID & "]").Fields.Count)
    End Sub
End Class
