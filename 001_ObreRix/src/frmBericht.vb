<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmBericht
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label97 As System.Windows.Forms.Label
    Friend WithEvents Label108 As System.Windows.Forms.Label
    Friend WithEvents Label107 As System.Windows.Forms.Label
    Friend WithEvents Label105 As System.Windows.Forms.Label
    Friend WithEvents Label98 As System.Windows.Forms.Label
    Friend WithEvents Label103 As System.Windows.Forms.Label
    Friend WithEvents Label104 As System.Windows.Forms.Label
    Friend WithEvents lbUberschreitungen As System.Windows.Forms.Label
    Friend WithEvents Label106 As System.Windows.Forms.Label
    Friend WithEvents tbMBPARSuchen As System.Windows.Forms.TextBox
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Button39 As System.Windows.Forms.Button
    Friend WithEvents Button40 As System.Windows.Forms.Button
    Friend WithEvents PictureBox24 As System.Windows.Forms.PictureBox
    Friend WithEvents Button41 As System.Windows.Forms.Button
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents udJahr As System.Windows.Forms.NumericUpDown
    Friend WithEvents udJBZfMitVorjahr As System.Windows.Forms.NumericUpDown
    Friend WithEvents udMonat As System.Windows.Forms.NumericUpDown
    Friend WithEvents TabControl3 As System.Windows.Forms.TabControl
    Friend WithEvents TabDaBay As System.Windows.Forms.TabPage
    Friend WithEvents tabSachsenAnhalt As System.Windows.Forms.TabPage
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents btExterneBerichte As System.Windows.Forms.Button
    Friend WithEvents Label80 As System.Windows.Forms.Label
    Friend WithEvents btDaBayStart As System.Windows.Forms.Button
    Friend WithEvents btDaBayKorrektur As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents btnSÜVO As System.Windows.Forms.Button
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents pbMB_oben As System.Windows.Forms.PictureBox

    ''' <summary>
    ''' The three connections are Public, so code holding a reference to this form can read or
    ''' replace them. Each stays Nothing until it is assigned.
    ''' </summary>
    Public Cn As ADODB.Connection
    Public CnTB As ADODB.Connection
    Public CnTBTemp As ADODB.Connection

    ''' <summary>
    ''' The recordsets are Public like the connections and are Nothing until assigned. Any member
    ''' called on an unassigned one throws a NullReferenceException.
    ''' </summary>
    Public rsFDAdo As ADODB.Recordset
    Public rsFDAdo2 As ADODB.Recordset
    Public rsFDAdoRep As ADODB.Recordset
    Public rsDatenAdo As ADODB.Recordset
    Public rsDatenAdo2 As ADODB.Recordset
    Public rsBtAdo As ADODB.Recordset
    Public rsBtAdo2 As ADODB.Recordset
    Public rsBtAdo3 As ADODB.Recordset
    Public rsTB As ADODB.Recordset
    Public rsKAAdo As ADODB.Recordset
    Public rsAenderung As ADODB.Recordset
    Public rsDaBay As ADODB.Recordset

    Public DBNameTB_Weitere As String
    Public BtnFlag As String

    ''' <summary>
    ''' These Boolean flags start as False, so nothing is flagged for recalculation until code sets
    ''' them.
    ''' </summary>
    Public OptionenFensterFlag As Boolean               'Wird auf True gesetzt, wenn eine Änderung des Optionenfensters vorgenommen wird (Ansichtsmodus)
    Public AlleFormelfelderNeuBerechnenFlag As Boolean
    Public TagesFormelfelderNeuBerechnenFlag As Boolean  'Wird auf True gesetzt, damit alle Tages , die mittels Copy & Paste in die Monatsbericht-Spalte B kopiert werden,
    '                                                     die Formelfelder neu berechnet. Dadurch werden alle Werte entsprechend an das neue Aufstellungsdatum angepasst und nicht ein
    '                                                     Alter, evtl. bereits gesicherter Wert, kopiert.

    Public EingZumAnfang As String
    Public DaBayLabdusFlag As String      'Leer, wenn BTB als gesamte Ausgewählt ist, ansonsten der Name des Moduls
    ''' <summary>
    ''' Until it is assigned, AktuTag is 0, which is not a valid day of a month.
    ''' </summary>
    Public AktuTag As Integer             'Enthält immer den aktuellen Tag, wird für die Farbgebung der Textfelder (Tage die nicht existieren) im Monatsbericht benötigt
    '                                       weil die Massenveränderungen nur auf die vorhandenen Textfelder Auswirkungen haben dürfen.
    Public AktuMonat As Integer
    ''' <summary>
    ''' AktuMonat and AktuJahr are Integers that start at 0.
    ''' </summary>
    Public AktuJahr As Integer

    Private AktuBerichtName As String       'Enthält den Dateinamen einer aktuell geöffneten Berichtsdatei

    'Dieses Array enthält die zuletzt berechneten Werte für die Kurvenausgabe ins Textfeld -> In der Kurvenansicht LETZTEN Monat können diese Daten für z.B. Excel Schnittstelle ausgegeben werden

    Private SplitContainer3SplitterDistance As Integer

    ''' <summary>
    ''' These quantities are held as String, not as numbers, and each is Nothing until set. Any
    ''' arithmetic on them needs a conversion first.
    ''' </summary>
    Public xFWA As String  'enthält FWA aus MB-Block 2 (Abwasserproduktion)
    Public xJSM As String 'enthält JSM aus MB-Block 12 (Rohwasser gem. Zählung)
    Public xFWA2 As String 'enthält FWA der zweiten Tabelle des MB
    Public xFrischwasserVerbrauch As String
    Public xRealeEW As String

    Private DBDatei As String
    Private DBPfad As String

    Private AlterAenderungswert As String 'Hier wird (frmBericht) ein Flag für den Änderungswert eingetragen um zu sehen ob ein Änderungswert geändert wurde

    Private Nur12MonateVersion_Flag As Boolean
    Private VerschiebenFlag As String
    Private DeleteFlag As String
    Private AktuTagBeDatum As String

    Private MessprogZR As String 'enthält das Messprogramm (wird in TB_Zählerei verwendert, um festzustellen ob über VBA gerechnet werden muß)
    Private WWADatenZR As String 'enthält Nr./Bezeichnung des WWA
    Private EKVODatenZR As String 'enthält Nr/Bezeichnung des EKVO

