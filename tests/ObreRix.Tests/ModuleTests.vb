Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' frmModule (the extras window) on the demo plant (the program's demo start): the form opens its connection
' in Load, and each test works through the form's own handlers.
Public Class ModuleTests
    Private ReadOnly Dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "obrerix-module-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly Db As String

    Public Sub New()
        IO.Directory.CreateDirectory(Dir)
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Db = DemoStart.Demo(Dir)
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
        Dim f As New ObreRix.frmModule
        f.Show()
        Application.DoEvents() ' Shown: opens the log book
        Return f
    End Function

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
        Dim e As New ObreRix.frmErstellen ' the machine made in the settings
        e.Show()
        Application.DoEvents()
        ParameterAnlegen(e, "Maschinen", "Gebläse 1")
        e.Close()
        Dim DBNr = Wert("SELECT * FROM tblBt WHERE Parameter = 'Gebläse 1'", "DBNr")
        Dim f = Modul()
        Rufe(f, "btWakaEinstellungen_Click") ' its two tasks set in the maintenance settings: put into the list, saved
        f.ListView1.Items.Cast(Of ListViewItem).First(Function(i) i.SubItems(1).Text = "Gebläse 1").Selected = True
        Rufe(f, "Button3_Click")
        f.ListView2.Items(0).Selected = True
        f.TextBox10.Text = "Keilriemen" : f.TextBox13.Text = "30"
        f.TextBox21.Text = "Lager schmieren" : f.TextBox20.Text = "90"
        Rufe(f, "Button10_Click")
        Rufe(f, "rbWaka_Click")
        Dim g = Feld(Of dalneVia.Grid)(f, "GridWaka")
        Assert.Equal("2", g.Cells(0, 1).Value & "") ' not started yet
        g.FocusCell = New Drawing.Point(2, 1)
        Feld(Of TextBox)(f, "TextBox6").Text = "Riemen gespannt"
        Rufe(f, "Button23_Click")
        Dim Heute = CStr(CLng(Int(Now.ToOADate)))
        Assert.Equal(Heute, Wert("SELECT * FROM tblBt WHERE DBNr = '" & DBNr & "'", "Waka1StartDatum"))
        Assert.Equal("Riemen gespannt", Wert("SELECT * FROM tblWartung WHERE DBNr = '" & DBNr & "'", "TagTextMemo"))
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

    ' Two counters (type "Zähler"), each with a task of 100 operating hours done on 1 March 2024, read 10, 20, 30 and
    ' 1000, 1025, 1050 on the first three days of March: the maintenance list leaves each the hours its own readings
    ' do not use (80 and 50).
    <Fact>
    Public Sub MaintenanceListCountsEachCounterFromItsOwnFirstReading()
        Dim t = DemoStart.MsgBoxenSchliessen()
        DemoStart.Einrichten(Sub(e)
                                 ParameterAnlegen(e, "Zähler", "Zähler A", "Zähler B")
                                 For Each p In {"Zähler A", "Zähler B"}
                                     Einstellen(e, p, Sub() e.ComboBox3.SelectedIndex = 1)
                                 Next
                             End Sub)
        Vorlage("Monat", "MBZ", "Zähler A", "Zähler B")
        Dim b = Monatsbericht("MBZ", 2024, 3)
        For d = 1 To 3
            Eingabe(b, 1, d, CStr(d * 10))
            Eingabe(b, 2, d, CStr(975 + d * 25))
        Next
        b.Close()
        Dim f = Modul()
        Wartungsaufgaben(f, "Zähler ", "Ölwechsel", "100")
        f.DTPWartungsDatum.Value = New Date(2024, 3, 1)
        Dim g = Feld(Of dalneVia.Grid)(f, "GridWaka")
        Dim Zeile = Function(p As String) Enumerable.Range(1, g.Rows.Count - 1).First(Function(r) g.Cells(2, r).Value & "" = p)
        For Each p In {"Zähler A", "Zähler B"}
            g.FocusCell = New Drawing.Point(2, Zeile(p))
            Rufe(f, "Button23_Click") ' the task done: its interval starts on that day
        Next
        Rufe(f, "rbWaka_Click")
        t.Stop()
        Try
            Assert.Equal("80 50", g.Cells(7, Zeile("Zähler A")).Value & " " & g.Cells(7, Zeile("Zähler B")).Value)
        Finally
            Rufe(f, "btWakaEinstellungen_Click") ' the counters taken out of the maintenance file again (Button11, answered Yes)
            Dim Ja As New Timer With {.Interval = 200}
            AddHandler Ja.Tick, Sub()
                                    For Each o In Application.OpenForms.Cast(Of Form).Where(Function(m) m.GetType().Name = "MessageBoxForm").ToList()
                                        o.Controls.OfType(Of Button).First(Function(k) {"Yes", "Ja"}.Contains(k.Text.Replace("&", ""))).PerformClick()
                                    Next
                                End Sub
            Ja.Start()
            For Each p In {"Zähler A", "Zähler B"}
                f.ListView2.SelectedItems.Clear()
                f.ListView2.Items.Cast(Of ListViewItem).First(Function(i) i.SubItems(1).Text = p).Selected = True
                Rufe(f, "Button11_Click")
            Next
            Ja.Stop()
            f.Close()
        End Try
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
        Sonderbauwerk(f, "RÜB Nord")
        Rufe(f, "rbRUEB_Click") ' opened again: the structure made is the one chosen
        Assert.Equal("RÜB Nord", Feld(Of ComboBox)(f, "cbSBAnlage").Text)
        Dim g = Feld(Of dalneVia.Grid)(f, "GridSB")
        Dim neu = g.Rows.Count - 1 ' the free row
        SBEingabe(f, neu, 1, Now.Date.AddHours(6)) ' fill start: double click the cell, pick the date, Enter
        Dim id = g.Cells(16, neu).Value & ""
        Assert.NotEqual("", id)
        SBEingabe(f, neu, 9, "120") ' clarifier overflow volume of the same event
        Assert.Equal("120", Wert("SELECT * FROM tblSBW WHERE ID = " & id, "KlärÜberlaufMengeM3"))
        Assert.Equal(Wert("SELECT * FROM tblSBWSetup WHERE AnlagenName = 'RÜB Nord'", "ID"), Wert("SELECT * FROM tblSBW WHERE ID = " & id, "SetupID"))
        Assert.Equal("1", Feld(Of dalneVia.Grid)(f, "GridSBAuswertung").Cells(1, 2).Value & "") ' one clarifier overflow
        f.Close()
    End Sub

    ' An event still without its end (column 2 empty): the clarifier overflow's start picked in column 6 is saved.
    <Fact>
    Public Sub StormOverflowStartOfOpenEventSaved()
        Dim f = Modul()
        Sonderbauwerk(f, "RÜB Nord")
        Dim g = Feld(Of dalneVia.Grid)(f, "GridSB")
        Dim neu = g.Rows.Count - 1
        SBEingabe(f, neu, 1, Now.Date.AddHours(6))
        Dim id = g.Cells(16, neu).Value & ""
        SBEingabe(f, neu, 6, Now.Date.AddHours(7))
        Assert.Equal(Now.Date.AddHours(7), Date.FromOADate(CDbl(Wert("SELECT * FROM tblSBW WHERE ID = " & id, "KlärÜberlaufZeitEin"))))
        f.Close()
    End Sub

    ' The year report counts the backwater days of a month: two short events on two days, then one of 30 h
    ' (two days more) gives 4.
    <Fact>
    Public Sub StormOverflowYearReportCountsBackwaterDays()
        Dim f = Modul()
        Sonderbauwerk(f, "RÜB Nord")
        Dim g = Feld(Of dalneVia.Grid)(f, "GridSB")
        Dim Jahr = Now.Year
        For Each e In {Tuple.Create(10, "3"), Tuple.Create(12, "3"), Tuple.Create(20, "30")} ' day of January, backwater hours
            Dim neu = g.Rows.Count - 1
            SBEingabe(f, neu, 1, New Date(Jahr, 1, e.Item1, 6, 0, 0))
            SBEingabe(f, neu, 3, e.Item2)
        Next
        Feld(Of RadioButton)(f, "rbSB_Jahresbericht").Checked = True
        Feld(Of NumericUpDown)(f, "udSBWJahresbericht").Value = Jahr
        Rufe(f, "cbSBAnlage_SelectionChangeCommitted")
        Assert.Equal("4", g.Cells(3, 3).Value & "") ' January's row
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

    ' A well's daily withdrawals (Extras, Wasserwerk, Brunnen) over a period whose pickers hold an afternoon time, as
    ' their default (now) does: the list runs from the first chosen day to the last; the 1st-quarter button ends it
    ' on 31 March. Its monthly values name each month by its own readings, across a month without readings and
    ' across the new year.
    <Fact>
    Public Sub WellListKeepsItsDaysAndMonths()
        Dim t = DemoStart.MsgBoxenSchliessen()
        DemoStart.Einrichten(Sub(e) ParameterAnlegen(e, "Brunnen", "Entnahme B1"))
        Vorlage("Monat", "MBB", "Entnahme B1")
        For Each m In {(2023, 12, {20}), (2024, 1, {15}), (2024, 3, {1, 2, 3, 4, 31}), (2024, 4, {1})}
            Dim b = Monatsbericht("MBB", m.Item1, m.Item2)
            For Each d In m.Item3
                Eingabe(b, 1, d, CStr(d * 10))
            Next
            b.Close()
        Next
        Dim f = Modul()
        Rufe(f, "RBWasserWerk_Click")
        f.TabControl4.SelectedTab = f.TabWWBrunnen
        Rufe(f, "TabControl4_Click")
        f.cbBQE_BQBez.Text = "Brunnen 1"
        f.cbBQE_Entnahme.Text = "Entnahme B1"
        Rufe(f, "butBQE_Speichern_Click")
        t.Stop()
        f.rbBQ_TagWerte.Checked = True
        f.DTPBQvon.Value = New Date(2024, 3, 2, 15, 0, 0)
        f.DTPBQbis.Value = New Date(2024, 3, 3, 15, 0, 0)
        f.cbBQ_Bez.SelectedItem = "Brunnen 1"
        Dim Tage = Function() String.Join(" ", f.lvBrunnen.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
        Assert.Equal("02.03.2024 03.03.2024", Tage())
        Rufe(f, "Button51_Click") ' 1st quarter
        Assert.EndsWith("04.03.2024 31.03.2024", Tage())
        f.rbBQ_MonatsWerte.Checked = True
        Rufe(f, "Button50_Click") ' the year 2024
        Assert.Equal("Januar März April", Tage())
        f.DTPBQvon.Value = New Date(2023, 12, 1)
        f.DTPBQbis.Value = New Date(2024, 1, 31)
        Assert.Equal("Dezember Januar", Tage())
        Assert.Equal("150", f.lvBrunnen.Items(1).SubItems(1).Text)
        f.Close()
    End Sub

    ' A fitter deleted in the maintenance file before any fitter or setting was saved (the setup table still
    ' empty): nothing to find, the handler ends and refills the fitter list.
    <Fact>
    Public Sub FitterDeleteOnEmptySetupTable()
        Dim f = Modul()
        Rufe(f, "rbWaka_Click")
        Feld(Of ComboBox)(f, "ComboMonteur").Text = "Schulz"
        Dim t = DemoStart.MsgBoxenSchliessen() ' the question "Monteur 'Schulz' löschen?"
        Rufe(f, "Button7_Click")
        t.Stop()
        Assert.Equal(1, Feld(Of ComboBox)(f, "ComboMonteur").Items.Count) ' the blank choice only
        f.Close()
    End Sub
End Class
