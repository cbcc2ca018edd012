' Declares a Windows Forms window: the controls and dialog components placed on it, a set of ADO
' connection and recordset references, and private fields that hold the window's working state.
' The DesignerGenerated attribute marks the class as maintained by the Windows Forms Designer.
' Each control field is Friend WithEvents, so handlers can attach through Handles clauses, and
' assigning a new object to such a field moves those handlers from the old object to the new one.
' The ADO fields are Public and start as Nothing. Every private state field starts at its type's
' default of False, 0 or Nothing, so code that reads them must cope with those starting values.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmErstellen
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The status strip displays the ToolStripStatusLabel and ToolStripProgressBar fields only once
    ''' they sit in its Items collection; they are separate objects, so each can be updated through
    ''' its own field without searching the strip.
    ''' </summary>
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    ''' <summary>
    ''' PageSetupDialog.ShowDialog throws an ArgumentException when its Document, PageSettings and
    ''' PrinterSettings are all unset, so one of them must be assigned before the dialog is shown.
    ''' </summary>
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    ''' <summary>
    ''' A TabPage appears only inside a TabControl's TabPages collection, and setting
    ''' TabPage.Visible has no effect there. Hiding a page therefore means removing it from the
    ''' collection, and showing it again means inserting it back. Each TabControl field keeps its
    ''' own SelectedIndex, independent of the others.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabOptionen As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabSonstiges As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' A single ToolTip component serves any number of controls; the text for each control is
    ''' registered through SetToolTip on this one instance.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' SplitContainer1 divides its area into Panel1 and Panel2. Setting SplitterDistance to a value
    ''' that breaks Panel1MinSize or Panel2MinSize throws, so the limits must be changed before the
    ''' distance is.
    ''' </summary>
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' NumericUpDown values are Decimal and are bounded by Minimum and Maximum, which default to 0
    ''' and 100. Assigning a Value outside that range throws ArgumentOutOfRangeException, so the
    ''' limits must be widened before the value is stored; for example, setting 150 while Maximum is
    ''' still 100 fails.
    ''' </summary>
    Friend WithEvents UpDownAutoMark As System.Windows.Forms.NumericUpDown
    Friend WithEvents UpDownNKS As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    ''' <summary>
    ''' While nothing is chosen, a ComboBox has SelectedIndex -1 and SelectedItem Nothing, so code
    ''' that reads the selection has to handle that case before it casts or indexes.
    ''' </summary>
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    ''' <summary>
    ''' A RichTextBox exposes plain text through Text and formatted content through Rtf. Assigning
    ''' Text discards any existing formatting, while assigning Rtf requires well-formed RTF or an
    ''' ArgumentException follows.
    ''' </summary>
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents TextBox14 As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents btKatNeu As System.Windows.Forms.Button
    Friend WithEvents CBParameter As System.Windows.Forms.ComboBox
    Friend WithEvents CBKategorien As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    ''' <summary>
    ''' TreeNode.FullPath joins the texts of a node and its ancestors with the TreeView's
    ''' PathSeparator, a backslash by default. For example, a node "B" under root "A" gives "A\B",
    ''' which a String field such as TV1selFullPath can hold for later lookup.
    ''' </summary>
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    ''' <summary>
    ''' Button10_Speichern and Button10 are two separate fields and two separate buttons, even
    ''' though their names share a prefix.
    ''' </summary>
    Friend WithEvents Button10_Speichern As System.Windows.Forms.Button
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox6 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox43 As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents ComboBox10 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox17 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox15 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox19 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox42 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' A ListBox with nothing selected reports SelectedIndex -1, the same convention the combo
    ''' boxes follow.
    ''' </summary>
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents InfoBox As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents Button10 As System.Windows.Forms.Button
    ''' <summary>
    ''' ToolStripProgressBar.Value must stay within Minimum and Maximum, which default to 0 and 100.
    ''' A value past Maximum throws rather than clipping, so a count of 250 items has to be scaled
    ''' or Maximum set to 250 first.
    ''' </summary>
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents cbMWAuswertung As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox9 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox16 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox17 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox18 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox19 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox12 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox13 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox14 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox15 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox10 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox11 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox24 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox25 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox26 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox27 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox22 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox23 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox21 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox20 As System.Windows.Forms.CheckBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents ComboBox7 As System.Windows.Forms.ComboBox
    Friend WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents txtPfadZurDB As System.Windows.Forms.TextBox
    ''' <summary>
    ''' OpenFileDialog.ShowDialog returns DialogResult.OK only when the user confirms a choice; only
    ''' then does FileName hold the full path of the chosen file, which can then be copied into a
    ''' text box such as txtPfadZurDB.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Label104 As System.Windows.Forms.Label
    Friend WithEvents TextBox68 As System.Windows.Forms.TextBox
    Friend WithEvents Label105 As System.Windows.Forms.Label
    Friend WithEvents TextBox69 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox25 As System.Windows.Forms.GroupBox
    Friend WithEvents Button22 As System.Windows.Forms.Button
    Friend WithEvents TextBox70 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox12 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox11 As System.Windows.Forms.ComboBox
    Friend WithEvents Label106 As System.Windows.Forms.Label
    Friend WithEvents Label109 As System.Windows.Forms.Label
    Friend WithEvents Label108 As System.Windows.Forms.Label
    Friend WithEvents Label107 As System.Windows.Forms.Label
    Friend WithEvents GroupBox26 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox71 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox72 As System.Windows.Forms.TextBox
    Friend WithEvents Label111 As System.Windows.Forms.Label
    Friend WithEvents Label112 As System.Windows.Forms.Label
    Friend WithEvents TextBox73 As System.Windows.Forms.TextBox
    Friend WithEvents Label113 As System.Windows.Forms.Label
    Friend WithEvents Label115 As System.Windows.Forms.Label
    Friend WithEvents Label116 As System.Windows.Forms.Label
    Friend WithEvents Label117 As System.Windows.Forms.Label
    Friend WithEvents GroupBox27 As System.Windows.Forms.GroupBox
    Friend WithEvents cbAblProbenahme As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox20 As System.Windows.Forms.GroupBox
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents TextBox50 As System.Windows.Forms.TextBox
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents Label80 As System.Windows.Forms.Label
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents TextBox51 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox52 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox53 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox54 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox21 As System.Windows.Forms.GroupBox
    Friend WithEvents RichTextBox4 As System.Windows.Forms.RichTextBox
    Friend WithEvents TextBox55 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox56 As System.Windows.Forms.TextBox
    Friend WithEvents Label82 As System.Windows.Forms.Label
    Friend WithEvents Label83 As System.Windows.Forms.Label
    Friend WithEvents Label84 As System.Windows.Forms.Label
    Friend WithEvents GroupBox22 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox57 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox58 As System.Windows.Forms.TextBox
    Friend WithEvents Label85 As System.Windows.Forms.Label
    Friend WithEvents Label86 As System.Windows.Forms.Label
    Friend WithEvents TextBox59 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox60 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox61 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox62 As System.Windows.Forms.TextBox
    Friend WithEvents Label87 As System.Windows.Forms.Label
    Friend WithEvents Label88 As System.Windows.Forms.Label
    Friend WithEvents Label89 As System.Windows.Forms.Label
    Friend WithEvents Label90 As System.Windows.Forms.Label
    Friend WithEvents RichTextBox3 As System.Windows.Forms.RichTextBox
    Friend WithEvents Label57 As System.Windows.Forms.Label
    ''' <summary>
    ''' ColumnHeader objects take effect only once they are added to a ListView's Columns
    ''' collection, where their order determines the column order.
    ''' </summary>
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents BtnDBVerbinden As System.Windows.Forms.Button
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox40 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox39 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents ComboBox14 As System.Windows.Forms.ComboBox
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents Button23 As System.Windows.Forms.Button
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents cbBrandWaka As System.Windows.Forms.CheckBox
    Friend WithEvents btnEntwicklerSpeichern As System.Windows.Forms.Button
    Friend WithEvents cbBrandAktivieren As System.Windows.Forms.CheckBox
    Friend WithEvents btnBrandEntwickler As System.Windows.Forms.Button
    Friend WithEvents Label100 As System.Windows.Forms.Label
    Friend WithEvents Label101 As System.Windows.Forms.Label
    Friend WithEvents Label102 As System.Windows.Forms.Label
    Friend WithEvents tbPWAdminZugang As System.Windows.Forms.TextBox
    Friend WithEvents cbVerkaufteTrinkwassermenge As System.Windows.Forms.CheckBox
    Friend WithEvents tbWWAOrt As System.Windows.Forms.TextBox
    Friend WithEvents tbWWAStrasse As System.Windows.Forms.TextBox
    Friend WithEvents Label103 As System.Windows.Forms.Label
    Friend WithEvents Label119 As System.Windows.Forms.Label
    Friend WithEvents TabControl4 As System.Windows.Forms.TabControl
    Friend WithEvents TabPageEntwickler As System.Windows.Forms.TabPage
    Friend WithEvents TabPageDatenlogger As System.Windows.Forms.TabPage
    Friend WithEvents cbMonatsergebnisBer As System.Windows.Forms.ComboBox
    Friend WithEvents Label121 As System.Windows.Forms.Label
    Friend WithEvents btTBDB_NeuErstellen As System.Windows.Forms.Button
    Friend WithEvents Label123 As System.Windows.Forms.Label
    Friend WithEvents lbStatusAbgelaufen As System.Windows.Forms.Label
    Friend WithEvents lbStatusOK As System.Windows.Forms.Label
    Friend WithEvents lbPflegeStatus As System.Windows.Forms.Label
    Friend WithEvents lbPflegenummer As System.Windows.Forms.Label
    Friend WithEvents Label125 As System.Windows.Forms.Label
    Friend WithEvents lbInfoPflege As System.Windows.Forms.Label
    Friend WithEvents btPflegeNrFreischalten As System.Windows.Forms.Button
    Friend WithEvents Label126 As System.Windows.Forms.Label
    Friend WithEvents txPW As System.Windows.Forms.TextBox
    Friend WithEvents InfoBerStufe As System.Windows.Forms.Label
    Friend WithEvents TabMenu As System.Windows.Forms.TabPage
    Friend WithEvents Label124 As System.Windows.Forms.Label
    Friend WithEvents btHauptMenuOL As System.Windows.Forms.Button
    ''' <summary>
    ''' After ShowDialog returns DialogResult.OK, the chosen colour is available in
    ''' ColorDialogMB.Color. The dialog object keeps that colour, so it is preselected the next time
    ''' the dialog opens.
    ''' </summary>
    Friend WithEvents ColorDialogMB As System.Windows.Forms.ColorDialog
    Friend WithEvents Button32 As System.Windows.Forms.Button
    Friend WithEvents cbSN_LaborParameter2h24h As System.Windows.Forms.CheckBox
    Friend WithEvents Label128 As System.Windows.Forms.Label
    ''' <summary>
    ''' An ImageList applies one ImageSize to every image it holds. Controls that use it, such as a
    ''' TreeView, refer to images by index or key, so reordering the images changes which picture
    ''' each index shows.
    ''' </summary>
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Label132 As System.Windows.Forms.Label
    Friend WithEvents TabControl6 As System.Windows.Forms.TabControl
    Friend WithEvents TabPageLizenzierung As System.Windows.Forms.TabPage
    Friend WithEvents TabPagePflegeNr As System.Windows.Forms.TabPage
    Friend WithEvents cbTWAuswertung As System.Windows.Forms.CheckBox
    Friend WithEvents cbFarben As System.Windows.Forms.ComboBox
    Friend WithEvents Label134 As System.Windows.Forms.Label
    Friend WithEvents cbAlleNWerteJB As System.Windows.Forms.CheckBox
    Friend WithEvents cbFarbenIcons As System.Windows.Forms.ComboBox
    Friend WithEvents Label122 As System.Windows.Forms.Label
    Friend WithEvents btMenu_Muster As System.Windows.Forms.Button
    ''' <summary>
    ''' Two PictureBox fields with parallel names allow one icon to be swapped for the other by
    ''' toggling Visible or by replacing Image.
    ''' </summary>
    Friend WithEvents IconEinstellungenSW As System.Windows.Forms.PictureBox
    Friend WithEvents IconEinstellungenFarbe As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStripStatusLabel4 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Label135 As System.Windows.Forms.Label
    Friend WithEvents Button21 As System.Windows.Forms.Button
    Friend WithEvents Button34 As System.Windows.Forms.Button
    Friend WithEvents Label136 As System.Windows.Forms.Label
    Friend WithEvents GroupBox29 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox24 As System.Windows.Forms.GroupBox
    Friend WithEvents Label133 As System.Windows.Forms.Label
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal, so it must be converted to Single before it can serve as a
    ''' font size in a Font constructor.
    ''' </summary>
    Friend WithEvents udGridSchrift As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label137 As System.Windows.Forms.Label
    Friend WithEvents btFarbenSchriftSpeichern As System.Windows.Forms.Button
    Friend WithEvents TabLizenzBackup As System.Windows.Forms.TabPage
    Friend WithEvents Label138 As System.Windows.Forms.Label
    Friend WithEvents btnLizenzBackupIniErstellen As System.Windows.Forms.Button
    Friend WithEvents btnLizenzBackupIniLöschen As System.Windows.Forms.Button
    Friend WithEvents cbAutostartMitWin As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox30 As System.Windows.Forms.GroupBox
    Friend WithEvents lbLizenzierungsQuelle As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents cBWennDann As System.Windows.Forms.ComboBox
    Friend WithEvents Label139 As System.Windows.Forms.Label
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents txFormelSonst As System.Windows.Forms.TextBox
    Friend WithEvents Label141 As System.Windows.Forms.Label
    Friend WithEvents Label140 As System.Windows.Forms.Label
    Friend WithEvents GroupBox32 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox31 As System.Windows.Forms.GroupBox
    Friend WithEvents txArchivPfad As System.Windows.Forms.TextBox
    Friend WithEvents btArchivPfadSuchen As System.Windows.Forms.Button
    Friend WithEvents Label142 As System.Windows.Forms.Label
    ''' <summary>
    ''' After a confirmed FolderBrowserDialog, SelectedPath holds the chosen folder, which can then
    ''' be copied into a text box such as txArchivPfad.
    ''' </summary>
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents TabControl8 As System.Windows.Forms.TabControl
    ''' <summary>
    ''' Identifiers with umlauts such as UmzugÜbernahme and btnUmzugAbschließen are valid in Visual
    ''' Basic, so the names must be spelled exactly as declared, including those characters.
    ''' </summary>
    Friend WithEvents UmzugVorbereiten As System.Windows.Forms.TabPage
    Friend WithEvents btNeuinstallation As System.Windows.Forms.Button
    Friend WithEvents Label146 As System.Windows.Forms.Label
    Friend WithEvents UmzugÜbernahme As System.Windows.Forms.TabPage
    Friend WithEvents Label131 As System.Windows.Forms.Label
    Friend WithEvents Label130 As System.Windows.Forms.Label
    Friend WithEvents Label144 As System.Windows.Forms.Label
    Friend WithEvents Label143 As System.Windows.Forms.Label
    Friend WithEvents txtPfadZurDBUmzug As System.Windows.Forms.TextBox
    Friend WithEvents Label129 As System.Windows.Forms.Label
    Friend WithEvents btnPfadZurDatenbankUmzug As System.Windows.Forms.Button
    Friend WithEvents btnUmzugAbschließen As System.Windows.Forms.Button
    Friend WithEvents Label145 As System.Windows.Forms.Label
    Friend WithEvents Label127 As System.Windows.Forms.Label
    Friend WithEvents TabPage9 As System.Windows.Forms.TabPage
    Friend WithEvents Label147 As System.Windows.Forms.Label

#Region " ADODB "

    ''' <summary>
    ''' Three independent ADO connections, each Nothing until a New ADODB.Connection is created and
    ''' opened with a connection string. A recordset is tied to whichever connection it is opened
    ''' on, so two recordsets on different connections do not share transactions.
    ''' </summary>
    Public Cn As ADODB.Connection
    Public CnTB As ADODB.Connection
    Public Cn4 As ADODB.Connection
    ''' <summary>
    ''' Each Recordset field is Nothing until one is created. Because the fields are Public, their
    ''' open or closed state and their cursor position are shared by all code that holds the form.
    ''' Opening a Recordset that is already open raises an ADO error, so its State has to be
    ''' checked, or Close called, before it is reused. Reading a field whose database value is null
    ''' yields DBNull rather than Nothing.
    ''' </summary>
    Public rsFDAdo As ADODB.Recordset
    Public rsDatenAdo As ADODB.Recordset
    Public rsBtAdo As ADODB.Recordset
    Public rsKatAdo As ADODB.Recordset
    ''' <summary>
    ''' adoPara has the same type as the rs-prefixed fields and follows the same open, read and
    ''' close rules despite its different naming.
    ''' </summary>
    Public adoPara As ADODB.Recordset
    Public rsWartungAdo As ADODB.Recordset
    Public rsJahrspeichernAdo As ADODB.Recordset
    Public rsKAAdo As ADODB.Recordset
    Public rsDatumAdo As ADODB.Recordset
    Public rsDatumRep As ADODB.Recordset
    Public rsSBW As ADODB.Recordset
    Public rsArchiv As ADODB.Recordset


    ''' <summary>
    ''' Both Boolean fields start as False for each new form instance.
    ''' </summary>
    Private AufklappenFlag As Boolean
    Private ParameterVerschiebenFlag As Boolean
    ''' <summary>
    ''' Integer counters start at 0 and hold up to 2147483647. Visual Basic checks integer overflow
    ''' by default, so an increment past that limit raises an OverflowException instead of wrapping.
    ''' </summary>
    Private TV1Zähler As Integer
    Private TV1KATZähler As Integer
    ''' <summary>
    ''' Though named as a flag, TV1MussParKatSortFlag is an Integer, so it can carry more than two
    ''' states; it starts at 0.
    ''' </summary>
    Private TV1MussParKatSortFlag As Integer
    ''' <summary>
    ''' String fields start as Nothing, not as an empty string. Comparing them with the = operator
    ''' treats Nothing like an empty string, but calling a String method such as Length or Trim on
    ''' Nothing throws a NullReferenceException.
    ''' </summary>
    Private AktuDatenbank As String
    Private DBDatei As String
    Private TV1selFullPath As String
    Private selParentName As String
    Private selChildName As String
    Private Parameter_Alt As String
    Private Kategorie_alt As String
    Private NächstesParent As String
    Private LetztesChild As String
    Private Sprache As String
    Private ParameterVariable As String
    Private AlteZuweisung As String
    ''' <summary>
    ''' Short fields are 16-bit and range from -32768 to 32767, starting at 0. Any arithmetic stored
    ''' back into them must fit that range.
    ''' </summary>
    Private KlickWegFlag As Short
    Private UmstellenFehlerFlag As Short
    ''' <summary>
    ''' If intAnzFalscheFreiSchaltNr is counted upward, it overflows only after 32767 increments,
    ''' because Visual Basic raises an OverflowException when a Short passes its limit.
    ''' </summary>
    Private intAnzFalscheFreiSchaltNr As Short
    Private WartenFlag As Short
    Private TV1SuchKriteriumFlag As Short
    ''' <summary>
    ''' Long is a 64-bit integer in Visual Basic .NET, not 32-bit, so AnzahlPara can hold counts far
    ''' beyond the Integer range. It starts at 0.
    ''' </summary>
    Private AnzahlPara As Long

#End Region

End Class