#Region "Variablendeklaration"

    ''' <summary>
    ''' MonatEinstellenStartFlag and Typ are Short, which holds -32768 to 32767. Assigning a larger
    ''' Integer to them raises an OverflowException.
    ''' </summary>
    Private MonatEinstellenStartFlag As Short
    Private Typ As Short
    Private DelayGrid As Integer
    Private StartCol As Integer
    Private StartRow As Integer
    ''' <summary>
    ''' gJahresTage is an Integer that starts at 0.
    ''' </summary>
    Private gJahresTage As Integer
    ''' <summary>
    ''' These flags are Integer, not Boolean. Assigning True stores -1 and False stores 0, and any
    ''' nonzero value also counts as True in a condition, so a test against 1 would miss a flag that
    ''' was set with True.
    ''' </summary>
    Private JB365Flag As Integer 'Jahresbericht (365Tage) erstellt
    Private JBAuswertungFlag As Integer 'wenn auf False gesetzt, so werden keine aktuellen DTP-Daten im JB eingetragen
    Private TBAuswertungFlag As Integer ' wenn auf false gesetzt wird kein Änderung-Datum eingetragen

    ''' <summary>
    ''' Both sums are kept as String and are Nothing until assigned.
    ''' </summary>
    Private FW_TW_Erg_Ges As String 'enthält die phys. Summe des eingegebenen FW+TW (wird als JSM-Eintrag genutzt)
    Private FW_TW_Erg_EW As String 'enthält die phys. Summe des eingegebenen FW+TW (wird als JSM-Eintrag genutzt)

#End Region

    Private LizBTBTyp As String
    Private LizVers As String
    ''' <summary>
    ''' This is a String, so assigning the Boolean True stores the text "True". A test against the
    ''' literal True converts that text back and works. A test against a different spelling such as
    ''' "true" or "1" would not match.
    ''' </summary>
    Private LizAbgelaufen As String 'Lizenz kann auf abgelaufen geprüft werden, Wert=True wenn feststeht, dass die Lizenz abgelaufen ist oder einen Wert kleiner 14 Tage gesetzt ist

End Class
