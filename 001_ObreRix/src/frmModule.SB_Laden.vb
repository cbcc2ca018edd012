Imports ADODB

' frmModule: storm-overflow structures (tblSBWSetup = structures, tblSBW = one row per event).
' GridSB columns as SBinDatenbankSpeichern writes them: 1 fill start, 2 fill end, 3 duration, 4 height, 5 time of max (Res1),
' 6/7 clarifier overflow start/end, 8 its duration, 9 its m3, 10/11 basin overflow start/end, 12 its duration, 13 its m3,
' 14 rainfall, 15 remark, 16 ID, 17 DBNr.
Partial Public Class frmModule

    Private ReadOnly SBFelder() As String = {"", "EinstauzeitEin", "EinstauzeitAus", "EinstauzeitDauer", "Einstauhöhe", "Res1", "KlärÜberlaufZeitEin", "KlärÜberlaufZeitAus", "KlärÜberlaufDauer", "KlärÜberlaufMengeM3", "BeckenüberlaufzeitEin", "BeckenüberlaufzeitAus", "BeckenÜberlaufDauer", "BeckenÜberlaufMengeM3", "Niederschlag", "Bemerkungen", "ID", "DBNr"}
    Private ReadOnly SBDatumSpalten() As Integer = {1, 2, 5, 6, 7, 10, 11}

    Sub SBLeeren()
        SBSetupID = ""
        SBDBNr = ""
        cbSBAnlage.Items.Clear()
        cbSBAnlage.Text = ""
        txGridSB.Visible = False
        dtpSB.Visible = False
        For Each g As dalneVia.Grid In New dalneVia.Grid() {GridSB, GridSBZF, GridSBAuswertung}
            g.Rows.Clear()
            g.Cols.Clear()
        Next
    End Sub

    ''' <summary>Fills the structure choosers from tblSBWSetup and selects the first structure.</summary>
    Sub SBCombosFullen()
        cbSBAnlage.Items.Clear()
        cbSB_AnlagenName.Items.Clear()
        Dim rs As ADODB.Recordset = dbOpenRs(Cn, "SELECT * FROM tblSBWSetup", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        Do While Not rs.EOF
            Dim n As String = FeldOderLeer(rs, "AnlagenName") ' the column may be missing in a new plant database
            If n <> "" AndAlso Not cbSBAnlage.Items.Contains(n) Then cbSBAnlage.Items.Add(n) : cbSB_AnlagenName.Items.Add(n)
            rs.MoveNext()
        Loop
        rs.Close()
        If cbSBAnlage.Items.Count > 0 Then cbSBAnlage.SelectedIndex = 0
    End Sub

    ''' <summary>A new structure: its name goes to tblSBWSetup with the DBNr of the parameter chosen in cbNeueAnlageAuswahlCSV
    ''' (the loggers' special-structure source, whose events they file under this row), and is chosen.</summary>
    Private Sub SB_btnAnlagenNameNeu_Click(sender As Object, e As EventArgs) Handles SB_btnAnlagenNameNeu.Click
        Dim Name As String = Trim(InputBox(If(Sprache = "e", "Name of the new structure", "Name der neuen Anlage"), If(Sprache = "e", "New structure", "Neue Anlage")))
        If Name = "" OrElse cbSBAnlage.Items.Contains(Name) Then Exit Sub
        Dim rs As ADODB.Recordset = dbOpenRsTBL(Cn, "tblSBWSetup", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        rs.AddNew()
        rs.Fields("AnlagenName").Value = Name
        If cbNeueAnlageAuswahlCSV.Text <> "" Then
            Dim bt As ADODB.Recordset = dbOpenRsTBL(Cn, "tblBt", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
            If Not bt.EOF Then bt.Find("Parameter = '" & Replace(cbNeueAnlageAuswahlCSV.Text, "'", "''") & "'")
            If Not bt.EOF Then rs.Fields("DBNr").Value = bt.Fields("DBNr").Value & ""
            bt.Close()
        End If
        rs.Update()
        rs.Close()
        SBCombosFullen()
        cbSBAnlage.SelectedItem = Name
        cbSBAnlage_SelectionChangeCommitted(Nothing, Nothing)
    End Sub

    ''' <summary>The parameters a new structure can take its events from, listed when the chooser is entered.</summary>
    Private Sub cbNeueAnlageAuswahlCSV_Enter(sender As Object, e As EventArgs) Handles cbNeueAnlageAuswahlCSV.Enter
        Dim Gewaehlt As String = cbNeueAnlageAuswahlCSV.Text
        cbNeueAnlageAuswahlCSV.Items.Clear()
        Dim rs As ADODB.Recordset = dbOpenRs(Cn, "SELECT * FROM tblBt ORDER BY ParKatSort", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        Do While Not rs.EOF
            If rs.Fields("Kategorien").Value & "" <> "Intern_Data" Then cbNeueAnlageAuswahlCSV.Items.Add(rs.Fields("Parameter").Value & "")
            rs.MoveNext()
        Loop
        rs.Close()
        cbNeueAnlageAuswahlCSV.SelectedItem = Gewaehlt
    End Sub

    ''' <summary>Builds the entry grid, then loads the chosen structure.</summary>
    Sub SB_Laden()
        udSBWMonatJahr.Value = udSBWJahresbericht.Value ' the entry month's year: rbRUEB_Click sets the month and this year
        SBGridKopf()
        If cbSBAnlage.Text <> "" Then cbSBAnlage_SelectionChangeCommitted(Nothing, Nothing)
    End Sub

    Private Sub SBGridKopf()
        GridSB.Rows.Clear()
        GridSB.Cols.Clear()
        GridSB.AddCols(18)
        GridSB.AddRows(3) ' frmPE.RUEB's layout, as the year view: rows 1-2 the headings, events from row 3
        For r As Integer = 0 To 2 : GridSB.Rows(r).Fixed = True : Next
        GridSB.Cols(0).Fixed = True
        Dim Kopf() As String = {"Nr.", "Einstau Beginn", "Einstau Ende", "Einstau Dauer [h]", "Einstau Höhe [m]", "Zeitpunkt Hmax", "KÜ Beginn", "KÜ Ende", "KÜ Dauer [h]", "KÜ [m³]", "BÜ Beginn", "BÜ Ende", "BÜ Dauer [h]", "BÜ [m³]", "Niederschlag [mm]", "Bemerkungen", "ID", "DBNr"}
        For c As Integer = 0 To 17
            GridSB.Cells(c, 1).Value = Split(Kopf(c), " [")(0)
            If InStr(Kopf(c), "[") > 0 Then GridSB.Cells(c, 2).Value = Mid(Kopf(c), InStr(Kopf(c), "["))
            GridSB.Cols(c).Width = If(Array.IndexOf(SBDatumSpalten, c) >= 0, 110, 75)
        Next
        GridSB.Cols(0).Width = 35
        GridSB.Cols(15).Width = 160
        GridSB.Cols(16).Width = 0
        GridSB.Cols(17).Width = 0
        GridSB.Rows(0).Height = 32
    End Sub

    ''' <summary>Takes the structure's setup row (ID, DBNr) and loads its events.</summary>
    Sub cbSBAnlage_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cbSBAnlage.SelectionChangeCommitted
        If cbSBAnlage.Text = "" Then Exit Sub
        Dim rs As ADODB.Recordset = dbOpenRsTBL(Cn, "tblSBWSetup", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        If Not rs.EOF Then rs.Find("AnlagenName = '" & Replace(cbSBAnlage.Text, "'", "''") & "'")
        If Not rs.EOF Then
            SBSetupID = rs.Fields("ID").Value & ""
            SBDBNr = FeldOderLeer(rs, "DBNr")
        End If
        rs.Close()
        cbSB_AnlagenName.SelectedItem = cbSBAnlage.Text ' the settings tab and frmPE's printout name the same structure
        If rbSB_Jahresbericht.Checked Then
            SBWJahresberichtFlag = True
            GridSB.Rows.Clear()
            GridSB.Cols.Clear()
            SB_LadenJB()
        ElseIf rbSB_MonatZF.Checked Then
            SB_MB_ZF()
        Else
            SBAnlageLaden()
        End If
    End Sub

    ''' <summary>The chosen period as OLE date numbers: month mode = udSBWMonatsZahl of the year, else dtpSBvon..dtpSBbis.</summary>
    Private Sub SBZeitraum(ByRef Von As Double, ByRef Bis As Double)
        If rbSB_Zeitraum.Checked Then
            Von = dtpSBvon.Value.Date.ToOADate
            Bis = dtpSBbis.Value.Date.AddDays(1).ToOADate
        Else
            Dim j As Integer = CInt(If(udSBWMonatJahr.Value > 1900, udSBWMonatJahr.Value, udSBWJahresbericht.Value))
            Dim m As Integer = CInt(Math.Max(1, Math.Min(12, udSBWMonatsZahl.Value)))
            Von = New Date(j, m, 1).ToOADate
            Bis = New Date(j, m, 1).AddMonths(1).ToOADate
        End If
    End Sub

    Private Function SBZahl(v As Object) As Double
        Dim s As String = Replace(v & "", ",", ".")
        If s = "" OrElse Not IsNumeric(Val(s)) Then Return 0
        Return Val(s)
    End Function

    ''' <summary>Lists the structure's events of the period in GridSB, one free row at the end for a new event.</summary>
    Sub SBAnlageLaden()
        If SBSetupID = "" Then Exit Sub
        SBWJahresberichtFlag = False
        GridSBZF.Visible = False ' the month view's day summary (SB_MB_ZF) shows it again
        SBGridKopf()
        Dim Von, Bis As Double
        SBZeitraum(Von, Bis)
        Dim rs As ADODB.Recordset = dbOpenRsTBL(Cn, "tblSBW", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        Dim Zeilen As New List(Of Object())
        Do While Not rs.EOF
            Dim Beginn As Double = SBZahl(rs.Fields("EinstauzeitEin").Value)
            If FeldOderLeer(rs, "SetupID") = SBSetupID AndAlso Beginn >= Von AndAlso Beginn < Bis Then
                Dim z(17) As Object
                For c As Integer = 1 To 17
                    z(c) = FeldOderLeer(rs, SBFelder(c))
                    If Array.IndexOf(SBDatumSpalten, c) >= 0 AndAlso SBZahl(z(c)) > 0 Then z(c) = Format(Date.FromOADate(SBZahl(z(c))), "g")
                Next
                z(0) = Beginn
                Zeilen.Add(z)
            End If
            rs.MoveNext()
        Loop
        rs.Close()
        Zeilen.Sort(Function(a, b) CDbl(a(0)).CompareTo(CDbl(b(0))))
        GridSB.AddRows(Zeilen.Count + 1)
        For r As Integer = 3 To Zeilen.Count + 2
            For c As Integer = 1 To 17
                GridSB.Cells(c, r).Value = Zeilen(r - 3)(c)
            Next
            GridSB.Cells(0, r).Value = r - 2
        Next
        GridSB.Cells(0, Zeilen.Count + 3).Value = "*"
        GridSB.Cells(16, Zeilen.Count + 3).Value = ""
        GridAuswertungBerechnen()
    End Sub

    ''' <summary>Sums of the listed events: count, hours and m³ of both overflows, fill count/hours, rainfall.</summary>
    Sub GridAuswertungBerechnen()
        Dim Anz(4) As Integer
        Dim Summe(6) As Double
        For r As Integer = 3 To GridSB.Rows.Count - 1
            If GridSB.Cells(16, r).Value & "" = "" Then Continue For
            Anz(0) += 1
            Summe(0) += SBZahl(GridSB.Cells(3, r).Value)
            If GridSB.Cells(6, r).Value & "" <> "" OrElse SBZahl(GridSB.Cells(9, r).Value) > 0 Then Anz(1) += 1
            Summe(1) += SBZahl(GridSB.Cells(8, r).Value)
            Summe(2) += SBZahl(GridSB.Cells(9, r).Value)
            If GridSB.Cells(10, r).Value & "" <> "" OrElse SBZahl(GridSB.Cells(13, r).Value) > 0 Then Anz(2) += 1
            Summe(3) += SBZahl(GridSB.Cells(12, r).Value)
            Summe(4) += SBZahl(GridSB.Cells(13, r).Value)
            Summe(5) += SBZahl(GridSB.Cells(14, r).Value)
        Next
        Dim Zeilen(,) As String = {{"Einstauereignisse", CStr(Anz(0)), "Einstaudauer [h]", Format(Summe(0), "0.00")},
                                   {"Klärüberläufe", CStr(Anz(1)), "KÜ Dauer [h] / [m³]", Format(Summe(1), "0.00") & " / " & Format(Summe(2), "0.0")},
                                   {"Beckenüberläufe", CStr(Anz(2)), "BÜ Dauer [h] / [m³]", Format(Summe(3), "0.00") & " / " & Format(Summe(4), "0.0")},
                                   {"Niederschlag [mm]", Format(Summe(5), "0.0"), "Entlastung gesamt [m³]", Format(Summe(2) + Summe(4), "0.0")}}
        GridSBAuswertung.Rows.Clear()
        GridSBAuswertung.Cols.Clear()
        GridSBAuswertung.AddCols(5) ' frmPE.RUEB prints 5 x 5: a heading row 0 above the four rows
        GridSBAuswertung.AddRows(5)
        For r As Integer = 0 To 3
            For c As Integer = 0 To 3
                GridSBAuswertung.Cells(c, r + 1).Value = Zeilen(r, c)
            Next
        Next
        GridSBAuswertung.Cols(0).Width = 130
        GridSBAuswertung.Cols(1).Width = 45
        GridSBAuswertung.Cols(2).Width = 150
        GridSBAuswertung.Cols(3).Width = 85
    End Sub

    ''' <summary>Month summary: one row per day of the month with the day's event sums (GridSBZF).</summary>
    Sub SB_MB_ZF()
        If SBSetupID = "" Then Exit Sub
        SBWMBZF_Flag = True
        rbSB_Zeitraum.Checked = False
        SBAnlageLaden()
        Dim Von, Bis As Double
        SBZeitraum(Von, Bis)
        Dim Start As Date = Date.FromOADate(Von)
        Dim Tage As Integer = Date.DaysInMonth(Start.Year, Start.Month)
        GridSBZF.Rows.Clear()
        GridSBZF.Cols.Clear()
        GridSBZF.AddCols(7)
        GridSBZF.AddRows(Tage + 2)
        GridSBZF.Rows(0).Fixed = True
        Dim Kopf() As String = {"Tag", "Einstau [h]", "KÜ [h]", "KÜ [m³]", "BÜ [h]", "BÜ [m³]", "Niederschlag [mm]"}
        Dim Spalte() As Integer = {0, 3, 8, 9, 12, 13, 14}
        For c As Integer = 0 To 6
            GridSBZF.Cells(c, 0).Value = Kopf(c)
        Next
        Dim Summe(6) As Double
        For t As Integer = 1 To Tage
            GridSBZF.Cells(0, t).Value = Format(New Date(Start.Year, Start.Month, t), "dd.MM.yyyy")
            Dim Tag(6) As Double
            For r As Integer = 3 To GridSB.Rows.Count - 1
                If GridSB.Cells(16, r).Value & "" = "" OrElse Not IsDate(GridSB.Cells(1, r).Value) Then Continue For
                If CDate(GridSB.Cells(1, r).Value).Day <> t Then Continue For
                For c As Integer = 1 To 6
                    Tag(c) += SBZahl(GridSB.Cells(Spalte(c), r).Value)
                Next
            Next
            For c As Integer = 1 To 6
                GridSBZF.Cells(c, t).Value = If(Tag(c) = 0, "", Format(Tag(c), "0.0#"))
                Summe(c) += Tag(c)
            Next
        Next
        GridSBZF.Cells(0, Tage + 1).Value = "Summe"
        For c As Integer = 1 To 6
            GridSBZF.Cells(c, Tage + 1).Value = Format(Summe(c), "0.0#")
        Next
        GridSBZF.Visible = True
        GridSBZF.BringToFront()
    End Sub

    ' ---- entry: double click on a GridSB cell opens dtpSB (date columns) or txGridSB over it; Enter saves.
    Private Sub GridSB_CellDoubleClick(sender As Object, e As dalneVia.CellClickEventArgs) Handles GridSB.CellDoubleClick
        Dim p As Point = GridSB.FocusCell
        SBColz = p.X
        SBRowz = p.Y
        If SBColz < 1 OrElse SBColz > 15 OrElse SBRowz < 3 Then Exit Sub
        Dim Ort As Point = PanelRUEB.PointToClient(Cursor.Position)
        AlterSBWert = GridSB.Cells(SBColz, SBRowz).Value & ""
        If Array.IndexOf(SBDatumSpalten, SBColz) >= 0 Then
            dtpSB.Value = If(IsDate(AlterSBWert), CDate(AlterSBWert), If(IsDate(GridSB.Cells(1, SBRowz).Value), CDate(GridSB.Cells(1, SBRowz).Value), Now))
            dtpSB.Location = Ort
            dtpSB.Visible = True
            dtpSB.BringToFront()
            dtpSB.Focus()
        Else
            txGridSB.Text = AlterSBWert
            txGridSB.Location = Ort
            txGridSB.Visible = True
            txGridSB.BringToFront()
            txGridSB.Focus()
        End If
    End Sub

    ''' <summary>Stores the entered value of the open cell editor through SBinDatenbankSpeichern.</summary>
    Sub SBEingabeSpeichern()
        If dtpSB.Visible Then
            SBWert = Format(dtpSB.Value, "g")
        Else
            SBWert = txGridSB.Text
            GridSB.Cells(SBColz, SBRowz).Value = txGridSB.Text
        End If
        dtpSB.Visible = False
        txGridSB.Visible = False
        Dim Neu As Boolean = (GridSB.Cells(16, SBRowz).Value & "" = "")
        SBinDatenbankSpeichern()
        ' a new event got its ID: give it a number and open the next free row
        If Neu AndAlso GridSB.Cells(16, SBRowz).Value & "" <> "" AndAlso SBRowz = GridSB.Rows.Count - 1 Then
            GridSB.Cells(0, SBRowz).Value = SBRowz - 2
            GridSB.AddRows(1)
            GridSB.Cells(0, SBRowz + 1).Value = "*"
            GridSB.Cells(16, SBRowz + 1).Value = ""
        End If
    End Sub

    Private Sub txGridSB_KeyDown(sender As Object, e As KeyEventArgs) Handles txGridSB.KeyDown, dtpSB.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            SBEingabeSpeichern()
            GridSB.Focus()
        ElseIf e.KeyCode = Keys.Escape Then
            txGridSB.Visible = False
            dtpSB.Visible = False
        End If
    End Sub

    Private Sub txGridSB_Leave(sender As Object, e As EventArgs) Handles txGridSB.Leave, dtpSB.Leave
        If CType(sender, Control).Visible Then SBEingabeSpeichern()
    End Sub

End Class
