' Saves and restores which rows of ListView1 are checked, using up to seven INI keys in section
' "My.Grafik", and reacts to the evaluation's year and month spinners by setting the chart view
' and redrawing. The save button clears the seven keys and writes the indices of the checked rows
' in list order. The load button unchecks every row, then rechecks the rows whose indices it reads
' back. The spinner handlers share one pattern: collapse the second panel of SplitContainer3, set
' GrafikVergleichFlag from CBJahr2, then call Grafik or GrafikTB. On Windows, redraws come from
' MouseUp and KeyUp; ValueChanged and KeyDown forward to those handlers only when
' MonoPfeilOderTaste says so.
Imports System.Text
Partial Public Class frmAuswertung
    Inherits System.Windows.Forms.Form

    Private Sub btnAuswahlSpeichern_Click(sender As System.Object, e As System.EventArgs) Handles btnAuswahlSpeichern.Click

        ' Zahl is the number of the next key to fill, starting at 1; i only counts the checked
        ' rows.
        Dim Zahl As Integer = 1
        Dim i As Integer = 0

        For Each lvi As ListViewItem In ListView1.Items
            If lvi.Checked Then
                i = i + 1
            End If
        Next

        ' The old keys are cleared only when at least one row is checked, so saving with nothing
        ' checked keeps the previous selection. With three rows checked, keys 4 to 7 end up empty.
        If i > 0 Then
            iniW("My.Grafik", "GrafikHaken1", "", INIDatei)
            iniW("My.Grafik", "GrafikHaken2", "", INIDatei)
            iniW("My.Grafik", "GrafikHaken3", "", INIDatei)
            iniW("My.Grafik", "GrafikHaken4", "", INIDatei)
            iniW("My.Grafik", "GrafikHaken5", "", INIDatei)
            iniW("My.Grafik", "GrafikHaken6", "", INIDatei)
            iniW("My.Grafik", "GrafikHaken7", "", INIDatei)
        End If

        For Each lvi As ListViewItem In ListView1.Items
            If lvi.Checked Then
                ' Keys are filled in list order: with rows 2, 5 and 9 checked, GrafikHaken1 = 2,
                ' GrafikHaken2 = 5 and GrafikHaken3 = 9. An eighth or later checked row only
                ' raises Zahl past 7 and is not saved.
                If Zahl = 1 Then
                    iniW("My.Grafik", "GrafikHaken1", lvi.Index, INIDatei)
                ElseIf Zahl = 2 Then
                    iniW("My.Grafik", "GrafikHaken2", lvi.Index, INIDatei)
                ElseIf Zahl = 3 Then
                    iniW("My.Grafik", "GrafikHaken3", lvi.Index, INIDatei)
                ElseIf Zahl = 4 Then
                    iniW("My.Grafik", "GrafikHaken4", lvi.Index, INIDatei)
                ElseIf Zahl = 5 Then
                    iniW("My.Grafik", "GrafikHaken5", lvi.Index, INIDatei)
                ElseIf Zahl = 6 Then
                    iniW("My.Grafik", "GrafikHaken6", lvi.Index, INIDatei)
                ElseIf Zahl = 7 Then
                    iniW("My.Grafik", "GrafikHaken7", lvi.Index, INIDatei)
                End If
                Zahl = Zahl + 1
            End If
        Next

    End Sub

    Private Sub btnAuswahlLaden_Click(sender As System.Object, e As System.EventArgs) Handles btnAuswahlLaden.Click

        Dim j As Integer = 0
        Dim k As Integer = 0

        ' BeginUpdate holds repainting until EndUpdate at the end, so the uncheck pass and up to
        ' seven rechecks show as one change. Unchecking first makes the result match the saved
        ' keys alone.
        ListView1.BeginUpdate()
        For Each lvi As ListViewItem In ListView1.Items
            If lvi.Checked = True Then
                lvi.Checked = False
            End If
        Next

        ' Pass j reads key GrafikHaken(j+1) into the form-level sb and MyString. An empty or
        ' non-numeric value is skipped, and an index with no matching row checks nothing. With no
        ' saved keys, every row ends unchecked.
        For j = 0 To 6
            If j = 0 Then
                iniR("My.Grafik", "GrafikHaken1", False, sb, sb.Capacity, INIDatei)
                MyString = sb.ToString
                If IsNumeric(MyString) Then
                    k = CInt(MyString)
                    For Each lvi As ListViewItem In ListView1.Items
                        If lvi.Index = k Then
                            lvi.Checked = True
                            Exit For
                        End If
                    Next
                End If
            ElseIf j = 1 Then
                iniR("My.Grafik", "GrafikHaken2", False, sb, sb.Capacity, INIDatei)
                MyString = sb.ToString
                If IsNumeric(MyString) Then
                    k = CInt(MyString)
                    For Each lvi As ListViewItem In ListView1.Items
                        If lvi.Index = k Then
                            lvi.Checked = True
                            Exit For
                        End If
                    Next
                End If
            ElseIf j = 2 Then
                iniR("My.Grafik", "GrafikHaken3", False, sb, sb.Capacity, INIDatei)
                MyString = sb.ToString
                If IsNumeric(MyString) Then
                    k = CInt(MyString)
                    For Each lvi As ListViewItem In ListView1.Items
                        If lvi.Index = k Then
                            lvi.Checked = True
                            Exit For
                        End If
                    Next
                End If
            ElseIf j = 3 Then
                iniR("My.Grafik", "GrafikHaken4", False, sb, sb.Capacity, INIDatei)
                MyString = sb.ToString
                If IsNumeric(MyString) Then
                    k = CInt(MyString)
                    For Each lvi As ListViewItem In ListView1.Items
                        If lvi.Index = k Then
                            lvi.Checked = True
                            Exit For
                        End If
                    Next
                End If
            ElseIf j = 4 Then
                iniR("My.Grafik", "GrafikHaken5", False, sb, sb.Capacity, INIDatei)
                MyString = sb.ToString
                If IsNumeric(MyString) Then
                    k = CInt(MyString)
                    For Each lvi As ListViewItem In ListView1.Items
                        If lvi.Index = k Then
                            lvi.Checked = True
                            Exit For
                        End If
                    Next
                End If
            ElseIf j = 5 Then
                iniR("My.Grafik", "GrafikHaken6", False, sb, sb.Capacity, INIDatei)
                MyString = sb.ToString
                If IsNumeric(MyString) Then
                    k = CInt(MyString)
                    For Each lvi As ListViewItem In ListView1.Items
                        If lvi.Index = k Then
                            lvi.Checked = True
                            Exit For
                        End If
                    Next
                End If
            ElseIf j = 6 Then
                iniR("My.Grafik", "GrafikHaken7", False, sb, sb.Capacity, INIDatei)
                MyString = sb.ToString
                If IsNumeric(MyString) Then
                    k = CInt(MyString)
                    For Each lvi As ListViewItem In ListView1.Items
                        If lvi.Index = k Then
                            lvi.Checked = True
                            Exit For
                        End If
                    Next
                End If
            End If
            k = 0
        Next
        ListView1.EndUpdate()
    End Sub

    ''' <summary>
    ''' Moves DTPTag to day 1 of its current month in the year shown by udJahrAW. With DTPTag on
    ''' 15.3.2020 and udJahrAW at 2021, the string becomes "1.3.2021". The month read from
    ''' udMonatsZahl is replaced by DTPTag's month before it is used.
    ''' </summary>
    Public Sub DatumEinstellungenAuswertung()

        Dim i As Integer = CInt(udJahrAW.Value)
        Dim j As Integer = CInt(udMonatsZahl.Value)

        Try
            j = DTPTag.Value.Month
            ' CDate parses the day.month.year string with the current culture. If parsing or the
            ' assignment throws, the exception is swallowed and DTPTag keeps its value.
            DTPTag.Value = CDate("1." & j & "." & i)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Year spinner released: switches to the year view with the zoom bar visible. Grafik runs
    ''' before udDTPJahr2AW and GrafikVergleichFlag are updated, so any use it makes of them sees
    ''' their earlier values.
    ''' </summary>
    Private Sub udJahrAW_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles udJahrAW.MouseUp

        SplitContainer3.Panel2Collapsed = True
        RBJahr.Checked = True
        TrackBarZoom.Visible = True
        Grafik()
        ' Setting this raises udDTPJahr2AW's ValueChanged, which does not redraw, because
        ' MonoPfeilOderTaste finds neither captured arrows nor a key event on that control.
        udDTPJahr2AW.Value = udJahrAW.Value - 1
        If CBJahr2.Checked Then
            GrafikVergleichFlag = True
        Else
            GrafikVergleichFlag = False
        End If

    End Sub

    ''' <summary>
    ''' Same steps as udJahrAW_MouseUp, for a key released on the year spinner.
    ''' </summary>
    Private Sub udJahrAW_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles udJahrAW.KeyUp

        SplitContainer3.Panel2Collapsed = True
        RBJahr.Checked = True
        TrackBarZoom.Visible = True
        Grafik()
        udDTPJahr2AW.Value = udJahrAW.Value - 1
        If CBJahr2.Checked Then
            GrafikVergleichFlag = True
        Else
            GrafikVergleichFlag = False
        End If

    End Sub

    Private Sub udJahrAW_ValueChanged(sender As System.Object, e As System.EventArgs) Handles udJahrAW.ValueChanged

        ' Example: DTPTag on 29.2.2020 with the year changed to 2021 gives Min(29, 28) = 28, so
        ' DTPTag becomes 28.2.2021 rather than an invalid date.
        Dim DatumTag As Integer = Math.Min(DTPTag.Value.Day, Date.DaysInMonth(CInt(udJahrAW.Value), DTPTag.Value.Month))
        Dim DatumMonat As Integer = DTPTag.Value.Month
        Dim DatumJahr As Integer = DTPTag.Value.Year
        ' This raises udMonatJahrAW's ValueChanged, handled by udMonatsZahl_ValueChanged. It
        ' redraws only when that spinner itself has capture or the event is a key event.
        udMonatJahrAW.Value = udJahrAW.Value
        ' Only the year of DTPTag changes, and day and month are kept, with the day capped at the
        ' last day of that month in the new year. udMonatJahrAW follows the
        ' year selector. This handler draws nothing itself; redraws come from the MouseUp and
        ' KeyUp handlers.
        DTPTag.Value = CDate(DatumTag & "." & DatumMonat & "." & udJahrAW.Value)
        ' As udMonatsZahl_ValueChanged, after DTPTag, whose ValueChanged draws the day.
        If MonoPfeilOderTaste(sender, e) Then udJahrAW_MouseUp(sender, Nothing)

    End Sub

    ' As udMonatsZahl_ValueChanged: Mono raises KeyDown once the key has changed the year.
    Private Sub udJahrAW_KeyDown(sender As Object, e As System.EventArgs) Handles udJahrAW.KeyDown
        If MonoPfeilOderTaste(sender, e) Then udJahrAW_MouseUp(sender, Nothing)
    End Sub

    ''' <summary>
    ''' Month view: hides the zoom bar and sets RBMonat. Unlike the year handlers, it sets
    ''' GrafikVergleichFlag before drawing. GrafikTB is called if RBTag is checked at that point,
    ''' Grafik otherwise.
    ''' </summary>
    Private Sub udMonatJahrAW_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles udMonatJahrAW.MouseUp

        TrackBarZoom.Visible = False
        RBMonat.Checked = True
        SplitContainer3.Panel2Collapsed = True
        If CBJahr2.Checked Then
            GrafikVergleichFlag = True
        Else
            GrafikVergleichFlag = False
        End If
        If RBTag.Checked Then
            GrafikTB()
        Else
            Grafik()
        End If

    End Sub

    ''' <summary>
    ''' Same body as udMonatJahrAW_MouseUp, for a key release.
    ''' </summary>
    Private Sub udMonatJahrAW_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles udMonatJahrAW.KeyUp

        TrackBarZoom.Visible = False
        RBMonat.Checked = True
        SplitContainer3.Panel2Collapsed = True
        If CBJahr2.Checked Then
            GrafikVergleichFlag = True
        Else
            GrafikVergleichFlag = False
        End If
        If RBTag.Checked Then
            GrafikTB()
        Else
            Grafik()
        End If

    End Sub

    ''' <summary>
    ''' Same body as udMonatJahrAW_MouseUp; udMonatsZahl_ValueChanged routes both month spinners
    ''' here.
    ''' </summary>
    Private Sub udMonatsZahl_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles udMonatsZahl.MouseUp

        TrackBarZoom.Visible = False
        RBMonat.Checked = True
        SplitContainer3.Panel2Collapsed = True
        If CBJahr2.Checked Then
            GrafikVergleichFlag = True
        Else
            GrafikVergleichFlag = False
        End If
        If RBTag.Checked Then
            GrafikTB()
        Else
            Grafik()
        End If

    End Sub

    ' Windows raises MouseUp for a click on a spinner's arrows and KeyUp for its keys, Mono neither: under Mono the value that a click
    ' on the arrows changes draws (they hold the mouse then; a value set in code draws not), and so does KeyDown, raised once the key has changed it.
    Private Shared Function MonoPfeilOderTaste(sender As Object, e As System.EventArgs) As Boolean
        ' Type.GetType returns a type only where Mono.Runtime exists, that is, under Mono. And and
        ' Or do not short-circuit, so sender.Controls(0) is looked up late-bound on every
        ' platform, and sender needs at least one child control. That child having capture means
        ' the mouse is held on the spinner's arrows.
        Return Type.GetType("Mono.Runtime") IsNot Nothing And (sender.Controls(0).Capture Or TypeOf e Is KeyEventArgs)
    End Function

    ''' <summary>
    ''' Bound to ValueChanged and KeyDown of both month spinners. The EventArgs parameter accepts
    ''' KeyDown's KeyEventArgs, which MonoPfeilOderTaste tells apart by its type.
    ''' </summary>
    Private Sub udMonatsZahl_ValueChanged(sender As Object, e As System.EventArgs) Handles udMonatsZahl.ValueChanged, udMonatsZahl.KeyDown, udMonatJahrAW.ValueChanged, udMonatJahrAW.KeyDown
        If MonoPfeilOderTaste(sender, e) Then udMonatsZahl_MouseUp(sender, Nothing)
    End Sub

    ''' <summary>
    ''' Same body as udMonatsZahl_MouseUp, for a key release.
    ''' </summary>
    Private Sub udMonatsZahl_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles udMonatsZahl.KeyUp

        TrackBarZoom.Visible = False
        RBMonat.Checked = True
        SplitContainer3.Panel2Collapsed = True
        If CBJahr2.Checked Then
            GrafikVergleichFlag = True
        Else
            GrafikVergleichFlag = False
        End If
        If RBTag.Checked Then
            GrafikTB()
        Else
            Grafik()
        End If

    End Sub

    ''' <summary>
    ''' Comparison year changed: collapses the panel, refreshes GrafikVergleichFlag from CBJahr2 and
    ''' redraws in the current view. RBJahr, RBMonat and the zoom bar are left as they are.
    ''' </summary>
    Private Sub udDTPJahr2AW_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles udDTPJahr2AW.KeyUp

        SplitContainer3.Panel2Collapsed = True
        If CBJahr2.Checked Then
            GrafikVergleichFlag = True
        Else
            GrafikVergleichFlag = False
        End If

        If RBTag.Checked Then
            GrafikTB()
        Else
            Grafik()
        End If

    End Sub

    ' As udMonatsZahl_ValueChanged.
    Private Sub udDTPJahr2AW_ValueChanged(sender As Object, e As System.EventArgs) Handles udDTPJahr2AW.ValueChanged, udDTPJahr2AW.KeyDown
        If MonoPfeilOderTaste(sender, e) Then udDTPJahr2AW_MouseUp(sender, Nothing)
    End Sub

    ''' <summary>
    ''' Same steps as udDTPJahr2AW_KeyUp, reached by a mouse release and, under Mono, by
    ''' udDTPJahr2AW_ValueChanged.
    ''' </summary>
    Private Sub udDTPJahr2AW_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles udDTPJahr2AW.MouseUp

        SplitContainer3.Panel2Collapsed = True
        If CBJahr2.Checked Then
            GrafikVergleichFlag = True
        Else
            GrafikVergleichFlag = False
        End If

        If RBTag.Checked Then
            GrafikTB()
        Else
            Grafik()
        End If

    End Sub

End Class
