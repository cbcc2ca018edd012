' Declares the designer-generated half of the main window class frmMain: its imports, the Dispose
' override that releases the designer's component container, and the controls the form holds as
' WithEvents fields. Alongside these it keeps shared state as fields: two ADODB connections,
' several recordsets, license and path strings, and the saved window bounds. Nothing here assigns
' any of these fields, so code that uses them must set them first. The public ones can be read and
' changed from other classes.
#Region " Imports "
Imports System.Threading
Imports System.IO
Imports System.Text
Imports System.Data.SqlClient
Imports System.Data.SqlDbType
Imports System.Diagnostics
Imports System.Net
Imports System.Net.Mail
Imports System.Math
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Text.RegularExpressions 'Zur Suche im String mit Regex
Imports ADODB
#End Region


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally ensures the base form's own cleanup still runs even if disposing the
        ' component container throws.
        Try
            ' The container is released only when disposing is True, which means an explicit
            ' Dispose call rather than finalization. The Nothing check covers a components field
            ' that was never assigned.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Passing the same disposing flag on lets the base Form release its window handle and
            ' child controls the same way.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers be wired with Handles clauses. Assigning a new control to one of
    ''' these fields moves those handlers to the new object.
    ''' </summary>
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cbMenuSeite As System.Windows.Forms.ComboBox
    Friend WithEvents pnStart As System.Windows.Forms.Panel
    Friend WithEvents pnOben As System.Windows.Forms.Panel
    ''' <summary>
    ''' System.Windows.Forms timers raise Tick on the UI thread, so their handlers can work with the
    ''' form's controls directly.
    ''' </summary>
    Friend WithEvents TimerHauptMenu As System.Windows.Forms.Timer
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents LLSB As System.Windows.Forms.LinkLabel
    Friend WithEvents LLWaka As System.Windows.Forms.LinkLabel
    Friend WithEvents LLAufgabenplaner As System.Windows.Forms.LinkLabel
    Friend WithEvents LLLogbuch As System.Windows.Forms.LinkLabel
    Friend WithEvents lbPflegenummer As System.Windows.Forms.Label
    Friend WithEvents TimerSeitenMenüStartverz As System.Windows.Forms.Timer
    Friend WithEvents lbSeitenMenuInfo As System.Windows.Forms.Label
    Friend WithEvents TimerSeitenMenüEinblenden As System.Windows.Forms.Timer
    Friend WithEvents PBEinstellungenFarbe As System.Windows.Forms.PictureBox
    Friend WithEvents PBBerichteFarbe As System.Windows.Forms.PictureBox
    Friend WithEvents PBExtrasFarbe As System.Windows.Forms.PictureBox
    Friend WithEvents PBAuswertungFarbe As System.Windows.Forms.PictureBox
    Friend WithEvents PBInfoVollFarbe As System.Windows.Forms.PictureBox
    Friend WithEvents PBInfoLeerFarbe As System.Windows.Forms.PictureBox
    Friend WithEvents PBExitFarbe As System.Windows.Forms.PictureBox
    Friend WithEvents PBDruckerFarbe As System.Windows.Forms.PictureBox
    Friend WithEvents PBAuswertungSW As System.Windows.Forms.PictureBox
    Friend WithEvents PBExtrasSW As System.Windows.Forms.PictureBox
    Friend WithEvents PBBerichteSW As System.Windows.Forms.PictureBox
    Friend WithEvents PBEinstellungenSW As System.Windows.Forms.PictureBox
    Friend WithEvents PBDruckerSW As System.Windows.Forms.PictureBox
    Friend WithEvents PBExitSW As System.Windows.Forms.PictureBox
    Friend WithEvents PBInfoLeerSW As System.Windows.Forms.PictureBox
    Friend WithEvents PBInfoVollSW As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ToolStripButtonArchiv As System.Windows.Forms.ToolStripButton
    Friend WithEvents PBArchivSW As System.Windows.Forms.PictureBox
    Friend WithEvents PBArchivFarbe As System.Windows.Forms.PictureBox
    Friend WithEvents btMenu_Archiv As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox



    'Für den LogFile-Eintrag 'Fehler'
    Public CnTB As ADODB.Connection

    '=== Für die Versionsüberprüfung ===================================================
    Dim trd As Thread 'Wird im Web-Bereich benutzt


    '=== Lizenzierungsdaten, die auch unten im Code vorkommen...
    Public SerienNummer As String
    ''' <summary>
    ''' These public license and path fields start as Nothing, or as 0 for MaxSpalten, until some
    ''' code assigns them.
    ''' </summary>
    Public MaxSpalten As Integer
    Public LizenzNr As String
    Public PfadZurDB As String
    Public NameAnlage As String
    Public BTBtyp As String
    Public AuswDBPfadTB As String


    '=== ArraysFürLizenz-Funktionen ...

    'Für Berichtsübersicht
    Public DSF As String
    Public xAktiveForm As String

    Public ZugangPerson As String

    '--- Für das Einlesen der Optionsdaten ...
    Dim MussEinmalOptionenladen As String

    '--- Für das Einlesen der Lizenzierungsdaten ...

    '--- Für die Einstellung der Menüschriftgröße ...

    '--- Für die 'Info-Meldung' ...

    '=== Für das Beibehalten der Fenstergröße und -position
    Private FensterLeft As Integer
    ''' <summary>
    ''' The window position and size are private, so only code inside frmMain can store or read
    ''' them.
    ''' </summary>
    Private FensterTop As Integer
    Private FensterHoehe As Integer
    Private FensterBreite As Integer

    ''' <summary>
    ''' As a Boolean field, this starts as False until it is set.
    ''' </summary>
    Public IMpnStartMenu As Boolean


    '=== Variablen ===
    Public CnPW As ADODB.Connection
    ''' <summary>
    ''' In VB.NET a single As clause after a comma-separated list gives every name that type, so all
    ''' five are ADODB.Recordset, and each is Nothing until assigned.
    ''' </summary>
    Public rsPWAdo, rsInfoAdo, rsBtAdo, rsDatenAdo, rsPlaner As ADODB.Recordset

    '=== Für Updateinfo
End Class
