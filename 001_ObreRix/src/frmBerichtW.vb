' Declares the state of a Windows Forms report window: its designer-placed controls, the ADO
' connections and recordsets it reads and writes through, and a set of flags and date fields. None
' of it is initialized here. Every reference field starts as Nothing, every Boolean as False and
' every numeric field as 0 until a caller assigns it. The connections must be assigned and opened
' before any recordset that depends on them is used.
Imports ADOX
Imports JRO
Imports System.Text
Imports ADODB
Imports dalneVia
Imports System.Drawing

Imports System.Drawing.Printing '-Vorbereitung Testdruck

Imports System.Windows.Forms.DataVisualization
Imports System.Windows.Forms.DataVisualization.Charting


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmBerichtW
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the designer's non-visual components and is Private, so only code inside this class
    ''' can reach it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Because these controls are declared Friend WithEvents, handlers can attach through Handles
    ''' clauses, and assigning a new control to a field moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents tbEH3ÖlHeizwertFaktor As System.Windows.Forms.TextBox
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents tbEH3GasHeizwertFaktor As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox20 As System.Windows.Forms.PictureBox
    Friend WithEvents dtpGridAmt As System.Windows.Forms.DateTimePicker
    Friend WithEvents btZuDaBay As System.Windows.Forms.Button
    Friend WithEvents btSBWDaBay As System.Windows.Forms.Button
    Friend WithEvents cbDiesenFWwertVerwendenFW As System.Windows.Forms.CheckBox
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents GroupBox18 As System.Windows.Forms.GroupBox
    Friend WithEvents btnFWABerechnung1 As System.Windows.Forms.Button
    Friend WithEvents lbFWA1 As System.Windows.Forms.Label
    Friend WithEvents txTrinkwasserverbrauch As System.Windows.Forms.TextBox
    Friend WithEvents lbFWAausLiterEWd As System.Windows.Forms.Label
    Friend WithEvents txLiterEWd As System.Windows.Forms.TextBox
    Friend WithEvents rbFWTW2 As System.Windows.Forms.RadioButton
    Friend WithEvents rbFWTW1 As System.Windows.Forms.RadioButton
    Friend WithEvents rbFWausTrinkwasser As System.Windows.Forms.RadioButton
    Friend WithEvents PanFWTrinkwasser As System.Windows.Forms.Panel
    Friend WithEvents PictureBox21 As System.Windows.Forms.PictureBox
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripZeileKennzeichnen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cbEH123Frachten As System.Windows.Forms.CheckBox
    Friend WithEvents cbEH123BSB As System.Windows.Forms.CheckBox
    Friend WithEvents cbDiesenFWwertVerwendenFWGM As System.Windows.Forms.CheckBox
    Friend WithEvents cbDiesenFWwertVerwendenFWTrWa As System.Windows.Forms.CheckBox
    Friend WithEvents Label82 As System.Windows.Forms.Label
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents tbQMMischwasserabfluss As System.Windows.Forms.TextBox
    Friend WithEvents Label84 As System.Windows.Forms.Label
    Friend WithEvents Label85 As System.Windows.Forms.Label
    Friend WithEvents Label86 As System.Windows.Forms.Label
    Friend WithEvents Label87 As System.Windows.Forms.Label
    Friend WithEvents Label88 As System.Windows.Forms.Label
    Friend WithEvents Label89 As System.Windows.Forms.Label
    Friend WithEvents GroupBox21 As System.Windows.Forms.GroupBox
    Friend WithEvents rbMessprogramm As System.Windows.Forms.RadioButton
    Friend WithEvents rbEKVO As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Typed as the Grid from the imported dalneVia namespace rather than as a WinForms control, so
    ''' its members and events come from that library.
    ''' </summary>
    Friend WithEvents GridEKVO As dalneVia.Grid
    Friend WithEvents GroupBoxEKVO As System.Windows.Forms.GroupBox
    Friend WithEvents CbMonat_EKVO As System.Windows.Forms.ComboBox
    Friend WithEvents btJahr_EKVO As System.Windows.Forms.Button
    Friend WithEvents btQ4_EKVO As System.Windows.Forms.Button
    Friend WithEvents btQ3_EKVO As System.Windows.Forms.Button
    Friend WithEvents btQ2_EKVO As System.Windows.Forms.Button
    Friend WithEvents btQ1_EKVO As System.Windows.Forms.Button
    Friend WithEvents Label90 As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmKurveAusSpalte As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSpalteAusSpalte As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cbZeitraumHBelastung As System.Windows.Forms.ComboBox
    Friend WithEvents Label91 As System.Windows.Forms.Label
    Friend WithEvents Label93 As System.Windows.Forms.Label
    Friend WithEvents cbDiesenFWwertVerwendenFWTrWa2 As System.Windows.Forms.CheckBox
    Friend WithEvents cbDiesenFWwertVerwendenFWGM2 As System.Windows.Forms.CheckBox
    Friend WithEvents rbEinzParaTagesbericht As System.Windows.Forms.RadioButton
    Friend WithEvents rbEinzParaMonatsbericht As System.Windows.Forms.RadioButton
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbTW_verwendet As System.Windows.Forms.RadioButton
    Friend WithEvents rbJSM_verwendet As System.Windows.Forms.RadioButton
    Friend WithEvents Button1 As System.Windows.Forms.Button

    '-Variable Verbindungsobjekt mit der Access-Datenbank
    Public Cn As ADODB.Connection
    ''' <summary>
    ''' The connections are kept apart so each database has its own ADODB.Connection, and each must
    ''' be opened separately before use. They are Public, so code outside the form can also reach
    ''' them.
    ''' </summary>
    Public CnTB As ADODB.Connection '-Objekt für die TB-DB
    Public CnTBTemp As ADODB.Connection '-Objekt für die TBTemp-DB
    '-Variable Recordsetobjekt
    Public rsFDAdo As ADODB.Recordset
    ''' <summary>
    ''' Several recordsets of the same role are declared so more than one cursor can stay open at
    ''' the same time without closing the other.
    ''' </summary>
    Public rsFDAdo2 As ADODB.Recordset
    Public rsFDAdoRep As ADODB.Recordset

    Public rsDatenAdo As ADODB.Recordset '-Recordset für die Datendefiniton lesen
    ''' <summary>
    ''' This second recordset lets a data definition be read again while the first one is still
    ''' positioned.
    ''' </summary>
    Public rsDatenAdo2 As ADODB.Recordset '-Recordset für die Datendefiniton lesen

    Public rsBtAdo As ADODB.Recordset
    Public rsBtAdo2 As ADODB.Recordset
    Public rsBtAdo3 As ADODB.Recordset

    Public rsTB As ADODB.Recordset '-Object rs für die TB_FD Datenbank
    Public rsKAAdo As ADODB.Recordset

    Public rsAenderung As ADODB.Recordset '-Rs vor Änderungen nach Werten durchsuchen
    Public rsDaBay As ADODB.Recordset '-Datendefinition-Bayern

    ''' <summary>
    ''' Held as a String rather than a Boolean, so its state is tested by comparing text and it
    ''' starts as Nothing.
    ''' </summary>
    Public BtnFlag As String '-Flag zum Auslösen eines neuen Jahres bei den verschiedenen Diagrammen


    ''' <summary>
    ''' It starts as False, which by its own comment means the options panel is treated as not yet
    ''' built until something sets it to True.
    ''' </summary>
    Public OptionenFensterFlag As Boolean '--> False: Optionenfeld wird neu erstellt, True: Optionenfeld ist schon geöffnet
    ''' <summary>
    ''' Both recalculation flags start as False, so no recalculation is requested until one is set.
    ''' </summary>
    Public AlleFormelfelderNeuBerechnenFlag As Boolean

    Public TagesFormelfelderNeuBerechnenFlag As Boolean

    Public EingZumAnfang As String '--> Eingabeabfrage zum Anfang des Programms
    Public DaBayLabdusFlag As String

    ''' <summary>
    ''' All three start at 0, which is not a valid day, month or year, so they cannot form a date
    ''' until they are assigned values in the ranges 1–31, 1–12 and a real year.
    ''' </summary>
    Public AktuTag As Integer
    Public AktuMonat As Integer
    Public AktuJahr As Integer

    Private AktuBerichtName As String


    '--> Frachten- bzw. Konzentrationsberechnungen (Datum vergleichen)


    Private SplitContainer3SplitterDistance As Integer

    ''' <summary>
    ''' These figures are kept as Strings, so any arithmetic on them needs a conversion first, and
    ''' each starts as Nothing.
    ''' </summary>
    Public xFWA As String
    Public xJSM As String
    Public xFWA2 As String
    Public xFrischwasserVerbrauch As String '--> wichtig?
    Public xRealeEW As String '--> wichtig?

    Private DBDatei As String
    Private DBPfad As String

    Private AlterAenderungswert As String '--> Für Datensatz ändern Formularfeldinhalt zum Vergleich mit neuem Wert

    Private Nur12MonateVersion_Flag As Boolean

    ''' <summary>
    ''' These flags are Strings rather than Booleans, so their states are told apart by text
    ''' comparison.
    ''' </summary>
    Private VerschiebenFlag As String '--> Flag zum Verschieben eines Formelfeldes zum Formelfeld
    Private DeleteFlag As String '--> Flag zur Formelfeld-Info Infobox_Löschen_ein_aus
    Private AktuTagBeDatum As String '--> Mit Aktuellem Datum beschriftet Tagestaste im Menue-Optionen-Tag


    Private MessprogZR As String '--> Messprogramm
    Private WWADatenZR As String '--> bei Jahrestaste beschriftet
    Private EKVODatenZR As String '--> EKVO Datum Zeitraum Quartal


    ''' <summary>
    ''' Declared as Short and starts at 0.
    ''' </summary>
    Private MonatEinstellenStartFlag As Short

    Private Typ As Short

    '-Variable Grid Timer
    Private DelayGrid As Integer

    ''' <summary>
    ''' Both start at 0, the first column and first row, until they are assigned.
    ''' </summary>
    Private StartCol As Integer
    Private StartRow As Integer


    ''' <summary>
    ''' Starts at 0 until assigned.
    ''' </summary>
    Private gJahresTage As Integer

    ''' <summary>
    ''' By their comments the value 1 switches each mode on. They start at 0, and no other value is
    ''' given a meaning here.
    ''' </summary>
    Private JB365Flag As Integer '-- 1: 365 Jahrestage Anzeigeflag
    Private JBAuswertungFlag As Integer '-- 1: JB Auswertungsflag
    Private TBAuswertungFlag As Integer '-- 1: TB Auswertungsflag



    '-Hintergrundfarbe der Zellen: TW,Formel und Ändern


    Private FW_TW_Erg_Ges As String
    ''' <summary>
    ''' The three result values are held as text and start as Nothing.
    ''' </summary>
    Private FW_TW_Erg_EW As String
    Private FW_TW_Erg_JSM As String


    ''' <summary>
    ''' The licence-related values are held as Strings and start as Nothing until assigned.
    ''' </summary>
    Private LizBTBTyp As String
    Private LizVers As String
    Private LizAbgelaufen As String

End Class
