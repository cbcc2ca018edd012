' Handles the maintenance list (GridWaka) on this form by saving the user's filter choices and
' column widths to the INI file through INI.iniW and by loading the focused row's details into the
' side controls. The day and hour filter boxes and the checkbox re-run the list through
' rbWaka_Click. WakaSelekt fills the shared WakaParameter and WakaParameterDBNr fields and then
' calls RTFBoxenLaden.
Imports dalneVia.Grid
Imports System.Drawing.Printing
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class frmModule
    Inherits System.Windows.Forms.Form

    'Waka nach Zeitraum filter
    Private Sub TextBox3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox3.KeyDown
        ' KeyDown fires before the pressed key changes the text, so this reads the text as it
        ' stood before that keystroke.
        Dim Tage As String = TextBox3.Text
        If Not IsNumeric(Tage) Then
            Tage = 0
        Else
            ' A negative entry such as "-5" is stored as 0.
            If CDbl(Tage) < 0 OrElse CDbl(Tage) > Integer.MaxValue Then
                Tage = 0
            End If
            ' CInt rounds to a whole number and drops leading zeros, e.g. "007" becomes 7 and
            ' "3.7" becomes 4; a numeric text beyond Integer range counts as 0.
            Tage = CInt(Tage)
        End If
        ' The value is written on every key press, not only on Enter.
        INI.iniW("My.Settings", "WakaMinTage", Tage, INIDatei)
        ' On Enter the key is swallowed, the box shows the cleaned number, and the list is
        ' refiltered.
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            TextBox3.Text = Tage
            rbWaka_Click(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Uses the same cleaning and saving as the day box, but stores the minimum hours under
    ''' WakaMinBh.
    ''' </summary>
    Private Sub TextBox4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox4.KeyDown
        Dim Stunden As String = TextBox4.Text
        If Not IsNumeric(Stunden) Then
            Stunden = 0
        Else
            If CDbl(Stunden) < 0 OrElse CDbl(Stunden) > Integer.MaxValue Then
                Stunden = 0
            End If
            Stunden = CInt(Stunden)
        End If
        INI.iniW("My.Settings", "WakaMinBh", Stunden, INIDatei)
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            TextBox4.Text = Stunden
            rbWaka_Click(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' The checkbox state is saved only when focus leaves it, while CheckedChanged refilters at
    ''' once.
    ''' </summary>
    Private Sub CheckBox2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox2.Leave
        If CheckBox2.Checked Then
            INI.iniW("My.Settings", "WakaAlleZeigen", True, INIDatei)
        Else
            INI.iniW("My.Settings", "WakaAlleZeigen", False, INIDatei)
        End If
    End Sub

    Private Sub CheckBox2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        rbWaka_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Any column resize saves the widths of all columns 0 to 8.
    ''' </summary>
    Private Sub GridWaka_AfterColumnSize(ByVal sender As Object, ByVal e As dalneVia.AfterColumnSizeEventArgs) Handles GridWaka.AfterColumnSize
        INI.iniW("My.Settings", "WakaSp0", CStr(GridWaka.Cols(0).Width), INIDatei)
        INI.iniW("My.Settings", "WakaSp1", CStr(GridWaka.Cols(1).Width), INIDatei)
        INI.iniW("My.Settings", "WakaSp2", CStr(GridWaka.Cols(2).Width), INIDatei)
        INI.iniW("My.Settings", "WakaSp3", CStr(GridWaka.Cols(3).Width), INIDatei)
        INI.iniW("My.Settings", "WakaSp4", CStr(GridWaka.Cols(4).Width), INIDatei)
        INI.iniW("My.Settings", "WakaSp5", CStr(GridWaka.Cols(5).Width), INIDatei)
        INI.iniW("My.Settings", "WakaSp6", CStr(GridWaka.Cols(6).Width), INIDatei)
        INI.iniW("My.Settings", "WakaSp7", CStr(GridWaka.Cols(7).Width), INIDatei)
        INI.iniW("My.Settings", "WakaSp8", CStr(GridWaka.Cols(8).Width), INIDatei)
    End Sub


    Private Sub GridWaka_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridWaka.KeyUp
        WakaSelekt()
    End Sub

    ''' <summary>
    ''' Reads the focused row: column 2 holds the parameter, 10 its database number, 4 the location
    ''' and 1 the number shown in the label.
    ''' </summary>
    Public Sub WakaSelekt()
        WakaParameterDBNr = ""
        Dim rowindex As Integer = GridWaka.FocusCell.Y
        WakaParameter = GridWaka.Cells(2, rowindex).Value & ""
        WakaParameterDBNr = GridWaka.Cells(10, rowindex).Value & ""
        Dim Einsatzort As String = CStr(GridWaka.Cells(4, rowindex).Value)
        Dim DBNr As String = CStr(GridWaka.Cells(1, rowindex).Value)
        ' For example, parameter "P" with number 7 gives "P   [No.7]" when Sprache is "e", and "P
        ' [Nr.7]" otherwise.
        If Sprache = "e" Then
            Label25.Text = WakaParameter & "   [No." & DBNr & "]"
        Else
            Label25.Text = WakaParameter & "   [Nr." & DBNr & "]"
        End If
        TextBox5.Text = Einsatzort
        If WakaParameter = "" Then
            Label25.Text = "Parameter"
        End If
        txWakaAktuBh.Text = ""

        ' RTFBoxenLaden runs last, after the shared WakaParameter fields have been set.
        RTFBoxenLaden()
    End Sub

End Class
