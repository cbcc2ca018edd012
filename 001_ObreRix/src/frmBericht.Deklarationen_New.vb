' Holds the report form's shared state: arrays for cell background and foreground colours, line
' settings and curve data, plus display defaults and the configuration file path, alongside the
' constructor and disposal.
Imports System.Windows.Forms.DataVisualization.Charting

Imports System.Data.OleDb
Imports ADODB
Imports System.Text
Imports Microsoft.Win32.Registry
Imports System.Drawing.Printing
Imports ProModule_BTB.CollectionsTools

Partial Public Class frmBericht
    Inherits System.Windows.Forms.Form

    Private ÄnderungStartFlag As Boolean = False
    ''' <summary>
    ''' A bound of 500 gives indices 0 to 500 in each dimension, so 501 by 501 entries; a larger
    ''' index raises IndexOutOfRangeException.
    ''' </summary>
    Public BCFarbArr(500, 500) As String 'Zellinhalte Hintergrundfarben vom Bericht speichern
    Public FCFarbArr(500, 500) As String 'Zellinhalte Vordergrundfarben vom Bericht speichern
    Public VLineArr(500) As String 'vertikale Linienangaben vom Bericht speichern
    Public HLineArr(500) As String 'horizontale Linienangaben vom Bericht speichern
    Private EH3FreischaltNr As String = "EH3_OK"
    Public FehlerTBDatenbankFlag As Boolean = False
    Public ArrKurvenDaten(500, 500) As String
    Private QuartalMonat As Integer = 0 '0 auf 12, 1 = 1 Quartal, 2 = halbjahr, 11: letztes Quartal, 12: letztes Halbjahr
    Private Sprache As String = "d"
    Private Land As String = "de-DE" 'oder "EN-US"
    Private TWFarbe As Color = Color.PaleGoldenrod
    Private FormelFarbe As Color = Color.Gainsboro
    Private FDFilterMark As Boolean = False
    Public KatFarbe1 As Color = Color.White
    Public KatFarbe2 As Color = Color.LightGray
    Private MBPfeilZeigen As Boolean = False
    Private MBLinieAmCursor As Boolean = False
    Private MyBool As Boolean = False
    Private MyString As String = ""
    ''' <summary>
    ''' Resolved once per form instance, pointing to BTBConfig.ini beside the executable.
    ''' </summary>
    Public INIDatei As String = Application.StartupPath + "\BTBConfig.ini"
    Dim sb As New StringBuilder(4096)
    Private TB_FehlerDBNrFehltInTblFD As Boolean = False
    Private TB_BerichtMussNeuStarten As Boolean = False

    ''' <summary>
    ''' InitializeComponent must run first so the designer-created controls exist before other code
    ''' uses them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally ensures the base Form disposal runs even if disposing the components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
