' Holds the form's shared field state together with its construction and teardown: the constructor
' builds the designer controls, and Dispose releases the component container before the base form
' cleans up.
Partial Public Class frmModule
    Inherits System.Windows.Forms.Form

    Private IQKUebersichtName As String = ""
    Private IQKUebersichtPfad As String = ""

    Private AlterSBWert As String = ""
    Private SBNeueID As Int64 = -1L

    Private SBDeleteFlag As Boolean = False

    Private SBWFreischaltNr As String = "SBW_OK"

    Private PlanerErledigtFlag As Boolean = False

    Public SBWJahresberichtFlag As Boolean = False
    Public SBWMBZF_Flag As Boolean = False
    Private SBNochmalEinlesenAusMB_Flag As Boolean = False
    Private SBNochmalEinlesenMeldung_Flag As Boolean = False

    Private Sprache As String = "d"
    Private Land As String = "de-DE"

    ''' <summary>
    ''' Built once at field initialization from the executable's startup folder, so the INI path
    ''' follows wherever the program is installed.
    ''' </summary>
    Public INIDatei As String = Application.StartupPath & "\BTBConfig.ini"
    ''' <summary>
    ''' Starts with room for 4096 characters and grows automatically beyond that.
    ''' </summary>
    Private sb As New System.Text.StringBuilder(4096)

    Private MyBool As Boolean = False
    Private MyString As String = ""

    Public Sub New()
        InitializeComponent()
    End Sub

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Managed components are released only on an explicit dispose, not from the finalizer
            ' path.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form is still disposed if releasing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
