' Drives the "Weitere Daten" area of the report form. Each option button first calls
' Weitere_Ladensteuerung and WeitereRBeinfärben to reset the area, then sets frmMain.DSF to a key
' and shows a panel or the frmPE dialog. The main calculation, btnFWABerechnung1_Click, reads a
' weather key and a daily flow value for each day of the year chosen in udDTPWeitere. It
' extrapolates the flow on days with a key below 3 to a yearly volume and compares that volume
' once with the entered drinking water use and once with inhabitants times litres per person and
' day. Other handlers keep check boxes mutually exclusive, pick the EKVO period in EKVODatenZR
' before calling EKVO_HLNUG, and copy GridAmt3 rows into the DaBay lists.
Imports dalneVia
Imports dalneVia.Grid
Imports dalneVia.Cell

Imports System.Type
Imports ADODB
Imports Dorsatix.KHPE50
Imports System.Windows.Forms.DataVisualization.Charting
Imports Microsoft.VisualBasic.FileIO

Partial Public Class frmBerichtW
    Inherits System.Windows.Forms.Form

#Region "public vars"

    'Arrays deklarieren
#End Region

#Region "Private vars"

#End Region

#Region "Controls"
#End Region

#Region "Weitere Daten"

    ''' <summary>
    ''' Clears the status text, resets the area, stores the key "Weitere_EHB31" and opens frmPE
    ''' modally; the key is set before ShowDialog so it is already in place when the dialog opens.
    ''' </summary>
    Private Sub rbEHBogen31_Click(sender As Object, e As EventArgs) Handles rbEHBogen31.Click
        ToolStripStatusLabel1.Text = ""
        If rbEHBogen31.Checked = True Then
            'Alles Ausblenden
            Weitere_Ladensteuerung()
            'alles abfärben
            WeitereRBeinfärben()
            frmMain.DSF = "Weitere_EHB31"
            ' ShowDialog blocks until frmPE closes, so the TopMost toggling and Refresh below run
            ' only after the dialog is gone.
            frmPE.ShowDialog()
            frmPE.TopMost = True
            Me.Refresh()
            frmPE.TopMost = False
        End If
    End Sub

    ''' <summary>
    ''' Same sequence as rbEHBogen31_Click, but with the key "Weitere_EHB32".
    ''' </summary>
    Private Sub rbEHBogen32_Click(sender As Object, e As EventArgs) Handles rbEHBogen32.Click
        ToolStripStatusLabel1.Text = ""
        If rbEHBogen32.Checked = True Then
            'Alles Ausblenden
            Weitere_Ladensteuerung()
            'alles abfärben
            WeitereRBeinfärben()
            frmMain.DSF = "Weitere_EHB32"
            frmPE.ShowDialog()
            frmPE.TopMost = True
            Me.Refresh()
            frmPE.TopMost = False
        End If
    End Sub

    ''' <summary>
    ''' Builds one "col1;col3;col4" string per GridAmt3 row, starting at row 2 so rows 0 and 1 are
    ''' skipped, and appends it to the list chosen by ComboBox1: index 1 to the CSB list, 2 to Nges,
    ''' 3 to Pges. For example, cells "A", "x" and "5,3" become "A;x;5,3". With any other index
    ''' nothing is added, but the button is still hidden and the message still shown.
    ''' </summary>
    Private Sub btZuDaBay_Click(sender As Object, e As EventArgs) Handles btZuDaBay.Click
        'Array "zweispaltig" mit "CSB" plus Wert immer ergänzen
        Dim i, r As Integer
        Dim xxwert As String
        Dim DatumH, xwertB, xwertC As String

        Try
            If ComboBox1.SelectedIndex = 1 Then
                r = GridAmt3.Rows.Count - 1
                For i = 2 To r
                    xxwert = GridAmt3.Cells(1, i).Value
                    DatumH = GridAmt3.Cells(3, i).Value
                    xwertB = GridAmt3.Cells(4, i).Value
                    Dim ArrInfo As String
                    ArrInfo = xxwert + ";" + DatumH + ";" + xwertB
                    ArrDaBayListeCSB.Add(ArrInfo)
                    xxwert = "" : DatumH = "" : xwertB = ""
                Next i
            ElseIf ComboBox1.SelectedIndex = 2 Then
                'Array "zweispaltig" mit "Nges" plus Wert immer ergänzen
                r = GridAmt3.Rows.Count - 1
                For i = 2 To r
                    xxwert = GridAmt3.Cells(1, i).Value
                    DatumH = GridAmt3.Cells(3, i).Value
                    xwertB = GridAmt3.Cells(4, i).Value
                    Dim ArrInfo As String
                    ArrInfo = xxwert + ";" + DatumH + ";" + xwertB
                    ArrDaBayListeNges.Add(ArrInfo)
                    xxwert = "" : DatumH = "" : xwertB = ""
                Next i
            ElseIf ComboBox1.SelectedIndex = 3 Then
                'Array "zweispaltig" mit "Pges" plus Wert immer ergänzen
                r = GridAmt3.Rows.Count - 1
                For i = 2 To r
                    xxwert = GridAmt3.Cells(1, i).Value
                    DatumH = GridAmt3.Cells(3, i).Value
                    xwertB = GridAmt3.Cells(4, i).Value
                    Dim ArrInfo As String
                    ArrInfo = xxwert + ";" + DatumH + ";" + xwertB
                    ArrDaBayListePges.Add(ArrInfo)
                    xxwert = "" : DatumH = "" : xwertB = ""
                Next i
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            Exit Sub
        End Try

        ' Hiding the button after a successful copy keeps the same list from being added a second
        ' time through this button.
        btZuDaBay.Visible = False

        MsgBox("Die aktuelle Liste wurde in das 'DaBay-Modul' übernommen." & vbNewLine & vbNewLine &
          "Bitte nun den nächsten Messprogramm-Parameter auswählen und den Vorgang wiederholen.", MsgBoxStyle.Information)

    End Sub

    ''' <summary>
    ''' Show rather than ShowDialog, so the report form stays usable while the DaBay form is open.
    ''' </summary>
    Private Sub btSBWDaBay_Click(sender As Object, e As EventArgs) Handles btSBWDaBay.Click
        frmDaBay.Show()
    End Sub

    Private Sub RadioButton9_CheckedChanged(sender As Object, e As EventArgs) Handles rbAmlicheMsg.CheckedChanged

    End Sub


    Private Sub Grid1_MouseLeave(sender As Object, e As EventArgs)
        MBPfeilZeigen = True
    End Sub

    ''' <summary>
    ''' Shows the drinking-water panel inside PanelWeitere, 30 pixels narrower than it, at left 14
    ''' and top 18. It closes frmPE and runs the calculation at once so the labels are filled when
    ''' the panel appears.
    ''' </summary>
    Private Sub rbFWausTrinkwasser_Click(sender As Object, e As EventArgs) Handles rbFWausTrinkwasser.Click
        ToolStripStatusLabel1.Text = ""
        If rbFWausTrinkwasser.Checked = True Then
            Weitere_Ladensteuerung()
            'alles abfärben
            WeitereRBeinfärben()
            BtnSpeichern.Visible = True

            PanFWTrinkwasser.Visible = True
            PanFWTrinkwasser.Width = PanelWeitere.Width - 30
            PanFWTrinkwasser.Visible = True
            PanFWTrinkwasser.Top = 18
            PanFWTrinkwasser.Left = 14
            PanFWTrinkwasser.Visible = True
            frmPE.Close()
            FWAusTrinkwasser()
            PanFWTrinkwasser.Visible = True
            PanFWTrinkwasser.BringToFront()

        End If

    End Sub

    ''' <summary>
    ''' Sets the key for this view and runs the calculation directly; the click handler does not use
    ''' its sender or event arguments, so passing Nothing is enough.
    ''' </summary>
    Sub FWAusTrinkwasser()
        frmMain.DSF = "Weitere_FW_Trinkwasser"
        btnFWABerechnung1_Click(Nothing, Nothing)

    End Sub


    ''' <summary>
    ''' Computes two Fremdwasser shares for the year in udDTPWeitere and writes them to lbFWA1 and
    ''' lbFWAausLiterEWd, to FW_TW_Erg_Ges and FW_TW_Erg_EW, and to the x fields at the end. tblBt
    ''' gives, for each parameter assignment, the data table (KatID) and the column (DBNr) to read.
    ''' </summary>
    Private Sub btnFWABerechnung1_Click(sender As Object, e As EventArgs) Handles btnFWABerechnung1.Click
        Dim TageImJahr As Integer
        Dim Wetterschlüssel, SandH, SandBH, SH, SBH, i, ii, iii, iiiQH, QZH, QBZH, JSM, S_FW_Verbr, J_TW_Ges As Integer
        Dim NomJDurch, JDurch As Long
        Dim xQH, xSH, xSBH As Double
        Dim MonatQH, dFWA, dFWA2 As Double
        Dim Wetterschluessel_arr, QH_arr, Hilfs_arr As String()
        Dim resString, xQHkat, xQHkatDB, xQHSH, xSHkatDB, xSBHkatDB, xwert As String
        Dim RealeEinwohner As String = ""
        Dim xQBZH_gesamt, xQBZH_Pges, xQBZH_Nges, xQBZH_CSB, xstrPges, xstrNges, xstrCSB As String
        MonatQH = 0
        dFWA = 0
        dFWA2 = 0
        ' TageImJahr is the number of days in the selected year, 365 or 366, and sets the upper bound
        ' of the day arrays.
        TageImJahr = DateDiff(Microsoft.VisualBasic.DateInterval.DayOfYear, CDate("1.1." & udDTPWeitere.Value), CDate("1.1." & (udDTPWeitere.Value + 1)))
        ' Both bounds are OLE Automation date serials, formatted as five-digit integers. The
        ' queries compare Datumwert against them as quoted strings; five-digit serials sort the
        ' same as text and as numbers. CDate with "1.1." and the year needs a culture that reads
        ' day.month.year.
        S_FW_Verbr = CInt(Format(CDate("1.1." & udDTPWeitere.Value).ToOADate, "00000"))
        J_TW_Ges = CInt(Format(CDate("31.12." & udDTPWeitere.Value).ToOADate, "00000"))

        'Einlesen der Daten RS-Array'
        rsBtAdo = dbOpenRsTBL(Cn, "tblBt", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        resString = ""
        xQHkatDB = ""
        xQHSH = ""
        ' ReDim to TageImJahr gives indices 0 to TageImJahr, one more than the days of the year. This lets
        ' the loop below run to TageImJahr; the extra slot stays Nothing and fails IsNumeric.
        ReDim Wetterschluessel_arr(TageImJahr)
        rsBtAdo.MoveFirst()
        ' Find searches forward from the first record. If no weather key row exists,
        ' Wetterschluessel_arr stays all Nothing, no day qualifies, and the sub exits before any
        ' label changes.
        rsBtAdo.Find("Parameterzuweisung = 'Wetterschlüssel'")
        If Not rsBtAdo.EOF Then
            resString = rsBtAdo.Fields("Parameter").Value & ""
            xQHkatDB = rsBtAdo.Fields("KatID").Value & ""
            xQHSH = rsBtAdo.Fields("DBNr").Value & ""

            ' Rows are stored in query order, one array slot per row. The slot index is therefore
            ' a row count, not the day of the year, and the weather and flow arrays are paired
            ' only by position: both tables must hold the same days in the same order.
            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " & xQHkatDB & " WHERE Datumwert >= '" & S_FW_Verbr & "' and Datumwert <= '" &
                                  J_TW_Ges & "'  ORDER BY Datumwert", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
            SandH = 0
            If Not rsDatenAdo.EOF Then rsDatenAdo.MoveFirst()
            Do While Not rsDatenAdo.EOF
                Wetterschluessel_arr(SandH) = rsDatenAdo.Fields(xQHSH).Value & ""
                rsDatenAdo.MoveNext()
                SandH += 1
            Loop
            rsDatenAdo.Close()
            rsDatenAdo = Nothing
        End If

        'Datensatz für als Tagesabwasserdurchfluss_m3/d'
        xstrPges = ""
        xstrPges = ""
        xQBZH_Pges = ""
        xstrNges = ""
        QH_arr = New String(TageImJahr) {}
        Hilfs_arr = New String(TageImJahr) {}
        rsBtAdo.MoveFirst()
        ' The second lookup fills QH_arr with the daily flow from the table and column that tblBt
        ' names for "Tagesabwasserdurchfluss_m3/d".
        rsBtAdo.Find("Parameterzuweisung = 'Tagesabwasserdurchfluss_m3/d'")
        If Not rsBtAdo.EOF Then
            xstrPges = rsBtAdo.Fields("Parameter").Value & ""
            xQBZH_Pges = rsBtAdo.Fields("KatID").Value & ""
            xstrNges = rsBtAdo.Fields("DBNr").Value & ""

            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " & xQBZH_Pges & " WHERE Datumwert >= '" & S_FW_Verbr & "' and Datumwert <= '" &
                                  J_TW_Ges & "'  ORDER BY Datumwert", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
            SandH = 0
            If Not rsDatenAdo.EOF Then rsDatenAdo.MoveFirst()
            Do While Not rsDatenAdo.EOF
                Hilfs_arr(SandH) = ""
                ' For Sprache "e", commas in the stored value are replaced by dots before the
                ' value is kept as text.
                If Sprache = "e" Then
                    QH_arr(SandH) = Replace(rsDatenAdo.Fields(xstrNges).Value & "", ",", ".")
                Else
                    QH_arr(SandH) = rsDatenAdo.Fields(xstrNges).Value & ""
                End If

                rsDatenAdo.MoveNext()
                SandH += 1
            Loop
            rsDatenAdo.Close()
            rsDatenAdo = Nothing
        End If
        rsBtAdo.Close()
        rsBtAdo = Nothing
        'Ende DS *.mdb'


        'Mit Daten aus der DS *.mdb weiter'
        For SBH = 0 To TageImJahr
            ' A day counts when its weather key is numeric and below 3. Its flow is added to
            ' NomJDurch and iiiQH counts it. Because NomJDurch is a Long, each added flow value is
            ' rounded to a whole number.
            xwert = Wetterschluessel_arr(SBH)
            If IsNumeric(xwert) Then
                If CLng(xwert) < 3 Then
                    iiiQH += 1
                    xSHkatDB = QH_arr(SBH)
                    If xSHkatDB <> "" Then NomJDurch += xSHkatDB
                End If
            End If
        Next SBH

        ' Without any qualifying day there is nothing to average. The sub then leaves the labels,
        ' the shared results and the x fields as they were.
        If iiiQH > 0 Then
            ' Average flow on qualifying days times the days in the year. Example: 200 days
            ' summing to 300000 gives 1500 per day, and 1500 × 365 = 547500.
            JDurch = (NomJDurch / iiiQH) * TageImJahr
        Else
            Exit Sub
        End If

        ' If the consumption text is not numeric, dFWA stays 0 and the label shows 0 %.
        If IsNumeric(txTrinkwasserverbrauch.Text) Then
            ' Share of the yearly flow not covered by drinking water use. Example: (547500 −
            ' 400000) / 547500 × 100 = 26.94, which the next line rounds to 26.9 through the
            ' "00.0" format. If consumption is larger than the flow, the share is negative.
            dFWA = ((JDurch - CLng(txTrinkwasserverbrauch.Text)) / JDurch) * 100
            dFWA = Format(dFWA, "00.0")
        End If
        lbFWA1.Text = "Fremdwasser Anteil [FWA] = " & dFWA.ToString & " %"
        FW_TW_Erg_Ges = dFWA.ToString

        'Zweite Berechnungen: als Daten für die EWA
        rsKAAdo = dbOpenRsTBL(Cn, "tblKA", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        rsKAAdo.MoveFirst()
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'RealeEW' ")
        If Not rsKAAdo.EOF Then RealeEinwohner = rsKAAdo.Fields("GdWerte").Value & ""

        If IsNumeric(RealeEinwohner) And IsNumeric(txLiterEWd.Text) Then
            ' MonatQH holds a yearly volume in m³, despite its name: inhabitants × litres per
            ' person and day × days / 1000. Example: 5000 × 120 × 365 / 1000 = 219000. The next
            ' line then gives (547500 − 219000) / 547500 × 100 = 60.0.
            MonatQH = ((CLng(RealeEinwohner) * CLng(txLiterEWd.Text) * TageImJahr) / 1000)
            dFWA2 = ((JDurch - MonatQH) / JDurch) * 100
            dFWA2 = Format(dFWA2, "00.0")
        End If
        lbFWAausLiterEWd.Text = "Fremdwasser Anteil [FWA] = " & dFWA2.ToString & " %"
        FW_TW_Erg_EW = dFWA2.ToString

        rsKAAdo.Close() : rsKAAdo = Nothing

        ' Copies the results into fields outside this method, so they remain available after the
        ' sub ends.
        xFWA = dFWA
        xJSM = JDurch
        xFWA2 = dFWA2
        xRealeEW = RealeEinwohner
        xFrischwasserVerbrauch = MonatQH

    End Sub

    ''' <summary>
    ''' Releasing the mouse on either option button recalculates both shares with the current
    ''' inputs.
    ''' </summary>
    Private Sub rbFWTW1_MouseUp(sender As Object, e As MouseEventArgs) Handles rbFWTW1.MouseUp
        btnFWABerechnung1_Click(Nothing, Nothing)
    End Sub

    Private Sub rbFWTW2_MouseUp(sender As Object, e As MouseEventArgs) Handles rbFWTW2.MouseUp
        btnFWABerechnung1_Click(Nothing, Nothing)
    End Sub

    Private Sub RadioButton1_MouseUp(sender As Object, e As MouseEventArgs)
        btnFWABerechnung1_Click(Nothing, Nothing)
    End Sub


#End Region


    ''' <summary>
    ''' CheckBox5 to CheckBox8 act as a group where at most one is checked. Unchecking one checks no
    ''' other, so all four can be clear. Clearing a box raises its own handler, but that handler
    ''' acts only when its box is checked, so the calls do not cascade.
    ''' </summary>
    Private Sub CheckBox5_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox5.CheckedChanged
        If CheckBox5.Checked = True Then
            CheckBox6.Checked = False
            CheckBox7.Checked = False
            CheckBox8.Checked = False
        End If

    End Sub

    Private Sub CheckBox6_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox6.CheckedChanged
        If CheckBox6.Checked = True Then
            CheckBox5.Checked = False
            CheckBox7.Checked = False
            CheckBox8.Checked = False
        End If

    End Sub

    Private Sub CheckBox7_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox7.CheckedChanged
        If CheckBox7.Checked = True Then
            CheckBox5.Checked = False
            CheckBox6.Checked = False
            CheckBox8.Checked = False
        End If

    End Sub

    Private Sub CheckBox8_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox8.CheckedChanged
        If CheckBox8.Checked = True Then
            CheckBox5.Checked = False
            CheckBox6.Checked = False
            CheckBox7.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' The BSB box is offered only while Frachten is checked; unchecking Frachten also clears it,
    ''' so no hidden BSB choice remains.
    ''' </summary>
    Private Sub cbEH123Frachten_CheckedChanged(sender As Object, e As EventArgs) Handles cbEH123Frachten.CheckedChanged

        If cbEH123Frachten.Checked = False Then
            cbEH123BSB.Checked = False
            cbEH123BSB.Visible = False
        Else
            cbEH123BSB.Visible = True
        End If

    End Sub


    ''' <summary>
    ''' The three FW boxes are exclusive, and each choice is mirrored into the matching box of the
    ''' "2" set, which is cleared the same way. Example: checking this box checks
    ''' cbDiesenFWwertVerwendenFW2 and clears the four others.
    ''' </summary>
    Private Sub cb10GMverwenden_CheckedChanged(sender As Object, e As EventArgs) Handles cbDiesenFWwertVerwendenFW.CheckedChanged
        If cbDiesenFWwertVerwendenFW.Checked = True Then
            cbDiesenFWwertVerwendenFWGM.Checked = False
            cbDiesenFWwertVerwendenFWTrWa.Checked = False
            cbDiesenFWwertVerwendenFW2.Checked = True
            cbDiesenFWwertVerwendenFWGM2.Checked = False
            cbDiesenFWwertVerwendenFWTrWa2.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Same rule for the GM choice: it is checked here and in the "2" set, and the other two
    ''' choices are cleared in both sets.
    ''' </summary>
    Private Sub cbDiesenFWwertVerwendenFWGM_CheckedChanged(sender As Object, e As EventArgs) _
        Handles cbDiesenFWwertVerwendenFWGM.CheckedChanged
        If cbDiesenFWwertVerwendenFWGM.Checked = True Then
            cbDiesenFWwertVerwendenFW.Checked = False
            cbDiesenFWwertVerwendenFWTrWa.Checked = False
            cbDiesenFWwertVerwendenFWGM2.Checked = True
            cbDiesenFWwertVerwendenFW2.Checked = False
            cbDiesenFWwertVerwendenFWTrWa2.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Same rule for the TrWa choice, mirrored into cbDiesenFWwertVerwendenFWTrWa2.
    ''' </summary>
    Private Sub cbDiesenFWwertVerwendenFWTrWa_CheckedChanged(sender As Object, e As EventArgs) _
        Handles cbDiesenFWwertVerwendenFWTrWa.CheckedChanged
        If cbDiesenFWwertVerwendenFWTrWa.Checked = True Then
            cbDiesenFWwertVerwendenFW.Checked = False
            cbDiesenFWwertVerwendenFWGM.Checked = False
            cbDiesenFWwertVerwendenFWTrWa2.Checked = True
            cbDiesenFWwertVerwendenFW2.Checked = False
            cbDiesenFWwertVerwendenFWGM2.Checked = False
        End If
    End Sub

    Private Sub txTrinkwasserverbrauch_TextChanged(sender As Object, e As EventArgs) Handles txTrinkwasserverbrauch.TextChanged

    End Sub

    Private Sub TextEditBoxGrid5_TextChanged(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' Shared, so it uses no instance members; it only shows a fixed help text on operating the
    ''' report.
    ''' </summary>
    Friend Shared Sub PictureBox22_Click(sender As Object, e As EventArgs)
        MsgBox("Zuerst Mausklick auf Bericht, dann ..." & vbNewLine & vbNewLine &
       "- Doppelklick bzw. Eingabetaste -> Daten-Eingabefeld einblenden" & vbNewLine &
       "- Strg. Taste erweitert Markierung im Eingabefeld" & vbNewLine &
       "- Linke Maustaste gedrückt halten -> Blatt verschieben" & vbNewLine &
       "- Strg. Taste + Mausrad -> Blatt verschieben" & vbNewLine &
       "- Suchtext mit Tastatur eingeben (z.B. 'Temp')" & vbNewLine &
       "- Alt.+Eingabetaste -> Eingabefeld nach unten versetzen" & vbNewLine &
       "- Haken bei 'Autostart' -> Aktiven Bericht autom. laden." & vbNewLine &
       "- Rechter Mausklick auf Bericht -> Weitere Funktionen", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Tipps zum Monatsbericht")
    End Sub


    ''' <summary>
    ''' Fills the area with the Messprogramm panel. AmtLaden runs before DSF is set, so during
    ''' AmtLaden DSF still holds the previous key.
    ''' </summary>
    Private Sub rbMessprogramm_Click(sender As Object, e As EventArgs) Handles rbMessprogramm.Click
        If rbMessprogramm.Checked = True Then
            'Alles Ausblenden
            Weitere_Ladensteuerung()
            'alles abfärben
            WeitereRBeinfärben()

            PanMessprogramm.Visible = True
            PanMessprogramm.Dock = DockStyle.Fill
            PanMessprogramm.Visible = True
            PanMessprogramm.BringToFront()
            AmtLaden()
            frmMain.DSF = "Weitere_Messprogramm"
        End If

    End Sub

    ''' <summary>
    ''' An empty month clears the period key and empties GridEKVO; any other month sets the period
    ''' to "Monat". EKVO_HLNUG runs in both cases.
    ''' </summary>
    Private Sub CbMonat_EKVO_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CbMonat_EKVO.SelectedIndexChanged
        If CbMonat_EKVO.Text = "" Then
            EKVODatenZR = ""
            GridEKVO.Rows.Clear()
            GridEKVO.Cols.Clear()
        Else
            EKVODatenZR = "Monat"
        End If
        EKVO_HLNUG()
    End Sub

    ''' <summary>
    ''' Clears the month before setting the quarter. If that clears a selected item, the combo box
    ''' handler runs first with an empty period and empties the grid; EKVO_HLNUG then runs again
    ''' with "Q1".
    ''' </summary>
    Private Sub btQ1_EKVO_Click(sender As Object, e As EventArgs) Handles btQ1_EKVO.Click
        CbMonat_EKVO.Text = ""
        EKVODatenZR = "Q1"
        EKVO_HLNUG()
    End Sub

    ''' <summary>
    ''' Same as the Q1 button, with period "Q2".
    ''' </summary>
    Private Sub btQ2_EKVO_Click(sender As Object, e As EventArgs) Handles btQ2_EKVO.Click
        CbMonat_EKVO.Text = ""
        EKVODatenZR = "Q2"
        EKVO_HLNUG()
    End Sub

    ''' <summary>
    ''' Same as the Q1 button, with period "Q3".
    ''' </summary>
    Private Sub btQ3_EKVO_Click(sender As Object, e As EventArgs) Handles btQ3_EKVO.Click
        CbMonat_EKVO.Text = ""
        EKVODatenZR = "Q3"
        EKVO_HLNUG()
    End Sub

    ''' <summary>
    ''' Same as the Q1 button, with period "Q4".
    ''' </summary>
    Private Sub btQ4_EKVO_Click(sender As Object, e As EventArgs) Handles btQ4_EKVO.Click
        CbMonat_EKVO.Text = ""
        EKVODatenZR = "Q4"
        EKVO_HLNUG()
    End Sub

    ''' <summary>
    ''' Same as the quarter buttons, but selects the whole year.
    ''' </summary>
    Private Sub btJahr_EKVO_Click(sender As Object, e As EventArgs) Handles btJahr_EKVO.Click
        CbMonat_EKVO.Text = ""
        EKVODatenZR = "Jahr"
        EKVO_HLNUG()
    End Sub

    ''' <summary>
    ''' Fills the area with the EKVO panel, sets the date to today and empties the grid. Of the
    ''' named context menu items, only MBAuswahlKopieren is left visible. DSF is set to "EKVO" only
    ''' after AmtLaden, and focus moves to the year button.
    ''' </summary>
    Private Sub rbEKVO_Click(sender As Object, e As EventArgs) Handles rbEKVO.Click

        If rbEKVO.Checked = True Then
            'Alles Ausblenden
            Weitere_Ladensteuerung()
            'alles abfärben
            WeitereRBeinfärben()

            PanEKVO.Visible = True
            PanEKVO.Dock = DockStyle.Fill
            PanEKVO.Visible = True
            PanEKVO.BringToFront()
            dtpGridAmt.Value = Now.Date
            GridEKVO.Rows.Clear()
            GridEKVO.Cols.Clear()
            ContextMenuStrip1.Items.Item("ToolStripZeileKennzeichnen").Visible = False
            ContextMenuStrip1.Items.Item("ToolStripSeparator2").Visible = False
            ContextMenuStrip1.Items.Item("AuswahlLöschen").Visible = False
            ContextMenuStrip1.Items.Item("MBAuswahlKopieren").Visible = True
            ContextMenuStrip1.Items.Item("ToolStripSeparator1").Visible = False
            ContextMenuStrip1.Items.Item("tsmKurveAusSpalte").Visible = False
            ContextMenuStrip1.Items.Item("tsmSpalteAusSpalte").Visible = False

            AmtLaden()
            frmMain.DSF = "EKVO"
            btJahr_EKVO.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Any change of the period choice is passed to H_ZeitraumEinstellen.
    ''' </summary>
    Private Sub cbZeitraumHBelastung_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbZeitraumHBelastung.SelectedIndexChanged
        H_ZeitraumEinstellen()
    End Sub

End Class
