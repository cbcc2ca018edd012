' Declares the form's checkbox, button, label and numeric up-down controls, its ADODB connection
' and recordset fields, and per-instance defaults such as language, locale and INI file path. The
' constructor only calls InitializeComponent, and Dispose releases the components container before
' the base form's own cleanup.
#Region "Importe"
Imports ADODB
Imports System.Text
Imports System.ComponentModel
Imports Dorsatix.KHPE50
#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAuswertung
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents CBLinieGrenzwertMax As System.Windows.Forms.CheckBox
    Friend WithEvents CBLinieGrenzwertMin As System.Windows.Forms.CheckBox
    Friend WithEvents CBLinieGrenzwertMaxTW As System.Windows.Forms.CheckBox
    Friend WithEvents cbTWGelbEinfarben As System.Windows.Forms.CheckBox
    Friend WithEvents btnCBAufheben As System.Windows.Forms.Button
    Friend WithEvents btnAuswahlLaden As System.Windows.Forms.Button
    Friend WithEvents btnAuswahlSpeichern As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents udJahrAW As System.Windows.Forms.NumericUpDown
    Friend WithEvents udMonatJahrAW As System.Windows.Forms.NumericUpDown
    Friend WithEvents udMonatsZahl As System.Windows.Forms.NumericUpDown
    Friend WithEvents udDTPJahr2AW As System.Windows.Forms.NumericUpDown

    ' DATENBANK
    Public Cn As Connection
    ''' <summary>
    ''' The connection and recordset fields are Public, so code outside the form can reach them
    ''' directly.
    ''' </summary>
    Public CnTB As Connection
    Public rsBtAdo As Recordset
    Public rsDatenAdo As Recordset
    Public rsDatenAdo2 As Recordset
    Public rsKatAdo As Recordset

    ''' <summary>
    ''' In VB.NET both names are typed String by this single As clause.
    ''' </summary>
    Dim DBDatei, DBPfad As String

    ' Alle dim-anweisungen für ein bessere Übersicht in einen Bereich
#Region "DIM-ANWEISUNGEN für alle BEREICHE"
    Dim CBLinieMFlag As Boolean
    Dim GrafikVergleichFlag As Boolean = False
    Dim Sprache As String = "d"
    Dim Land As String = "de-DE"
    ''' <summary>
    ''' The path is computed when each instance is created, so it points to the file beside the
    ''' executable.
    ''' </summary>
    Public INIDatei As String = Application.StartupPath & "\BTBConfig.ini"
    ''' <summary>
    ''' 4096 is only the initial capacity; the builder grows if appended text exceeds it.
    ''' </summary>
    Dim sb As New System.Text.StringBuilder(4096)
    Dim MyBool As Boolean = False
    Dim MyString As String = ""

#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally guarantees MyBase.Dispose runs even if components.Dispose throws; the Nothing
        ' check covers forms with no container.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
