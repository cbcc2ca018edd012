Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' frmModule (the extras window) on a plant database made from the shipped schema: the form opens its
' connection in Load, and each test works through the form's own handlers.
Public Class ModuleTests
    Private ReadOnly Dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "obrerix-module-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly Db As String

    Public Sub New()
        IO.Directory.CreateDirectory(Dir)
        Environment.SetEnvironmentVariable("HOME", Dir)
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Db = IO.Path.Combine(Dir, "Anlage.mdb")
        ObreRix.Datenbanken.DatenbankErstellen(Db, "Schema.sql")
        Sql("INSERT INTO tblSBWSetup (AnlagenName, DBNr) VALUES ('RÜB Nord', '7')")
    End Sub

    Private Sub Sql(ParamArray Befehle() As String)
        Dim cn As New ADODB.Connection
        cn.Provider = "Microsoft.Jet.OLEDB.4.0"
        cn.Properties("Data Source").Value = Db
        cn.Open()
        For Each b In Befehle
            cn.Execute(b)
        Next
        cn.Close()
    End Sub

    Private Function Wert(Abfrage As String, Feld As String) As String
        Dim cn As New ADODB.Connection
        cn.Provider = "Microsoft.Jet.OLEDB.4.0"
        cn.Properties("Data Source").Value = Db
        cn.Open()
        Dim rs As New ADODB.Recordset
        rs.Open(Abfrage, cn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Dim w As String = If(rs.EOF, Nothing, rs.Fields(Feld).Value & "")
        rs.Close()
        cn.Close()
        Return w
    End Function

    ' frmMain's default instance names the plant; frmModule's Load opens its database.
    Private Function Modul() As ObreRix.frmModule
        Dim pp = GetType(ObreRix.frmMain).Assembly.GetType("ObreRix.My.MyProject")
        Dim forms = pp.GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static Or BindingFlags.Public).GetValue(Nothing)
        Dim m = CType(forms.GetType().GetProperty("frmMain").GetValue(forms), ObreRix.frmMain)
        m.ArrNameAnlage(0) = "Testanlage"
        m.ArrDBPfad(0) = Db
        Dim cb = CType(m.GetType().GetProperty("cbMainAnlage", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(m), ToolStripComboBox)
        cb.DropDownStyle = ComboBoxStyle.DropDown
        cb.Text = "Testanlage"
        Dim f As New ObreRix.frmModule
        f.Show()
        Application.DoEvents() ' Shown: opens the log book
        Return f
    End Function

    Private Shared Sub Rufe(f As Object, Name As String)
        f.GetType().GetMethod(Name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(f, New Object() {Nothing, EventArgs.Empty})
    End Sub

    Private Shared Function Feld(Of T As Control)(f As Form, Name As String) As T
        Return CType(f.Controls.Find(Name, True)(0), T)
    End Function

    <Fact>
    Public Sub LogbookEntry()
        Dim f = Modul()
        Assert.True(Feld(Of Panel)(f, "PanelLogbuch").Visible)
        Feld(Of TextBox)(f, "txTagTextMemo").Text = "Gebläse 2 gewartet"
        Feld(Of TextBox)(f, "txLogErsteller").Text = "Meier"
        Rufe(f, "btKatNeu_Click")
        Assert.Equal("Meier", Wert("SELECT * FROM tblTagebuch WHERE TagTextMemo = 'Gebläse 2 gewartet'", "PersonA"))
        Dim g = Feld(Of dalneVia.Grid)(f, "GridWeitere")
        Assert.Equal("Gebläse 2 gewartet", g.Cells(3, 1).Value)
        f.Close()
    End Sub

    <Fact>
    Public Sub FaultRecorded()
        Dim f = Modul()
        Rufe(f, "RadioButton2_Click") ' rbStörung: maintenance panel, faults tab
        Feld(Of ComboBox)(f, "ComboStörParameter").Text = "Pumpe 1"
        Feld(Of TextBox)(f, "txtStörungsbeschreibung").Text = "Lager laut"
        Rufe(f, "Button34_Click")
        Assert.Equal("Lager laut", Wert("SELECT * FROM tblStörbuchNeu WHERE Parameter = 'Pumpe 1'", "Störung"))
        f.Close()
    End Sub

    <Fact>
    Public Sub PlannerTaskAddedAndDone()
        Dim f = Modul()
        Rufe(f, "rbPlaner_Click")
        Assert.True(Feld(Of Panel)(f, "PanelPlaner").Visible)
        Feld(Of TextBox)(f, "txtTermin").Text = "Rechen reinigen"
        Feld(Of ComboBox)(f, "cbPlanerWhg").Text = "K = keine"
        Rufe(f, "Button42_Click")
        Dim id = Wert("SELECT * FROM tblArbeit WHERE Weisung = 'Rechen reinigen'", "ID")
        Assert.Equal("0", Wert("SELECT * FROM tblArbeit WHERE ID = " & id, "SchichtID"))
        Dim g = Feld(Of dalneVia.Grid)(f, "GridPlaner")
        Dim zeile = Enumerable.Range(1, g.Rows.Count - 1).First(Function(r) g.Cells(8, r).Value & "" = id)
        g.FocusCell = New Drawing.Point(4, zeile)
        Feld(Of ComboBox)(f, "cbErledigtName").Text = "Schulz"
        Rufe(f, "btnErledigt_Click")
        Assert.Equal("1", Wert("SELECT * FROM tblArbeit WHERE ID = " & id, "SchichtID"))
        Assert.Equal("Schulz", Wert("SELECT * FROM tblArbeit WHERE ID = " & id, "WeisungPerson"))
        f.Close()
    End Sub

    <Fact>
    Public Sub MaintenanceDoneRestartsIntervalAndIsListed()
        Sql("INSERT INTO tblBt (Parameter, Kategorien, KatID, DBNr, eTyp, Waka1, Waka1Tage, Waka2, Waka2Tage) VALUES ('Gebläse 1', 'Maschinen', 'tblDaten', '50', '0', 'Keilriemen', '30', 'Lager schmieren', '90')",
            "INSERT INTO tblWartungSetup (WakaListeDBNr) VALUES ('50')")
        Dim f = Modul()
        Rufe(f, "rbWaka_Click")
        Dim g = Feld(Of dalneVia.Grid)(f, "GridWaka")
        Assert.Equal("2", g.Cells(0, 1).Value & "") ' not started yet
        g.FocusCell = New Drawing.Point(2, 1)
        Feld(Of TextBox)(f, "TextBox6").Text = "Riemen gespannt"
        Rufe(f, "Button23_Click")
        Dim Heute = CStr(CLng(Int(Now.ToOADate)))
        Assert.Equal(Heute, Wert("SELECT * FROM tblBt WHERE DBNr = '50'", "Waka1StartDatum"))
        Assert.Equal("Riemen gespannt", Wert("SELECT * FROM tblWartung WHERE DBNr = '50'", "TagTextMemo"))
        Assert.Equal("3", g.Cells(0, 1).Value & "") ' interval runs
        ' a mouse click on the second task's row selects it: its maintenance gets its own work text
        Dim Klick As New MouseEventArgs(MouseButtons.Left, 1, g.Cols(0).Width + 5, g.Rows(0).Height + g.Rows(1).Height + g.Rows(2).Height \ 2, 0)
        For Each m In {"OnMouseDown", "OnMouseUp"}
            g.GetType().GetMethod(m, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(g, New Object() {Klick})
            Threading.Thread.Sleep(SystemInformation.DoubleClickTime + 50)
        Next
        Rufe(f, "Button23_Click")
        Assert.Equal("Lager schmieren", Wert("SELECT * FROM tblWartung WHERE Wert = '2'", "TagText"))
        Feld(Of TabControl)(f, "TabControl2").SelectedIndex = 1
        Rufe(f, "TabControl2_Click")
        Assert.Equal("Gebläse 1", Feld(Of dalneVia.Grid)(f, "GridWaka2").Cells(0, 1).Value & "")
        f.Close()
    End Sub

    <Fact>
    Public Sub FilterEntryStoredAndEvaluated()
        Dim f = Modul()
        Rufe(f, "RBWasserWerk_Click")
        Feld(Of TabControl)(f, "TabControl4").SelectedIndex = 2
        Rufe(f, "TabControl4_Click")
        Feld(Of ComboBox)(f, "cbFE_Filter").Text = "Filter 1"
        Rufe(f, "butFE_Speichern_Click")
        Feld(Of ComboBox)(f, "cbF_Filter").SelectedIndex = 0
        For Each w In {"1,2", "0,8"}
            Feld(Of TextBox)(f, "txF_Trübung").Text = w
            Rufe(f, "butF_Speichern_Click")
        Next
        Assert.Equal("Filter 1", Wert("SELECT * FROM tblFilter WHERE fTruebung = '0,8'", "fFilter"))
        Dim a = Feld(Of dalneVia.Grid)(f, "GridFilterA") ' this year's evaluation of the chosen filter
        Assert.Equal("2", a.Cells(1, 4).Value & "")
        Assert.Equal("1,0", a.Cells(1, 1).Value & "") ' mean turbidity
        f.Close()
    End Sub

    <Fact>
    Public Sub StormOverflowEventSaved()
        Dim f = Modul()
        Rufe(f, "rbRUEB_Click")
        Assert.Equal("RÜB Nord", Feld(Of ComboBox)(f, "cbSBAnlage").Text)
        Dim g = Feld(Of dalneVia.Grid)(f, "GridSB")
        Dim neu = g.Rows.Count - 1 ' the free row
        ' fill start: double click the cell, pick the date, Enter
        g.FocusCell = New Drawing.Point(1, neu)
        f.GetType().GetMethod("GridSB_CellDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, New Object() {g, Nothing})
        Dim dtp = Feld(Of DateTimePicker)(f, "dtpSB")
        Assert.True(dtp.Visible)
        dtp.Value = Now.Date.AddHours(6)
        f.GetType().GetMethod("txGridSB_KeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, New Object() {dtp, New KeyEventArgs(Keys.Enter)})
        Dim id = g.Cells(16, neu).Value & ""
        Assert.NotEqual("", id)
        ' clarifier overflow volume of the same event
        g.FocusCell = New Drawing.Point(9, neu)
        f.GetType().GetMethod("GridSB_CellDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, New Object() {g, Nothing})
        Dim tx = Feld(Of TextBox)(f, "txGridSB")
        tx.Text = "120"
        f.GetType().GetMethod("txGridSB_KeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, New Object() {tx, New KeyEventArgs(Keys.Enter)})
        Assert.Equal("120", Wert("SELECT * FROM tblSBW WHERE ID = " & id, "KlärÜberlaufMengeM3"))
        Assert.Equal(Wert("SELECT * FROM tblSBWSetup WHERE AnlagenName = 'RÜB Nord'", "ID"), Wert("SELECT * FROM tblSBW WHERE ID = " & id, "SetupID"))
        Assert.Equal("1", Feld(Of dalneVia.Grid)(f, "GridSBAuswertung").Cells(1, 2).Value & "") ' one clarifier overflow
        f.Close()
    End Sub

    ' An analysis entered through the water works' setup and entry handlers; the SEBAM export of that day
    ' gives parameter code, value, limit and special mark.
    <Fact>
    Public Sub AnalysisExportHasValueLimitAndSpecialMark()
        Dim f = Modul()
        Rufe(f, "RBWasserWerk_Click") ' opens the analysis tab
        Feld(Of ComboBox)(f, "cbAE_Parameter").Text = "1060 Nitrat"
        Feld(Of TextBox)(f, "txAE_Einheit").Text = "mg/l"
        Feld(Of TextBox)(f, "txAE_Grenzwert").Text = "50"
        Rufe(f, "butAE_ParAnlegen_Click")
        Feld(Of ComboBox)(f, "cbAE_ProbenortBQ").Text = "Brunnen 1"
        Rufe(f, "butAE_OrtBQ_Click")
        Feld(Of ComboBox)(f, "cbA_Parameter").SelectedItem = "1060 Nitrat"
        Feld(Of ComboBox)(f, "cbA_ProbenOrtBQ").SelectedItem = "Brunnen 1"
        Feld(Of ComboBox)(f, "cbA_SZ").SelectedItem = "<"
        Feld(Of TextBox)(f, "txA_Messwert").Text = "7,4"
        Rufe(f, "butA_Speichern_Click")
        Rufe(f, "butA_ExportSEBAM_Click")
        Assert.Equal("1060" & vbTab & "7,4" & vbTab & "50" & vbTab & "<" & vbCrLf, Clipboard.GetText())
        f.Close()
    End Sub
End Class
