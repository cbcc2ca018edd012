' Keeps the main form's date-range pickers consistent, switches Windows autostart on or off
' through a per-user registry Run value, and supplies a small managed INI reader and writer plus
' time-of-day window checks. Each pair of from/to pickers is capped at today, and the to-date is
' kept no earlier than the from-date. The from-picker's ValueChanged handler also rewrites its
' checkbox caption. The autostart handler stores the checkbox state with INI.iniW before it adds
' or removes the registry value. INI.iniW rewrites the whole file line by line, while INI.iniR
' returns the first matching key of the named section.
Imports System.Data.DataTable
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Text

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Module level declarations"

#End Region

    ''' <summary>
    ''' These are declared WithEvents so the Handles clauses below can bind to them.
    ''' </summary>
    Friend WithEvents DTPAbfrageDatumTB As System.Windows.Forms.DateTimePicker
    Friend WithEvents cbAbDatumEinlesenSB As System.Windows.Forms.CheckBox
    Friend WithEvents DTPAbfrageBisDatum As System.Windows.Forms.DateTimePicker
    Friend WithEvents DTPAbfrageBisDatumTB As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpAbfrageBisDatumSB As System.Windows.Forms.DateTimePicker
    Friend WithEvents cbDLWindowsAutostartPerRegistry As System.Windows.Forms.CheckBox

    Enum eActionState
        DoNothing
        DoActivate
        DoClose
        DoKill
    End Enum

#Region "Form Controls Events"

    ''' <summary>
    ''' A future to-date snaps back to today, and one before DTPAbfrageDatum snaps up to it.
    ''' Reassigning Value raises this handler again, and the second pass finds the value in range.
    ''' </summary>
    Private Sub DTPAbfrageBisDatum_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DTPAbfrageBisDatum.ValueChanged
        If DTPAbfrageBisDatum.Value.Date > Now.Date Then
            DTPAbfrageBisDatum.Value = Now.Date
        ElseIf DTPAbfrageBisDatum.Value.Date < DTPAbfrageDatum.Value.Date Then
            DTPAbfrageBisDatum.Value = DTPAbfrageDatum.Value.Date
        End If
    End Sub

    Private Sub DTPAbfrageDatumTB_ValueChanged(sender As Object, e As EventArgs) Handles DTPAbfrageDatumTB.ValueChanged

        If DTPAbfrageDatumTB.Value.Date > Now.Date Then
            ' Reassigning raises ValueChanged again, and that pass takes the Else branch, so the
            ' caption shows today.
            DTPAbfrageDatumTB.Value = Now.Date
        Else
            ' Moves the to-date forward so the range never inverts. For example, choosing the 10th
            ' while the to-date is the 5th moves the to-date to the 10th.
            If DTPAbfrageDatumTB.Value.Date > DTPAbfrageBisDatumTB.Value.Date Then
                DTPAbfrageBisDatumTB.Value = DTPAbfrageDatumTB.Value.Date
            End If
                cbAbDatumEinlesenTB.Text = "Datenimport vom  " & DTPAbfrageDatumTB.Value.Date & "  bis"
        End If

    End Sub

    ''' <summary>
    ''' Applies the same clamping to the TB to-date: it is never later than today and never before
    ''' the TB from-date.
    ''' </summary>
    Private Sub DTPAbfrageBisDatumTB_ValueChanged(sender As Object, e As EventArgs) Handles DTPAbfrageBisDatumTB.ValueChanged

        If DTPAbfrageBisDatumTB.Value.Date > Now.Date Then
            DTPAbfrageBisDatumTB.Value = Now.Date
        ElseIf DTPAbfrageBisDatumTB.Value.Date < DTPAbfrageDatumTB.Value.Date Then
            DTPAbfrageBisDatumTB.Value = DTPAbfrageDatumTB.Value.Date
        End If

    End Sub

    ''' <summary>
    ''' This SB pair mirrors the TB pair: the from-date is capped at today, pushes the to-date
    ''' forward and updates the SB caption.
    ''' </summary>
    Private Sub dtpAbfrageDatumSB_ValueChanged(sender As Object, e As EventArgs) Handles dtpAbfrageDatumSB.ValueChanged
        If dtpAbfrageDatumSB.Value.Date > Now.Date Then
            dtpAbfrageDatumSB.Value = Now.Date
        Else
            If dtpAbfrageDatumSB.Value.Date > dtpAbfrageBisDatumSB.Value.Date Then
                dtpAbfrageBisDatumSB.Value = dtpAbfrageDatumSB.Value.Date
            End If
            cbAbDatumEinlesenSB.Text = "Datenimport vom  " & dtpAbfrageDatumSB.Value.Date & "  bis"
        End If

    End Sub

    Private Sub dtpAbfrageBisDatumSB_ValueChanged(sender As Object, e As EventArgs) Handles dtpAbfrageBisDatumSB.ValueChanged
        If dtpAbfrageBisDatumSB.Value.Date > Now.Date Then
            dtpAbfrageBisDatumSB.Value = Now.Date
        ElseIf dtpAbfrageBisDatumSB.Value.Date < dtpAbfrageDatumSB.Value.Date Then
            dtpAbfrageBisDatumSB.Value = dtpAbfrageDatumSB.Value.Date
        End If

    End Sub

    ''' <summary>
    ''' The two autostart checkboxes exclude each other, because checking either one clears the
    ''' other.
    ''' </summary>
    Private Sub DLWindowsAutostart_CheckedChanged(sender As Object, e As EventArgs) Handles DLWindowsAutostart.CheckedChanged
        If DLWindowsAutostart.Checked = True Then cbDLWindowsAutostartPerRegistry.Checked = False
    End Sub

    Private Sub cbDLWindowsAutostartPerRegistry_CheckedChanged(sender As Object, e As EventArgs) Handles cbDLWindowsAutostartPerRegistry.CheckedChanged
        If cbDLWindowsAutostartPerRegistry.Checked Then
            DLWindowsAutostart.Checked = False

            Dim ProgDir As String
            Dim ProgAss As String

            ProgDir = My.Application.Info.DirectoryPath
            ProgAss = My.Application.Info.AssemblyName

            ' Stores the CheckState name as text, "Checked" in this branch, under
            ' My.Settings/cbAutostartMitWin.
            INI.iniW("My.Settings", "cbAutostartMitWin", cbDLWindowsAutostartPerRegistry.CheckState.ToString(), INIDatei)


            Dim MyKey As Microsoft.Win32.RegistryKey

            ' CreateSubKey opens the HKCU Run key, or creates it, and returns it writable for
            ' SetValue.
            MyKey = My.Computer.Registry.CurrentUser.CreateSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run\")
            ' The value name includes AktuBTB, so different AktuBTB values get separate Run
            ' entries. The data is the program directory joined to the assembly name.
            MyKey.SetValue("Logger_" & AktuBTB, ProgDir & "\" & ProgAss)
            MyKey.Close()

        Else

            INI.iniW("My.Settings", "cbAutostartMitWin", cbDLWindowsAutostartPerRegistry.CheckState.ToString(), INIDatei)

            Dim MyKey As Microsoft.Win32.RegistryKey
            MyKey = My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run\", True)
            ' Passing False means no exception is raised when the value is already absent.
            MyKey.DeleteValue("Logger_" & AktuBTB, False)
            MyKey.Close()

        End If
    End Sub

#End Region

End Class

#Region "Ini File IO"

Public Class INI
    Public Shared Function iniW(ByVal Sektion As String, ByVal Key As String, ByVal Value As String, ByVal Dateiname As String) As Integer
        ' Managed body for kernel32 WritePrivateProfileString: Key Nothing drops the section, Value Nothing the key.
        Try
            ' A missing file is treated as empty, so the first write creates it.
            Dim l As New List(Of String)(If(IO.File.Exists(Dateiname), IO.File.ReadAllLines(Dateiname), New String() {}))
            Dim s = l.FindIndex(Function(x) x.Trim().Equals("[" & Sektion & "]", StringComparison.OrdinalIgnoreCase))
            ' Removing a section that does not exist changes nothing and still reports success.
            If s < 0 AndAlso Key Is Nothing Then Return 1
            If s < 0 Then l.Add("[" & Sektion & "]") : s = l.Count - 1
            ' e starts at the next section header, or at the end of the list when no header
            ' follows.
            Dim e = l.FindIndex(s + 1, Function(x) x.TrimStart().StartsWith("[")) : If e < 0 Then e = l.Count
            ' Backs e up over trailing blank lines. With a header at 0, a key at 1, blanks at 2–3
            ' and the next header at 4, e becomes 2.
            Do While e - 1 > s AndAlso l(e - 1).Trim() = "" : e -= 1 : Loop
            ' Only the section body s+1..e-1 is searched. The key is the text before the first
            ' '=', trimmed and compared case-insensitively.
            Dim k = l.FindIndex(s + 1, e - s - 1, Function(x) x.Contains("=") AndAlso x.Split("="c)(0).Trim().Equals(Key, StringComparison.OrdinalIgnoreCase))
            If Key Is Nothing Then
                ' Deletes the header through the last non-blank line, leaving any trailing blank
                ' lines in place.
                l.RemoveRange(s, e - s)
            ElseIf Value Is Nothing Then
                If k >= 0 Then l.RemoveAt(k)
            ElseIf k >= 0 Then
                l(k) = Key & "=" & Value
            Else
                ' A new key goes directly after the section's last non-blank line.
                l.Insert(e, Key & "=" & Value)
            End If
            IO.File.WriteAllLines(Dateiname, l)
            Return 1
        Catch
            Return 0
        End Try
    End Function
    Public Shared Function iniR(ByVal Sektion As String, ByVal Key As String, ByVal StandartVal As String, ByVal Result As System.Text.StringBuilder, ByVal Size As Integer, ByVal Dateiname As String) As Integer
        ' Managed body for kernel32 GetPrivateProfileString: returns the count of characters copied.
        Dim v As String = StandartVal, inS As Boolean = False
        If IO.File.Exists(Dateiname) Then
            For Each x In IO.File.ReadAllLines(Dateiname)
                Dim t = x.Trim()
                If t.StartsWith("[") Then
                    ' Every header line toggles whether later lines belong to the requested
                    ' section.
                    inS = t.Equals("[" & Sektion & "]", StringComparison.OrdinalIgnoreCase)
                ElseIf inS AndAlso t.Contains("=") AndAlso t.Split("="c)(0).Trim().Equals(Key, StringComparison.OrdinalIgnoreCase) Then
                    ' The first match wins. The value is everything after the first '=', so
                    ' "a=b=c" yields "b=c".
                    v = t.Substring(t.IndexOf("="c) + 1).Trim() : Exit For
                End If
            Next
        End If
        ' Truncation leaves room for a terminator. With Size 5, "abcdefg" becomes "abcd" and 4 is
        ' returned, and a Size of 0 or less gives an empty result.
        v = If(v, "") : If v.Length > Size - 1 Then v = v.Substring(0, Math.Max(Size - 1, 0))
        Result.Length = 0 : Result.Append(v)
        Return v.Length
    End Function
End Class

#End Region

#Region "Sonstiges"
Module Extensions

    ''' <summary>
    ''' The check is inclusive and uses time of day only, parsed from the strings with CDate. For
    ''' example, 14:30 against "08:00"/"17:00" gives True, and with start "22:00" and end "06:00" no
    ''' time passes both comparisons.
    ''' </summary>
    Public Function UhrzeitVonBis(ByVal dtw As Date, ByVal dts As String, ByVal dte As String) As Boolean
        Return ((dtw.TimeOfDay >= CDate(dts).TimeOfDay) AndAlso (dtw.TimeOfDay <= CDate(dte).TimeOfDay))
    End Function

    ''' <summary>
    ''' This is the same inclusive time-of-day check, for the TB values.
    ''' </summary>
    Public Function UhrzeitVonBisTB(ByVal dtwTB As Date, ByVal dtsTB As String, ByVal dteTB As String) As Boolean
        Return ((dtwTB.TimeOfDay >= CDate(dtsTB).TimeOfDay) AndAlso (dtwTB.TimeOfDay <= CDate(dteTB).TimeOfDay))
    End Function

    ''' <summary>
    ''' This is the same inclusive time-of-day check, for the SB values.
    ''' </summary>
    Public Function UhrzeitVonBisSB(ByVal dtwSB As Date, ByVal dtsSB As String, ByVal dteSB As String) As Boolean
        Return ((dtwSB.TimeOfDay >= CDate(dtsSB).TimeOfDay) AndAlso (dtwSB.TimeOfDay <= CDate(dteSB).TimeOfDay))
    End Function

End Module
#End Region
