' These event handlers turn user actions on the evaluation form into chart redraws. They cover the
' chart options, the date pickers, the parameter list and an outline grid. Most option handlers
' follow one pattern: collapse the second panel of SplitContainer3, copy the state of CBJahr2 into
' GrafikVergleichFlag, then call GrafikTB when RBTag (daily view) is checked and Grafik otherwise.
' MouseMove handlers put an English or German hint into the status label, depending on Sprache,
' and enable Timer1, whose Tick clears the label again. A separate path reads tblBt through ADODB
' and fills GridGrafik as a two-level outline of categories and their parameters, which the grid's
' click handlers then open and close.
Imports ObreRix.frmMain
Imports ObreRix.Constants
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Drawing
Imports ObreRix.basModul
Imports ADODB
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.FileIO
Imports System.Windows.Forms
Imports ObreRix.Klassen
Imports ObreRix.Microsoft.Office.Interop
Imports System.Math

Partial Public Class frmAuswertung
    Inherits System.Windows.Forms.Form

#Region "Events ablaufgesteuert"
    ''' <summary>
    ''' Redraws the chart whenever a parameter in ListView1 is checked or unchecked. GridGrafik is
    ''' emptied first on every call, and if nothing is checked the chart loses its areas, series,
    ''' titles and legends and no drawing routine is called.
    ''' </summary>
    Private Sub ListView1_ItemChecked(sender As Object, e As System.Windows.Forms.ItemCheckedEventArgs) Handles ListView1.ItemChecked
        Dim index As Integer = 0, i As Integer
        Dim ColorIndex As Color

        GridGrafik.Cols.Clear()
        GridGrafik.Rows.Clear()

        If ListView1.CheckedIndices.Count = 0 Then
            Chart1.ChartAreas.Clear()
            Chart1.Series.Clear()
            Chart1.Titles.Clear()
            Chart1.Legends.Clear()
            Exit Sub
        End If

        ' Counts checked items in list order and stops at the eighth one. Example: with eight
        ' items checked, the eighth checked item found makes index 8, so that item is unchecked,
        ' the list turns grey and the handler returns without redrawing.
        For i = 0 To ListView1.Items.Count - 1
            If ListView1.Items(i).Checked = True Then index = index + 1
            If index > 7 Then ' Maximum 7 Parameter zur Grafik zulassen.
                ' Unchecking an item in code raises ItemChecked again, so a nested call runs with
                ' seven checked items before this call continues and greys the list.
                ListView1.Items(i).Checked = False
                ListView1.BackColor = Color.Gainsboro
                Exit Sub
            Else
                ' Set on every item visited below the limit, so the list returns to white as soon
                ' as the count stays within seven.
                ListView1.BackColor = Color.White
            End If
        Next

        If index > 0 Then
            SplitContainer3.Panel2Collapsed = True
            If CBJahr2.Checked = True Then
                GrafikVergleichFlag = True   'Grafikvergleich
            Else
                GrafikVergleichFlag = False   'Keine Grafikvergleich
            End If

            ' The daily view has its own drawing routine, GrafikTB; every other mode goes through
            ' Grafik.
            If RBTag.Checked = True Then GrafikTB() Else Grafik()  'Grafik neu zeichnen, weil Parameter hinzugefügt bzw. entfernt wurden.
        End If
    End Sub

    ''' <summary>
    ''' Hover hint only; the text stays until Timer1 ticks and Tick clears it.
    ''' </summary>
    Private Sub ComboDiaTyp_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ComboDiaTyp.MouseMove
        If Sprache = "e" Then  ' of english language

            ToolStripStatusLabel1.Text = "Change the Chart Type"
        Else

            ToolStripStatusLabel1.Text = "Ändert den Diagrammtyp"
        End If
        Timer1.Enabled = True
    End Sub


    ''' <summary>
    ''' SelectionChangeCommitted is raised only for a choice the user makes, not when code sets the
    ''' selection, so a programmatic change of ComboDiaTyp does not redraw.
    ''' </summary>
    Private Sub ComboDiaTyp_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboDiaTyp.SelectionChangeCommitted
        SplitContainer3.Panel2Collapsed = True

        If CBJahr2.Checked = True Then
            GrafikVergleichFlag = True   'Grafikvergleich
        Else
            GrafikVergleichFlag = False   'Keine Grafikvergleich
        End If

        If RBTag.Checked = True Then GrafikTB() Else Grafik()
    End Sub

    Private Sub CB3D_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles CB3D.MouseMove
        If Sprache = "e" Then  ' of english language

            ToolStripStatusLabel1.Text = "Switching to 3D figure"
        Else

            ToolStripStatusLabel1.Text = "Umschalten auf 3D Darstellung"
        End If
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Redraws after the 3D box is clicked, using the common flag-then-draw pattern.
    ''' </summary>
    Private Sub CB3D_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles CB3D.MouseUp
        SplitContainer3.Panel2Collapsed = True

        If CBJahr2.Checked = True Then
            GrafikVergleichFlag = True   'Grafikvergleich
        Else
            GrafikVergleichFlag = False   'Keine Grafikvergleich
        End If
        If RBTag.Checked = True Then GrafikTB() Else Grafik()
    End Sub

    ''' <summary>
    ''' Focusing the month picker selects the monthly mode without drawing anything.
    ''' </summary>
    Private Sub DTPMonat_GotFocus(sender As Object, e As System.EventArgs)
        RBMonat.Checked = True
    End Sub

    ''' <summary>
    ''' Redraws after a key is released in the month picker, with the same pattern as the option
    ''' boxes.
    ''' </summary>
    Private Sub DTPMonat_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs)

        SplitContainer3.Panel2Collapsed = True

        If CBJahr2.Checked = True Then
            GrafikVergleichFlag = True   'Grafikvergleich
        Else
            GrafikVergleichFlag = False   'Keine Grafikvergleich
        End If
        If RBTag.Checked = True Then GrafikTB() Else Grafik()

    End Sub

    ''' <summary>
    ''' A click on the month picker both selects the monthly mode and redraws at once.
    ''' </summary>
    Private Sub DTPMonat_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        RBMonat.Checked = True

        SplitContainer3.Panel2Collapsed = True

        If CBJahr2.Checked = True Then
            GrafikVergleichFlag = True   'Grafikvergleich
        Else
            GrafikVergleichFlag = False   'Keine Grafikvergleich
        End If
        If RBTag.Checked = True Then GrafikTB() Else Grafik()
    End Sub

    ''' <summary>
    ''' Focusing the year picker shows the zoom slider, which only the yearly mode uses.
    ''' </summary>
    Private Sub DTPJahr_GotFocus(sender As Object, e As System.EventArgs)
        TrackBarZoom.Visible = True
    End Sub

    Private Sub DTPJahr_HelpRequested(sender As Object, hlpevent As System.Windows.Forms.HelpEventArgs)

    End Sub

    ''' <summary>
    ''' Redraws after a key is released in the year picker.
    ''' </summary>
    Private Sub DTPJahr_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs)
        SplitContainer3.Panel2Collapsed = True

        If CBJahr2.Checked = True Then
            GrafikVergleichFlag = True   'Grafikvergleich
        Else
            GrafikVergleichFlag = False   'Keine Grafikvergleich
        End If
        If RBTag.Checked = True Then GrafikTB() Else Grafik()
    End Sub

    Private Sub CBLog_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles CBLog.MouseMove
        If Sprache = "e" Then  ' of english language

            ToolStripStatusLabel1.Text = "Logarithmic representation (for simultaneous display of large and small values)"
        Else

            ToolStripStatusLabel1.Text = "Logarithmische Darstellung  (Für gleichzeitige Darstellung großer und kleiner Werte)"
        End If
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Clears CBGM before drawing; CBGM_MouseUp clears CBLog in turn, so at most one of the two
    ''' scale options stays checked.
    ''' </summary>
    Private Sub CBLog_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles CBLog.MouseUp
        CBGM.Checked = False
        SplitContainer3.Panel2Collapsed = True

        If CBJahr2.Checked = True Then
            GrafikVergleichFlag = True   'Grafikvergleich
        Else
            GrafikVergleichFlag = False   'Keine Grafikvergleich
        End If
        If RBTag.Checked = True Then GrafikTB() Else Grafik()
    End Sub

    Private Sub CBWerteAnzeigen_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles CBWerteAnzeigen.MouseMove
        If Sprache = "e" Then  ' of english language

            ToolStripStatusLabel1.Text = "Displays the measured value in the graph"
        Else
            ToolStripStatusLabel1.Text = "Blendet den Messwert in die Grafik ein"
        End If
        Timer1.Enabled = True
    End Sub

    Private Sub CBWerteAnzeigen_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles CBWerteAnzeigen.MouseUp
        SplitContainer3.Panel2Collapsed = True

        If CBJahr2.Checked = True Then
            GrafikVergleichFlag = True   'Grafikvergleich
        Else
            GrafikVergleichFlag = False   'Keine Grafikvergleich
        End If
        If RBTag.Checked = True Then GrafikTB() Else Grafik()
    End Sub

    ''' <summary>
    ''' Shows the zoom slider only while the yearly mode is checked and hides it otherwise, then
    ''' redraws.
    ''' </summary>
    Private Sub RBJahr_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles RBJahr.MouseUp
        SplitContainer3.Panel2Collapsed = True
        If RBJahr.Checked = True Then
            TrackBarZoom.Visible = True

        Else
            TrackBarZoom.Visible = False

        End If
        If CBJahr2.Checked = True Then
            GrafikVergleichFlag = True   'Grafikvergleich
        Else
            GrafikVergleichFlag = False   'Keine Grafikvergleich
        End If
        If RBTag.Checked = True Then GrafikTB() Else Grafik()

    End Sub

    ''' <summary>
    ''' The monthly mode never shows the zoom slider.
    ''' </summary>
    Private Sub RBMonat_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles RBMonat.MouseUp
        SplitContainer3.Panel2Collapsed = True
        TrackBarZoom.Visible = False

        If CBJahr2.Checked = True Then
            GrafikVergleichFlag = True   'Grafikvergleich
        Else

            GrafikVergleichFlag = False   'Keine Grafikvergleich
        End If
        If RBTag.Checked = True Then GrafikTB() Else Grafik()


    End Sub

    Private Sub CBLinieiM_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles CBLinieiM.MouseMove
        If Sprache = "e" Then  ' of english language

            ToolStripStatusLabel1.Text = "Line for the average (average of all the parameters in the chart)"
        Else

            ToolStripStatusLabel1.Text = "Linie für den Mittelwert zeichnen   (Mittelwert aus allen Parametern in der Grafik)"
        End If
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' CBLinieMFlag is set from the box before the redraw, so the drawing call that follows sees
    ''' the current state of the average line.
    ''' </summary>
    Private Sub CBLinieiM_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles CBLinieiM.MouseUp
        'Beeinflusst nur den Messwert = Mittelwert
        If CBLinieiM.Checked = True Then
            CBLinieMFlag = True
        Else
            CBLinieMFlag = False
        End If

        SplitContainer3.Panel2Collapsed = True

        If CBJahr2.Checked = True Then
            GrafikVergleichFlag = True   'Grafikvergleich
        Else
            GrafikVergleichFlag = False   'Keine Grafikvergleich
        End If
        If RBTag.Checked = True Then GrafikTB() Else Grafik()
    End Sub

    ''' <summary>
    ''' Despite its name this handler is attached to CBZebra's MouseUp and redraws with the common
    ''' pattern.
    ''' </summary>
    Private Sub CBLetzerWert_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles CBZebra.MouseUp
        SplitContainer3.Panel2Collapsed = True
        If CBJahr2.Checked = True Then
            GrafikVergleichFlag = True   'Grafikvergleich
        Else
            GrafikVergleichFlag = False   'Keine Grafikvergleich
        End If
        If RBTag.Checked = True Then GrafikTB() Else Grafik()
    End Sub

    ''' <summary>
    ''' Sets the Berry palette directly, without a redraw and without updating NumericUpDown1.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Chart1.Palette = ChartColorPalette.Berry
    End Sub

    ''' <summary>
    ''' Wraps the palette number at both ends so that it cycles through nine palettes: a value of 10
    ''' becomes 1 (BrightPastel) and 0 becomes 9 (Chocolate).
    ''' </summary>
    Private Sub NumericUpDown1_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles NumericUpDown1.MouseDown
        If NumericUpDown1.Value = 10 Then NumericUpDown1.Value = 1
        If NumericUpDown1.Value = 0 Then NumericUpDown1.Value = 9

        FarbenSpiel()
    End Sub


    Private Sub NumericUpDown1_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles NumericUpDown1.MouseUp

    End Sub


    ''' <summary>
    ''' Maps the values 1 to 9 of NumericUpDown1 onto one chart palette each; any other value leaves
    ''' the current palette unchanged. Only the palette is set here, and no redraw is started.
    ''' </summary>
    Public Sub FarbenSpiel()
        If NumericUpDown1.Value = 1 Then Chart1.Palette = ChartColorPalette.BrightPastel
        If NumericUpDown1.Value = 2 Then Chart1.Palette = ChartColorPalette.Bright
        If NumericUpDown1.Value = 3 Then Chart1.Palette = ChartColorPalette.Berry
        If NumericUpDown1.Value = 4 Then Chart1.Palette = ChartColorPalette.Pastel
        If NumericUpDown1.Value = 5 Then Chart1.Palette = ChartColorPalette.EarthTones
        If NumericUpDown1.Value = 6 Then Chart1.Palette = ChartColorPalette.Excel
        If NumericUpDown1.Value = 7 Then Chart1.Palette = ChartColorPalette.SeaGreen
        If NumericUpDown1.Value = 8 Then Chart1.Palette = ChartColorPalette.Grayscale
        If NumericUpDown1.Value = 9 Then Chart1.Palette = ChartColorPalette.Chocolate
    End Sub

    Private Sub TrackBar1_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TrackBar1.MouseMove
        If Sprache = "e" Then  ' of english language

            ToolStripStatusLabel1.Text = "change 3D Perspective"
        Else

            ToolStripStatusLabel1.Text = "3D Perspektive ändern"
        End If
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Redraws on each scroll step of the perspective slider.
    ''' </summary>
    Private Sub TrackBar1_Scroll(sender As Object, e As System.EventArgs) Handles TrackBar1.Scroll
        SplitContainer3.Panel2Collapsed = True

        If CBJahr2.Checked = True Then
            GrafikVergleichFlag = True   'Grafikvergleich
        Else
            GrafikVergleichFlag = False   'Keine Grafikvergleich
        End If
        If RBTag.Checked = True Then GrafikTB() Else Grafik()
    End Sub

    Private Sub CBLinie85_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles CBLinie85.MouseMove
        If Sprache = "e" Then  ' of english language

            ToolStripStatusLabel1.Text = "Draw a line for the percentile value (Only for parameter 1)"
        Else

            ToolStripStatusLabel1.Text = "Linie für den Perzentilwert zeichnen   (Nur für Parameter 1)"
        End If
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Redraws after the percentile-line box is clicked.
    ''' </summary>
    Private Sub CBLinie85_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles CBLinie85.MouseUp
        SplitContainer3.Panel2Collapsed = True
        If CBJahr2.Checked = True Then
            GrafikVergleichFlag = True   'Grafikvergleich
        Else
            GrafikVergleichFlag = False   'Keine Grafikvergleich
        End If
        If RBTag.Checked = True Then GrafikTB() Else Grafik()

    End Sub

    ''' <summary>
    ''' Keeps TB85 at a whole percentile from 0 to 100 and falls back to 85 otherwise. The contents
    ''' are not redrawn here.
    ''' </summary>
    Private Sub TB85_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles TB85.KeyUp
        ' Non-numeric text, for example "abc", becomes "85" and the remaining checks are skipped.
        If IsNumeric(TB85.Text) = False Then
            TB85.Text = "85"
            Exit Sub
        End If
        ' A leading zero in text longer than one character, for example "05", is replaced by 85,
        ' while a single "0" is kept.
        If Len(TB85.Text) > 1 Then
            If Strings.Left(TB85.Text, 1) = "0" Then
                TB85.Text = "85"
            End If
        End If
        ' Out-of-range values are reset. Example: "120" or "-5" passes IsNumeric, fails this test
        ' and becomes "85".
        If (CLng(TB85.Text) < 0) Or (CLng(TB85.Text) > 100) Then
            TB85.Text = "85"
        End If
    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As System.EventArgs) Handles TB85.TextChanged

    End Sub


