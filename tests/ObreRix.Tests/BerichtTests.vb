Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' frmBericht through its own handlers: day readings -> day value -> month report (Button2), also with a formula
' parameter made in the settings; a month entry whose formula parameter computes itself, and a deletion that takes
' it along; the day entry's number check; the month's mean, its dry-weather day and the month summary's median; the
' 12-month year report's sums and means; the CSV export of the context menu.
Public Class BerichtTests
    Private ReadOnly Dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "obrerix-bericht-" & Guid.NewGuid().ToString("N"))
    Private Shared Db, Tabelle As String ' the demo plant's database; the data table of its category "Daten"
    Private Shared ReadOnly Nr As New Dictionary(Of String, String) ' the parameters' DBNr: their column there

    Public Sub New()
        IO.Directory.CreateDirectory(Dir)
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Db = DemoStart.Demo(Dir)
        If Tabelle IsNot Nothing Then Exit Sub ' the plant lives on through the class's tests
        ' in the settings, category "Daten": "Zulauf" (m3, no decimals; day value: the sum; year report: Summe and
        ' Min), "Ablauf" (m3, one decimal) and "Summe ZA" = a + b (an own formula, its inputs picked); a day template
        ' "TB1", a month template "MB1" and a year template "JB1" in the report window
        Dim t = DemoStart.MsgBoxenSchliessen()
        Dim e As New ObreRix.frmErstellen
        e.Show()
        Application.DoEvents()
        ParameterAnlegen(e, "Daten", "Zulauf", "Ablauf", "Summe ZA")
        Einstellen(e, "Zulauf", Sub()
                                    e.ComboBox10.Text = "m3"
                                    e.UpDownNKS.Value = 0
                                    e.ComboBox14.SelectedIndex = 1 ' Summe
                                    e.CheckBox15.Checked = True : e.CheckBox14.Checked = True
                                End Sub)
        For Each p In {"Ablauf", "Summe ZA"}
            Einstellen(e, p, Sub()
                                 e.ComboBox10.Text = "m3"
                                 e.UpDownNKS.Value = 1
                                 If p = "Ablauf" Then Exit Sub
                                 e.ComboBox5.SelectedIndex = 21 ' Eigene Formel
                                 Picken(e, e.TextBox19, "Zulauf")
                                 Picken(e, e.TextBox19, "Ablauf")
                                 e.TextBox42.Text = "a+b"
                             End Sub)
        Next
        e.Close()
        Vorlage("Tag", "TB1", "Zulauf")
        Vorlage("Monat", "MB1", "Zulauf", "Ablauf", "Summe ZA")
        Vorlage("Jahr", "JB1", "Zulauf")
        t.Stop()
        Dim cn = Verbindung(Db)
        Dim rs As ADODB.Recordset = dbOpenRs(cn, "SELECT * FROM tblBt WHERE Kategorien = 'Daten'")
        Do Until rs.EOF
            Nr(rs.Fields("Parameter").Value) = rs.Fields("DBNr").Value
            Tabelle = rs.Fields("KatID").Value
            rs.MoveNext()
        Loop
        cn.Close()
    End Sub

    Private Shared Function Verbindung(Pfad As String) As ADODB.Connection
        Dim cn As New ADODB.Connection
        cn.Provider = "Microsoft.Jet.OLEDB.4.0"
        cn.Properties("Data Source").Value = Pfad
        cn.Open()
        Return cn
    End Function

    Private Shared Function Feld(Of T As Control)(f As Form, Name As String) As T
        ' by the form's field: the grid renames a control it edits with (ControlEditInfo), so Controls.Find misses it
        Return CType(f.GetType().GetProperty(Name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(f), T)
    End Function

    <Fact>
    Public Sub DayReadingsGiveTheDayValueWhichGoesIntoTheMonthReport()
        Dim t = DemoStart.MsgBoxenSchliessen()
        Dim f = Tagesbericht("TB1", New Date(2024, 3, 14))
        Dim g = Feld(Of dalneVia.Grid)(f, "GridTB")
        Ablesung(f, 4, New Date(2024, 3, 14, 8, 0, 0), "12,5")
        Ablesung(f, 5, New Date(2024, 3, 14, 16, 0, 0), "7,5")

        Dim Zeile = Enumerable.Range(4, g.Rows.Count - 4).First(Function(r) g.Cells(0, r).Value & "" = "Tageswert")
        Assert.Equal("08:00:00", g.Cells(0, 4).Value)
        Assert.Equal(20.0, CDbl(g.Cells(1, Zeile).Value))

        Feld(Of CheckBox)(f, "CheckBox4").Checked = True ' all without asking
        Rufe(f, "ButtonTBinMB_Click", Nothing, EventArgs.Empty)
        f.Close()

        Dim cn = Verbindung(Db)
        Dim rs As ADODB.Recordset = dbOpenRs(cn, "SELECT * FROM [" & Tabelle & "] WHERE DatumWert = '45365'")
        Assert.False(rs.EOF)
        Assert.Equal(20.0, CDbl(rs.Fields(Nr("Zulauf")).Value))
        rs = dbOpenRs(cn, "SELECT * FROM tblÄnderungen WHERE cDBNr = '" & Nr("Zulauf") & "' and cDatum = '14.03.2024'")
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
        Dim t = DemoStart.MsgBoxenSchliessen()
        Dim e As New ObreRix.frmErstellen
        e.Show()
        Application.DoEvents()
        ParameterAnlegen(e, "Becken", "Zufluss", "Abfluss", "Summe ZF")
        For Each Para In {"Zufluss", "Abfluss", "Summe ZF"}
            Einstellen(e, Para, Sub()
                                    If Para = "Summe ZF" Then
                                        e.ComboBox5.SelectedIndex = 4 ' Summe
                                        e.TextBox19.Text = "Zufluss" : e.TextBox15.Text = "Abfluss"
                                    Else
                                        e.ComboBox14.SelectedIndex = 1 ' day value into the month report: Summe
                                    End If
                                End Sub)
        Next
        e.Close()
        Vorlage("Tag", "TB2", "Zufluss", "Abfluss", "Summe ZF")

        Dim f = Tagesbericht("TB2", New Date(2024, 4, 10))
        Dim g = Feld(Of dalneVia.Grid)(f, "GridTB")
        Ablesung(f, 4, New Date(2024, 4, 10, 8, 0, 0), "12,5") ' Zufluss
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

    ' With the English language setting the day report keeps its summary rows below the readings as the German one
    ' does: the row labelled "Daily value" holds the day value (the sum of 12 and 8), the filter name above it.
    <Fact>
    Public Sub EnglishDayReportShowsTheDayValueInItsRow()
        Dim t = DemoStart.MsgBoxenSchliessen()
        Dim Zeilen As String() = Nothing
        DemoStart.Englisch(Sub()
                               Dim f = Tagesbericht("TB1", New Date(2024, 5, 20))
                               Ablesung(f, 4, New Date(2024, 5, 20, 8, 0, 0), "12")
                               Ablesung(f, 5, New Date(2024, 5, 20, 16, 0, 0), "8")
                               Dim g = f.GridTB
                               Dim Zeile = Enumerable.Range(4, g.Rows.Count - 4).FirstOrDefault(Function(r) g.Cells(0, r).Value & "" = "Daily value")
                               Zeilen = {g.Cells(1, Zeile - 1).Value & "", g.Cells(1, Zeile).Value & ""}
                               f.Close()
                           End Sub)
        t.Stop()
        Assert.Equal({"Sum", "20"}, Zeilen)
    End Sub

    ' A day reading of a number parameter is checked as the month entry checks it: "abc" is refused.
    <Fact>
    Public Sub DayEntryRefusesLettersForANumber()
        Dim t = DemoStart.MsgBoxenSchliessen()
        Dim f = Tagesbericht("TB1", New Date(2024, 3, 15))
        Ablesung(f, 4, New Date(2024, 3, 15, 9, 0, 0), "abc")
        f.Close()
        t.Stop()
        Dim cn = Verbindung(GetSetting("DALTETECBtNet", "Liz0", "DBPfadTB", ""))
        Assert.True(dbOpenRs(cn, "SELECT * FROM [" & Nr("Zulauf") & "] WHERE Wert = 'abc'").EOF)
        cn.Close()
    End Sub

    <Fact>
    Public Sub MonthEntryComputesTheFormulaParameter()
        Dim t = DemoStart.MsgBoxenSchliessen()
        Dim f = Monatsbericht("MB1", 2024, 3)
        Dim g = f.Grid1
        Assert.Equal("Summe ZA", g.Cells(3, 2).Value)
        Eingabe(f, 1, 20, "12")
        Eingabe(f, 2, 20, "7,5")
        Eingabe(f, 3, 20, Nothing) ' a + b
        f.Close()
        t.Stop()
        Dim cn = Verbindung(Db)
        Dim rs As ADODB.Recordset = dbOpenRs(cn, "SELECT * FROM [" & Tabelle & "] WHERE DatumWert = '45371'")
        Assert.Equal(19.5, CDbl(rs.Fields(Nr("Summe ZA")).Value))
        cn.Close()
    End Sub

    ' Deleting a month value (context menu "Auswahl löschen") computes the formula parameter that uses it as its entry
    ' does ("Summe ZA" = a + b has no value without b), and the change log names the report of both rows.
    <Fact>
    Public Sub DeletedMonthValueTakesTheFormulaParameterAlong()
        Dim t = DemoStart.MsgBoxenSchliessen()
        Dim f = Monatsbericht("MB1", 2024, 3)
        Dim g = f.Grid1
        Eingabe(f, 1, 22, "10")
        Eingabe(f, 2, 22, "14")
        Eingabe(f, 3, 22, Nothing) ' 24
        g.Selection.Clear()
        g.FocusCell = New Drawing.Point(2, 25)
        g.Cells(2, 25).Selected = True
        Dim m = CType(f.GetType().GetProperty("ContextMenuStrip1", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), ContextMenuStrip)
        m.Items("AuswahlLöschen").Select()
        Rufe(f, "ContextMenuStrip1_Click", m, EventArgs.Empty)
        f.Close()
        t.Stop()
        Dim cn = Verbindung(Db)
        Dim rs As ADODB.Recordset = dbOpenRs(cn, "SELECT * FROM [" & Tabelle & "] WHERE DatumWert = '45373'")
        Assert.Equal({"10", "", ""}, {"Zulauf", "Ablauf", "Summe ZA"}.Select(Function(p) rs.Fields(Nr(p)).Value & ""))
        rs = dbOpenRs(cn, "SELECT * FROM tblÄnderungen WHERE cDatumWert = '45373' and cVorgang = 'Gelöscht' and cBerichtName = 'MB1'")
        Assert.Equal(2, rs.RecordCount) ' Ablauf and Summe ZA
        cn.Close()
    End Sub

    ' The mouse move that follows a double-click writes the status bar, which the click had emptied: the month
    ' cell's editor stays open.
    <Fact>
    Public Sub StatusTextAfterADoubleClickLeavesTheEditorOpen()
        Dim t = DemoStart.MsgBoxenSchliessen()
        Dim f = Monatsbericht("MB1", 2024, 3)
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
        Dim t = DemoStart.MsgBoxenSchliessen()
        For Each w In {(1, 1, "10"), (1, 2, "5"), (2, 1, "7"), (12, 31, "1")} ' month, day, Zulauf in 2023 typed into the month report
            Dim b = Monatsbericht("MB1", 2023, w.Item1)
            Eingabe(b, 1, w.Item2, w.Item3)
            b.Close()
        Next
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

    ' The year report's DaBay button, clicked after a month report: the export dialog lists the DaBay key at once.
    <Fact>
    Public Sub DaBayButtonListsTheDaBayKey()
        Dim t = DemoStart.MsgBoxenSchliessen()
        Monatsbericht("MB1", 2024, 3).Close()
        Dim f = Bericht("Jahr", "JB1")
        Rufe(f, "btDaBayStart_Click", Nothing, EventArgs.Empty)
        Application.DoEvents()
        Dim d = Global.ObreRix.My.MyProject.Forms.frmDaBay
        Dim Kopf = d.Controls.OfType(Of TextBox).First().Lines(0)
        d.Close()
        f.Close()
        t.Stop()
        Assert.StartsWith("DaBayJB;", Kopf)
    End Sub

    ' Readings that sum to zero have the mean 0, which the month report shows blank: as typed (the column's
    ' summary rows) and when the month is loaded again.
    <Fact>
    Public Sub MonthMeanOfValuesThatCancelOutIsZero()
        Dim t = DemoStart.MsgBoxenSchliessen()
        Dim f = Monatsbericht("MB1", 2025, 3)
        Eingabe(f, 2, 1, "4")
        Eingabe(f, 2, 2, "-1")
        Eingabe(f, 2, 3, "-3")
        Dim Getippt = f.Grid1.Cells(2, 37).Value & ""
        f.Close()
        f = Monatsbericht("MB1", 2025, 3)
        Dim Geladen = f.Grid1.Cells(2, 37).Value & ""
        f.Close()
        t.Stop()
        Assert.Equal({"", ""}, {Getippt, Geladen})
    End Sub

    ' The month summary (layout RB3MB) gives the median of readings below zero, such as winter temperatures.
    <Fact>
    Public Sub MonthSummaryGivesTheMedianOfReadingsBelowZero()
        Dim t = DemoStart.MsgBoxenSchliessen()
        Dim f = Monatsbericht("MB1", 2025, 2)
        For Tag = 1 To 5 ' -2, -4, -6, -8, -10: the median -6
            Eingabe(f, 2, Tag, CStr(-2 * Tag))
        Next
        Feld(Of RadioButton)(f, "RB3MB").Checked = True
        Rufe(f, "RBMB_MouseUp", Nothing, Nothing)
        Dim g = f.Grid1
        Dim Zeile = Enumerable.Range(2, g.Rows.Count - 2).First(Function(r) g.Cells(1, r).Value & "" = "Ablauf")
        Dim Median = {g.Cells(10, 1).Value, g.Cells(10, Zeile).Value}
        f.Close()
        t.Stop()
        Assert.Equal("Perzentil 50", Median(0))
        Assert.Equal("-6", Median(1) & "")
    End Sub

    ' The month report in the PD layout (RB2MB) of a month that holds one day only (a day report's day value taken
    ' over): the value stands in the column of its day.
    <Fact>
    Public Sub PDLayoutPutsADayValueIntoItsDay()
        Dim t = DemoStart.MsgBoxenSchliessen()
        Dim d = Tagesbericht("TB1", New Date(2026, 6, 10))
        Ablesung(d, 4, New Date(2026, 6, 10, 8, 0, 0), "12")
        Feld(Of CheckBox)(d, "CheckBox4").Checked = True
        Rufe(d, "ButtonTBinMB_Click", Nothing, EventArgs.Empty)
        d.Close()
        Dim f = Bericht("Monat", "MB1")
        Feld(Of RadioButton)(f, "RB2MB").Checked = True
        f.udMonat.Value = 2026
        Rufe(f, "btnMonatX_Click", f.GetType().GetProperty("btnMonat6", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), EventArgs.Empty)
        Dim g = f.Grid1
        Dim Zeile = {g.Cells(1, 2).Value & "", g.Cells(1 + 2, 2).Value & "", g.Cells(10 + 2, 2).Value & ""} ' Zulauf: the 1st and the 10th
        f.Close()
        t.Stop()
        Assert.Equal({"Zulauf", "", "12"}, Zeile)
    End Sub

    ' A month template whose only parameter is deleted in Einstellungen while the report window lists it: the PD
    ' layout (RB2MB) says that the template holds nothing, as the standard layout does.
    <Fact>
    Public Sub PDLayoutOfATemplateLeftEmptySaysSo()
        Dim t = DemoStart.MsgBoxenSchliessen()
        DemoStart.Einrichten(Sub(e) ParameterAnlegen(e, "Einzeln", "Allein"))
        Vorlage("Monat", "MBE", "Allein")
        Dim f = Bericht("Monat", "MBE")
        DemoStart.Einrichten(Sub(e)
                                 e.CBKategorien.Text = "Einzeln"
                                 e.CBParameter.Text = "Allein"
                                 Rufe(e, "Button3_Click")
                             End Sub)
        DemoStart.Meldungen.Clear()
        Feld(Of RadioButton)(f, "RB2MB").Checked = True
        f.udMonat.Value = 2024
        Rufe(f, "btnMonatX_Click", f.GetType().GetProperty("btnMonat3", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), EventArgs.Empty)
        f.Close()
        t.Stop()
        Assert.Contains(DemoStart.Meldungen, Function(m) m.EndsWith("Kein Monatsbericht ausgewählt"))
    End Sub

    ' A weather key held for one day only (a day report's day value taken over into its month): the month report (as
    ' typed and when loaded) and the 365-day year report count that day as the dry-weather (TW) day, not the first of
    ' the range. The key parameter "Wetter" is made in the settings in a category of its own (assignment
    ' "Wetterschlüssel", day value: the sum).
    <Fact>
    Public Sub MonthReportTakesTheWeatherKeyOfItsDay()
        Dim t = DemoStart.MsgBoxenSchliessen()
        Dim e As New ObreRix.frmErstellen
        e.Show()
        Application.DoEvents()
        ParameterAnlegen(e, "Wetterdaten", "Wetter")
        Einstellen(e, "Wetter", Sub()
                                    e.ComboBox4.Text = "Wetterschlüssel"
                                    e.UpDownNKS.Value = 0
                                    e.ComboBox14.SelectedIndex = 1 ' Summe
                                End Sub)
        e.Close()
        Vorlage("Tag", "TBW", "Wetter")
        Dim d = Tagesbericht("TBW", New Date(2025, 4, 10))
        Ablesung(d, 4, New Date(2025, 4, 10, 8, 0, 0), "1") ' dry weather
        Feld(Of CheckBox)(d, "CheckBox4").Checked = True
        Rufe(d, "ButtonTBinMB_Click", Nothing, EventArgs.Empty)
        d.Close()

        Dim f = Monatsbericht("MB1", 2025, 4)
        Eingabe(f, 1, 1, "7")
        Eingabe(f, 1, 10, "50")
        Dim Getippt = f.Grid1.Cells(1, 41).Value & "" ' TW Min of "Zulauf"
        f.Close()
        f = Monatsbericht("MB1", 2025, 4)
        Dim Geladen = f.Grid1.Cells(1, 41).Value & ""
        f.Close()
        f = Bericht("Jahr", "JB1")
        Feld(Of NumericUpDown)(f, "udJahr").Value = 2025
        Feld(Of RadioButton)(f, "RB365JB").Checked = True
        Rufe(f, "RBJB_Click", Nothing, EventArgs.Empty)
        Dim Jahr = {f.Grid1.Cells(0, 365 + 10).Value, f.Grid1.Cells(1, 365 + 10).Value & ""}
        f.Close()
        t.Stop()
        Assert.Equal({"50", "50"}, {Getippt, Geladen})
        Assert.Equal({"TW Min-Wert", "50"}, Jahr)
    End Sub

    <Fact>
    Public Sub CsvExportWritesTheShownReport()
        Dim Datei = IO.Path.Combine(Dir, "Maerz.csv")
        Dim t = DemoStart.MsgBoxenSchliessen()
        Dim f = Monatsbericht("MB1", 2024, 3)
        Dim g = f.Grid1
        Eingabe(f, 2, 9, "3,5")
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
