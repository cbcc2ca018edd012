' This partial form code writes one edited cell of the SB grid back to table tblSBW through ADO,
' and keeps the date-range controls on the same tab consistent. SBinDatenbankSpeichern relies on
' shared form state: the focused column SBColz, the row SBRowz, and the entered value SBWert or
' txGridSB.Text. dtpSB_ValueChanged fills SBColz and SBRowz from GridSB's focus cell, so the
' position must be captured before saving. Grid column 16 holds the record ID that links a grid
' row to its database row, and an empty cell means the row still has to be inserted. The quarter
' and year buttons and the picker handlers set dtpSBvon/dtpSBbis and the radio mode, then reload
' through SBAnlageLaden or cbSBAnlage_SelectionChangeCommitted, and SBWJahresberichtFlag decides
' whether and how often that reload runs.
Imports ADODB

Partial Public Class frmModule
    Inherits System.Windows.Forms.Form

#Region "SB - Dim'ungen"

    'Globale Variablen für das SB-Modul
    'ADO Multiuser: Connection definieren

#End Region


#Region "SB - Speichern der SBDaten in die SBDatenbank"


    ''' <summary>
    ''' Saves the value of the cell at SBColz/SBRowz into the matching tblSBW field and mirrors it
    ''' into the grid cell. It then recalculates the evaluation. Every early Exit Sub below skips
    ''' that recalculation, so nothing is recomputed when nothing was written.
    ''' </summary>
    Sub SBinDatenbankSpeichern()

        'Abfrage, ob überhaupt eine Anlage ausgewählt worden ist!
        Dim SBAnlageWert As String = ""
        Dim SBAnlageBetreiber As String = ""
        Dim Art As String = ""
        Dim ZahlID As Double
        Dim ID As String
        Dim SBDatum As Date

        ' Without a selected plant nothing is saved and no recalculation runs.
        If cbSBAnlage.Text = "" Then
            Exit Sub
        End If

        'Prüfen, ob Manuell ein Datensatz manuell hinzugefügt wurde
        'oder ein Datensatz geändert wurde!
        If GridSB.Cells(16, SBRowz).Value = "" Then
            'Ein neuer Datensatz wird angelegt

            SBNeueID = 0
            SBAnlageWert = ""

            'Variablen für das Hinzufügen eines neuen Datensatzes
            If SBColz = 1 Then
                ' A new record can only be started from column 1, the start time; editing any
                ' other column of an unsaved row leaves through the Else branch below. The whole
                ' table is opened with a client cursor and optimistic locking so that AddNew and
                ' Update can write.
                rsFDAdo = dbOpenRs(Cn, "SELECT * from tblSBW", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

                ' An invalid date closes the recordset before leaving, so no record is added and
                ' the grid row stays without an ID.
                If Not IsDate(SBWert) Then
                    rsFDAdo.Close()
                    rsFDAdo = Nothing
                    Exit Sub
                End If

                rsFDAdo.AddNew()
                GridSB.Cells(1, SBRowz).Value = SBWert
                SBDatum = SBWert
                ' Dates are stored as their OLE Automation day number. For example, 1 Jan 2020
                ' 12:00 gives 43831.5. Format rounds this to eight decimal places, well below a
                ' millisecond, and the string is converted back to Double implicitly, so the field
                ' receives the text of the rounded number.
                ZahlID = SBDatum.ToOADate
                ZahlID = Format(ZahlID, "00000.00000000")
                ' The new record is tied to the current setup and database number, and DBNr is
                ' also copied into grid column 17.
                rsFDAdo.Fields("SetupID").Value = SBSetupID.ToString
                rsFDAdo.Fields("EinstauzeitEin").Value = ZahlID.ToString
                rsFDAdo.Fields("DBNr").Value = SBDBNr

                GridSB.Cells(17, SBRowz).Value = SBDBNr

                ' The ID is read only after Update and stored in column 16, so later edits of this
                ' row take the Else branch and locate this record by it.
                rsFDAdo.Update()
                ID = rsFDAdo.Fields("ID").Value
                GridSB.Cells(16, SBRowz).Value = ID
                rsFDAdo.Close()
                rsFDAdo = Nothing

            Else
                ' Columns other than 1 of a row without a record are neither saved nor
                ' recalculated.
                Exit Sub

            End If  'SBColz

        Else

            'Ein vorhandener Datensatz wird geändert, falls etwas geändert worden ist!
            SBNeueID = GridSB.Cells(16, SBRowz).Value


            ' Column 16 holds the record's ID. The whole table is opened and Find then positions
            ' the cursor on that record.
            rsFDAdo = dbOpenRs(Cn, "SELECT * from tblSBW", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

            If Not rsFDAdo.EOF Then

                ' Find searches from the current row for the quoted ID; without a match the cursor
                ' ends at EOF, which the next check catches, so nothing is written.
                rsFDAdo.Find("ID = '" & SBNeueID & "' ")

                If Not rsFDAdo.EOF Then

                    ' Each branch writes exactly one column and closes the recordset itself. Date
                    ' columns 1, 2, 5, 6, 7, 10 and 11 store the rounded OADate text, or an empty
                    ' string when SBWert is not a date. Columns 3, 4, 8, 9 and 12 to 15 take
                    ' txGridSB.Text unchanged.
                    If SBColz = 1 Then
                        If IsDate(SBWert) Then
                            GridSB.Cells(1, SBRowz).Value = SBWert
                            SBDatum = SBWert
                            ZahlID = SBDatum.ToOADate
                            ZahlID = Format(ZahlID, "00000.00000000")
                            rsFDAdo.Fields("EinstauZeitEin").Value = ZahlID.ToString
                        Else
                            ' A non-date clears the stored time in the database while the grid
                            ' cell keeps its previous content. The same holds for every date
                            ' column below.
                            rsFDAdo.Fields("EinstauzeitEin").Value = ""
                        End If
                        rsFDAdo.Update()

                        rsFDAdo.Close()
                        rsFDAdo = Nothing

                    ElseIf SBColz = 2 Then
                        If IsDate(SBWert) Then
                            GridSB.Cells(2, SBRowz).Value = SBWert
                            SBDatum = SBWert
                            ZahlID = SBDatum.ToOADate
                            ZahlID = Format(ZahlID, "00000.00000000")
                            rsFDAdo.Fields("EinstauzeitAus").Value = ZahlID.ToString
                        Else
                            rsFDAdo.Fields("EinstauzeitAus").Value = ""
                        End If
                        rsFDAdo.Update()

                        rsFDAdo.Close()
                        rsFDAdo = Nothing

                    ElseIf SBColz = 3 Then
                        ' Text columns copy txGridSB.Text to both the grid and the field without
                        ' any conversion or check.
                        GridSB.Cells(3, SBRowz).Value = txGridSB.Text
                        rsFDAdo.Fields("EinstauzeitDauer").Value = txGridSB.Text
                        rsFDAdo.Update()

                        rsFDAdo.Close()
                        rsFDAdo = Nothing

                    ElseIf SBColz = 4 Then
                        GridSB.Cells(4, SBRowz).Value = txGridSB.Text
                        rsFDAdo.Fields("Einstauhöhe").Value = txGridSB.Text
                        rsFDAdo.Update()

                        rsFDAdo.Close()
                        rsFDAdo = Nothing

                    ElseIf SBColz = 5 Then  'Res1
                        If IsDate(SBWert) Then
                            GridSB.Cells(5, SBRowz).Value = SBWert
                            SBDatum = SBWert
                            ZahlID = SBDatum.ToOADate
                            ZahlID = Format(ZahlID, "00000.00000000")
                            rsFDAdo.Fields("Res1").Value = ZahlID.ToString
                        Else
                            rsFDAdo.Fields("Res1").Value = ""
                        End If
                        rsFDAdo.Update()

                        rsFDAdo.Close()
                        rsFDAdo = Nothing

                    ElseIf SBColz = 6 Then
                        If IsDate(SBWert) Then
                            GridSB.Cells(6, SBRowz).Value = SBWert
                            SBDatum = SBWert
                            ZahlID = SBDatum.ToOADate
                            ZahlID = Format(ZahlID, "00000.00000000")
                            rsFDAdo.Fields("KlärÜberlaufZeitEin").Value = ZahlID.ToString
                        Else
                            rsFDAdo.Fields("KlärÜberlaufZeitEin").Value = ""
                        End If
                        rsFDAdo.Update()

                        rsFDAdo.Close()
                        rsFDAdo = Nothing

                    ElseIf SBColz = 7 Then
                        If IsDate(SBWert) Then
                            GridSB.Cells(7, SBRowz).Value = SBWert
                            SBDatum = SBWert
                            ZahlID = SBDatum.ToOADate
                            ZahlID = Format(ZahlID, "00000.00000000")
                            rsFDAdo.Fields("KlärÜberlaufZeitAus").Value = ZahlID.ToString
                        Else
                            rsFDAdo.Fields("KlärÜberlaufZeitAus").Value = ""
                        End If
                        rsFDAdo.Update()

                        rsFDAdo.Close()
                        rsFDAdo = Nothing

                    ElseIf SBColz = 8 Then
                        GridSB.Cells(8, SBRowz).Value = txGridSB.Text
                        rsFDAdo.Fields("KlärÜberlaufDauer").Value = txGridSB.Text
                        rsFDAdo.Update()

                        rsFDAdo.Close()
                        rsFDAdo = Nothing

                    ElseIf SBColz = 9 Then
                        GridSB.Cells(9, SBRowz).Value = txGridSB.Text
                        rsFDAdo.Fields("KlärÜberlaufMengeM3").Value = txGridSB.Text
                        rsFDAdo.Update()

                        rsFDAdo.Close()
                        rsFDAdo = Nothing

                    ElseIf SBColz = 10 Then
                        If IsDate(SBWert) Then
                            GridSB.Cells(10, SBRowz).Value = SBWert
                            SBDatum = SBWert
                            ZahlID = SBDatum.ToOADate
                            ZahlID = Format(ZahlID, "00000.00000000")
                            rsFDAdo.Fields("BeckenüberlaufzeitEin").Value = ZahlID.ToString
                        Else
                            rsFDAdo.Fields("BeckenüberlaufzeitEin").Value = ""
                        End If
                        rsFDAdo.Update()

                        rsFDAdo.Close()
                        rsFDAdo = Nothing

                    ElseIf SBColz = 11 Then
                        If IsDate(SBWert) Then
                            GridSB.Cells(11, SBRowz).Value = SBWert
                            SBDatum = SBWert
                            ZahlID = SBDatum.ToOADate
                            ZahlID = Format(ZahlID, "00000.00000000")
                            rsFDAdo.Fields("BeckenüberlaufzeitAus").Value = ZahlID.ToString
                        Else
                            rsFDAdo.Fields("BeckenüberlaufzeitAus").Value = ""
                        End If
                        rsFDAdo.Update()

                        rsFDAdo.Close()
                        rsFDAdo = Nothing

                    ElseIf SBColz = 12 Then
                        GridSB.Cells(12, SBRowz).Value = txGridSB.Text
                        rsFDAdo.Fields("BeckenÜberlaufDauer").Value = txGridSB.Text
                        rsFDAdo.Update()

                        rsFDAdo.Close()
                        rsFDAdo = Nothing

                    ElseIf SBColz = 13 Then
                        GridSB.Cells(13, SBRowz).Value = txGridSB.Text
                        rsFDAdo.Fields("BeckenÜberlaufMengeM3").Value = txGridSB.Text
                        rsFDAdo.Update()

                        rsFDAdo.Close()
                        rsFDAdo = Nothing

                    ElseIf SBColz = 14 Then
                        GridSB.Cells(14, SBRowz).Value = txGridSB.Text
                        rsFDAdo.Fields("Niederschlag").Value = txGridSB.Text
                        rsFDAdo.Update()

                        rsFDAdo.Close()
                        rsFDAdo = Nothing

                    ElseIf SBColz = 15 Then
                        GridSB.Cells(15, SBRowz).Value = txGridSB.Text
                        rsFDAdo.Fields("Bemerkungen").Value = txGridSB.Text
                        rsFDAdo.Update()

                        rsFDAdo.Close()
                        rsFDAdo = Nothing
                    End If

                End If

            End If

            ' This is reached with the recordset still open when the table was empty, the ID was
            ' not found, or SBColz was outside 1 to 15. Closing here ensures no recordset stays
            ' open.
            If rsFDAdo IsNot Nothing Then
                rsFDAdo.Close()
                rsFDAdo = Nothing
            End If

        End If

        'Gesamtabfluss und Mehrbelastung pro Zeitraum erneut berechnen!
        'So können Messreihen nachbearbeitet werden!
        GridAuswertungBerechnen()

    End Sub

#End Region

    ''' <summary>
    ''' Sets the free range to the first quarter of the year in udSBWJahresbericht. It runs from
    ''' 00:00:00 on the first day to 23:59:59 on the last day, so the whole last day counts. The
    ''' dates are built from numbers, independent of the current culture.
    ''' </summary>
    Private Sub Button56_Click(sender As Object, e As EventArgs) Handles Button56.Click

        rbSB_Zeitraum.Checked = True

        dtpSBvon.Value = New Date(udSBWJahresbericht.Value, 1, 1, 0, 0, 0)
        dtpSBbis.Value = New Date(udSBWJahresbericht.Value, 3, 31, 23, 59, 59)

        If cbSBAnlage.Text = "" Then Exit Sub

        cbSBAnlage_SelectionChangeCommitted(Nothing, Nothing)
        Me.rbSB_Zeitraum.Select()

        'Deaktivieren des Jahresberichts, damit das DataSet erneut aufgebaut wird...
        If SBWJahresberichtFlag = True Then
            SBWJahresberichtFlag = False
            cbSBAnlage_SelectionChangeCommitted(Nothing, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Works like the first-quarter button but covers the second quarter: 1 April 00:00:00 to 30
    ''' June 23:59:59 of the year in udSBWJahresbericht.
    ''' </summary>
    Private Sub Button57_Click(sender As Object, e As EventArgs) Handles Button57.Click

        rbSB_Zeitraum.Checked = True

        dtpSBvon.Value = New Date(udSBWJahresbericht.Value, 4, 1, 0, 0, 0)
        dtpSBbis.Value = New Date(udSBWJahresbericht.Value, 6, 30, 23, 59, 59)

        ' The dates are set before this check, so the pickers show the range even when no plant is
        ' selected. With a plant, the data is reloaded.
        If cbSBAnlage.Text = "" Then Exit Sub

        cbSBAnlage_SelectionChangeCommitted(Nothing, Nothing)
        Me.rbSB_Zeitraum.Select()

        'Deaktivieren des Jahresberichts, damit das DataSet erneut aufgebaut wird...
        If SBWJahresberichtFlag = True Then
            ' When the annual-report flag was set, the call above ran with it still True. Clearing
            ' it and calling again gives a second load with the flag off.
            SBWJahresberichtFlag = False
            cbSBAnlage_SelectionChangeCommitted(Nothing, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Third quarter: 1 July 00:00:00 to 30 September 23:59:59. The reload sequence is the same as
    ''' for the other period buttons.
    ''' </summary>
    Private Sub Button59_Click(sender As Object, e As EventArgs) Handles Button59.Click
        rbSB_Zeitraum.Checked = True

        dtpSBvon.Value = New Date(udSBWJahresbericht.Value, 7, 1, 0, 0, 0)
        dtpSBbis.Value = New Date(udSBWJahresbericht.Value, 9, 30, 23, 59, 59)

        If cbSBAnlage.Text = "" Then Exit Sub

        cbSBAnlage_SelectionChangeCommitted(Nothing, Nothing)
        Me.rbSB_Zeitraum.Select()

        'Deaktivieren des Jahresberichts, damit das DataSet erneut aufgebaut wird...
        If SBWJahresberichtFlag = True Then
            SBWJahresberichtFlag = False
            cbSBAnlage_SelectionChangeCommitted(Nothing, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Fourth quarter: 1 October 00:00:00 to 31 December 23:59:59. The reload sequence is the same
    ''' as for the other period buttons.
    ''' </summary>
    Private Sub Button58_Click(sender As Object, e As EventArgs) Handles Button58.Click
        rbSB_Zeitraum.Checked = True

        dtpSBvon.Value = New Date(udSBWJahresbericht.Value, 10, 1, 0, 0, 0)
        dtpSBbis.Value = New Date(udSBWJahresbericht.Value, 12, 31, 23, 59, 59)

        If cbSBAnlage.Text = "" Then Exit Sub

        cbSBAnlage_SelectionChangeCommitted(Nothing, Nothing)
        Me.rbSB_Zeitraum.Select()

        'Deaktivieren des Jahresberichts, damit das DataSet erneut aufgebaut wird...
        If SBWJahresberichtFlag = True Then
            SBWJahresberichtFlag = False
            cbSBAnlage_SelectionChangeCommitted(Nothing, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Whole year: 1 January 00:00:00 to 31 December 23:59:59, loaded the same way as the quarter
    ''' buttons.
    ''' </summary>
    Private Sub Button55_Click(sender As Object, e As EventArgs) Handles Button55.Click

        rbSB_Zeitraum.Checked = True

        dtpSBvon.Value = New Date(udSBWJahresbericht.Value, 1, 1, 0, 0, 0)
        dtpSBbis.Value = New Date(udSBWJahresbericht.Value, 12, 31, 23, 59, 59)

        If cbSBAnlage.Text = "" Then Exit Sub

        cbSBAnlage_SelectionChangeCommitted(Nothing, Nothing)
        Me.rbSB_Zeitraum.Select()

        'Deaktivieren des Jahresberichts, damit das DataSet erneut aufgebaut wird...
        If SBWJahresberichtFlag = True Then
            SBWJahresberichtFlag = False
            cbSBAnlage_SelectionChangeCommitted(Nothing, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' If neither month mode is checked, month mode is selected and loaded. Because rbSB_Monat is
    ''' then checked, the following If loads again, so that case runs SBAnlageLaden twice.
    ''' </summary>
    Private Sub dtpSBmonat_KeyUp(sender As Object, e As KeyEventArgs)
        If rbSB_Monat.Checked = False And rbSB_MonatZF.Checked = False Then
            rbSB_Monat.Checked = True
            SBAnlageLaden()
        End If
        If rbSB_Monat.Checked = True Then
            SBAnlageLaden()
        ElseIf rbSB_MonatZF.Checked = True Then
            ' The month-with-period mode goes to SB_MB_ZF instead of SBAnlageLaden.
            SB_MB_ZF()
        End If
        udSBWMonatsZahl.Focus()
    End Sub

    ''' <summary>
    ''' Makes the same decision as the KeyUp handler, except that selecting month mode does not load
    ''' on its own. Each mouse-up here therefore loads exactly once.
    ''' </summary>
    Private Sub dtpSBmonat_MouseUp(sender As Object, e As MouseEventArgs)
        If rbSB_Monat.Checked = False And rbSB_MonatZF.Checked = False Then rbSB_Monat.Checked = True
        If rbSB_Monat.Checked = True Then
            SBAnlageLaden()
        ElseIf rbSB_MonatZF.Checked = True Then
            SB_MB_ZF()
        End If
        udSBWMonatsZahl.Focus()
    End Sub

    ''' <summary>
    ''' Keeps the start no later than the end: with von on 10 May and bis on 3 May, von becomes 3
    ''' May. Any manual date choice switches to free-range mode.
    ''' </summary>
    Private Sub dtpSBvon_CloseUp(sender As Object, e As EventArgs) Handles dtpSBvon.CloseUp
        If dtpSBvon.Value > dtpSBbis.Value Then dtpSBvon.Value = dtpSBbis.Value
        rbSB_Zeitraum.Checked = True
        ' While the annual-report flag is set, the range changes without a reload.
        If SBWJahresberichtFlag = False Then
            SBAnlageLaden()
            dtpSBvon.Focus()
        End If
    End Sub

    Private Sub dtpSBvon_KeyUp(sender As Object, e As KeyEventArgs) Handles dtpSBvon.KeyUp
        If dtpSBvon.Value > dtpSBbis.Value Then dtpSBvon.Value = dtpSBbis.Value
        rbSB_Zeitraum.Checked = True
        If SBWJahresberichtFlag = False Then
            SBAnlageLaden()
            dtpSBvon.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the von handlers: an end earlier than the start is raised to the start. Focus
    ''' returns to dtpSBvon in all four handlers.
    ''' </summary>
    Private Sub dtpSBbis_CloseUp(sender As Object, e As EventArgs) Handles dtpSBbis.CloseUp
        If dtpSBbis.Value < dtpSBvon.Value Then dtpSBbis.Value = dtpSBvon.Value
        rbSB_Zeitraum.Checked = True
        If SBWJahresberichtFlag = False Then
            SBAnlageLaden()
            dtpSBvon.Focus()
        End If
    End Sub

    Private Sub dtpSBbis_KeyUp(sender As Object, e As KeyEventArgs) Handles dtpSBbis.KeyUp
        If dtpSBbis.Value < dtpSBvon.Value Then dtpSBbis.Value = dtpSBvon.Value
        rbSB_Zeitraum.Checked = True
        If SBWJahresberichtFlag = False Then
            SBAnlageLaden()
            dtpSBvon.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The two buttons are shown only while rbSB_Jahresbericht is checked.
    ''' </summary>
    Private Sub rbSB_Monat_MouseUp(sender As Object, e As MouseEventArgs) Handles rbSB_Monat.MouseUp

        If rbSB_Jahresbericht.Checked = True Then
            btSBWDWAConnect.Visible = True
            btSBWDaBay.Visible = True
        Else
            btSBWDaBay.Visible = False
            btSBWDWAConnect.Visible = False
        End If

        ' The flag is cleared before SBAnlageLaden, so the load sees it as False.
        SBWMBZF_Flag = False
        SBAnlageLaden()

    End Sub

    Private Sub rbSB_Zeitraum_MouseUp(sender As Object, e As MouseEventArgs) Handles rbSB_Zeitraum.MouseUp

        If rbSB_Jahresbericht.Checked = True Then
            btSBWDWAConnect.Visible = True
            btSBWDaBay.Visible = True
        Else
            btSBWDaBay.Visible = False
            btSBWDWAConnect.Visible = False
        End If
        SBWMBZF_Flag = False
        SBAnlageLaden()

    End Sub

    ''' <summary>
    ''' Records the focused grid cell in SBColz/SBRowz, which SBinDatenbankSpeichern later uses. It
    ''' also keeps the picker value inside the time window of that row.
    ''' </summary>
    Private Sub dtpSB_ValueChanged(sender As Object, e As EventArgs) Handles dtpSB.ValueChanged

        Dim SBAnlageWert As String = ""
        Dim SBDatum1 As Date
        Dim SBDatum2 As Date
        Dim SBDatum5 As Date
        Dim SBDatum6 As Date
        Dim SBDatum7 As Date
        Dim SBDatum10 As Date
        Dim SBDatum11 As Date

        Dim position As Point = GridSB.FocusCell 'Globale Position,mit dem Variablen-Aufruf an alle Fkt übergeben werden kann!
        ' X is the column and Y the row, matching GridSB.Cells(column, row) throughout.
        SBColz = position.X()
        SBRowz = position.Y()

        ' A cell that is not a date leaves its variable at the default Date value. Where column 6
        ' or 10 holds no date, the date read from column 1 is used instead.
        Try
            ' An exception in any read is swallowed. Dates not yet read keep their default, and
            ' the column 6 or 10 fallback may not have been applied.
            If IsDate(GridSB.Cells(1, SBRowz).Value) Then SBDatum1 = GridSB.Cells(1, SBRowz).Value
            If IsDate(GridSB.Cells(2, SBRowz).Value) Then SBDatum2 = GridSB.Cells(2, SBRowz).Value
            If IsDate(GridSB.Cells(5, SBRowz).Value) Then SBDatum5 = GridSB.Cells(5, SBRowz).Value
            If IsDate(GridSB.Cells(6, SBRowz).Value) Then
                SBDatum6 = GridSB.Cells(6, SBRowz).Value
            Else
                SBDatum6 = SBDatum1 'zweites Datum wird erstes Datum (Einstaubeginn)
            End If
            If IsDate(GridSB.Cells(7, SBRowz).Value) Then SBDatum7 = GridSB.Cells(7, SBRowz).Value
            If IsDate(GridSB.Cells(10, SBRowz).Value) Then
                SBDatum10 = GridSB.Cells(10, SBRowz).Value
            Else
                SBDatum10 = SBDatum1
            End If
            If IsDate(GridSB.Cells(11, SBRowz).Value) Then SBDatum11 = GridSB.Cells(11, SBRowz).Value
        Catch ex As Exception

        End Try
        ' With no end time in column 2, MaxDate replaces the default, so the upper clamps below
        ' never fire.
        If SBDatum2 = Date.MinValue Then SBDatum2 = dtpSB.MaxDate


        ' Setting dtpSB.Value here raises ValueChanged again. The second pass finds the value
        ' already in range and leaves it.
        If SBColz = 2 Then
            If dtpSB.Value < SBDatum1 Then dtpSB.Value = SBDatum1
        ElseIf SBColz = 5 Then
            If dtpSB.Value < SBDatum1 Then dtpSB.Value = SBDatum1
            ' Example: column 1 is 1 March 10:00 and column 2 is 1 March 14:00. While editing
            ' column 5, a choice of 16:00 becomes 14:00 and a choice of 08:00 becomes 10:00.
            If dtpSB.Value > SBDatum2 Then dtpSB.Value = SBDatum2
        ElseIf SBColz = 6 Then
            If dtpSB.Value < SBDatum1 Then dtpSB.Value = SBDatum1
            If dtpSB.Value > SBDatum2 Then dtpSB.Value = SBDatum2
        ElseIf SBColz = 7 Then
            ' The end of the clarifier overflow may not precede its start in column 6, or column 1
            ' when column 6 holds no date.
            If dtpSB.Value < SBDatum6 Then dtpSB.Value = SBDatum6
            If dtpSB.Value > SBDatum2 Then dtpSB.Value = SBDatum2
        ElseIf SBColz = 10 Then
            If dtpSB.Value < SBDatum1 Then dtpSB.Value = SBDatum1
            If dtpSB.Value > SBDatum2 Then dtpSB.Value = SBDatum2
        ElseIf SBColz = 11 Then
            ' The end of the basin overflow may not precede its start in column 10, or column 1
            ' when column 10 holds no date.
            If dtpSB.Value < SBDatum10 Then dtpSB.Value = SBDatum10
            If dtpSB.Value > SBDatum2 Then dtpSB.Value = SBDatum2
        End If

    End Sub

End Class
