' Declares the state of a Windows Forms form marked for the designer: controls and components as
' Friend WithEvents fields, several grids of the dalneVia.Grid type, public ADODB recordsets and
' one ADODB connection, and private scalar fields. No methods or initializers appear here, so
' every field starts at its type's default: Nothing for the controls, recordsets, connection and
' strings, 0 for the Integers, False for the Boolean, Point (0,0) for the point and
' DateTime.MinValue for the date. Event-handling code works with these fields through Handles
' clauses, which WithEvents makes possible. The ADODB fields are Public and the scalar fields are
' Private.
Imports System.Text
Imports System.Runtime.InteropServices
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmModule
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control field is Friend WithEvents, so any code in the same assembly can read or
    ''' replace it, and methods with a Handles clause on it receive its events; assigning a new
    ''' object to such a field moves those handlers from the old object to the new one.
    ''' </summary>
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents RBLogbuch As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' A single ToolTip component serves many controls through SetToolTip, and it is a component
    ''' rather than a control, so it never appears as a visible area of the form.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents btKatNeu As System.Windows.Forms.Button
    Friend WithEvents PanelLogbuch As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    ''' <summary>
    ''' Visual Basic identifiers may contain letters such as ö and ü, so references and Handles
    ''' clauses must use this exact spelling. Identifiers are compared without regard to case.
    ''' </summary>
    Friend WithEvents btnTBlöschen As System.Windows.Forms.Button
    Friend WithEvents btnTBneu As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    ''' <summary>
    ''' This is a grid type from the dalneVia library, separate from the Windows Forms DataGridView.
    ''' Its members are not those of DataGridView.
    ''' </summary>
    Friend WithEvents GridWeitere As dalneVia.Grid
    ''' <summary>
    ''' RadioButtons that share a parent container switch each other off automatically. Which of
    ''' these buttons share a parent depends on where they are placed, not on the order in which
    ''' they are declared here.
    ''' </summary>
    Friend WithEvents rbWaka As System.Windows.Forms.RadioButton
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents btWakaEinstellungen As System.Windows.Forms.Button
    Friend WithEvents PanelWakaEinstellungen As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer6 As System.Windows.Forms.SplitContainer
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    ''' <summary>
    ''' A ListView shows its columns in the order of its Columns collection, not in the order these
    ''' ColumnHeader fields are declared. Code that reads SubItems by index therefore depends on
    ''' that collection order.
    ''' </summary>
    Friend WithEvents ColHeader2_Kat As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColHeader1_Par As System.Windows.Forms.ColumnHeader
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents ListView2 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents TextBox22 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox23 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox18 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox20 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox16 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents RichTextBox2 As System.Windows.Forms.RichTextBox
    Friend WithEvents TextBox24 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox21 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Button12 As System.Windows.Forms.Button
    ''' <summary>
    ''' TabPages live in their TabControl's TabPages collection. Declaring them as fields here
    ''' neither adds them to that collection nor sets their order in it.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader3_DBNr As System.Windows.Forms.ColumnHeader
    Friend WithEvents RichTextBox3 As System.Windows.Forms.RichTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Button20 As System.Windows.Forms.Button
    Friend WithEvents Button21 As System.Windows.Forms.Button
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents Button19 As System.Windows.Forms.Button
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents PanelWaka As System.Windows.Forms.Panel
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' GridWaka, GridSB, GridSBAuswertung, GridSBZF and GridWaka2 have the same dalneVia.Grid type
    ''' as GridWeitere, so the member set of that library grid applies to each of them.
    ''' </summary>
    Friend WithEvents GridWaka As dalneVia.Grid
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Button24 As System.Windows.Forms.Button
    Friend WithEvents Button23 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button22 As System.Windows.Forms.Button
    ''' <summary>
    ''' Setting Value on a DateTimePicker outside its MinDate and MaxDate range throws
    ''' ArgumentOutOfRangeException. Dates taken from a recordset should therefore be checked before
    ''' they are assigned.
    ''' </summary>
    Friend WithEvents DTPWartungsDatum As System.Windows.Forms.DateTimePicker
    Friend WithEvents ComboMonteur As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    ''' <summary>
    ''' Because lvAnalyse's columns are declared as separate fields, code can reach a column's Index
    ''' or Width by name instead of by position.
    ''' </summary>
    Friend WithEvents lvAnalyse As System.Windows.Forms.ListView
    Friend WithEvents CAnalyseVom As System.Windows.Forms.ColumnHeader
    Friend WithEvents CParameter As System.Windows.Forms.ColumnHeader
    Friend WithEvents CSZ As System.Windows.Forms.ColumnHeader
    Friend WithEvents CMesswert As System.Windows.Forms.ColumnHeader
    Friend WithEvents CGrenzwert As System.Windows.Forms.ColumnHeader
    Friend WithEvents CProbenArt As System.Windows.Forms.ColumnHeader
    Friend WithEvents CProbenOrt As System.Windows.Forms.ColumnHeader
    Friend WithEvents CLabor As System.Windows.Forms.ColumnHeader
    Friend WithEvents CBem As System.Windows.Forms.ColumnHeader
    Friend WithEvents CDatumwert As System.Windows.Forms.ColumnHeader
    Friend WithEvents CSortierung As System.Windows.Forms.ColumnHeader
    Friend WithEvents ckAutostart As System.Windows.Forms.CheckBox
    Friend WithEvents GBIQK As System.Windows.Forms.GroupBox
    Friend WithEvents rbA_Labor As System.Windows.Forms.RadioButton
    Friend WithEvents lbA_Grenzwert As System.Windows.Forms.Label
    Friend WithEvents lbA_Einheit As System.Windows.Forms.Label
    Friend WithEvents cID As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' OpenFileDialog1, SaveFileDialog1 and FolderBrowserDialog1 have no area on the form. They
    ''' appear only when code calls ShowDialog, and they return the path the user chose only when
    ''' the result is DialogResult.OK.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents butAE_ProbenbehandlungSpeichern As System.Windows.Forms.Button
    Friend WithEvents Button37 As System.Windows.Forms.Button
    Friend WithEvents cbAE_ProbBehand As System.Windows.Forms.ComboBox
    Friend WithEvents Label103 As System.Windows.Forms.Label
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents GroupBox20 As System.Windows.Forms.GroupBox
    Friend WithEvents btDLStart As System.Windows.Forms.Button
    Friend WithEvents lvBrunnen As System.Windows.Forms.ListView
    Friend WithEvents colDatum As System.Windows.Forms.ColumnHeader
    Friend WithEvents colEntnahme As System.Windows.Forms.ColumnHeader
    Friend WithEvents colMsspHöhe As System.Windows.Forms.ColumnHeader
    Friend WithEvents colWstandRuhe As System.Windows.Forms.ColumnHeader
    Friend WithEvents colFstrom As System.Windows.Forms.ColumnHeader
    Friend WithEvents colLeer As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDatumWert As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvFilter As System.Windows.Forms.ListView
    Friend WithEvents cDatumUhrzeit As System.Windows.Forms.ColumnHeader
    Friend WithEvents cFilterbezeichnung As System.Windows.Forms.ColumnHeader
    Friend WithEvents cTruebung As System.Windows.Forms.ColumnHeader
    Friend WithEvents cLaufzeit As System.Windows.Forms.ColumnHeader
    Friend WithEvents cSpuelung As System.Windows.Forms.ColumnHeader
    Friend WithEvents cBemerkungen As System.Windows.Forms.ColumnHeader
    Friend WithEvents cLeer As System.Windows.Forms.ColumnHeader
    Friend WithEvents DatumID As System.Windows.Forms.ColumnHeader
    Friend WithEvents DatumWert As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox21 As System.Windows.Forms.GroupBox
    Friend WithEvents lvFilterA As System.Windows.Forms.ListView
    Friend WithEvents cADatum As System.Windows.Forms.ColumnHeader
    Friend WithEvents cAFilter As System.Windows.Forms.ColumnHeader
    Friend WithEvents cATrübung As System.Windows.Forms.ColumnHeader
    Friend WithEvents cALaufzeit As System.Windows.Forms.ColumnHeader
    Friend WithEvents cASpuelung As System.Windows.Forms.ColumnHeader
    Friend WithEvents cABemekrungen As System.Windows.Forms.ColumnHeader
    Friend WithEvents cALeer As System.Windows.Forms.ColumnHeader
    Friend WithEvents cAID As System.Windows.Forms.ColumnHeader
    Friend WithEvents cADatumwert As System.Windows.Forms.ColumnHeader
    Friend WithEvents DTPFA_Jahr As System.Windows.Forms.DateTimePicker
    Friend WithEvents rbFA_Jahr As System.Windows.Forms.RadioButton
    Friend WithEvents PicKunden As System.Windows.Forms.PictureBox
    Friend WithEvents Picfilter As System.Windows.Forms.PictureBox
    Friend WithEvents PicBrunnen As System.Windows.Forms.PictureBox
    Friend WithEvents PicAnalyse As System.Windows.Forms.PictureBox
    Friend WithEvents PicWasserwerk As System.Windows.Forms.PictureBox
    Friend WithEvents Button38 As System.Windows.Forms.Button
    Friend WithEvents Label104 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txLogErsteller As System.Windows.Forms.TextBox
    Friend WithEvents Label106 As System.Windows.Forms.Label
    Friend WithEvents cbPlanerTermNurAbgel As System.Windows.Forms.RadioButton
    Friend WithEvents cbPlanerNurTerm As System.Windows.Forms.RadioButton
    Friend WithEvents cbPlanerErlTermAnz As System.Windows.Forms.RadioButton
    Friend WithEvents cbPlanerAlleTerm As System.Windows.Forms.RadioButton
    Friend WithEvents rbRUEB As System.Windows.Forms.RadioButton
    Friend WithEvents PanelRUEB As System.Windows.Forms.Panel
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents Label107 As System.Windows.Forms.Label
    Friend WithEvents TabControl8 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents txtWakaSuchen As System.Windows.Forms.TextBox
    Friend WithEvents Label137 As System.Windows.Forms.Label
    Friend WithEvents Button49 As System.Windows.Forms.Button
    Friend WithEvents txGridSB As System.Windows.Forms.TextBox
    Friend WithEvents GridSB As dalneVia.Grid
    ''' <summary>
    ''' dtpSB, dtpSBvon and dtpSBbis are independent pickers. Nothing in these declarations keeps
    ''' the start earlier than the end, so code that reads a range from them must enforce that order
    ''' itself.
    ''' </summary>
    Friend WithEvents dtpSB As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label112 As System.Windows.Forms.Label
    Friend WithEvents cbSBAnlage As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox19 As System.Windows.Forms.GroupBox
    Friend WithEvents Label142 As System.Windows.Forms.Label
    Friend WithEvents dtpSBbis As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpSBvon As System.Windows.Forms.DateTimePicker
    ''' <summary>
    ''' rbSB_Zeitraum, rbSB_Monat, rbSB_MonatZF and rbSB_Jahresbericht are RadioButtons. If they
    ''' share a parent, exactly one of them can be checked at a time, and each change raises
    ''' CheckedChanged on both the button being cleared and the button being set.
    ''' </summary>
    Friend WithEvents rbSB_Zeitraum As System.Windows.Forms.RadioButton
    Friend WithEvents rbSB_Monat As System.Windows.Forms.RadioButton
    Friend WithEvents Button55 As System.Windows.Forms.Button
    Friend WithEvents Button56 As System.Windows.Forms.Button
    Friend WithEvents Button57 As System.Windows.Forms.Button
    Friend WithEvents Button58 As System.Windows.Forms.Button
    Friend WithEvents Button59 As System.Windows.Forms.Button
    Friend WithEvents GridSBAuswertung As dalneVia.Grid
    Friend WithEvents Label125 As System.Windows.Forms.Label
    Friend WithEvents GroupBox27 As System.Windows.Forms.GroupBox
    Friend WithEvents Label133 As System.Windows.Forms.Label
    Friend WithEvents txErledigtBemerkungen As System.Windows.Forms.TextBox
    Friend WithEvents cbErsteller As System.Windows.Forms.ComboBox
    Friend WithEvents cbErledigtName As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' A ContextMenuStrip opens only when it is assigned to a control's ContextMenuStrip property
    ''' or shown by code. MBkopieren is one of its ToolStripMenuItem entries and raises Click when
    ''' chosen.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MBkopieren As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label139 As System.Windows.Forms.Label
    Friend WithEvents rbSB_Jahresbericht As System.Windows.Forms.RadioButton
    Friend WithEvents Button41 As System.Windows.Forms.Button
    Friend WithEvents btSBWZeitraumDEL As System.Windows.Forms.Button
    Friend WithEvents btSBWDaBay As System.Windows.Forms.Button
    Friend WithEvents TabPage12 As System.Windows.Forms.TabPage
    Friend WithEvents Label129 As System.Windows.Forms.Label
    Friend WithEvents TabMedia As System.Windows.Forms.TabPage
    Friend WithEvents Label136 As System.Windows.Forms.Label
    Friend WithEvents btListboxMedienEintragDel As System.Windows.Forms.Button
    ''' <summary>
    ''' ListviewMedien and ListViewMedien2 differ by more than case, which matters because Visual
    ''' Basic ignores case: "ListviewMedien" and "ListViewMedien" would name the same field.
    ''' </summary>
    Friend WithEvents ListviewMedien As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' A ListView refers to images by index or key in the ImageList assigned to its SmallImageList
    ''' or LargeImageList. Changing the order of images in ImageListMedien changes which icon an
    ''' index-based item shows.
    ''' </summary>
    Friend WithEvents ImageListMedien As System.Windows.Forms.ImageList
    Friend WithEvents ListViewMedien2 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnMedienOrdner As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents pB_ErsatzIconTXT As System.Windows.Forms.PictureBox
    Friend WithEvents pB_ErsatzIconPIC As System.Windows.Forms.PictureBox
    Friend WithEvents pB_ErsatzIconXLS As System.Windows.Forms.PictureBox
    Friend WithEvents pB_IconFehler As System.Windows.Forms.PictureBox
    Friend WithEvents rbSB_MonatZF As System.Windows.Forms.RadioButton
    Friend WithEvents GridSBZF As dalneVia.Grid
    Friend WithEvents cbText1 As System.Windows.Forms.ComboBox
    Friend WithEvents btTBVorlageDel As System.Windows.Forms.Button
    Friend WithEvents btTBVorlageNeu As System.Windows.Forms.Button
    Friend WithEvents Label141 As System.Windows.Forms.Label
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' For a two-state CheckBox, Checked is True or False. CheckState only differs from Checked
    ''' when ThreeState is enabled.
    ''' </summary>
    Friend WithEvents cbDL_Eingeschaltet As System.Windows.Forms.CheckBox
    Friend WithEvents gbBeurteilung As System.Windows.Forms.GroupBox
    Friend WithEvents Label163 As System.Windows.Forms.Label
    Friend WithEvents cbUberlaufDauer As System.Windows.Forms.ComboBox
    Friend WithEvents Label157 As System.Windows.Forms.Label
    Friend WithEvents btBeurteilungSpeichern As System.Windows.Forms.Button
    ''' <summary>
    ''' A ComboBox's SelectedIndex is -1 when nothing is selected. If its DropDownStyle allows
    ''' typing, Text can hold a value that is not in Items, so code that uses these boxes must
    ''' choose between SelectedItem and Text.
    ''' </summary>
    Friend WithEvents cbUberlaufhaufigkeit As System.Windows.Forms.ComboBox
    Friend WithEvents Label166 As System.Windows.Forms.Label
    Friend WithEvents cbJahresWetter As System.Windows.Forms.ComboBox
    Friend WithEvents gbBildEntlastung As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents Button61 As System.Windows.Forms.Button
    Friend WithEvents gbBildEntlDauer As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents Button62 As System.Windows.Forms.Button
    Friend WithEvents txGeprüftAm As System.Windows.Forms.TextBox
    Friend WithEvents Label167 As System.Windows.Forms.Label
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents Button25 As System.Windows.Forms.Button
    Friend WithEvents TabControl9 As System.Windows.Forms.TabControl
    Friend WithEvents TabSBWcsv As System.Windows.Forms.TabPage
    Friend WithEvents cbNeueAnlageAuswahlCSV As System.Windows.Forms.ComboBox
    Friend WithEvents Label154 As System.Windows.Forms.Label
    Friend WithEvents TabSBWopc As System.Windows.Forms.TabPage
    Friend WithEvents TabControl10 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage9 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label143 As System.Windows.Forms.Label
    Friend WithEvents cbSB_KU_Dauer As System.Windows.Forms.ComboBox
    Friend WithEvents cbSB_KU_m3 As System.Windows.Forms.ComboBox
    Friend WithEvents Label156 As System.Windows.Forms.Label
    Friend WithEvents Label158 As System.Windows.Forms.Label
    Friend WithEvents Label159 As System.Windows.Forms.Label
    Friend WithEvents Label160 As System.Windows.Forms.Label
    Friend WithEvents Label161 As System.Windows.Forms.Label
    Friend WithEvents Label162 As System.Windows.Forms.Label
    Friend WithEvents cbSB_KU_Ende As System.Windows.Forms.ComboBox
    Friend WithEvents Label164 As System.Windows.Forms.Label
    Friend WithEvents cbSB_KU_Beginn As System.Windows.Forms.ComboBox
    Friend WithEvents Label165 As System.Windows.Forms.Label
    Friend WithEvents TabPage10 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox25 As System.Windows.Forms.GroupBox
    Friend WithEvents Label152 As System.Windows.Forms.Label
    Friend WithEvents cbSB_BU_Dauer As System.Windows.Forms.ComboBox
    Friend WithEvents Label153 As System.Windows.Forms.Label
    Friend WithEvents Label130 As System.Windows.Forms.Label
    Friend WithEvents Label131 As System.Windows.Forms.Label
    Friend WithEvents Label132 As System.Windows.Forms.Label
    Friend WithEvents Label134 As System.Windows.Forms.Label
    Friend WithEvents cbSB_BU_m3 As System.Windows.Forms.ComboBox
    Friend WithEvents Label135 As System.Windows.Forms.Label
    Friend WithEvents cbSB_BU_Ende As System.Windows.Forms.ComboBox
    Friend WithEvents Label146 As System.Windows.Forms.Label
    Friend WithEvents cbSB_BU_Beginn As System.Windows.Forms.ComboBox
    Friend WithEvents Label147 As System.Windows.Forms.Label
    Friend WithEvents TabPage11 As System.Windows.Forms.TabPage
    Friend WithEvents Label148 As System.Windows.Forms.Label
    Friend WithEvents cbSB_Niederschlag As System.Windows.Forms.ComboBox
    Friend WithEvents Label140 As System.Windows.Forms.Label
    Friend WithEvents Label144 As System.Windows.Forms.Label
    Friend WithEvents Label155 As System.Windows.Forms.Label
    Friend WithEvents GroupBox24 As System.Windows.Forms.GroupBox
    Friend WithEvents Label150 As System.Windows.Forms.Label
    Friend WithEvents cbSB_BE_Dauer As System.Windows.Forms.ComboBox
    Friend WithEvents Label151 As System.Windows.Forms.Label
    Friend WithEvents Label145 As System.Windows.Forms.Label
    Friend WithEvents Label138 As System.Windows.Forms.Label
    Friend WithEvents Label128 As System.Windows.Forms.Label
    Friend WithEvents Label127 As System.Windows.Forms.Label
    Friend WithEvents Label124 As System.Windows.Forms.Label
    Friend WithEvents cbSB_BE_maxZeitpunkt As System.Windows.Forms.ComboBox
    Friend WithEvents Label126 As System.Windows.Forms.Label
    Friend WithEvents cbSB_BE_Hmax As System.Windows.Forms.ComboBox
    Friend WithEvents Label121 As System.Windows.Forms.Label
    Friend WithEvents cbSB_BE_Ende As System.Windows.Forms.ComboBox
    Friend WithEvents Label122 As System.Windows.Forms.Label
    Friend WithEvents cbSB_BE_Beginn As System.Windows.Forms.ComboBox
    Friend WithEvents Label123 As System.Windows.Forms.Label
    Friend WithEvents Label149 As System.Windows.Forms.Label
    Friend WithEvents txStrasse As System.Windows.Forms.TextBox
    Friend WithEvents Label108 As System.Windows.Forms.Label
    Friend WithEvents txStandOrt As System.Windows.Forms.TextBox
    Friend WithEvents Standort As System.Windows.Forms.Label
    Friend WithEvents txAnlagenArt As System.Windows.Forms.TextBox
    Friend WithEvents Label111 As System.Windows.Forms.Label
    Friend WithEvents Label120 As System.Windows.Forms.Label
    Friend WithEvents SB_btnAnlagenNameLöschen As System.Windows.Forms.Button
    Friend WithEvents Label110 As System.Windows.Forms.Label
    Friend WithEvents txTräger As System.Windows.Forms.TextBox
    Friend WithEvents SB_btnAnlagenNameNeu As System.Windows.Forms.Button
    Friend WithEvents cbSB_AnlagenName As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' A RichTextBox offers both Text and Rtf. Saving Text drops all formatting, while saving Rtf
    ''' keeps it, so the property read on save must match the one written on load.
    ''' </summary>
    Friend WithEvents rtfNotiz As System.Windows.Forms.RichTextBox
    Friend WithEvents Label117 As System.Windows.Forms.Label
    Friend WithEvents Label113 As System.Windows.Forms.Label
    Friend WithEvents txAnzRUB As System.Windows.Forms.TextBox
    Friend WithEvents txSchwellenL As System.Windows.Forms.TextBox
    Friend WithEvents Label118 As System.Windows.Forms.Label
    Friend WithEvents Label109 As System.Windows.Forms.Label
    Friend WithEvents txAnzEntlastung As System.Windows.Forms.TextBox
    Friend WithEvents Label114 As System.Windows.Forms.Label
    Friend WithEvents Label119 As System.Windows.Forms.Label
    Friend WithEvents txNr As System.Windows.Forms.TextBox
    Friend WithEvents txEntlastungMax As System.Windows.Forms.TextBox
    Friend WithEvents Label115 As System.Windows.Forms.Label
    Friend WithEvents txSchwellenH As System.Windows.Forms.TextBox
    Friend WithEvents cbStörungMitArbeitsAnwDrucken As System.Windows.Forms.CheckBox
    Friend WithEvents btSBWDatenAusMB As System.Windows.Forms.Button
    Friend WithEvents btnErstelltVon As System.Windows.Forms.Button
    Friend WithEvents txTagTextMemo As System.Windows.Forms.TextBox
    Friend WithEvents Label116 As System.Windows.Forms.Label
    Friend WithEvents Label168 As System.Windows.Forms.Label
    Friend WithEvents Label169 As System.Windows.Forms.Label
    Friend WithEvents txWakaAktuBh As System.Windows.Forms.TextBox
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents btnGemachteWartungDelete As System.Windows.Forms.Button
    Friend WithEvents Button27 As System.Windows.Forms.Button
    Friend WithEvents Button26 As System.Windows.Forms.Button
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox6 As System.Windows.Forms.ComboBox
    Friend WithEvents DTPJahr As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents GridWaka2 As dalneVia.Grid
    Friend WithEvents btSBWDWAConnect As System.Windows.Forms.Button
    Friend WithEvents Label170 As System.Windows.Forms.Label
    Friend WithEvents Label171 As System.Windows.Forms.Label
    Friend WithEvents txSB_BE_Abm As System.Windows.Forms.TextBox
    Friend WithEvents cbxSB_Niederschlag As System.Windows.Forms.CheckBox
    Friend WithEvents lbNiederschlagInfo As System.Windows.Forms.Label
    ''' <summary>
    ''' ProgressBar.Value must stay between Minimum and Maximum. With the range 0 to 100, setting
    ''' 101 throws ArgumentOutOfRangeException, so a progress count must be scaled or clamped first.
    ''' </summary>
    Friend WithEvents ProgressBar_SBW_JB As System.Windows.Forms.ProgressBar
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal and must lie within Minimum and Maximum, or assigning it
    ''' throws. Using it as a year or month number needs a conversion to Integer.
    ''' </summary>
    Friend WithEvents udSBWJahresbericht As System.Windows.Forms.NumericUpDown
    Friend WithEvents udSBWMonatJahr As System.Windows.Forms.NumericUpDown
    Friend WithEvents udSBWMonatsZahl As System.Windows.Forms.NumericUpDown

    ''' <summary>
    ''' The ADODB recordsets are Public fields that hold Nothing until code assigns them. Any code
    ''' with a reference to the form can reassign them, and because they are not WithEvents, no
    ''' Handles clause can receive ADO recordset events through them.
    ''' </summary>
    Public rsFDAdo As ADODB.Recordset 'Globales Recordset beim öffnen der FD Maske
    Public rsDatenAdo As ADODB.Recordset 'Locales Recordset in der TimerTick ub
    Public rsBtAdo As ADODB.Recordset
    Public rsTBAdo As ADODB.Recordset
    Public rsWakaAdo As ADODB.Recordset
    Public rsWakaAdoErr As ADODB.Recordset
    Public rsKatAdo As ADODB.Recordset
    Public rsAenderung As ADODB.Recordset 'Recorset für die Prüfung, ob verändert wurde
    Public rsKAAdo As ADODB.Recordset 'Recordset zum Einstellen der Anlagen
    Public rsSBW As ADODB.Recordset 'Recordset zum Einstellen der Anlagen
    Public rsWWAdo As ADODB.Recordset 'Recordset zum Einstellen der Analyse
    Public rsWWAdoS As ADODB.Recordset 'Recordset zum Einstellen der Analyse - Setup
    Public rsBrunnen As ADODB.Recordset 'Recordset zum Einstellen der Analyse - Setup 'BB
    Public rsFilter As ADODB.Recordset 'Recordset zum Einstellen der Analyse - Setup 'BB
    Public rsKuBu As ADODB.Recordset 'Recordset für Kundendienst und Bereitschaftsdienst
    Public rsPlaner As ADODB.Recordset 'Recordset für Termine, Fristen, Vorgaben
    ''' <summary>
    ''' Cn is a Public ADODB.Connection field. It starts as Nothing, so anything that uses it must
    ''' run after code has assigned and opened it.
    ''' </summary>
    Public Cn As ADODB.Connection
    ''' <summary>
    ''' Fields declared with Dim at class level are Private, so only code inside frmModule can reach
    ''' DBDatei and the fields that follow.
    ''' </summary>
    Dim DBDatei As String 'Speichern des Dateinamens
    Dim DBPfad As String
    ''' <summary>
    ''' VorgabeLöschenFlag is an Integer rather than a Boolean, so it starts at 0 and can carry more
    ''' than two states.
    ''' </summary>
    Dim VorgabeLöschenFlag As Integer 'Zum löschen der zu prüfenden Werte
    Dim WakaParameter As String
    Dim WakaParameterDBNr As String
    ''' <summary>
    ''' AufklappenFlag starts as False until code sets it.
    ''' </summary>
    Dim AufklappenFlag As Boolean
    Dim GewParameter As String
    Dim GewLabor As String
    Dim GewOrt As String
    Dim GewStrDatum As String
    Dim LizBTBTyp As String
    Dim LizVers As String
    Dim LizAbgelaufen As String
    Dim IQKKarte As String
    'Diverse Dim's zur Anlagenauswahl Kundendienst - Schmutz-Regen-Wasser
    Dim SBColz As Integer 'Spalte im Grid
    Dim SBRowz As Integer 'Zeile im Grid
    Dim SBWert As String 'Speichern des neuen Wertes
    Dim SBSetupID As String
    Dim SBDBNr As String
    ''' <summary>
    ''' Until it is assigned, AlterwertdtpSB holds DateTime.MinValue. A DateTimePicker cannot go
    ''' below 1753 by default, so any real picker value compares as different from this starting
    ''' value.
    ''' </summary>
    Dim AlterwertdtpSB As System.DateTime
    ''' <summary>
    ''' SBPt is a Point structure, not a reference, so it starts at (0,0), not Nothing, and
    ''' assigning it copies the X and Y values.
    ''' </summary>
    Dim SBPt As Point
    Dim SBcbNeueAnlageAuswahl As String
    ''' <summary>
    ''' AlterErledigtTermin and AlterTermin hold dates as Strings. Comparing them with a picker's
    ''' Value needs a conversion, and the text form of a date depends on the current culture's
    ''' format.
    ''' </summary>
    Dim AlterErledigtTermin As String 'Zum speichern, wenn der Termin geändert wird und mit Eintrag erledigt
    Dim AlterTermin As String
End Class
