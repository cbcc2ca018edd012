Imports ADODB
Imports System.Net.Mail
Imports Microsoft.Win32


Partial Public Class frmBerichtW
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.

    Private ÄnderungStartFlag As Boolean = False
    ''' <summary>
    ''' VB bounds are inclusive, so (500, 500) gives 501 by 501 cells, indices 0 to 500.
    ''' </summary>
    Public BCFarbArr(500, 500) As String
    Public FCFarbArr(500, 500) As String
    Public VLineArr(500) As String
    Public HLineArr(500) As String
    Private EH3FreischaltNr As String = "EH3_OK"  'zum testen von Funktionen sonst das Zertifikat ablaufem lassen!
    Public FehlerTBDatenbankFlag As Boolean = False   'Fehlerflag für Probleme mit dem TB
    Public ArrDaBayListeCSB As New ArrayList
    Public ArrDaBayListeNges As New ArrayList
    Public ArrDaBayListePges As New ArrayList
    Public ArrKurvenDaten(500, 500) As String

    Private QuartalMonat As Integer = 0 'wird in MenueAuswahl festgelegt

    Private Sprache As String = "d"
    Private Land As String = "de-DE"  '("de-DE" "en-GB")

    Private TWFarbe As System.Drawing.Color = Color.PaleGoldenrod
    Private FormelFarbe As System.Drawing.Color = Color.Gainsboro
    Private FDFilterMark As Boolean = False 'score: ist sie true soll ein WhereString für die FD Bedingung gesetzt werden
    Public KatFarbe1 As Color = Color.White
    Public KatFarbe2 As Color = Color.LightGray
    Private MBPfeilZeigen As Boolean = False
    Private MBLinieAmCursor As Boolean = False
    Private MyBool As Boolean = False 'nimmt True oder False auf
    Private MyString As String = ""  'nimmt Rückgabewerte auf
    ''' <summary>
    ''' Plain concatenation, so the file always sits directly in the program's start folder.
    ''' </summary>
    Public INIDatei As String = Application.StartupPath + "\BTBConfig.ini"

    Private sb As New System.Text.StringBuilder(4096)

    Private TB_FehlerDBNrFehltInTblFD As Boolean = False
    Private TB_BerichtMussNeuStarten As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are disposed only on an explicit Dispose call, never from the finalizer
            ' path, and only if the designer created the container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Finally makes the base Dispose run even if disposing the components throws, so the
            ' form's own handles are still released.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
