' Sets up the form's shared state: paths to two INI files beside the executable, a text buffer and
' several flags. It also builds the controls on construction and releases them on disposal.
Imports System.Text
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports BtbModule


Partial Public Class frmErstellen
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.

    Private NeuerDBNameTB As String = ""
    Private AdminPWlöschen As Boolean = False
    Private TBDemoWeiterVerwenden As Boolean = False
    Private AnPWFalschEingabe As Integer = 0
    ''' <summary>
    ''' Both INI paths are built from Application.StartupPath, so the files are looked up in the
    ''' executable's folder.
    ''' </summary>
    Public INIDatei As String = Application.StartupPath & "\BTBConfig.ini"
    Public INILizenzDatei As String = Application.StartupPath & "\LizenzBackup.ini"
    ''' <summary>
    ''' Starts with room for 4096 characters and grows beyond that if needed.
    ''' </summary>
    Private sb As New StringBuilder(4096)
    Dim MyBool As Boolean = False
    Dim UmzugBool As Boolean = False
    Dim MussLizenzInDBeintragen As Boolean = False
    Dim MyString As String = ""
    Dim iBTBOPC As String = ""

    ''' <summary>
    ''' InitializeComponent must run before any control on the form is used.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' When disposing is false, managed components are left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sits in Finally, so the base form is disposed even if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
