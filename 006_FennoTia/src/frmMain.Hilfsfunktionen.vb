' Holds helper routines and shutdown handling for the main form, next to controls declared for the
' designer. Process helpers detect a 32-bit process on 64-bit Windows, find a running program by
' its executable path and optionally activate, close or kill it, and test for a command-line
' switch. Database helpers open ADO recordsets from SQL text or a bare table name on a connection
' the caller supplies; the caller owns the returned recordset and must close it. Small utilities
' count the days in a month, count substring hits, select a ListView row and probe whether a file
' is locked. On closing, the form saves window geometry and logger flags through SaveSetting
' unless MultiStart_EndeFlag is set, then closes the shared connections Cn and CnTB.
Imports ADODB
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports Microsoft.VisualBasic
Imports System.Diagnostics
Imports System.Windows.Forms
Imports VB = Microsoft.VisualBasic
Imports System.Drawing
Imports System.Net.Sockets
Imports System.IO
Imports OpcLabs.EasyOpc.DataAccess
Imports OpcLabs.EasyOpc
Imports System.Math
Imports System.Runtime.InteropServices
Imports OpcLabs.EasyOpc.UA
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so that event handlers in the partial class can bind to these controls
    ''' with Handles clauses.
    ''' </summary>
    Friend WithEvents cbBeiStart3TageVorherAuslesen As System.Windows.Forms.CheckBox
    Friend WithEvents Label101 As Label
    Friend WithEvents nudStartTage As NumericUpDown
    Friend WithEvents Label102 As Label
    Friend WithEvents Label103 As Label
    Friend WithEvents cbWerteVortagUndAktutagTB As CheckBox
    Friend WithEvents ToolStripStatusLabel3 As ToolStripStatusLabel
    Friend WithEvents DLWindowsAutostart As CheckBox
    Friend WithEvents nudDLWindowsAutostart As NumericUpDown
    Friend WithEvents txErgMalFaktor As TextBox
    Friend WithEvents lbFaktor As Label
    Friend WithEvents ToolStripStatusLabel4 As ToolStripStatusLabel
    Friend WithEvents TabPage6 As TabPage
    Friend WithEvents btAdministrator As Button
    Friend WithEvents GroupBoxINI As GroupBox
    Friend WithEvents Label104 As Label
    Friend WithEvents Label105 As Label
    Friend WithEvents btINIConfig As Button
    Friend WithEvents cbSchreibschutz As CheckBox
    Friend WithEvents Label106 As Label
    Friend WithEvents tbPWAdminZugang As TextBox
    Friend WithEvents GroupBox6 As GroupBox
    Friend WithEvents tbAdminPW As TextBox
    Friend WithEvents Label107 As Label
    Friend WithEvents cbDLSchreibschutzAdmin As CheckBox
    Friend WithEvents Label108 As Label
    Friend WithEvents cbBoolinvert As CheckBox
    Friend WithEvents EasyUAClientConfiguration1 As OpcLabs.EasyOpc.UA.EasyUAClientConfiguration
    Friend WithEvents ToolStripStatusLabel5 As ToolStripStatusLabel
    Friend WithEvents cbOPCFehler As ComboBox
    Friend WithEvents lbOPCFehler As Label
    Friend WithEvents btInfoZeigen As Button
    Friend WithEvents cbLoggerKeinHinweisBeimBeenden As CheckBox
    Friend WithEvents cbOPCNichtAuslesen As CheckBox
    Friend WithEvents Label161 As Label
    Friend WithEvents Label162 As Label
    Friend WithEvents cbDLWindowsAutostartPerRegistry As CheckBox

    ''' <summary>
    ''' Disposes the designer's component container only on an explicit dispose, not during
    ''' finalization, before letting the base form release its window.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' IsWow64Process is only called when Windows reports version 5.1 or later; older systems and
    ''' any failed call both report False.
    ''' </summary>
    Public Shared Function InternalCheckIsWow64() As Boolean
        If ((System.Environment.OSVersion.Version.Major = 5) AndAlso (System.Environment.OSVersion.Version.Minor >= 1)) OrElse (System.Environment.OSVersion.Version.Major >= 6) Then
            Using p As Process = Process.GetCurrentProcess()
                Dim retVal As Boolean

                If Not IsWow64Process(p.Handle, retVal) Then
                    Return False
                End If
                Return retVal
            End Using
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Returns True for the first process whose main module path matches. With bCompareFullPath the
    ''' whole path must match, ignoring case; otherwise "foo.exe" matches "c:\apps\foo.exe" because
    ''' "\foo.exe" is found after index 0.
    ''' </summary>
    Public Function IsAppRunning(ByVal sFilename As String, Optional ByVal bCompareFullPath As Boolean = False, Optional ByVal nAction As eActionState = eActionState.DoNothing) As Boolean
        Dim bAppRunning As Boolean

        Dim P As Process, Pr() As Process = Process.GetProcesses()
        For Each P In Pr
            ' Reading MainModule can throw for system or protected processes; the empty Catch
            ' skips such a process and the scan goes on.
            Try
                Dim sMainModuleFilename As String = P.MainModule.FileName.ToLower
                If bCompareFullPath Then
                    bAppRunning = (sMainModuleFilename = sFilename.ToLower)
                Else
                    bAppRunning = (sMainModuleFilename.IndexOf("\" & sFilename.ToLower) > 0)
                End If
                If bAppRunning Then
                    ' If the requested action throws, the function returns False even though a
                    ' match was found; with no match at all it falls off the end and returns the
                    ' default False.
                    Try
                        If nAction = eActionState.DoActivate Then
                            AppActivate(P.MainWindowTitle)
                        ElseIf nAction = eActionState.DoClose Then
                            P.CloseMainWindow()
                        ElseIf nAction = eActionState.DoKill Then
                            P.Kill()
                        End If
                        Return True
                    Catch ex As Exception
                        Return False
                    End Try
                End If
            Catch ex As Exception
            End Try
        Next

    End Function
    ''' <summary>
    ''' GetCommandLineArgs includes the executable path as its first element, and Contains needs an
    ''' exact, case-sensitive match of the whole argument.
    ''' </summary>
    Private Shared Function ReadProcessArguments(Argument As String) As Boolean
        Dim args() As String = System.Environment.GetCommandLineArgs
        If args.Contains(Argument) Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Returns an open recordset; the cursor location must be set before Open, as ADO ignores it
    ''' once the recordset is open.
    ''' </summary>
    Public Function dbOpenRs(ByVal oConn As ADODB.Connection, _
       ByVal sSQL As String, _
       Optional ByVal CursorType As ADODB.CursorTypeEnum = ADODB.CursorTypeEnum.adOpenDynamic, _
       Optional ByVal LockType As ADODB.LockTypeEnum = ADODB.LockTypeEnum.adLockOptimistic, _
       Optional ByVal CursorLocation As ADODB.CursorLocationEnum = ADODB.CursorLocationEnum.adUseClient _
       ) As ADODB.Recordset

        dbOpenRs = New ADODB.Recordset

        With dbOpenRs
            .CursorLocation = CursorLocation
            .Open(sSQL, oConn, CursorType, LockType)
        End With

    End Function

    Public Function dbOpenRsTBL(ByVal oConn As ADODB.Connection, _
       ByVal sSQL As String, _
       Optional ByVal CursorType As ADODB.CursorTypeEnum = ADODB.CursorTypeEnum.adOpenDynamic, _
       Optional ByVal LockType As ADODB.LockTypeEnum = ADODB.LockTypeEnum.adLockOptimistic, _
       Optional ByVal CursorLocation As ADODB.CursorLocationEnum = ADODB.CursorLocationEnum.adUseClient _
       ) As ADODB.Recordset
        ' The search ignores case and looks anywhere in the text, so "Messwerte" becomes "SELECT *
        ' FROM Messwerte", while any text that already contains "select", even inside a table
        ' name, is passed on unchanged.
        If VB.InStr(1, sSQL, "select", CompareMethod.Text) = 0 Then sSQL = "SELECT * FROM " + sSQL

        dbOpenRsTBL = New ADODB.Recordset

        With dbOpenRsTBL
            .CursorLocation = CursorLocation
            .Open(sSQL, oConn, CursorType, LockType)
        End With

    End Function
    ''' <summary>
    ''' Day 0 of the next month rolls back to the last day of this month; for December, month 13
    ''' rolls over to the next year, so day 0 gives December 31 and the result is 31. The "dd"
    ''' string is converted to Integer on return.
    ''' </summary>
    Private Function DaysInMonth(datum As Date) As Integer
        Return Format(DateSerial(DateAndTime.Year(datum), DateAndTime.Month(datum) + 1, 0), "dd")
    End Function

    ''' <summary>
    ''' Counts matches case-sensitively, including overlapping ones, because the search restarts one
    ''' character after each hit: "aaa" with target "aa" finds positions 1 and 2 and returns 2. An
    ''' empty longstring returns 0.
    ''' </summary>
    Public Function CountStrings(longstring As String, target As String) As Integer
        Dim count As Integer
        Dim pos As Integer

        pos = 1

        Do While (InStr(pos, longstring, target, CompareMethod.Binary) <> 0)
            count = count + 1
            pos = InStr(pos, longstring, target, CompareMethod.Binary) + 1
        Loop

        CountStrings = count
    End Function
    Public Sub LV_SelectFocus(ByVal ListView As ListView, ByVal Index As Integer, Optional ByVal RemoveSelection As Boolean = True)

        With ListView
            ' Clamps the index into range; with 5 items an index of 9 becomes 4. On an empty list
            ' it becomes -1, so the guard below skips selecting, although the old selection is
            ' still cleared.
            If Index < 0 Then Index = 0
            If Index > .Items.Count - 1 Then Index = .Items.Count - 1
            If RemoveSelection Then .SelectedItems.Clear()
            If Index >= 0 AndAlso Index < .Items.Count Then
                With .Items(Index)
                    .Selected = True
                    .EnsureVisible()
                    .Focused = True
                End With
            End If
        End With
    End Sub
    ''' <summary>
    ''' Asks for exclusive read-write access; any failure, including a missing file or missing
    ''' permission, is reported as in use.
    ''' </summary>
    Public Function ISFileInUse(ByVal fullFilePath As String) As Boolean
        Try
            Dim myStream As New FileStream(fullFilePath, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
            myStream.Close()
            Return False
        Catch ex As Exception
            Return True
        End Try
    End Function
#Region "Form Closed"
    Private Sub frmMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Errors from closing the helper form are ignored so that settings are still saved and
            ' the connections still closed.
            frmQuickOPCDA.Close()
        Catch ex As Exception
        End Try
        Try
            ' When the flag is set, nothing is saved and the flag is reset for the next close.
            If MultiStart_EndeFlag = True Then
                MultiStart_EndeFlag = False
            Else
                ' A minimized window saves nothing; a maximized one saves only Max=1, leaving the
                ' stored normal bounds untouched for the next restore.
                If Me.WindowState <> FormWindowState.Minimized Then
                    If Me.WindowState = FormWindowState.Maximized Then
                        ' SaveSetting writes under the current user's Visual Basic program
                        ' settings key in the registry.
                        SaveSetting("DALTETECBtNet", "OPC", "Max", 1)
                    Else
                        SaveSetting("DALTETECBtNet", "OPC", "Max", 0)
                        SaveSetting("DALTETECBtNet", "OPC", "Left", Me.Left)
                        SaveSetting("DALTETECBtNet", "OPC", "Top", Me.Top)
                        SaveSetting("DALTETECBtNet", "OPC", "Width", Me.Width)
                        SaveSetting("DALTETECBtNet", "OPC", "Height", Me.Height)
                    End If
                End If
                Dim sPath As String = Application.ExecutablePath
                ' Appending "" turns a missing selection into an empty string; the project
                ' entries below are then skipped, as an empty section cannot be written.
                Dim strBTB As String = lbBTB.SelectedItem & ""
                SaveSetting("DALTETECBtNet", "OPC", "_DatenloggerPath", sPath)  'kompletter Pfadname des Datenloggers , abweichend vom lesepfad
                If strBTB <> "" Then
                    SaveSetting("DALTETECBtNet", strBTB, "_LoggerIstAktiv", False) ' Datenlogger läuft in Projekt
                    SaveSetting("DALTETECBtNet", strBTB, "_LoggerIstAktivImTray", False) ' Datenlogger läuft Icon im Tray
                End If
                SaveSetting("DALTETECBtNet", "frmMain", "LoggerEinAus", "0")
                SaveSetting("DALTETECBtNet", "frmMain", "LoggerOPCEinAus", "0")
            End If
            Cn.Close()
            Cn = Nothing
            CnTB.Close()
            CnTB = Nothing

        Catch ex As Exception
            ' If saving failed part way, the connections are closed here instead; errors are
            ' ignored, for example when a connection was already closed and set to Nothing above.
            Try
                Cn.Close()
                Cn = Nothing
                CnTB.Close()
                CnTB = Nothing
            Catch
            End Try
        End Try

    End Sub
#End Region


End Class
