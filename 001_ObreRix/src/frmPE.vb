' A Windows Forms dialog that selects a printer, page size and orientation, and prints or exports
' output, including as PDF. It holds the designer-created control fields, public ADODB connection
' and recordset fields, and flags for PDF and export modes. Dispose frees the designer component
' container before the base form. The constructor calls InitializeComponent before anything else,
' so the control fields are set before other code touches them.
Option Explicit On

#Region "Imports"
' Für Lesen der Drucker
Imports System.Drawing.Printing

' Timing von Programmteilen
Imports System.Text
Imports System.Runtime.InteropServices

Imports System.Windows.Forms.DataVisualization.Charting
#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPE
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally ensures the base form is still disposed if releasing the component container
        ' throws.
        Try
            ' The container is released only on an explicit Dispose. When disposing is False, as
            ' in a finalizer call, only the base call runs. The Nothing check covers a form that
            ' has no designer components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base Dispose runs last, so the form's own controls and handle go after the
            ' container's components.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods declared with Handles on these fields receive control events, such
    ''' as selection changes on the combo boxes.
    ''' </summary>
    Friend WithEvents ComboDrucker As System.Windows.Forms.ComboBox
    Friend WithEvents ComboSeitengröße As System.Windows.Forms.ComboBox
    Friend WithEvents ComboAusrichtung As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnDruckenStarten As System.Windows.Forms.Button
    ''' <summary>
    ''' The Visual Basic Power Packs PrintForm prints an image of the form as shown on screen. The
    ''' PrintDocument field below lets handlers draw each page themselves.
    ''' </summary>
    Friend WithEvents PrintForm1 As Microsoft.VisualBasic.PowerPacks.Printing.PrintForm
    Friend WithEvents btnDruckSpeichern As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents PictureboxSBStufe As System.Windows.Forms.PictureBox
    Friend WithEvents PictureboxLOGO As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' With WithEvents, a PrintPage handler on myDocument is called once per page and keeps
    ''' printing while it sets HasMorePages to True.
    ''' </summary>
    Friend WithEvents myDocument As System.Drawing.Printing.PrintDocument
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents CBLogo As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents NUD_Zeilenhoehe As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents UD_SchriftGroesse As System.Windows.Forms.NumericUpDown
    Friend WithEvents NUD_Spaltenbreite As System.Windows.Forms.NumericUpDown
    Friend WithEvents ePictureboxSBStufe As System.Windows.Forms.PictureBox
    Friend WithEvents gbManuell As System.Windows.Forms.GroupBox
    Friend WithEvents txBlattHoehe As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txBlattBreite As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cbVorderseiteDrucken As System.Windows.Forms.CheckBox
    Friend WithEvents pb31A As System.Windows.Forms.PictureBox
    Friend WithEvents pb32D As System.Windows.Forms.PictureBox
    Friend WithEvents pb32C As System.Windows.Forms.PictureBox
    Friend WithEvents pb32B As System.Windows.Forms.PictureBox
    Friend WithEvents pb32A As System.Windows.Forms.PictureBox
    Friend WithEvents pb31C As System.Windows.Forms.PictureBox
    Friend WithEvents pb31B As System.Windows.Forms.PictureBox
    Friend WithEvents PB_DwnPfeil As System.Windows.Forms.PictureBox
    Friend WithEvents cbEH3_LinieEinzeichnen As System.Windows.Forms.CheckBox
    Friend WithEvents cbNameAusBericht As System.Windows.Forms.CheckBox
    Friend WithEvents btnPDFErstellen As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnDWABetrieb As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents gbDWABetrieb As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents pbPDFDrucker As System.Windows.Forms.PictureBox

#Region "Deklarationen"
	''' <summary>
	''' These public ADODB fields start as Nothing, and other code can reach them through the form
	''' instance. The connection must be opened and each recordset filled before its fields or rows
	''' are read.
	''' </summary>
	Public Cn As ADODB.Connection
	Public rsTB As ADODB.Recordset
	Public rsKAAdo As ADODB.Recordset
	Public rsJahr As ADODB.Recordset
	Public rsFW As ADODB.Recordset
	Public rsBtAdo As ADODB.Recordset
	Public rsDatenN As ADODB.Recordset
	Public rsDatenH As ADODB.Recordset
	Public rsDatenAdo As ADODB.Recordset
	Public rsAmt As ADODB.Recordset
    Public rsFDAdo As ADODB.Recordset
    ' Druckerliste > Allgemeine Ini Datei
    Dim DrSettings As String
    ''' <summary>
    ''' DrArray is typed only as System.Array, so its elements are accessed late-bound as Object and
    ''' carry no compile-time type.
    ''' </summary>
    Dim DrArray As Array

	Dim AktuDatenbank As String
	Dim DBDatei As String
	Dim DBPfad As String
	Dim ListBoxStartFlag As Short
	''' <summary>
	''' Sprache and Land default to German. "de-DE" is a .NET culture name in the form used by
	''' CultureInfo.
	''' </summary>
	Dim Sprache As String = "d"
	Dim Land As String = "de-DE"
	Dim SG9 As Integer = 9

    ' 07.12.2011 ; Neu eingefügt
    Dim blMSPDFDruckerIstInst As Boolean = False
    ' Prüfen ob der MS-Drucker " Microsoft Print to PDF " oder ein anderer Pdf-Drucker installiert ist.

    ' *****************************************************************************************
    Dim ExportInDWABetrieb As Boolean = False
    ' *****************************************************************************************
    Dim PDFDocErstellen As Boolean = False


    ''' <summary>
    ''' This is the name of the PDF printer built into Windows. PrinterSettings selects a printer by
    ''' its exact name, so the spelling and spaces must match.
    ''' </summary>
    Dim MSPDFDruckerName As String = "Microsoft Print to PDF"
    Dim PDFDatei As String
    ' *****************************************************************************************

  	Public INIDatei As String = System.Windows.Forms.Application.StartupPath & "\BTBConfig.ini"

    ' StringBuilder anstelle der text Eigenschaft von der Textbox benutzen
    Dim sb As New System.Text.StringBuilder(4096)

#End Region

    ''' <summary>
    ''' Designer forms must call InitializeComponent first. Any code added to this constructor
    ''' belongs after that call, because the control fields are Nothing until it runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
