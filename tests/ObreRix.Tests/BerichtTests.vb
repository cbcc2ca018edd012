Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' frmBericht through its own handlers: day readings -> day value -> month report (Button2), also with a formula
' parameter made in the settings; a month entry whose formula parameter computes itself, and a deletion that takes
' it along; the day entry's number check; the 12-month year report's sums and means; the CSV export of the context menu.
Public Class BerichtTests
    Private ReadOnly Dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "obrerix-bericht-" & Guid.NewGuid().ToString("N"))
    Private Shared Db As String

    Public Sub New()
        IO.Directory.CreateDirectory(Dir)
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        DemoStart.Demo(Dir)
        If Vorbereitet Then Exit Sub
        Vorbereitet = True ' the database lives on through the class's tests
        ' a plant database of its own, made as the demo ones are: the demo start leaves its database in the test
        ' runner's folder, where other test processes make it new; frmMain started again checks this one
        Db = IO.Path.Combine(Dir, "Demo_DB_KA.mdb")
        Datenbanken.DatenbankErstellen(Db, "Schema.sql", "Demo-Kläranlage")
        SaveSetting("DALTETECBtNet", "Liz0", "DBPfad", Db)
        Dim t = DemoStart.MsgBoxenSchliessen()
        DemoStart.Neu().Show()
        Application.DoEvents()
        t.Stop()
        ' "Zulauf" and "Ablauf" (one decimal; data table tblDaten, fields HZ1/HZ2) and "Summe ZA" = a + b (an own formula);
        ' a day template "TB1", a month template "MB1" and a year template "JB1" (Summe and Min columns)
        Sql(Db, "INSERT INTO tblKA (Grunddaten, GdWerte) VALUES ('EingZumAnfang', 'False')", ' as the settings page writes it
            "ALTER TABLE tblDaten ADD COLUMN HZ1 TEXT", "ALTER TABLE tblDaten ADD COLUMN HZ2 TEXT", "ALTER TABLE tblDaten ADD COLUMN HZ3 TEXT",
            "INSERT INTO tblBt (DBNr, KatID, Kategorien, Parameter, TBFilter, eTyp, eEinheit, CK28, CK36) VALUES ('HZ1','tblDaten','Daten','Zulauf','Summe','0','m3','1','1')",
            "INSERT INTO tblBt (DBNr, KatID, Kategorien, Parameter, eTyp, eEinheit, eKommaStellen) VALUES ('HZ2','tblDaten','Daten','Ablauf','0','m3','1')",
            "INSERT INTO tblBt (DBNr, KatID, Kategorien, Parameter, eTyp, eEinheit, eKommaStellen, eFormel, eEigeneFormel, eEigeneFormelVar) VALUES ('HZ3','tblDaten','Daten','Summe ZA','0','m3','1','Eigene Formel','a+b','a = Zulauf;b = Ablauf')",
            "INSERT INTO tblFD (FDBericht, FDVorlagenName, FDIndex, FDDBNr, FDKategorie, FDParameter) VALUES ('T','TB1','1','HZ1','Zulauf','Zulauf')",
            "INSERT INTO tblFD (FDBericht, FDVorlagenName, FDIndex, FDDBNr, FDKategorie, FDParameter) VALUES ('M','MB1','1','HZ1','Daten','Zulauf'), ('M','MB1','2','HZ2','Daten','Ablauf'), ('M','MB1','3','HZ3','Daten','Summe ZA')",
            "INSERT INTO tblFD (FDBericht, FDVorlagenName, FDIndex, FDDBNr, FDKategorie, FDParameter) VALUES ('J','JB1','1','HZ1','Daten','Zulauf')")
        ' the plant's day database (frmMain's database check makes it on the next start; here a copy of the empty one);
        ' the day table HZ1 is made by the day report itself
        Dim TB = IO.Path.Combine(Dir, "TB_Demo_DB_KA.mdb")
        Datenbanken.DatenbankErstellen(TB, "SchemaTB.sql")
        SaveSetting("DALTETECBtNet", "Liz0", "DBPfadTB", TB)
    End Sub
    Private Shared Vorbereitet As Boolean

    Private Shared Function Verbindung(Pfad As String) As ADODB.Connection
        Dim cn As New ADODB.Connection
        cn.Provider = "Microsoft.Jet.OLEDB.4.0"
        cn.Properties("Data Source").Value = Pfad
        cn.Open()
        Return cn
    End Function

    Private Shared Sub Sql(Pfad As String, ParamArray s() As String)
        Dim cn = Verbindung(Pfad)
        For Each x In s
            cn.Execute(x)
        Next
        cn.Close()
    End Sub

    Private Shared Function Feld(Of T As Control)(f As Form, Name As String) As T
        ' by the form's field: the grid renames a control it edits with (ControlEditInfo), so Controls.Find misses it
        Return CType(f.GetType().GetProperty(Name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(f), T)
    End Function

    Private Shared Sub Rufe(f As Object, Name As String, ParamArray a() As Object)
        f.GetType().GetMethod(Name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(f, a)
    End Sub

    Private Shared Sub Ablesung(f As ObreRix.frmBericht, g As dalneVia.Grid, Zeile As Integer, Zeit As Date, Wert As String)
        g.FocusCell = New Drawing.Point(0, Zeile)
        Rufe(f, "GridTB_CellDoubleClick", g, Nothing)
        Feld(Of DateTimePicker)(f, "DTP_TB").Value = Zeit
        Rufe(f, "DTP_TB_KeyPress", Nothing, New KeyPressEventArgs(ChrW(13)))
        Feld(Of TextBox)(f, "TextEditBoxTB").Text = Wert
        Rufe(f, "TextEditBoxTB_KeyDown", Nothing, New KeyEventArgs(Keys.Enter))
    End Sub

    <Fact>
    Public Sub DayReadingsGiveTheDayValueWhichGoesIntoTheMonthReport()
        Dim t = DemoStart.MsgBoxenSchliessen()
        Dim f = Tagesbericht("TB1", New Date(2024, 3, 14))
        Dim g = Feld(Of dalneVia.Grid)(f, "GridTB")
        Ablesung(f, g, 4, New Date(2024, 3, 14, 8, 0, 0), "12,5")
        Ablesung(f, g, 5, New Date(2024, 3, 14, 16, 0, 0), "7,5")

        Dim Zeile = Enumerable.Range(4, g.Rows.Count - 4).First(Function(r) g.Cells(0, r).Value & "" = "Tageswert")
        Assert.Equal("08:00:00", g.Cells(0, 4).Value)
        Assert.Equal(20.0, CDbl(g.Cells(1, Zeile).Value))

        Feld(Of CheckBox)(f, "CheckBox4").Checked = True ' all without asking
        Rufe(f, "ButtonTBinMB_Click", Nothing, EventArgs.Empty)
        f.Close()

        Dim cn = Verbindung(Db)
        Dim rs As ADODB.Recordset = dbOpenRs(cn, "SELECT * FROM tblDaten WHERE DatumWert = '45365'")
        Assert.False(rs.EOF)
        Assert.Equal(20.0, CDbl(rs.Fields("HZ1").Value))
        rs = dbOpenRs(cn, "SELECT * FROM tblÄnderungen WHERE cDBNr = 'HZ1' and cDatum = '14.03.2024'")
        Assert.Equal(3, rs.RecordCount) ' two readings and the transfer
        cn.Close()
        t.Stop()
    End Sub

    ' Day values copied into a month that the month report never showed: the month row gets its date, and the
    ' formula parameter of that day is computed. The parameters are made in the settings (frmErstellen's handlers,
    ' each named through its InputBox): "Zufluss" and "Abfluss" (day value: the sum) and "Summe ZF" = Summe of both;
    ' the day template "TB2" in the day report's template editor.
    <Fact>
    Public Sub DayValuesCopiedIntoTheMonthComputeTheFormulaParameter()
        Dim Antworten As New Queue(Of String)({"Becken", "Zufluss", "Abfluss", "Summe ZF"})
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each o As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If o.GetType().Name = "MessageBoxForm" Then
                                       o.Close()
                                   ElseIf o.GetType() Is GetType(Form) And Antworten.Count > 0 Then ' an InputBox
                                       o.Controls.OfType(Of TextBox).First().Text = Antworten.Dequeue()
                                       o.Controls.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "OK").PerformClick()
                                   End If
                               Next
                           End Sub
        t.Start()
        Dim e As New ObreRix.frmErstellen
        e.Show()
        Application.DoEvents()
        Rufe(e, "btKatNeu_Click", Nothing, EventArgs.Empty)
        e.CBKategorien.Text = "Becken"
        For i = 1 To 3 : Rufe(e, "Button7_Click", Nothing, EventArgs.Empty) : Next
        For Each Para In {"Zufluss", "Abfluss", "Summe ZF"}
            e.TreeView1.SelectedNode = e.TreeView1.Nodes.Cast(Of TreeNode).SelectMany(Function(n) n.Nodes.Cast(Of TreeNode)).First(Function(n) n.Text = Para)
            Rufe(e, "TreeView1_KeyUp", e.TreeView1, New KeyEventArgs(Keys.Down))
            If Para = "Summe ZF" Then
                e.ComboBox5.SelectedIndex = 4 ' Summe
                e.TextBox19.Text = "Zufluss" : e.TextBox15.Text = "Abfluss"
            Else
                e.ComboBox14.SelectedIndex = 1 ' day value into the month report: Summe
            End If
            Rufe(e, "Button10_Click", Nothing, EventArgs.Empty)
        Next
        e.Close()
        Dim f = Bericht("Tag", "")
        Rufe(f, "BerichtNeu")
        For Each i As ListViewItem In Feld(Of ListView)(f, "ListView1").Items
            i.Selected = {"Zufluss", "Abfluss", "Summe ZF"}.Contains(i.SubItems(1).Text)
        Next
        Rufe(f, "Button4_Click", Nothing, EventArgs.Empty)
        Feld(Of TextBox)(f, "txtMoBeName").Text = "TB2"
        Rufe(f, "Button10_Click", Nothing, EventArgs.Empty)
        f.Close()

        f = Tagesbericht("TB2", New Date(2024, 4, 10))
        Dim g = Feld(Of dalneVia.Grid)(f, "GridTB")
        Ablesung(f, g, 4, New Date(2024, 4, 10, 8, 0, 0), "12,5") ' Zufluss
        g.FocusCell = New Drawing.Point(2, 4) ' Abfluss at 08:00
        Rufe(f, "GridTB_CellDoubleClick", g, Nothing)
        Feld(Of TextBox)(f, "TextEditBoxTB").Text = "7,5"
        Rufe(f, "TextEditBoxTB_KeyDown", Nothing, New KeyEventArgs(Keys.Enter))
        Feld(Of CheckBox)(f, "CheckBox4").Checked = True
        Rufe(f, "ButtonTBinMB_Click", Nothing, EventArgs.Empty)
        f.Close()
        t.Stop()

        Dim cn = Verbindung(Db)
        Dim bt As ADODB.Recordset = dbOpenRs(cn, "SELECT * FROM tblBt WHERE Parameter = 'Summe ZF'")
        Dim rs As ADODB.Recordset = dbOpenRs(cn, "SELECT * FROM [" & bt.Fields("KatID").Value & "] WHERE DatumWert = '45392'")
        Assert.Equal("10.04.2024", rs.Fields("Datum").Value)
        Assert.Equal(20.0, CDbl(rs.Fields(CStr(bt.Fields("DBNr").Value)).Value))
        cn.Close()
    End Sub

    ' A day reading of a number parameter is checked as the month entry checks it: "abc" is refused.
    <Fact>
    Public Sub DayEntryRefusesLettersForANumber()
        Dim t = DemoStart.MsgBoxenSchliessen()
        Dim f = Tagesbericht("TB1", New Date(2024, 3, 15))
        Ablesung(f, Feld(Of dalneVia.Grid)(f, "GridTB"), 4, New Date(2024, 3, 15, 9, 0, 0), "abc")
        f.Close()
        t.Stop()
        Dim cn = Verbindung(GetSetting("DALTETECBtNet", "Liz0", "DBPfadTB", ""))
        Assert.True(dbOpenRs(cn, "SELECT * FROM HZ1 WHERE Wert = 'abc'").EOF)
        cn.Close()
    End Sub

    ' frmBericht on show at the report type (its BtnTag/BtnMonat/BtnJahr) with a template chosen.
    Private Shared Function Bericht(Art As String, Vorlage As String) As ObreRix.frmBericht
        Dim f As New ObreRix.frmBericht
        f.Show()
        Application.DoEvents()
        Rufe(f, "Btn" & Art & "_Click", Nothing, Nothing)
        Feld(Of ListBox)(f, "ListBox" & Art).SelectedItem = Vorlage
        Return f
    End Function

    ' The day report of a template at a day, in the data entry view.
    Private Shared Function Tagesbericht(Vorlage As String, Tag As Date) As ObreRix.frmBericht
        Dim f = Bericht("Tag", Vorlage)
        Feld(Of MonthCalendar)(f, "MonthCalendar1").SetDate(Tag)
        Feld(Of RadioButton)(f, "RB1TB").Checked = True
        Rufe(f, "MonthCalendar1_DateSelected", Nothing, Nothing)
        Return f
    End Function

    ' The month report "MB1" for March 2024, standard layout, with message boxes closed.
    Private Shared Function Monatsbericht() As ObreRix.frmBericht
        Dim f = Bericht("Monat", "MB1")
        Feld(Of NumericUpDown)(f, "udMonat").Value = 2024
        Rufe(f, "btnMonatX_Click", CType(f.GetType().GetProperty("btnMonat3", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), Object), EventArgs.Empty)
        Return f
    End Function

    ' Typing a value into a month cell (double-click, Enter); the formula column prefills itself on the double-click.
    Private Shared Sub Eingabe(f As ObreRix.frmBericht, g As dalneVia.Grid, Spalte As Integer, Tag As Integer, Wert As String)
        g.FocusCell = New Drawing.Point(Spalte, Tag + 3)
        Rufe(f, "Grid1_CellDoubleClick", g, New dalneVia.CellClickEventArgs(MouseButtons.Left, Spalte, Tag + 3))
        If Wert IsNot Nothing Then Feld(Of TextBox)(f, "TextEditBox").Text = Wert
        Rufe(f, "TextBox1_KeyDown", Nothing, New KeyEventArgs(Keys.Enter))
    End Sub

    <Fact>
    Public Sub MonthEntryComputesTheFormulaParameter()
        Dim t = DemoStart.MsgBoxenSchliessen()
        Dim f = Monatsbericht()
        Dim g = Feld(Of dalneVia.Grid)(f, "Grid1")
        Assert.Equal("Summe ZA", g.Cells(3, 2).Value)
        Eingabe(f, g, 1, 20, "12")
        Eingabe(f, g, 2, 20, "7,5")
        Eingabe(f, g, 3, 20, Nothing) ' a + b
        f.Close()
        t.Stop()
        Dim cn = Verbindung(Db)
        Dim rs As ADODB.Recordset = dbOpenRs(cn, "SELECT * FROM tblDaten WHERE DatumWert = '45371'")
        Assert.Equal(19.5, CDbl(rs.Fields("HZ3").Value))
        cn.Close()
    End Sub

    ' Deleting a month value (context menu "Auswahl löschen") computes the formula parameter that uses it as its entry
    ' does ("Summe ZA" = a + b has no value without b), and the change log names the report of both rows.
    <Fact>
    Public Sub DeletedMonthValueTakesTheFormulaParameterAlong()
        Dim t = DemoStart.MsgBoxenSchliessen()
        Dim f = Monatsbericht()
        Dim g = Feld(Of dalneVia.Grid)(f, "Grid1")
        Eingabe(f, g, 1, 22, "10")
        Eingabe(f, g, 2, 22, "14")
        Eingabe(f, g, 3, 22, Nothing) ' 24
        g.Selection.Clear()
        g.FocusCell = New Drawing.Point(2, 25)
        g.Cells(2, 25).Selected = True
        Dim m = CType(f.GetType().GetProperty("ContextMenuStrip1", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), ContextMenuStrip)
        m.Items("AuswahlLöschen").Select()
        Rufe(f, "ContextMenuStrip1_Click", m, EventArgs.Empty)
        f.Close()
        t.Stop()
        Dim cn = Verbindung(Db)
        Dim rs As ADODB.Recordset = dbOpenRs(cn, "SELECT * FROM tblDaten WHERE DatumWert = '45373'")
        Assert.Equal({"10", "", ""}, {rs.Fields("HZ1").Value & "", rs.Fields("HZ2").Value & "", rs.Fields("HZ3").Value & ""})
        rs = dbOpenRs(cn, "SELECT * FROM tblÄnderungen WHERE cDatumWert = '45373' and cVorgang = 'Gelöscht' and cBerichtName = 'MB1'")
        Assert.Equal(2, rs.RecordCount) ' Ablauf and Summe ZA
        cn.Close()
    End Sub

    ' The mouse move that follows a double-click writes the status bar, which the click had emptied: the month
    ' cell's editor stays open.
    <Fact>
    Public Sub StatusTextAfterADoubleClickLeavesTheEditorOpen()
        Dim t = DemoStart.MsgBoxenSchliessen()
        Dim f = Monatsbericht()
        Dim g = Feld(Of dalneVia.Grid)(f, "Grid1")
        g.Refresh() ' painted once, as on the screen before a click
        Rufe(f, "Grid1_MouseDown1", g, New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
        g.FocusCell = New Drawing.Point(1, 13)
        Rufe(f, "Grid1_CellDoubleClick", g, New dalneVia.CellClickEventArgs(MouseButtons.Left, 1, 13))
        Rufe(f, "Grid1_MouseMove", g, New MouseEventArgs(MouseButtons.None, 0, 1, 1, 0))
        Application.DoEvents()
        Dim Offen = Feld(Of TextBox)(f, "TextEditBox").Visible
        f.Close()
        t.Stop()
        Assert.True(Offen)
    End Sub

    <Fact>
    Public Sub TwelveMonthYearReportSumsTheMonths()
        Sql(Db, "INSERT INTO tblDaten (DatumWert, HZ1) VALUES ('44927','10'), ('44928','5'), ('44958','7'), ('45291','1')") ' 1+2 Jan, 1 Feb, 31 Dec 2023
        Dim t = DemoStart.MsgBoxenSchliessen()
        Dim f = Bericht("Jahr", "JB1")
        Feld(Of NumericUpDown)(f, "udJahr").Value = 2023
        Feld(Of RadioButton)(f, "RB12JB").Checked = True
        Rufe(f, "RBJB_Click", Nothing, EventArgs.Empty)
        Dim g = Feld(Of dalneVia.Grid)(f, "GridJB")
        t.Stop()
        Assert.Equal({"Zulauf", "Summe", "m3"}, {g.Cells(1, 1).Value, g.Cells(1, 2).Value, g.Cells(1, 3).Value})
        Assert.Equal({"15", "7", "1", "23"}, {g.Cells(1, 4).Value, g.Cells(1, 5).Value, g.Cells(1, 15).Value, g.Cells(1, 16).Value}) ' Jan, Feb, Dec, year
        Assert.Equal({"Min", "5", "1"}, {g.Cells(2, 2).Value, g.Cells(2, 4).Value, g.Cells(2, 16).Value})
        Assert.Equal("8", g.Cells(1, 17).Value) ' i.M.: the mean of the months that hold values, (15 + 7 + 1) / 3
        f.Close()
    End Sub

    <Fact>
    Public Sub CsvExportWritesTheShownReport()
        Dim Datei = IO.Path.Combine(Dir, "Maerz.csv")
        Dim t = DemoStart.MsgBoxenSchliessen()
        Dim f = Monatsbericht()
        Dim g = Feld(Of dalneVia.Grid)(f, "Grid1")
        Eingabe(f, g, 2, 9, "3,5")
        ' Mono's save dialog: the file name typed, then Save
        Dim d As New Timer With {.Interval = 300}
        AddHandler d.Tick, Sub()
                               For Each o As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If o.GetType().Name = "DialogForm" Then
                                       d.Stop()
                                       AlleCombos(o).First(Function(c) c.Text = "").Text = Datei ' the empty one: the file name
                                       CType(o.AcceptButton, Button).PerformClick()
                                   End If
                               Next
                           End Sub
        d.Start()
        Dim m = CType(f.GetType().GetProperty("ContextMenuStrip1", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), ContextMenuStrip)
        m.Items("ExportCSV").Select()
        Rufe(f, "ContextMenuStrip1_Click", m, EventArgs.Empty)
        f.Close()
        t.Stop()
        Dim Zeilen = IO.File.ReadAllLines(Datei)
        Assert.StartsWith("09.03.2024", Zeilen(9 + 3))
        Assert.Equal("3,5", Zeilen(9 + 3).Split(";"c)(2))
        Assert.Contains("Ablauf", Zeilen(2))
    End Sub

    Private Shared Function AlleCombos(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(k) If(TypeOf k Is ComboBox, {k}, {}).Concat(AlleCombos(k)))
    End Function
End Class