#End Region

#Region "Logik"

    ''' <summary>
    ''' The hint names the comparison year taken from udDTPJahr2AW at the moment the mouse moves.
    ''' </summary>
    Private Sub CBJahr2_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles CBJahr2.MouseMove
        If Sprache = "e" Then  ' of english language

            ToolStripStatusLabel1.Text = "Creates a second chart with comparative data from the year " + udDTPJahr2AW.Value.ToString + " - Note: It can always be selected only 1 parameter."
        Else

            ToolStripStatusLabel1.Text = "Erzeugt eine zweite Grafik mit Vergleichswerten vom Jahr " + udDTPJahr2AW.Value.ToString + " - Hinweis: Es kann immer nur 1 Parameter ausgewählt werden. "
        End If
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' The year comparison is refused in the daily view, where the box is unchecked again at once.
    ''' In every other mode the redraw always goes through Grafik, because RBTag is known to be
    ''' unchecked on that branch.
    ''' </summary>
    Private Sub CBJahr2_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles CBJahr2.MouseUp
        If RBTag.Checked = True Then
            Me.CBJahr2.Checked = False
        Else  ' Nur wenn Tagesauswertung nicht gewählt.
            SplitContainer3.Panel2Collapsed = True
            If CBJahr2.Checked = True Then
                GrafikVergleichFlag = True   'Grafikvergleich
            Else
                GrafikVergleichFlag = False   'Keine Grafikvergleich
            End If
            Grafik()
        End If
    End Sub

    ''' <summary>
    ''' Only sets the comparison flag when the box is checked; it neither clears the flag nor
    ''' redraws.
    ''' </summary>
    Private Sub DTPJahr2_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs)
        If CBJahr2.Checked = True Then
            GrafikVergleichFlag = True   'Grafikvergleich
        End If
    End Sub

    ''' <summary>
    ''' Same as the KeyUp case: the flag is set when CBJahr2 is checked, and nothing is drawn.
    ''' </summary>
    Private Sub DTPJahr2_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        If CBJahr2.Checked = True Then
            GrafikVergleichFlag = True   'Grafikvergleich
        End If
    End Sub

    Private Sub ListView1_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ListView1.MouseMove
        If Sprache = "e" Then  ' of english language

            ToolStripStatusLabel1.Text = "Select up to 5 parameters for display in the graph. These are automatic. sorted according to the average size."
        Else

            ToolStripStatusLabel1.Text = "Aktivieren Sie bis zu 5 Parameter für die Anzeige in der Grafik. Diese werden autom. nach der Durchschnittsgröße sortiert dargestellt."
        End If
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Moves the splitter to half the container height. Height / 2 is a Double rounded on
    ''' assignment, so a height of 301 gives 150.5 and then 150.
    ''' </summary>
    Private Sub SplitContainer3_DoubleClick(sender As Object, e As System.EventArgs) Handles SplitContainer3.DoubleClick
        SplitContainer3.SplitterDistance = SplitContainer3.Height / 2
    End Sub

    Private Sub CBNullWert_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles CBNullWert.MouseMove
        If Sprache = "e" Then  ' of english language

            ToolStripStatusLabel1.Text = "Instead of 0-value, the last available value is used"
        Else

            ToolStripStatusLabel1.Text = "Statt 0-Wert wird der letzte verfügbare Wert verwendet"
        End If
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Redraws after the zero-value replacement option is clicked.
    ''' </summary>
    Private Sub CBNullWert_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles CBNullWert.MouseUp
        SplitContainer3.Panel2Collapsed = True
        If CBJahr2.Checked = True Then
            GrafikVergleichFlag = True   'Grafikvergleich
        Else
            GrafikVergleichFlag = False   'Keine Grafikvergleich
        End If
        If RBTag.Checked = True Then GrafikTB() Else Grafik()

    End Sub

    ''' <summary>
    ''' Clears the hint and disables the timer, so each hint lasts at most one timer interval after
    ''' Timer1 is enabled.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As System.EventArgs) Handles Timer1.Tick
        ToolStripStatusLabel1.Text = ""
        Timer1.Enabled = False
    End Sub

    Private Sub Label6_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Label6.MouseMove
        If Sprache = "e" Then  ' of english language

            ToolStripStatusLabel1.Text = "Changing the default color palette"
        Else

            ToolStripStatusLabel1.Text = "Standard Farbpalette ändern"
        End If

        Timer1.Enabled = True

    End Sub

    ''' <summary>
    ''' Builds an outline tree in GridGrafik from tblBt. Row 0 is a header, and each category row
    ''' has its own parameters' rows as children.
    ''' </summary>
    Private Sub Button1_Click_1(sender As System.Object, e As System.EventArgs)

        ' Widens the first panel so the 200-pixel grid column fits.
        SplitContainer2.SplitterDistance = 200

        Dim i As Integer
        Dim k As Integer
        Dim index As Integer
        Dim Text As String
        Dim TextAlt As String
        ' The arrays hold indices 0 to 1000, so at most 1001 parameters and categories fit before
        ' an index error is raised.
        Dim Parameter(1000) As String
        Dim Kategorie(1000) As String
        Dim KatAnzahl(1000) As Integer
        Dim iKategorie As Integer

        ReDim Kategorie(1000)

        iKategorie = 0
        i = 0
        Text = ""
        TextAlt = ""

        ' Sorting by ParKatSort keeps the rows of one category next to each other, which the
        ' change detection below needs to count each category once.
        rsBtAdo = dbOpenRs(Cn, "SELECT * FROM tblBt ORDER BY ParKatSort ASC ", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

        ' MoveFirst raises an error on an empty recordset, so tblBt must hold at least one row.
        rsBtAdo.MoveFirst()
        Do While rsBtAdo.EOF = False
            Parameter(i) = rsBtAdo.Fields("Parameter").Value & ""
            Text = rsBtAdo.Fields("Kategorien").Value & ""
            ' A new category starts whenever Kategorien differs from the previous record. An
            ' "Intern_Data" group is still counted and gets its own slot, but its name stays
            ' unset. Example: A, A, Intern_Data, B gives KatAnzahl 2, 1, 1 and names A, unset, B.
            If Text <> TextAlt Then
                If Text <> "Intern_Data" Then
                    Kategorie(iKategorie) = rsBtAdo.Fields("Kategorien").Value & ""
                End If
                TextAlt = Text
                iKategorie = iKategorie + 1
            End If
            ' Adds the current record to the count of the current category, slot iKategorie - 1.
            ' The first record must have a non-empty category: TextAlt starts empty, so an empty
            ' first category leaves iKategorie at 0 and this index at -1.
            KatAnzahl(iKategorie - 1) = KatAnzahl(iKategorie - 1) + 1
            i = i + 1

            rsBtAdo.MoveNext()
        Loop

        rsBtAdo.Close()
        rsBtAdo = Nothing

        GridGrafik.Cols.Clear()
        GridGrafik.Rows.Clear()

        Dim anz As Integer
        Dim ColorIndex As Color
        Dim AnzZeilenGesamt, Jumper As Integer

        ' anz is the number of category groups found, including any unnamed Intern_Data group.
        anz = iKategorie

        GridGrafik.AddCols(1)
        GridGrafik.Cols(0).Width = 200
        ' Row count is categories plus parameters, with i now holding the number of records read.
        GridGrafik.AddRows(iKategorie + i) ' Alle Zeilenanzahl

        GridGrafik.Rows(0).Fixed = True
        GridGrafik.Cols(0).OutlineMode = True

        GridGrafik.Rows(0).Height = 20
        GridGrafik.CellFrameColor = Color.White

        ' Each category is given one child row per parameter counted for it above. Parameters are
        ' handed out in recordset order.
        index = 0
        Jumper = 0

        ' Row 0 is the fixed header row, labelled and aligned to the far side.
        Dim row3 As dalneVia.GridRow = GridGrafik.Rows(0)
        row3(0).Value = "Überschrift"
        row3.Height = 19
        row3.StringAlignHorz = dalneVia.eContentAlign.Far

        For k = 1 To anz

            ' Category k sits after the rows of the categories before it and of their parameters.
            ' So with two parameters in k=1, k=1 is row 1 with children in rows 2 and 3, and k=2 is row 4.
            AnzZeilenGesamt = KatAnzahl(k - 1)
            ' Reuses row3 for each category row; the existing row position comment applies.
            row3 = GridGrafik.Rows(k + Jumper)
            row3.Height = 19
            row3.StringAlignHorz = dalneVia.eContentAlign.Near
            row3.Outline.AddChilds(AnzZeilenGesamt)
            ' Category k sits in slot k - 1, as the loop above starts filling at index 0.
            row3(0).Value = Kategorie(k - 1)

            ' Gives each child row the next parameter in recordset order. The count comes from
            ' KatAnzahl, so parameters and categories stay aligned as long as the table order does
            ' not change between the two loops.
            For i = k + Jumper + 1 To k + Jumper + AnzZeilenGesamt
                row3 = GridGrafik.Rows(i)
                row3.Height = 19
                row3.StringAlignHorz = dalneVia.eContentAlign.Near
                row3.OutlineColor = Color.Red
                row3(0).Value = Parameter(index)
                index = index + 1

            Next

            ' Jumper totals the parameter rows placed under all categories so far, which shifts
            ' the next category row down by that amount.
            Jumper = Jumper + AnzZeilenGesamt

        Next

    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs)
        ' Closes every child row below the header row through its outline.
        GridGrafik.Rows(0).Outline.CloseChildAll()
    End Sub

    ''' <summary>
    ''' Shows the clicked cell's outline path and the row's outline level in the status label, then
    ''' opens a closed row's children or closes an open row's children.
    ''' </summary>
    Private Sub GridGrafik_CellClick(sender As Object, e As dalneVia.CellClickEventArgs) Handles GridGrafik.CellClick
        Dim ebene As String = GridGrafik.Cols(e.Column).Outline.FullPath(e.Row)
        Dim ebene1 As Integer

        ToolStripStatusLabel1.Text = ebene


        Dim row As dalneVia.GridRow = GridGrafik.Rows(e.Row)

        ebene1 = row.Outline.Level
        ToolStripStatusLabel1.Text = ToolStripStatusLabel1.Text + "  " & ebene1

        If row.Outline.IsOpen Then row.Outline.CloseChild() Else row.Outline.OpenChild()
    End Sub


    Private Sub GridGrafik_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles GridGrafik.MouseUp
        ' The hit-test result's column and row are turned into text and implicitly converted back
        ' to Integer.
        Dim hti As dalneVia.GridHitTestInfo = Me.GridGrafik.HitTest(New Point(e.X, e.Y))
        Dim colx As Integer = hti.Column.ToString
        Dim rowx As Integer = hti.Row.ToString
        Dim row As dalneVia.GridRow
        Dim i As Integer


        If GridGrafik.Rows.Count - 1 > rowx + 1 Then
            row = GridGrafik.Rows(rowx + 1)
        End If

        ' überschrift
        If rowx = 0 Then
            For i = 0 To GridGrafik.Rows.Count - 1
                row = GridGrafik.Rows(rowx + i)
                If row.Outline.IsOpen Then row.Outline.CloseChildAll() Else row.Outline.OpenChildAll()

            Next
        End If

    End Sub


#End Region

    ''' <summary>
    ''' Unlike most handlers this one leaves the comparison flag and the panel untouched, so
    ''' GrafikVergleichFlag keeps its last value for the redraw.
    ''' </summary>
    Private Sub CBGM_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles CBGM.MouseUp
        If CBLog.Checked = True Then CBLog.Checked = False  ' Immer andere Grafik zurücksetzen.
        If RBTag.Checked = True Then GrafikTB() Else Grafik()
    End Sub

    ''' <summary>
    ''' Redraws after NumericUpDown2 is released, with no flag update.
    ''' </summary>
    Private Sub NumericUpDown2_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles NumericUpDown2.MouseUp
        If RBTag.Checked = True Then GrafikTB() Else Grafik()
    End Sub

    ''' <summary>
    ''' Redraws on each zoom step; the slider itself is shown only in the yearly paths above.
    ''' </summary>
    Private Sub TrackBarZoom_Scroll(sender As Object, e As System.EventArgs) Handles TrackBarZoom.Scroll
        If RBTag.Checked = True Then GrafikTB() Else Grafik()
    End Sub


    ''' <summary>
    ''' Redraws for the current mode and then shows the zoom slider whatever mode is selected.
    ''' </summary>
    Public Sub ZoomConfig()
        If RBTag.Checked = True Then GrafikTB() Else Grafik()
        TrackBarZoom.Visible = True
    End Sub
    ''' <summary>
    ''' Redraws when the text of the comparison-year picker changes.
    ''' </summary>
    Private Sub DTPJahr2_TextChanged(sender As Object, e As System.EventArgs)

        SplitContainer3.Panel2Collapsed = True
        If CBJahr2.Checked = True Then
            GrafikVergleichFlag = True   'Grafikvergleich
        Else
            GrafikVergleichFlag = False   'Keine Grafikvergleich
        End If
        If RBTag.Checked = True Then GrafikTB() Else Grafik()

    End Sub

    ''' <summary>
    ''' A change of the month text hides the zoom slider and redraws.
    ''' </summary>
    Private Sub DTPMonat_TextChanged(sender As Object, e As System.EventArgs)
        TrackBarZoom.Visible = False
        SplitContainer3.Panel2Collapsed = True
        If CBJahr2.Checked = True Then
            GrafikVergleichFlag = True   'Grafikvergleich
        Else
            GrafikVergleichFlag = False   'Keine Grafikvergleich
        End If
        If RBTag.Checked = True Then GrafikTB() Else Grafik()

    End Sub

    Private Sub DTPJahr2_ValueChanged(sender As Object, e As System.EventArgs)

    End Sub

    Private Sub RBMonat_CheckedChanged(sender As Object, e As System.EventArgs) Handles RBMonat.CheckedChanged

    End Sub

    Private Sub rbTag_CheckedChanged(sender As Object, e As System.EventArgs) Handles RBTag.CheckedChanged

    End Sub

    ''' <summary>
    ''' Hides the zoom slider, which the daily view does not use, then redraws.
    ''' </summary>
    Private Sub rbTag_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles RBTag.MouseUp
        SplitContainer3.Panel2Collapsed = True
        TrackBarZoom.Visible = False
        If CBJahr2.Checked = True Then
            GrafikVergleichFlag = True   'Grafikvergleich
        Else
            GrafikVergleichFlag = False   'Keine Grafikvergleich
        End If
        If RBTag.Checked = True Then GrafikTB() Else Grafik()
    End Sub

    ''' <summary>
    ''' Any mouse release on the parameter list disables the three limit-line boxes; nothing in this
    ''' file enables them again.
    ''' </summary>
    Private Sub ListView1_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ListView1.MouseUp
        CBLinieGrenzwertMax.Enabled = False
        CBLinieGrenzwertMin.Enabled = False
        CBLinieGrenzwertMaxTW.Enabled = False
    End Sub

    ''' <summary>
    ''' Setting Checked in code raises no MouseUp, so focusing the day picker selects the daily view
    ''' without redrawing. The redraw follows from ValueChanged.
    ''' </summary>
    Private Sub DTPTag_GotFocus(sender As Object, e As System.EventArgs) Handles DTPTag.GotFocus
        RBTag.Checked = True
    End Sub

    ''' <summary>
    ''' Always uses the daily drawing routine, whatever radio button is selected, so a change of the
    ''' day value is never drawn as a month or year.
    ''' </summary>
    Private Sub DTPTag_ValueChanged(sender As Object, e As System.EventArgs) Handles DTPTag.ValueChanged
        TrackBarZoom.Visible = False
        SplitContainer3.Panel2Collapsed = True
        If CBJahr2.Checked = True Then
            GrafikVergleichFlag = True   'Grafikvergleich
        Else
            GrafikVergleichFlag = False   'Keine Grafikvergleich
        End If
        GrafikTB()
    End Sub

    ''' <summary>
    ''' Hint for the maximum limit line, which the text limits to the first parameter.
    ''' </summary>
    Private Sub CBLinieGrenzwert_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles CBLinieGrenzwertMax.MouseMove
        If Sprache = "e" Then  ' of english language

            ToolStripStatusLabel1.Text = "Draw a line for the Max value (Only for parameter 1)"
        Else

            ToolStripStatusLabel1.Text = "Grenzwertlinie MAX zeichnen   (Nur für Parameter 1)"
        End If
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Redraws after the maximum limit-line box is clicked.
    ''' </summary>
    Private Sub CBLinieGrenzwert_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles CBLinieGrenzwertMax.MouseUp
        SplitContainer3.Panel2Collapsed = True
        If CBJahr2.Checked = True Then
            GrafikVergleichFlag = True   'Grafikvergleich
        Else
            GrafikVergleichFlag = False   'Keine Grafikvergleich
        End If
        If RBTag.Checked = True Then GrafikTB() Else Grafik()

    End Sub


    Private Sub CBLinieGrenzwertMin_CheckedChanged(sender As Object, e As System.EventArgs) Handles CBLinieGrenzwertMin.CheckedChanged

    End Sub

    Private Sub CBLinieGrenzwertMin_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles CBLinieGrenzwertMin.MouseMove
        If Sprache = "e" Then  ' of english language

            ToolStripStatusLabel1.Text = "Draw a line for the Min value (Only for parameter 1)"
        Else

            ToolStripStatusLabel1.Text = "Grenzwertlinie MIN zeichnen   (Nur für Parameter 1)"
        End If
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Redraws after the minimum limit-line box is clicked.
    ''' </summary>
    Private Sub CBLinieGrenzwertMin_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles CBLinieGrenzwertMin.MouseUp
        SplitContainer3.Panel2Collapsed = True
        If CBJahr2.Checked = True Then
            GrafikVergleichFlag = True   'Grafikvergleich
        Else
            GrafikVergleichFlag = False   'Keine Grafikvergleich
        End If
        If RBTag.Checked = True Then GrafikTB() Else Grafik()

    End Sub

    Private Sub CBLinieGrenzwertMaxTW_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles CBLinieGrenzwertMaxTW.MouseMove
        If Sprache = "e" Then  ' of english language

            ToolStripStatusLabel1.Text = "Draw a line for the Min TW value (Only for parameter 1)"
        Else

            ToolStripStatusLabel1.Text = "Grenzwertlinie MAX bei Trockenwetter zeichnen   (Nur für Parameter 1)"
        End If
        Timer1.Enabled = True
    End Sub


    ''' <summary>
    ''' Redraws after the dry-weather limit-line box is clicked.
    ''' </summary>
    Private Sub CBLinieGrenzwertMaxTW_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles CBLinieGrenzwertMaxTW.MouseUp
        SplitContainer3.Panel2Collapsed = True
        If CBJahr2.Checked = True Then
            GrafikVergleichFlag = True   'Grafikvergleich
        Else
            GrafikVergleichFlag = False   'Keine Grafikvergleich
        End If
        If RBTag.Checked = True Then GrafikTB() Else Grafik()

    End Sub


    ''' <summary>
    ''' Redraws after the yellow colouring option for dry weather is clicked.
    ''' </summary>
    Private Sub cbTWGelbEinfarben_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles cbTWGelbEinfarben.MouseUp
        SplitContainer3.Panel2Collapsed = True
        If CBJahr2.Checked = True Then
            GrafikVergleichFlag = True   'Grafikvergleich
        Else
            GrafikVergleichFlag = False   'Keine Grafikvergleich
        End If
        If RBTag.Checked = True Then GrafikTB() Else Grafik()

    End Sub

    Private Sub CBZebra_CheckedChanged(sender As Object, e As System.EventArgs) Handles CBZebra.CheckedChanged

    End Sub

    ''' <summary>
    ''' Unchecks every list item. Each change raises ListView1_ItemChecked, so the chart is redrawn
    ''' once per removed item. Example: with three items checked, the first two changes redraw with
    ''' two and then one parameter, and the third clears the chart.
    ''' </summary>
    Private Sub btnCBAufheben_Click(sender As Object, e As System.EventArgs) Handles btnCBAufheben.Click
        Dim listenEinträge As ListViewItem

        For Each listenEinträge In Me.ListView1.Items
            If listenEinträge.Checked = True Then
                listenEinträge.Checked = False
            End If
        Next


    End Sub
End Class
