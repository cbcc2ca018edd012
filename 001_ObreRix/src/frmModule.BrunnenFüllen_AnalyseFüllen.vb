' Loads the water works tabs of frmModule. It restores list view column widths from the INI file,
' fills selection combos from the database and seeds a per-language table of analysis parameters.
' A click on TabControl4 picks the page by index, calls that page's fill routine, and sets
' frmMain.DSF, the header label and the picture; it then reloads the data-entry checkbox setting.
' The routines share the form-level buffer sb, MyString and the recordset field rsWWAdo, and each
' database block opens rsWWAdo, uses it and closes it before the next block reuses it. Column
' widths go both ways: the fill routines read them, and the ColumnWidthChanging handler writes
' them back.
Imports System.IO.Ports
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Data.OleDb
Imports System
Imports System.Drawing.Printing
Imports System.Text
Imports System.Runtime.InteropServices.Marshal
Imports Microsoft.Win32
Imports System.Windows.Forms
Imports System.Data.Common
Imports System.Data.SqlClient
Imports ADODB
Imports System.Runtime.InteropServices

Partial Public Class frmModule
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets the well page's date pickers and restores the seven visible lvBrunnen column widths
    ''' from the INI section "My.Settings". Each column falls back to the default passed to iniR:
    ''' 100, 120, 160, 160, 160, 140 and 600.
    ''' </summary>
    Public Sub BrunnenFüllen() 'Brunnen tbl Adb
        Dim Anzahl As Integer
        Dim Suche As String

        'Brunnen 1
        DTPBQmonat.Value = Now
        ' 1 January and 31 December of the current year, independent of the current culture.
        DTPBQvon.Value = DateSerial(Now.Year, 1, 1)
        DTPBQbis.Value = DateSerial(Now.Year, 12, 31)

        ' Each width takes the same three steps: iniR gets the key, a default and the shared
        ' buffer sb, the text is read back from sb, and anything IsNumeric rejects is replaced by
        ' that same default. The string is then converted implicitly to the Integer Width, so a
        ' stored "250" gives a 250-pixel column.
        iniR("My.Settings", "lvBrunnenSp0", "100", sb, sb.Capacity, INIDatei)
        MyString = sb.ToString
        If Not IsNumeric(MyString) Then MyString = "100"
        lvBrunnen.Columns(0).Width = MyString
        iniR("My.Settings", "lvBrunnenSp1", "120", sb, sb.Capacity, INIDatei)
        MyString = sb.ToString
        If Not IsNumeric(MyString) Then MyString = "120"
        lvBrunnen.Columns(1).Width = MyString
        iniR("My.Settings", "lvBrunnenSp2", "160", sb, sb.Capacity, INIDatei)
        MyString = sb.ToString
        If Not IsNumeric(MyString) Then MyString = "160"
        lvBrunnen.Columns(2).Width = MyString
        iniR("My.Settings", "lvBrunnenSp3", "160", sb, sb.Capacity, INIDatei)
        MyString = sb.ToString
        If Not IsNumeric(MyString) Then MyString = "160"
        lvBrunnen.Columns(3).Width = MyString
        iniR("My.Settings", "lvBrunnenSp4", "160", sb, sb.Capacity, INIDatei)
        MyString = sb.ToString
        If Not IsNumeric(MyString) Then MyString = "160"
        lvBrunnen.Columns(4).Width = MyString
        iniR("My.Settings", "lvBrunnenSp5", "140", sb, sb.Capacity, INIDatei)
        MyString = sb.ToString
        If Not IsNumeric(MyString) Then MyString = "140"
        lvBrunnen.Columns(5).Width = MyString
        iniR("My.Settings", "lvBrunnenSp6", "600", sb, sb.Capacity, INIDatei)
        MyString = sb.ToString
        If Not IsNumeric(MyString) Then MyString = "600"
        lvBrunnen.Columns(6).Width = MyString
        ' Width 0 keeps column 7 in the list but hides it, and no INI key is read or written for
        ' it.
        lvBrunnen.Columns(7).Width = 0
    End Sub

    ''' <summary>
    ''' The page's setup runs on every click, not only the first visit, so its combos are cleared
    ''' and rebuilt each time. Index 0 is analysis, 1 wells and springs, 2 filter and 3 customer
    ''' book; any other index only reloads the checkbox setting at the end.
    ''' </summary>
    Private Sub TabControl4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl4.Click
        If TabControl4.SelectedIndex = 0 Then
            AnalyseFüllen()
            ' frmMain.DSF gets a fixed key for each page: "WWAnalyse", "WWBrunnen", "WWFilter" or
            ' "WWKuBu".
            frmMain.DSF = "WWAnalyse"
            ' Sprache "e" selects the English captions; every other value gives the German ones.
            If Sprache = "e" Then
                Label50.Text = "Water analysis and measurements"
            Else
                Label50.Text = "Wasseranalyse und Messungen"
            End If
            PicWasserwerk.Image = PicAnalyse.Image
            rbA_GespA.Checked = True
            ' Setting Checked does not raise MouseUp, so the handler is called directly with
            ' Nothing for both arguments. It only calls AnalyseInLVladen.
            rbA_GespA_MouseUp(Nothing, Nothing)
        ElseIf TabControl4.SelectedIndex = 1 Then
            ' BrunnenFüllen only resets dates and column widths, so the combos for this page are
            ' filled here afterwards.
            BrunnenFüllen()
            frmMain.DSF = "WWBrunnen"
            If Sprache = "e" Then
                Label50.Text = "Wells and springs"
            Else
                Label50.Text = "Brunnen und Quellen"
            End If
            PicWasserwerk.Image = PicBrunnen.Image

            'BrunnenListe
            cbBQ_Bez.Items.Clear()
            cbBQE_BQBez.Items.Clear()
            ' Well names arrive sorted by bName and go into both the filter combo and the entry
            ' combo, so the two lists keep the same order. A null name becomes "" through the & ""
            ' concatenation and is skipped.
            rsWWAdo = dbOpenRs(Cn, "SELECT * FROM tblBrunnenSetup ORDER by bName ", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
            Dim Text As String
            Do While Not rsWWAdo.EOF
                Text = ""
                Text = rsWWAdo.Fields("bName").Value & ""
                If Text <> "" Then
                    cbBQ_Bez.Items.Add(Text)
                    cbBQE_BQBez.Items.Add(Text)
                End If
                rsWWAdo.MoveNext()
            Loop
            rsWWAdo.Close()
            rsWWAdo = Nothing

            ' Four fixed entries, each starting with a numeric code before the underscore. Only
            ' the text after the code changes with the language.
            cbBQE_BQKennzahl.Items.Clear()
            If Sprache = "e" Then
                cbBQE_BQKennzahl.Items.Add("1230_Spring (abstraction)")
                cbBQE_BQKennzahl.Items.Add("4110_Well")
                cbBQE_BQKennzahl.Items.Add("4120_Spring (drain)")
                cbBQE_BQKennzahl.Items.Add("1131_Level")
            Else
                cbBQE_BQKennzahl.Items.Add("1230_Quelle (Entnahme)")
                cbBQE_BQKennzahl.Items.Add("4110_Brunnen")
                cbBQE_BQKennzahl.Items.Add("4120_Quelle (Ableitung)")
                cbBQE_BQKennzahl.Items.Add("1131_Pegel")
            End If
            ' Index 0 is selected, so the combo never starts with no choice.
            cbBQE_BQKennzahl.SelectedIndex = 0

            'Beschreibung In Combos Eingabe
            rsWWAdo = dbOpenRs(Cn, "SELECT * FROM tblBt  order by ParKatSort", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

            cbBQE_Entnahme.Items.Clear()
            cbBQE_Schüttung.Items.Clear()
            cbBQE_Temp.Items.Clear()
            cbBQE_Wasserstand.Items.Clear()
            cbBQE_ls.Items.Clear()

            ' Each of the five combos gets an empty first choice ahead of the database rows.
            cbBQE_Entnahme.Items.Add("")
            cbBQE_Schüttung.Items.Add("")
            cbBQE_Temp.Items.Add("")
            cbBQE_Wasserstand.Items.Add("")
            cbBQE_ls.Items.Add("")

            Do While Not rsWWAdo.EOF
                ' Rows whose Parameter is "ParameterKopieren" are left out of all five lists, and
                ' a null Parameter is added as an empty item.
                If rsWWAdo.Fields("Parameter").Value & "" <> "ParameterKopieren" Then
                    cbBQE_Entnahme.Items.Add(rsWWAdo.Fields("Parameter").Value & "")
                    cbBQE_Schüttung.Items.Add(rsWWAdo.Fields("Parameter").Value & "")
                    cbBQE_Temp.Items.Add(rsWWAdo.Fields("Parameter").Value & "")
                    cbBQE_Wasserstand.Items.Add(rsWWAdo.Fields("Parameter").Value & "")
                    cbBQE_ls.Items.Add(rsWWAdo.Fields("Parameter").Value & "")
                End If

                rsWWAdo.MoveNext()
            Loop
            rsWWAdo.Close()
            rsWWAdo = Nothing

            ' Runs the selection handler of cbBQE_BQBez directly, after the well names and
            ' parameter lists have been rebuilt. It receives Nothing for sender and e.
            cbBQE_BQBez_SelectedIndexChanged(Nothing, Nothing)

        ElseIf TabControl4.SelectedIndex = 2 Then
            FilterStart()
            frmMain.DSF = "WWFilter"
            If Sprache = "e" Then
                Label50.Text = "Filter - Maintenance and rinsing"
            Else
                Label50.Text = "Filter  -  Wartung und Spülung"
            End If
            PicWasserwerk.Image = Picfilter.Image
        ElseIf TabControl4.SelectedIndex = 3 Then
            frmMain.DSF = "WWKuBu"
            ' The caption for this page is set in German whatever Sprache holds.
            Label50.Text = "Kundenbuch  -  Datenerfassung, Wasserzähler"
            PicWasserwerk.Image = PicKunden.Image
        End If

        'Config laden: Dateneingabe-AUto weiterschaltung
        iniR("My.Settings", "ckAnalyseWeiterschaltung", True, sb, sb.Capacity, INIDatei)
        MyBool = CBool(sb.ToString)
        If MyBool = True Then ckAE_Dateneingabe.Checked = True Else ckAE_Dateneingabe.Checked = False


    End Sub

    ''' <summary>
    ''' Only the second page of TabControl5 triggers a reload, and each reload also resets the well
    ''' date pickers to the current date and year.
    ''' </summary>
    Private Sub TabControl5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl5.Click
        If TabControl5.SelectedIndex = 1 Then
            BrunnenFüllen()
        End If
    End Sub

    ''' <summary>
    ''' Raised repeatedly while a column border is dragged, so all ten widths are written to the INI
    ''' file on every step of the drag. The keys match the ones AnalyseFüllen reads back.
    ''' </summary>
    Private Sub lvAnalyse_ColumnWidthChanging(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnWidthChangingEventArgs) Handles lvAnalyse.ColumnWidthChanging

        iniW("My.Settings", "lvAnalyseSp0", lvAnalyse.Columns(0).Width, INIDatei)
        iniW("My.Settings", "lvAnalyseSp1", lvAnalyse.Columns(1).Width, INIDatei)
        iniW("My.Settings", "lvAnalyseSp2", lvAnalyse.Columns(2).Width, INIDatei)
        iniW("My.Settings", "lvAnalyseSp3", lvAnalyse.Columns(3).Width, INIDatei)
        iniW("My.Settings", "lvAnalyseSp4", lvAnalyse.Columns(4).Width, INIDatei)
        iniW("My.Settings", "lvAnalyseSp5", lvAnalyse.Columns(5).Width, INIDatei)
        iniW("My.Settings", "lvAnalyseSp6", lvAnalyse.Columns(6).Width, INIDatei)
        iniW("My.Settings", "lvAnalyseSp7", lvAnalyse.Columns(7).Width, INIDatei)
        iniW("My.Settings", "lvAnalyseSp8", lvAnalyse.Columns(8).Width, INIDatei)
        iniW("My.Settings", "lvAnalyseSp9", lvAnalyse.Columns(9).Width, INIDatei)
        ' The column being resized still reports its old width here, so its new width is taken
        ' from the event arguments.
        If e.ColumnIndex >= 0 AndAlso e.ColumnIndex <= 9 Then iniW("My.Settings", "lvAnalyseSp" & e.ColumnIndex, e.NewWidth, INIDatei)

    End Sub

    ''' <summary>
    ''' Prepares the analysis page in order: the date, ten column widths (default 90 each), the
    ''' cbA_SZ qualifier list and the per-language rows of tblAnalyseSetup. It then hands over to
    ''' AnalyseCombosFüllen.
    ''' </summary>
    Public Sub AnalyseFüllen()
        ' Four parallel arrays with indexes 0 to 37, one slot per parameter row. s0 holds the
        ' sample treatment, s1 the unit, s2 the parameter with its numeric code and s3 the limit
        ' value as text; one row is built from the same index in all four.
        Dim s0(37) As String
        Dim s1(37) As String
        Dim s2(37) As String
        Dim s3(37) As String
        Dim Anzahl As Integer
        Dim Suche As String

        DTPAnalyse.Value = Now

        'Listview ColoumnsBreite Laden
        iniR("My.Settings", "lvAnalyseSp0", "90", sb, sb.Capacity, INIDatei)
        MyString = sb.ToString
        If Not IsNumeric(MyString) Then MyString = "90"
        lvAnalyse.Columns(0).Width = MyString
        iniR("My.Settings", "lvAnalyseSp1", "90", sb, sb.Capacity, INIDatei)
        MyString = sb.ToString
        If Not IsNumeric(MyString) Then MyString = "90"
        lvAnalyse.Columns(1).Width = MyString
        iniR("My.Settings", "lvAnalyseSp2", "90", sb, sb.Capacity, INIDatei)
        MyString = sb.ToString
        If Not IsNumeric(MyString) Then MyString = "90"
        lvAnalyse.Columns(2).Width = MyString
        iniR("My.Settings", "lvAnalyseSp3", "90", sb, sb.Capacity, INIDatei)
        MyString = sb.ToString
        If Not IsNumeric(MyString) Then MyString = "90"
        lvAnalyse.Columns(3).Width = MyString
        iniR("My.Settings", "lvAnalyseSp4", "90", sb, sb.Capacity, INIDatei)
        MyString = sb.ToString
        If Not IsNumeric(MyString) Then MyString = "90"
        lvAnalyse.Columns(4).Width = MyString
        iniR("My.Settings", "lvAnalyseSp5", "90", sb, sb.Capacity, INIDatei)
        MyString = sb.ToString
        If Not IsNumeric(MyString) Then MyString = "90"
        lvAnalyse.Columns(5).Width = MyString
        iniR("My.Settings", "lvAnalyseSp6", "90", sb, sb.Capacity, INIDatei)
        MyString = sb.ToString
        If Not IsNumeric(MyString) Then MyString = "90"
        lvAnalyse.Columns(6).Width = MyString
        iniR("My.Settings", "lvAnalyseSp7", "90", sb, sb.Capacity, INIDatei)
        MyString = sb.ToString
        If Not IsNumeric(MyString) Then MyString = "90"
        lvAnalyse.Columns(7).Width = MyString
        iniR("My.Settings", "lvAnalyseSp8", "90", sb, sb.Capacity, INIDatei)
        MyString = sb.ToString
        If Not IsNumeric(MyString) Then MyString = "90"
        lvAnalyse.Columns(8).Width = MyString
        iniR("My.Settings", "lvAnalyseSp9", "90", sb, sb.Capacity, INIDatei)
        MyString = sb.ToString
        If Not IsNumeric(MyString) Then MyString = "90"
        lvAnalyse.Columns(9).Width = MyString


        'Combos
        cbA_SZ.Items.Clear()
        ' The blank first entry is selected below, so no qualifier is preset.
        cbA_SZ.Items.Add("")
        cbA_SZ.Items.Add("B")
        cbA_SZ.Items.Add("N")
        cbA_SZ.Items.Add("<")
        cbA_SZ.Items.Add(">")
        cbA_SZ.SelectedIndex = 0

        ' Only the texts in s0 and s2 differ between the languages; units and limit values are
        ' repeated unchanged in both branches.
        If Sprache = "e" Then

            ' s0 is filled only for indexes 0 to 19, so slots 20 to 37 keep their default Nothing
            ' when rows are written.
            s0(0) = "A: Shaken original sample"
            s0(1) = "B: Homogenized sample"
            s0(2) = "C: 3 min settled sample"
            s0(3) = "D: 2 hr settled sample"
            s0(4) = "E: Untimed settled sample"
            s0(5) = "F: Through paper filter filtered sample"
            s0(6) = "G: Through glass fiber filters filtered sample"
            s0(7) = "H: Through the glass frit filtered sample"
            s0(8) = "I: Through membrane filters filtered sample; 0:45 um"
            s0(9) = "K: Centrifuged sample"
            s0(10) = "L: Sieved sample"
            s0(11) = "M: Through membrane filters filtered sample; 0.60 um"
            s0(12) = "N: Through membrane filters filtered sample; 1.20 um"
            s0(13) = "1: Addition of sulfuric acid"
            s0(14) = "2: Addition of nitric acid"
            s0(15) = "3: Addition of sodium hydroxide solution"
            s0(16) = "4: Adding sodium thiosulfate"
            s0(17) = "5: Adding sodium sulfide"
            s0(18) = "6: Addition of cooling"
            s0(19) = "7: Other preserving"

            s2(0) = "1021 Temperature"
            s2(1) = "1042 Odor at 12 ° C"
            s2(2) = "1052 Flavor"
            s2(3) = "1026 Coloring"
            s2(4) = "1031 Turbidity"
            s2(5) = "1061 pH-Value"
            s2(6) = "1281 Oxygen; dissolved"
            s2(7) = "1213 Silicic acid"
            s2(8) = "1027 Spectral absorption coefficient at 436nm"
            s2(9) = "1477 Base capacity to pH 8,2"
            s2(10) = "1081 Conductance"
            s2(11) = "1523 Total organic carbon (TOC)"
            s2(12) = "1131 Aluminium"
            s2(13) = "1248 Ammonium"
            s2(14) = "1211 Boron"
            s2(15) = "1122 Calcium"
            s2(16) = "1331 Chloride"
            s2(17) = "1182 Iron (Fe)"
            s2(18) = "1113 Potassic"
            s2(19) = "1121 Magnesium"
            s2(20) = "1171 Manganese"
            s2(21) = "1112 Sodium"
            s2(22) = "1263 Phosphate, o-"
            s2(23) = "1313 Sulfate"
            s2(24) = "1142 Arsenic"
            s2(25) = "1138 Lead"
            s2(26) = "1165 Cadmium"
            s2(27) = "1151 Chromium"
            s2(28) = "1783 Colony count 20 ° C"
            s2(29) = "1782 Coliform bacteria"
            s2(30) = "1524 DOC"
            s2(31) = "1244 Nitrate"
            s2(32) = "1246 Nitrite"
            s2(33) = "1781 Escherichia coli"
            s2(34) = "2200 Total pesticides"
            s2(35) = "1479 Water hardness"
            s2(36) = "1472 Acid capacity to pH 4.3"
            s2(37) = "1476 Acid capacity to pH 8.2"


            ' Limits are stored as strings with comma decimals and may be a range, for example
            ' index 5 (pH) holds "6,5-9,5". Empty strings are seeded as empty limits.
            s3(0) = "25"
            s3(1) = ""
            s3(2) = ""
            s3(3) = "0,5"
            s3(4) = "1,0"
            s3(5) = "6,5-9,5"
            s3(6) = ""
            s3(7) = ""
            s3(8) = ""
            s3(9) = ""
            s3(10) = "2500"
            s3(11) = ""
            s3(12) = "0,2"
            s3(13) = "0,5"
            s3(14) = "1"
            s3(15) = "400"
            s3(16) = "250"
            s3(17) = "0,2"
            s3(18) = "12"
            s3(19) = "50"
            s3(20) = "0,05"
            s3(21) = "200"
            s3(22) = "5"
            s3(23) = "240"
            s3(24) = "0,01"
            s3(25) = "0,01"
            s3(26) = "0,005"
            s3(27) = "0,05"
            s3(28) = ""
            s3(29) = ""
            s3(30) = ""
            s3(31) = "50"
            s3(32) = "0,1"
            s3(33) = ""
            s3(34) = "0,5"
            s3(35) = ""
            s3(36) = ""
            s3(37) = ""

            s1(0) = "°C"
            s1(1) = ""
            s1(2) = ""
            s1(3) = "m-1"
            s1(4) = "NTU"
            s1(5) = "pH"
            s1(6) = "mg/l"
            s1(7) = "mg/l"
            s1(8) = "1/m"
            s1(9) = "mmol/l"
            s1(10) = "µS/cm"
            s1(11) = "mg/l"
            s1(12) = "mg/l"
            s1(13) = "mg/l"
            s1(14) = "mg/l"
            s1(15) = "mg/l"
            s1(16) = "mg/l"
            s1(17) = "mg/l"
            s1(18) = "mg/l"
            s1(19) = "mg/l"
            s1(20) = "mg/l"
            s1(21) = "mg/l"
            s1(22) = "mg/l"
            s1(23) = "mg/l"
            s1(24) = "mg/l"
            s1(25) = "mg/l"
            s1(26) = "mg/l"
            s1(27) = "mg/l"
            s1(28) = "KbE/ml"
            s1(29) = ""
            s1(30) = "mg/l"
            s1(31) = "mg/l"
            s1(32) = "mg/l"
            s1(33) = ""
            s1(34) = "µg/l"
            s1(35) = "d"
            s1(36) = "mmol/l"
            s1(37) = "mmol/l"


        Else

            s0(0) = "A: Aufgeschüttelte Originalprobe"
            s0(1) = "B: Homogenisierte Probe"
            s0(2) = "C: 3 min abgesetzte Probe"
            s0(3) = "D: 2 Stunden abgesetzte Probe"
            s0(4) = "E: Ohne Zeitangabe abgesetzte Probe"
            s0(5) = "F: Durch Papierfilter filtrierte Probe"
            s0(6) = "G: Durch Glasfaserfilter filtrierte Probe"
            s0(7) = "H: Durch Glasfritte filtrierte Probe"
            s0(8) = "I: Durch Membranfilter filtrierte Probe; 0.45 um"
            s0(9) = "K: Zentrifugierte Probe"
            s0(10) = "L: Gesiebte Probe"
            s0(11) = "M: Durch Membranfilter filtrierte Probe; 0.60 um"
            s0(12) = "N: Durch Membranfilter filtrierte Probe; 1.20 um"
            s0(13) = "1: Zugabe von Schwefelsäure"
            s0(14) = "2: Zugabe von Salpetersäure"
            s0(15) = "3: Zugabe von Natronlauge"
            s0(16) = "4: Zugabe von Natriumthiosulfat"
            s0(17) = "5: Zugabe von Natriumsulfid"
            s0(18) = "6: Zugabe von Kühlung"
            s0(19) = "7: Sonstige Konservierung"

            s2(0) = "1021 Temperatur"
            s2(1) = "1042 Geruch bei 12 ° C"
            s2(2) = "1052 Geschmack"
            s2(3) = "1026 Färbung"
            s2(4) = "1031 Trübung"
            s2(5) = "1061 pH-Wert"
            s2(6) = "1281 Sauerstoff; gelöst"
            s2(7) = "1213 Kieselsäure"
            s2(8) = "1027 Spektraler Absorptionskoeffizient bei 436nm"
            s2(9) = "1477 Basekapazität bis pH 8,2"
            s2(10) = "1081 Leitfähigkeit"
            s2(11) = "1523 Organisch geb. Kohlenstoff (TOC)"
            s2(12) = "1131 Aluminium"
            s2(13) = "1248 Ammonium"
            s2(14) = "1211 Bor"
            s2(15) = "1122 Calcium"
            s2(16) = "1331 Chlorid"
            s2(17) = "1182 Eisen"
            s2(18) = "1113 Kalium"
            s2(19) = "1121 Magnesium"
            s2(20) = "1171 Mangan"
            s2(21) = "1112 Natrium"
            s2(22) = "1263 Phosphat, o-"
            s2(23) = "1313 Sulfat"
            s2(24) = "1142 Arsen"
            s2(25) = "1138 Blei"
            s2(26) = "1165 Cadmium"
            s2(27) = "1151 Chrom"
            s2(28) = "1783 Koloniezahl 20°C"
            s2(29) = "1782 Coliforme Bakterien"
            s2(30) = "1524 DOC"
            s2(31) = "1244 Nitrat"
            s2(32) = "1246 Nitrit"
            s2(33) = "1781 Escherichia coli"
            s2(34) = "2200 Summe Pflanzenschutzmittel"
            s2(35) = "1479 Härte Grad"
            s2(36) = "1472 Säurekapazität bis pH 4,3"
            s2(37) = "1476 Säurekapazität bis pH 8,2"

            s3(0) = "25"
            s3(1) = ""
            s3(2) = ""
            s3(3) = "0,5"
            s3(4) = "1,0"
            s3(5) = "6,5-9,5"
            s3(6) = ""
            s3(7) = ""
            s3(8) = ""
            s3(9) = ""
            s3(10) = "2500"
            s3(11) = ""
            s3(12) = "0,2"
            s3(13) = "0,5"
            s3(14) = "1"
            s3(15) = "400"
            s3(16) = "250"
            s3(17) = "0,2"
            s3(18) = "12"
            s3(19) = "50"
            s3(20) = "0,05"
            s3(21) = "200"
            s3(22) = "5"
            s3(23) = "240"
            s3(24) = "0,01"
            s3(25) = "0,01"
            s3(26) = "0,005"
            s3(27) = "0,05"
            s3(28) = ""
            s3(29) = ""
            s3(30) = ""
            s3(31) = "50"
            s3(32) = "0,1"
            s3(33) = ""
            s3(34) = "0,5"
            s3(35) = ""
            s3(36) = ""
            s3(37) = ""

            s1(0) = "°C"
            s1(1) = ""
            s1(2) = ""
            s1(3) = "m-1"
            s1(4) = "NTU"
            s1(5) = "pH"
            s1(6) = "mg/l"
            s1(7) = "mg/l"
            s1(8) = "1/m"
            s1(9) = "mmol/l"
            s1(10) = "µS/cm"
            s1(11) = "mg/l"
            s1(12) = "mg/l"
            s1(13) = "mg/l"
            s1(14) = "mg/l"
            s1(15) = "mg/l"
            s1(16) = "mg/l"
            s1(17) = "mg/l"
            s1(18) = "mg/l"
            s1(19) = "mg/l"
            s1(20) = "mg/l"
            s1(21) = "mg/l"
            s1(22) = "mg/l"
            s1(23) = "mg/l"
            s1(24) = "mg/l"
            s1(25) = "mg/l"
            s1(26) = "mg/l"
            s1(27) = "mg/l"
            s1(28) = "KbE/ml"
            s1(29) = ""
            s1(30) = "mg/l"
            s1(31) = "mg/l"
            s1(32) = "mg/l"
            s1(33) = ""
            s1(34) = "µg/l"
            s1(35) = "d"
            s1(36) = "mmol/l"
            s1(37) = "mmol/l"

        End If

        'Entstellen
        rsWWAdo = dbOpenRs(Cn, "SELECT * FROM tblAnalyseSetup ", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        ' ADO Find searches forward from the current record, so the cursor is first moved to the
        ' first row. On an empty table the move is skipped.
        If Not rsWWAdo.EOF Then rsWWAdo.MoveFirst()
        rsWWAdo.Find("ASprache = '" & Sprache & "'")
        If rsWWAdo.EOF Then
            ' Worked example: Anzahl = 5 writes AParameter "1061 pH-Value" (or "1061 pH-Wert"),
            ' AEinheit "pH", AGrenzwert "6,5-9,5", AProbenbehandlung s0(5) and ASprache Sprache.
            ' Each row is committed by its own Update call.
            For Anzahl = 0 To 37 'TBL anlegen
                rsWWAdo.AddNew()
                rsWWAdo.Fields("AParameter").Value = s2(Anzahl)
                rsWWAdo.Fields("AProbenbehandlung").Value = s0(Anzahl)
                rsWWAdo.Fields("AEinheit").Value = s1(Anzahl)
                rsWWAdo.Fields("AGrenzwert").Value = s3(Anzahl)
                rsWWAdo.Fields("ASprache").Value = Sprache
                rsWWAdo.Update()
            Next Anzahl
        End If
        ' Closing and clearing the shared field lets the next routine open its own recordset in
        ' rsWWAdo.
        rsWWAdo.Close()
        rsWWAdo = Nothing

        'Combo Füllen
        AnalyseCombosFüllen()

    End Sub

    ''' <summary>
    ''' Also called directly from TabControl4_Click with Nothing arguments. It ignores both and only
    ''' reloads the analysis list through AnalyseInLVladen.
    ''' </summary>
    Private Sub rbA_GespA_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles rbA_GespA.MouseUp
        AnalyseInLVladen()
    End Sub

End Class
