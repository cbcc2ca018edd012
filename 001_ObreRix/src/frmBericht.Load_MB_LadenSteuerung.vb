' frmBericht's lost Load/Shown/FormClosed, the report-type buttons, the loaders'
' control (MB_LadenSteuerung), the day and month data entry, the transfer of day values into the month
' report and the navigation/settings handlers. Bodies that frmBerichtW keeps for this form are called there.
Imports ADODB

Partial Public Class frmBericht

    ' Opens a plant, day or helper database (.mdb) the way frmBerichtW's Load does.
    Private Shared Function MdbOeffnen(ByVal Pfad As String) As ADODB.Connection
        ' Each call opens a new connection, and the caller owns it: FormClosed closes Cn, CnTB and
        ' CnTBTemp. Open throws if the file cannot be opened, and Load catches that only for
        ' TBTemp.mdb.
        Dim c As New ADODB.Connection
        ' The Jet OLE DB provider reads .mdb files. Provider, cursor location and Data Source must
        ' all be set before Open.
        c.Provider = "Microsoft.Jet.OLEDB.4.0"
        c.CursorLocation = CursorLocationEnum.adUseClient
        c.Properties("Data Source").Value = Pfad
        c.Open()
        Return c
    End Function

    Private Sub frmBericht_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' k is the plant chosen on the main form. i keeps the licence slot that matched and stays
        ' 0 when none does.
        Dim k As String = frmMain.cbMainAnlage.Text, i As Integer = 0, DBPfadTB As String = ""
        frmMain.MainFarbe()
        ' Sprache = "e" switches the English texts and input conversions throughout the form.
        Sprache = frmMain.Sprache : Land = frmMain.Land
        OptionenFensterFlag = False
        ' The report flags start at zero. frmBerichtReset clears them again before each load.
        VerschiebenFlag = "0" : JB365Flag = 0 : JBAuswertungFlag = 0 : TBAuswertungFlag = 0
        ' A licence of type "3..." (the limited version) has only the 12-month year report.
        Nur12MonateVersion_Flag = (frmMain.BTBtyp & "").StartsWith("3")
        ' FormClosed clears this marker again.
        frmMain.xAktiveForm = "frmBericht"
        ' The status bar keeps the height it has with a text, as on Windows: Mono lets it shrink while the text is
        ' empty, and the report grid above it, resized with it, closes its open edit.
        StatusStrip1.MinimumSize = New Size(0, StatusStrip1.Height)
        ' GetSetting returns text, which is converted to Integer on assignment. 248 is used when
        ' nothing is stored yet.
        SplitContainer1.SplitterDistance = GetSetting("DALTETECBtNet", "frmBericht", "SplitterDistance", 248)
        CheckBox1.Checked = GetSetting("DALTETECBtNet", "frmBericht", "MBWiederLaden", False)
        ' This setting is stored per plant, under the plant name as the section, so each plant
        ' remembers its own year-report autoload. The other checkboxes share the "frmBericht"
        ' section.
        CheckBox3.Checked = GetSetting("DALTETECBtNet", k, "JBWiederLaden", False)
        cbTBAutostart.Checked = GetSetting("DALTETECBtNet", "frmBericht", "TBWiederLaden", False)
        CheckBox4.Checked = GetSetting("DALTETECBtNet", "frmBericht", "TBAlleUebernehmen", False)
        ' The default is the checkbox's current state, so a missing key leaves the designer value
        ' unchanged.
        cbCursorNachUnten.Checked = GetSetting("DALTETECBtNet", "frmBericht", "CursorNachUnten", cbCursorNachUnten.Checked)
        cbMausLinieMB.Checked = GetSetting("DALTETECBtNet", "frmBericht", "MausLinieMB", cbMausLinieMB.Checked)
        MBLinieAmCursor = cbMausLinieMB.Checked
        ' udMonat holds the year of the month report. It always starts at the current year.
        udMonat.Value = Now.Year
        ' The stored year is clamped to 2000..2500. A stored 1999 becomes 2000, 2600 becomes 2500,
        ' and a missing key gives the current year.
        udJahr.Value = Math.Min(Math.Max(CInt(GetSetting("DALTETECBtNet", "frmBericht", "JBAktuJahrLaden", Now.Year)), 2000), 2500)

        frmMain.BTBEinlesen()
        ' The plant chosen in frmMain: the OpenLiz1 entry first, else the last licence slot of that name.
        If GetSetting("DALTETECBtNet", "OpenLiz1", "NameAnlage", "") = k Then
            ' The OpenLiz1 entry supplies both the plant database path and the day-report database
            ' path.
            DBPfad = GetSetting("DALTETECBtNet", "OpenLiz1", "DBPfad", "")
            DBPfadTB = GetSetting("DALTETECBtNet", "OpenLiz1", "DBPfadTB", "")
        Else
            ' The path is cleared first, so a plant name found in no slot leaves DBPfad empty.
            DBPfad = ""
            ' Slots 0 to 20 are searched and a later match overwrites an earlier one, so the
            ' highest matching slot wins.
            For j As Integer = 0 To 20
                If frmMain.ArrNameAnlage(j) <> "" AndAlso frmMain.ArrNameAnlage(j) = k Then DBPfad = frmMain.ArrDBPfad(j) : i = j
            Next
            ' With no match, i is still 0 and the day-report path comes from the "Liz0" section.
            DBPfadTB = GetSetting("DALTETECBtNet", "Liz" & CInt(i), "DBPfadTB", "")
        End If
        DBDatei = DBPfad
        ' This open has no Try, so a missing plant database ends Load with an exception.
        Cn = MdbOeffnen(DBDatei)
        ' Without a day database CnTB is not opened. TBKalenderFett and the day entry test CnTB
        ' for Nothing before using it.
        If DBPfadTB = "" OrElse Not System.IO.File.Exists(DBPfadTB) Then
            FehlerTBDatenbankFlag = True
            MsgBox("Die Tagesbericht Datenbank wurde nicht gefunden. " & vbCrLf & "Bitte klicken Sie im Modul 'Einstellungen', TAB 'Datenbank Service'" & vbCrLf & "auf [Datenbank aktualisieren]", MsgBoxStyle.Critical, "Fehler in der Tagesbericht Datenbank !")
        Else
            CnTB = MdbOeffnen(DBPfadTB)
        End If
        Try
            ' TBTemp.mdb is expected next to the program. If it is missing, only a message appears
            ' and CnTBTemp is not set.
            CnTBTemp = MdbOeffnen(Application.StartupPath & "\TBTemp.mdb")
        Catch ex As Exception
            MsgBox("Die Datenbank 'TBTemp.mdb' wurde nicht gefunden. " & vbCrLf _
                   & "Bitte installieren Sie das aktuelle Betriebstagebuch - Update!", MsgBoxStyle.Critical, "Datenbankfehler")
        End Try
    End Sub

    ' The start view: the side link that opened the form (frmMain.StartSeitenMenuBericht), else the last one.
    Private Sub frmBericht_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        ' Posting the call delays it until the current message handling ends, so any view that
        ' frmMain sets after Show returns is already in BtnFlag.
        BeginInvoke(New MethodInvoker(AddressOf StartBerichtOeffnen)) ' posted as .NET posts Shown: frmMain names the view after Show returns
    End Sub

    Private Sub StartBerichtOeffnen()
        ' The bold font, two points above frmMain.SchriftGr, is shared by all four report buttons.
        BtnTag.Font = New Font("Microsoft Sans Serif", frmMain.SchriftGr + 2, FontStyle.Bold)
        BtnMonat.Font = BtnTag.Font : BtnJahr.Font = BtnTag.Font : BtnWeitere.Font = BtnTag.Font
        If BtnFlag <> "" Then BtnMen() : Exit Sub ' a caller (frmMain, frmBerichtW) already chose the view
        Dim Start As String = frmMain.StartSeitenMenuBericht & ""
        ' LetzterBericht maps through Mod 4 + 1. For example "2" gives 2 Mod 4 + 1 = 3, which is
        ' "MB"; "1" gives "TB", "3" gives "JB", and "0" or a non-number (Val = 0) gives "W".
        If Start = "" Then Start = Choose(Val(GetSetting("DALTETECBtNet", "frmBericht", "LetzterBericht", "2")) Mod 4 + 1, "W", "TB", "MB", "JB")
        ' The start link is consumed here, so the next open falls back to the stored
        ' LetzterBericht.
        frmMain.StartSeitenMenuBericht = ""
        ' "W" and any unknown value open the month report.
        Select Case Start
            Case "TB" : BtnTag_Click(Nothing, Nothing)
            Case "JB" : BtnJahr_Click(Nothing, Nothing)
            Case Else : BtnMonat_Click(Nothing, Nothing)
        End Select
    End Sub

    Private Sub frmBericht_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' Only the three report types are stored. With an empty BtnFlag, LetzterBericht keeps its
        ' last value.
        Select Case BtnFlag
            Case "Tag" : SaveSetting("DALTETECBtNet", "frmBericht", "LetzterBericht", "1")
            Case "Monat" : SaveSetting("DALTETECBtNet", "frmBericht", "LetzterBericht", "2")
            Case "Jahr" : SaveSetting("DALTETECBtNet", "frmBericht", "LetzterBericht", "3")
        End Select
        SaveSetting("DALTETECBtNet", "frmBericht", "SplitterDistance", SplitContainer1.SplitterDistance)
        ' Each Close has its own Try, so a connection that was never opened (Nothing) or is
        ' already closed does not stop the others from closing.
        For Each c As ADODB.Connection In {Cn, CnTB, CnTBTemp}
            Try
                c.Close()
            Catch ex As Exception
            End Try
        Next
        ' The fields are set to Nothing so the next Load opens fresh connections. The empty
        ' BtnFlag lets StartBerichtOeffnen choose the view again.
        Cn = Nothing : CnTB = Nothing : CnTBTemp = Nothing
        BtnFlag = ""
        frmMain.xAktiveForm = ""
    End Sub

    ' Empties the report views before another report loads (the frmBerichtW version does it for its views).
    Public Sub frmBerichtReset()
        ToolStripStatusLabel1.Text = ""
        frmMain.DSF = ""
        ' The colour and line arrays are zeroed in place, which keeps their lengths for the next
        ' report.
        Array.Clear(BCFarbArr, 0, BCFarbArr.Length) : Array.Clear(FCFarbArr, 0, FCFarbArr.Length)
        Array.Clear(VLineArr, 0, VLineArr.Length) : Array.Clear(HLineArr, 0, HLineArr.Length)
        For Each g As dalneVia.Grid In {Grid1, GridTB, GridJB, GridAenderungen}
            Try
                g.EndEdit() ' throws on an empty grid
            Catch ex As Exception
            End Try
            ' The edit control is detached before the rows go, so no editor stays bound to a
            ' cleared cell.
            g.ControlEditInfo.Control = Nothing
            g.Rows.Clear()
            g.Cols.Clear()
            ' The grids are hidden here. Each loader docks and shows its own grid again.
            g.Visible = False
        Next
        TextEditBox.Text = "" : TextEditBoxTB.Text = ""
        panAenderungen.Visible = False
        PanMoBeErstellen.Visible = False
        SplitContainer2.Panel2Collapsed = True
        ' JB_Laden sets JBAuswertungFlag only after this reset, which is why the reset has to come
        ' first.
        JB365Flag = 0 : JBAuswertungFlag = 0 : TBAuswertungFlag = 0
    End Sub

    ' The four report buttons stacked at the top; only the chosen type's panel (GBTag/GBMonat/GBJahr) below.
    Public Sub BtnMen()
        ' Any layout error moves on to the next statement, so the remaining buttons and panels are
        ' still placed.
        On Error Resume Next
        ' TP is the gap in pixels between the stacked buttons and the panel.
        Const TP As Integer = 1
        ' All buttons and panels share BtnTag's left edge and width, derived from the splitter's
        ' left panel.
        BtnTag.Left = SplitContainer1.Left + 3
        BtnTag.Width = SplitContainer1.Panel1.Width - 8
        For Each b As Button In {BtnMonat, BtnJahr, BtnWeitere}
            b.Left = BtnTag.Left : b.Width = BtnTag.Width
            b.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Next
        ' Each button sits one pixel below the previous one. If BtnTag.Bottom is 40, BtnMonat.Top
        ' becomes 41.
        BtnMonat.Top = BtnTag.Bottom + TP
        BtnJahr.Top = BtnMonat.Bottom + TP
        BtnWeitere.Top = BtnJahr.Bottom + TP
        For Each p As Panel In {GBTag, GBMonat, GBJahr}
            ' At most one panel is visible, the one matching BtnFlag. With an empty BtnFlag, all
            ' three are hidden.
            p.Visible = (p Is GBTag And BtnFlag = "Tag") Or (p Is GBMonat And BtnFlag = "Monat") Or (p Is GBJahr And BtnFlag = "Jahr")
            p.Left = BtnTag.Left : p.Width = BtnTag.Width
            p.Top = BtnWeitere.Bottom + TP
            ' The panel fills the rest of SplitContainer3's top panel below BtnWeitere, minus the
            ' gap above it and the gap below it.
            p.Height = SplitContainer3.Panel1.Height - TP - BtnWeitere.Bottom - TP
            p.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Next
        For Each b As Button In {BtnTag, BtnMonat, BtnJahr}
            ' Only the chosen report button turns SteelBlue. BtnWeitere is not in this list and
            ' keeps its colour.
            b.ForeColor = If((b Is BtnTag And BtnFlag = "Tag") Or (b Is BtnMonat And BtnFlag = "Monat") Or (b Is BtnJahr And BtnFlag = "Jahr"), Color.SteelBlue, SystemColors.ControlText)
        Next
    End Sub

    Public Sub BtnTag_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnTag.Click
        ' The reset comes first and BtnFlag is set before BtnMen, because BtnMen picks the visible
        ' panel from BtnFlag.
        frmBerichtReset()
        BtnFlag = "Tag"
        BtnMen()
        Listbox1_Fullen()
        Dim Vorlage As String = GetSetting("DALTETECBtNet", "frmBericht", "AktuTagBe", "")
        ' The previous day template is restored if the list still contains it. Otherwise the first
        ' entry is selected, and an empty list selects nothing.
        If ListBoxTag.Items.Contains(Vorlage) Then ListBoxTag.SelectedItem = Vorlage Else If ListBoxTag.Items.Count > 0 Then ListBoxTag.SelectedIndex = 0
        Dim Datum As String = GetSetting("DALTETECBtNet", "frmBericht", "AktuTagBeDatum", "")
        ' The stored day is restored only if it parses as a date.
        If IsDate(Datum) Then MonthCalendar1.SetDate(CDate(Datum))
        ' LetzterBericht is written at once as well as at close, so the choice survives even if
        ' FormClosed does not run.
        SaveSetting("DALTETECBtNet", "frmBericht", "LetzterBericht", "1")
        TBKalenderFett()
        ' The day report loads by itself only when autostart is on and a template is selected.
        If cbTBAutostart.Checked And ListBoxTag.SelectedIndex >= 0 Then MonthCalendar1_DateSelected(Nothing, Nothing)
    End Sub

    Public Sub BtnMonat_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnMonat.Click
        frmBerichtReset()
        BtnFlag = "Monat"
        BtnMen()
        Listbox1_Fullen()
        ' The month template is remembered per plant, under the plant name as the section. The day
        ' template uses one shared section.
        Dim Vorlage As String = GetSetting("DALTETECBtNet", frmMain.cbMainAnlage.Text, "AktuMoBe", "")
        If ListBoxMonat.Items.Contains(Vorlage) Then ListBoxMonat.SelectedItem = Vorlage Else If ListBoxMonat.Items.Count > 0 Then ListBoxMonat.SelectedIndex = 0
        ' The month view always opens on today's month and year, whatever was shown before.
        udMonat.Value = Now.Year
        AktuMonat = Now.Month
        MonatMarkieren()
        SaveSetting("DALTETECBtNet", "frmBericht", "LetzterBericht", "2")
        ' The month report loads by itself only when CheckBox1 is on and a template is selected.
        If CheckBox1.Checked And ListBoxMonat.SelectedIndex >= 0 Then MB_LadenSteuerung()
    End Sub

    Public Sub BtnJahr_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnJahr.Click
        frmBerichtReset()
        BtnFlag = "Jahr"
        BtnMen()
        Listbox1_Fullen()
        ' The year list is emptied before JB_ListboxJahr_Fullen refills it, so entries are not
        ' added twice.
        ListBoxJahr.Items.Clear()
        JB_ListboxJahr_Fullen()
        Dim Vorlage As String = GetSetting("DALTETECBtNet", "frmBericht", "AktuJB", "")
        If ListBoxJahr.Items.Contains(Vorlage) Then ListBoxJahr.SelectedItem = Vorlage Else If ListBoxJahr.Items.Count > 0 Then ListBoxJahr.SelectedIndex = 0
        SaveSetting("DALTETECBtNet", "frmBericht", "LetzterBericht", "3")
        Try
            ' The SplitterDistance setter throws for a value that does not fit the current size.
            ' In that case the current distance stays.
            SplitContainer2.SplitterDistance = GetSetting("DALTETECBtNet", "frmBericht", "SplitterDistanceJB", SplitContainer2.SplitterDistance)
        Catch ex As Exception
        End Try
        If CheckBox3.Checked And ListBoxJahr.SelectedIndex >= 0 Then JB_Laden()
    End Sub

    ' The further reports live in frmBerichtW: this window closes and that one opens docked in frmMain.
    Private Sub BtnWeitere_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnWeitere.Click
        ' The parent is read before Close, so frmBerichtW can be docked into the same MDI parent.
        Dim Haupt As Form = Me.MdiParent
        Me.Close()
        ' frmBerichtW becomes a borderless MDI child only when this form was one. Otherwise it
        ' opens as a normal window.
        If Haupt IsNot Nothing Then frmBerichtW.MdiParent = Haupt : frmBerichtW.FormBorderStyle = FormBorderStyle.None
        frmBerichtW.Show()
        frmBerichtW.Dock = DockStyle.Fill
        frmBerichtW.BringToFront()
        ' Calling its handler directly makes frmBerichtW open on its further-reports view.
        frmBerichtW.BtnWeitere_Click(Nothing, Nothing)
    End Sub

    ' The month report in the layout of the checked radio button (RB1MB standard, RB2MB PD, RB3MB summary).
    Public Sub MB_LadenSteuerung()
        ' Without a chosen month template nothing loads and the current view stays.
        If ListBoxMonat.SelectedIndex < 0 Then Exit Sub
        frmBerichtReset()
        ' Out-of-range months fall back to the current month; for example 0 becomes Now.Month.
        ' This keeps MonatMarkieren and the loaders within 1..12.
        If AktuMonat < 1 Or AktuMonat > 12 Then AktuMonat = Now.Month
        ' The report year comes from udMonat, which holds a year.
        AktuJahr = CInt(udMonat.Value)
        AktuBerichtName = ListBoxMonat.SelectedItem & ""
        MonatMarkieren()
        Grid1.SelectionType = dalneVia.eSelectionType.Free
        Grid1.SelectionMode = dalneVia.eSelectionMode.MultiExtended
        ' Layout stays suspended while the chosen loader fills Grid1, and ResumeLayout below lays
        ' it out once.
        Grid1.SuspendLayout()
        ' frmMain.DSF names the layout for PD and summary. The standard layout leaves the empty
        ' value set by frmBerichtReset.
        If RB2MB.Checked Then
            frmMain.DSF = "Monatsbericht_PD"
            MB_LadenPD()
        ElseIf RB3MB.Checked Then
            frmMain.DSF = "Monatsbericht_ZF"
            TBMBJB_Zusammenfassung()
        Else
            MB_Laden()
        End If
        Grid1.Dock = DockStyle.Fill
        Grid1.Visible = True
        Grid1.ResumeLayout()
        Grid1.Focus()
    End Sub

    ' The year report of the checked type: 365 days, 12 months (with the plant pages) or the summary.
    Private Sub JB_Laden()
        If ListBoxJahr.SelectedIndex < 0 Then Exit Sub
        frmBerichtReset()
        AktuJahr = CInt(udJahr.Value)
        DTPickerJahr_ValueChanged(Nothing, Nothing) ' the year loaded is the one Load restores (JBAktuJahrLaden)
        ' Both 12-month types load through JB_LadenSteuerung12KA. Only the DSF name, "JB12KA" or
        ' "JB12", tells them apart.
        If RB12JB.Checked Or RB12KAJB.Checked Then
            frmMain.DSF = If(RB12KAJB.Checked, "JB12KA", "JB12")
            JB_LadenSteuerung12KA()
        ElseIf RBAuswertungJB.Checked Then
            ' The summary flag is set after frmBerichtReset, because the reset clears it.
            JBAuswertungFlag = 1
            Grid1.SelectionType = dalneVia.eSelectionType.Free
            Grid1.SelectionMode = dalneVia.eSelectionMode.MultiExtended
            Grid1.SuspendLayout()
            frmMain.DSF = "Jahresbericht_ZF"
            TBMBJB_Zusammenfassung()
            Grid1.Dock = DockStyle.Fill : Grid1.Visible = True
            Grid1.ResumeLayout()
        Else
            ' The remaining choice, the 365-day report, goes to JB_LadenSteuerung.
            JB_LadenSteuerung()
        End If
    End Sub

    Private Sub MonatMarkieren()
        ' The first twelve ToolStrip1 items are the month buttons. Item m stands for month m + 1,
        ' and only the current month is checked.
        For m As Integer = 0 To 11
            CType(ToolStrip1.Items(m), ToolStripButton).Checked = (m + 1 = AktuMonat)
        Next
    End Sub

    ' Bold days in MonthCalendar1: days of the shown months that hold readings of the chosen day report.
    Public Sub TBKalenderFett()
        ' The list starts empty, so on any error or missing template the calendar simply shows no
        ' bold days.
        Dim Fett As New List(Of Date)
        Try
            ' Exit Try skips the scan and still runs the assignments after the outer Try.
            If CnTB Is Nothing Or ListBoxTag.SelectedIndex < 0 Then Exit Try
            ' Days are compared as whole OLE Automation day numbers. The window starts one month
            ' before the selection start.
            Dim Von As Integer = CInt(DateAdd(DateInterval.Month, -1, MonthCalendar1.SelectionStart).ToOADate)
            ' The window covers 100 days. A selection starting 15 March gives roughly 15 February
            ' to 26 May, which spans the months the calendar shows.
            Dim Bis As Integer = Von + 100
            For Each DBNr In TBVorlageDBNr()
                Try
                    Dim rd = dbOpenRsTBL(CnTB, DBNr, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
                    Do While Not rd.EOF
                        Dim d As Integer = Val(rd.Fields("DatumWert").Value & "")
                        ' A day is made bold only if it has a non-empty Wert and lies in the
                        ' window, and each date is added once.
                        If rd.Fields("Wert").Value & "" <> "" And d >= Von And d <= Bis AndAlso Not Fett.Contains(Date.FromOADate(d)) Then Fett.Add(Date.FromOADate(d))
                        rd.MoveNext()
                    Loop
                    rd.Close()
                Catch ex As Exception ' a parameter without its day table yet
                End Try
            Next
        Catch ex As Exception
        End Try
        TB_FehlerDBNrFehltInTblFD = False
        ' Assigning the array replaces all earlier bold dates.
        MonthCalendar1.BoldedDates = Fett.ToArray
    End Sub

    ' The Grid1 cell in the focus row at column i (RowWert(0) is the row's date) and in the focus column at row i.
    Function RowWert(ByVal i As Integer) As String
        ' Cells take (column, row). RowWert(0) reads column 0 of the focus row, which holds the
        ' date.
        Return Grid1.Cells(i, Grid1.FocusCell.Y).Value & ""
    End Function
    Function ColWert(ByVal i As Integer) As String
        Return Grid1.Cells(Grid1.FocusCell.X, i).Value & ""
    End Function

    '--- month report: months, navigation, layouts, formulas ---
    Private Sub btnMonatX_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnMonat1.Click, btnMonat2.Click, btnMonat3.Click, btnMonat4.Click, btnMonat5.Click, btnMonat6.Click, btnMonat7.Click, btnMonat8.Click, btnMonat9.Click, btnMonat10.Click, btnMonat11.Click, btnMonat12.Click
        ' The month follows from the sender's position in ToolStrip1, so the twelve month buttons
        ' must stay first and in order.
        AktuMonat = ToolStrip1.Items.IndexOf(CType(sender, ToolStripItem)) + 1
        MB_LadenSteuerung()
    End Sub

    Private Sub btnMBVormonat_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnMBVormonat.Click, btnMBNachMonat.Click
        ' The step starts from the 1st of the shown month and moves one month. January 2024
        ' stepped back gives December 2023, so the year changes as well.
        Dim d As Date = DateSerial(CInt(udMonat.Value), If(AktuMonat < 1, Now.Month, AktuMonat), 1).AddMonths(If(sender Is btnMBVormonat, -1, 1))
        ' The step is refused if it would leave udMonat's year range, so the control never
        ' receives an invalid value.
        If d.Year < udMonat.Minimum Or d.Year > udMonat.Maximum Then Exit Sub
        udMonat.Value = d.Year : AktuMonat = d.Month
        MB_LadenSteuerung()
    End Sub

    Private Sub Button3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button3.Click
        udMonat.Value = Now.Year : AktuMonat = Now.Month
        MB_LadenSteuerung()
        Try
            ' Day 1 is grid row 4, so today's row is Now.Day + 3. If that row does not exist, the
            ' exception is caught and the focus stays where it is.
            Grid1.FocusCell = New Point(1, Now.Day + 3)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub RBMB_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles RB1MB.MouseUp, RB2MB.MouseUp, RB3MB.MouseUp
        ' Clicking any of the three layout buttons reloads the report in the new layout.
        MB_LadenSteuerung()
    End Sub

    ' Input and search work in the standard layout only (Grid1_KeyDown, Grid1_KeyPress).
    Private Sub RB2MB_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RB2MB.CheckedChanged, RB3MB.CheckedChanged
        ' Recalculation is enabled only in the standard layout.
        Button35.Enabled = RB1MB.Checked : Button37.Enabled = RB1MB.Checked
    End Sub

    ' The parameter search (tbMBPARSuchen, read by MB_Laden): Button40 cuts the report down to the hits; Button39 shows
    ' the whole report with the hits marked (their template rows get FDA "1", which MB_Laden marks); Button41 clears it.
    Private Sub MBSuchen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button39.Click, Button40.Click, Button41.Click
        ' Button41 empties the search text, and MB_LadenSteuerung below then reloads the report
        ' unfiltered.
        If sender Is Button41 Then tbMBPARSuchen.Text = ""
        ' Marking is on only for Button39 with a search text. Button40 leaves it off, and MB_Laden
        ' then filters by the text.
        FDFilterMark = (sender Is Button39 And tbMBPARSuchen.Text <> "")
        If FDFilterMark Then
            ' Every month-template row is rewritten. Hits get FDA "1" and every other row gets "",
            ' so marks from an earlier search are removed.
            Dim rs = dbOpenRsTBL(Cn, "tblFD", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            Do While Not rs.EOF
                If rs.Fields("FDBericht").Value & "" = "M" And rs.Fields("FDVorlagenName").Value & "" = ListBoxMonat.SelectedItem & "" Then
                    ' The text is matched against the parameter or the category, ignoring case.
                    rs.Fields("FDA").Value = If(InStr(rs.Fields("FDParameter").Value & "", tbMBPARSuchen.Text, CompareMethod.Text) > 0 Or InStr(rs.Fields("FDKategorie").Value & "", tbMBPARSuchen.Text, CompareMethod.Text) > 0, "1", "")
                    rs.Update()
                End If
                rs.MoveNext()
            Loop
            rs.Close()
        End If
        MB_LadenSteuerung()
    End Sub

    ' Button35: every formula field of the month; Button37: today's only. Then the report reloads.
    Private Sub Button35_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button35.Click, Button37.Click
        ' Locked or read-only access changes nothing.
        If frmMain.BTBgesperrt Or frmMain.ZugangNurLesen Then Exit Sub
        ' MB_FehlendeFormelnBerechnen reads this flag. It is set back to False straight afterwards
        ' so later calls compute only what is missing.
        AlleFormelfelderNeuBerechnenFlag = (sender Is Button35)
        Me.Cursor = Cursors.WaitCursor
        MB_FehlendeFormelnBerechnen()
        AlleFormelfelderNeuBerechnenFlag = False
        Me.Cursor = Cursors.Default
        MB_LadenSteuerung()
    End Sub

    ' After a deletion in the month grid: the formula parameters of those rows that use a deleted parameter, computed
    ' as their entry computes an empty cell (MB_Vorbesetzung) and, where that changes them, saved as it saves (MBSpeichern).
    Private Sub MB_FormelnNeuBerechnen(ByVal Geloescht As List(Of Point))
        ' The focus cell is borrowed for each recalculated cell and restored at the end.
        Dim Fokus As Point = Grid1.FocusCell
        ' Row 2 of each deleted column holds that column's parameter name.
        Dim Parameter = Geloescht.Select(Function(p) CStr(Grid1.Cells(p.X, 2).Value & "")).ToList
        Dim rs = dbOpenRsTBL(Cn, "tblBt", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        ' Each affected date row is processed once, even when several cells in it were deleted.
        For Each r In Geloescht.Select(Function(p) p.Y).Distinct.ToList
            For c As Integer = 1 To Grid1.Cols.Count - 1
                ' Find searches forward from the current record, so each lookup starts again at
                ' the first record.
                rs.MoveFirst()
                rs.Find("Parameter = '" & Grid1.Cells(c, 2).Value & "' ")
                ' Columns without a parameter record or without a formula are skipped.
                If rs.EOF OrElse rs.Fields("eFormel").Value & "" = "" Then Continue For
                Dim Quellen As New List(Of String)
                ' The six source fields are eFormelToParameter and eFormelToParameter2 to
                ' eFormelToParameter6.
                For Each f In {"", "2", "3", "4", "5", "6"} : Quellen.Add(rs.Fields("eFormelToParameter" & f).Value & "") : Next
                ' Each own-formula variable has its first four characters cut off. "a = Zulauf"
                ' becomes "Zulauf".
                For Each v In Split(rs.Fields("eEigeneFormelVar").Value & "", ";") : Quellen.Add(Mid(v, 5)) : Next ' "a = Zulauf"
                ' Only formulas that use at least one deleted parameter are recalculated.
                If Not Quellen.Intersect(Parameter).Any Then Continue For
                Dim Alt As String = Grid1.Cells(c, r).Value & ""
                ' The cell is emptied so MB_Vorbesetzung computes it as it would a new, empty
                ' cell.
                Grid1.Cells(c, r).Value = ""
                Grid1.FocusCell = New Point(c, r)
                MB_Vorbesetzung()
                ' The old value is set as AlterAenderungswert before MBSpeichern runs.
                AlterAenderungswert = Alt
                ' The value is saved only if it changed. Otherwise the old value goes back into
                ' the cell unchanged.
                If TextEditBox.Text <> Alt Then MBSpeichern() Else Grid1.Cells(c, r).Value = Alt
            Next
        Next
        rs.Close()
        TextEditBox.Text = "" : AlterAenderungswert = ""
        Grid1.FocusCell = Fokus
    End Sub

    ' Double-click = the Enter key of Grid1_KeyDown (its guards: layout, licence, date row).
    Private Sub Grid1_CellDoubleClick(ByVal sender As Object, ByVal e As dalneVia.CellClickEventArgs) Handles Grid1.CellDoubleClick
        ' Only the month view's data rows (row 4 and below) and value columns (column 1 and up)
        ' open an edit.
        If BtnFlag <> "Monat" Or e.Row < 4 Or e.Column < 1 Then Exit Sub
        Grid1_KeyDown(Grid1, New KeyEventArgs(Keys.Enter))
    End Sub

    Private Sub Grid1_CellClick(ByVal sender As Object, ByVal e As dalneVia.CellClickEventArgs) Handles Grid1.CellClick, GridTB.CellClick, GridJB.CellClick
        Dim g As dalneVia.Grid = sender
        ' The guard skips the date column, grids with fewer than three rows, and clicks beyond the
        ' last column.
        If e.Column < 1 Or g.Rows.Count < 3 Or g.Cols.Count <= e.Column Then Exit Sub
        ' The header text comes from row 1 in GridJB and from row 2 in the other grids.
        ToolStripStatusLabel1.Text = (g.Cells(e.Column, If(g Is GridJB, 1, 2)).Value & "") & "  " & (g.Cells(e.Column, e.Row).Value & "")
    End Sub

    Private Sub Grid1_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles Grid1.MouseLeave
        MBPfeilZeigen = True
        CursorLinieMB_h.Visible = False
    End Sub

    '--- settings checkboxes ---
    Private Sub cbCursorNachUnten_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles cbCursorNachUnten.MouseUp
        ' Like the other checkboxes, this one saves on MouseUp, after the click has changed
        ' Checked.
        SaveSetting("DALTETECBtNet", "frmBericht", "CursorNachUnten", cbCursorNachUnten.Checked)
    End Sub
    Private Sub cbMausLinieMB_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles cbMausLinieMB.MouseUp
        MBLinieAmCursor = cbMausLinieMB.Checked
        SaveSetting("DALTETECBtNet", "frmBericht", "MausLinieMB", cbMausLinieMB.Checked)
    End Sub
    Private Sub cbTBAutostart_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles cbTBAutostart.MouseUp
        SaveSetting("DALTETECBtNet", "frmBericht", "TBWiederLaden", cbTBAutostart.Checked)
    End Sub
    Private Sub CheckBox4_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles CheckBox4.MouseUp
        SaveSetting("DALTETECBtNet", "frmBericht", "TBAlleUebernehmen", CheckBox4.Checked)
    End Sub

    '--- day report: entry and transfer ---
    Private Sub RBTB_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles RB1TB.MouseUp, RB2TB.MouseUp
        ' Switching the day layout reloads the report only when a template is chosen.
        If ListBoxTag.SelectedIndex >= 0 Then MonthCalendar1_DateSelected(Nothing, Nothing)
    End Sub

    ' Double-click on a reading (data entry view only): column 0 takes a new time (DTP_TB), the others a value.
    Private Sub GridTB_CellDoubleClick(ByVal sender As Object, ByVal e As dalneVia.CellClickEventArgs) Handles GridTB.CellDoubleClick
        TBEingabeStarten()
    End Sub
    Private Sub GridTB_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles GridTB.KeyUp
        If e.KeyCode = Keys.Enter Then TBEingabeStarten()
    End Sub

    Private Sub TBEingabeStarten()
        ' Entry is possible only in the first day layout (RB1TB) and with write access.
        If Not RB1TB.Checked Or frmMain.BTBgesperrt Or frmMain.ZugangNurLesen Then Exit Sub
        Dim z As Point = GridTB.FocusCell
        ' Letzte is the last time row. With Tageswert at row 20, readings can be entered in rows 4
        ' to 11. If no Tageswert row exists, TBTageswertZeile returns Rows.Count.
        Dim Letzte As Integer = TBTageswertZeile() - 9 ' the rows Summe..Tageswert follow the time rows
        If z.Y < 4 Or z.Y > Letzte Then Exit Sub
        If z.X = 0 Then
            DTP_TB.Format = DateTimePickerFormat.Custom : DTP_TB.CustomFormat = "HH:mm:ss" : DTP_TB.ShowUpDown = True
            ' The picker combines the calendar day with the row's time, or with the current time
            ' for a row that has none yet.
            DTP_TB.Value = MonthCalendar1.SelectionStart.Date + If(IsDate(GridTB.Cells(0, z.Y).Value & ""), CDate(GridTB.Cells(0, z.Y).Value).TimeOfDay, Now.TimeOfDay)
            GridTB.ControlEditInfo.Control = DTP_TB
            DTP_TB.Dock = DockStyle.Fill
        ElseIf IsDate(GridTB.Cells(0, z.Y).Value & "") Then
            TextEditBoxTB.Text = GridTB.Cells(z.X, z.Y).Value & ""
            GridTB.ControlEditInfo.Control = TextEditBoxTB
            TextEditBoxTB.Dock = DockStyle.Fill
        Else
            Exit Sub
        End If
        GridTB.BeginEdit()
    End Sub

    ' The row labelled "Tageswert" (TBLaden writes it below the readings and their statistics).
    Private Function TBTageswertZeile() As Integer
        ' The search runs upward from the last row and stops at row 4. Both the German and the
        ' English label are accepted.
        For r As Integer = GridTB.Rows.Count - 1 To 4 Step -1
            If GridTB.Cells(0, r).Value & "" = "Tageswert" Or GridTB.Cells(0, r).Value & "" = "Daily value" Then Return r
        Next
        ' Rows.Count means "not found". Callers treat any result of at least Rows.Count as no
        ' Tageswert row.
        Return GridTB.Rows.Count
    End Function

    ' Enter in the time picker: a new (or moved) time row; then the value is typed in TextEditBoxTB.
    Private Sub DTP_TB_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles DTP_TB.KeyPress
        ' Escape closes the picker without changing the row.
        If e.KeyChar = ChrW(27) Then GridTB.EndEdit() : GridTB.ControlEditInfo.Control = Nothing : Exit Sub
        If e.KeyChar <> ChrW(13) Then Exit Sub
        e.Handled = True
        Dim z As Point = GridTB.FocusCell
        GridTB.EndEdit() : GridTB.ControlEditInfo.Control = Nothing
        ' The time is written in the invariant HH:mm:ss format, so CDate in TextEditBoxTB_KeyDown
        ' can read it back.
        GridTB.Cells(0, z.Y).Value = DTP_TB.Value.ToString("HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
        ' The focus moves to at least column 1, so TBEingabeStarten then opens the value entry for
        ' that row.
        GridTB.FocusCell = New Point(Math.Max(z.X, 1), z.Y)
        TBEingabeStarten()
    End Sub

    ' Enter writes the reading into the day database table <DBNr> (one row per time), then the report reloads.
    Private Sub TextEditBoxTB_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles TextEditBoxTB.KeyDown
        ' Escape and the arrow keys close the editor without saving.
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then GridTB.EndEdit() : GridTB.ControlEditInfo.Control = Nothing : Exit Sub
        If e.KeyCode <> Keys.Enter Then Exit Sub
        e.SuppressKeyPress = True
        If frmMain.BTBgesperrt Or frmMain.ZugangNurLesen Then Exit Sub
        Dim z As Point = GridTB.FocusCell
        Dim Wert As String = Trim(TextEditBoxTB.Text)
        ' English input has its points replaced by commas, so the value is stored in the same form
        ' as German input.
        If Sprache = "e" Then Wert = Replace(Wert, ".", ",")
        GridTB.EndEdit() : GridTB.ControlEditInfo.Control = Nothing
        ' The column is mapped to its DBNr. Column 0 or a column outside the template gives "",
        ' and nothing is saved.
        Dim DBNr As String = TBDBNr(z.X)
        If DBNr = "" Or CnTB Is Nothing Then Exit Sub
        ' A number or counter (eTyp 0/1) takes numbers only, as the month entry checks it (MBSpeichern).
        Dim rb = dbOpenRsTBL(Cn, "tblBt", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        ' Only the eTyp of this DBNr is needed. If no record matches, eTyp is treated as empty.
        rb.Find("DBNr = '" & DBNr & "' ")
        Dim Typ As String = If(rb.EOF, "", rb.Fields("eTyp").Value & "")
        rb.Close()
        ' For eTyp "", "0" or "1", text such as "abc" is rejected. An empty value is allowed and
        ' clears the reading.
        If (Typ = "" Or Typ = "0" Or Typ = "1") And Wert <> "" And Not IsNumeric(Wert) Then
            MsgBox(GridTB.Cells(z.X, 2).Value & " = " & Wert & " " & vbLf & If(Sprache = "e", "Input error           ", "Eingabefehler           "), MsgBoxStyle.Critical)
            Exit Sub
        End If
        Dim Zeitpunkt As Date = MonthCalendar1.SelectionStart.Date + CDate(GridTB.Cells(0, z.Y).Value).TimeOfDay
        Dim DatumZeit As String = CStr(Zeitpunkt)
        ' A midnight time converts to text without a time part. The suffix makes it, for example,
        ' "05.03.2024 00:00:00", so the text matches what TBLaden looks up.
        If Zeitpunkt.TimeOfDay.Ticks = 0 Then DatumZeit = CStr(Zeitpunkt) & " 00:00:00" ' as TBLaden looks it up
        ' DatumWert is the whole OLE Automation day number of the reading's date.
        Dim DatumWert As String = CInt(Zeitpunkt.Date.ToOADate).ToString
        Dim rs = dbOpenRsTBL(CnTB, DBNr, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        ' The search only runs when the table has rows. An empty table or no match leaves EOF true
        ' and leads to AddNew.
        If Not rs.EOF Then rs.Find("DatumZeit = '" & DatumZeit & "' ")
        Dim Alt As String = ""
        ' A new time gets its own row, with the date, the time and the DBNr filled in.
        If rs.EOF Then
            rs.AddNew()
            rs.Fields("DatumWert").Value = DatumWert
            rs.Fields("DatumZeit").Value = DatumZeit
            rs.Fields("dblDatumUhrzeit").Value = Zeitpunkt.ToOADate.ToString
            rs.Fields("DBNr").Value = DBNr
        Else
            Alt = rs.Fields("Wert").Value & ""
        End If
        rs.Fields("Wert").Value = Wert
        rs.Update()
        rs.Close()
        ' The change is logged with the old value, which is "" for a new row.
        Aenderung_Protokollieren(Zeitpunkt.Date, DBNr, GridTB.Cells(z.X, 2).Value & "", Alt, Wert, ListBoxTag.SelectedItem & "")
        ' The day report reloads so the statistics rows include the new value.
        MonthCalendar1_DateSelected(Nothing, Nothing)
        Try
            ' The old focus cell may no longer exist after the reload. In that case the error is
            ' caught and the focus stays where the reload put it.
            GridTB.FocusCell = z
        Catch ex As Exception
        End Try
    End Sub

    ' The DBNr of GridTB column x: the x-th row of the day template (TBLaden fills the columns in FDIndex order).
    Private Function TBDBNr(ByVal x As Integer) As String
        ' Column 1 maps to the first template entry. Column 0 and columns beyond the template give
        ' "".
        If x < 1 Then Return ""
        Dim Vorlage = TBVorlageDBNr()
        Return If(x <= Vorlage.Count, Vorlage(x - 1), "")
    End Function

    ' The DBNr of the chosen day template's rows in FDIndex order.
    Private Function TBVorlageDBNr() As List(Of String)
        Dim rs = dbOpenRsTBL(Cn, "tblFD", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient), Vorlage As New List(Of String())
        Do While Not rs.EOF
            If rs.Fields("FDBericht").Value & "" = "T" And rs.Fields("FDVorlagenName").Value & "" = ListBoxTag.SelectedItem & "" Then Vorlage.Add({rs.Fields("FDIndex").Value & "", rs.Fields("FDDBNr").Value & ""})
            rs.MoveNext()
        Loop
        rs.Close()
        ' FDIndex is sorted as text, ordinally, so "10" comes before "2".
        Return Vorlage.OrderBy(Function(v) v(0), StringComparer.Ordinal).Select(Function(v) v(1)).ToList
    End Function

    Private Sub Aenderung_Protokollieren(ByVal Datum As Date, ByVal DBNr As String, ByVal Parameter As String, ByVal Alt As String, ByVal Neu As String, ByVal Bericht As String)
        Dim ra = dbOpenRs(Cn, "tblÄnderungen", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        ra.AddNew()
        ra.Fields("cDatum").Value = Format(Datum, "dd.MM.yyyy")
        ra.Fields("cDatumWert").Value = CInt(Datum.ToOADate).ToString
        ra.Fields("dblAnderungszeitpunkt").Value = Now.ToOADate.ToString
        ra.Fields("cDBNr").Value = DBNr
        ra.Fields("cParameter").Value = Parameter
        ra.Fields("cBerichtName").Value = Bericht
        ra.Fields("cAlterWert").Value = Alt
        ra.Fields("cNeuerWert").Value = Neu
        ra.Fields("cPerson").Value = frmMain.ZugangPerson & ""
        ' An empty old value logs "Neu", an empty new value logs "Gelöscht", and anything else
        ' logs "Geändert".
        ra.Fields("cVorgang").Value = If(Alt = "", "Neu", If(Neu = "", "Gelöscht", "Geändert"))
        ra.Update()
        ra.Close()
    End Sub

    ' "Tageswerte in Monatsbericht übernehmen": each column's Tageswert goes into the plant's data table
    ' (tblBt.KatID, field DBNr) at the selected day; CheckBox4 = all without asking.
    Private Sub ButtonTBinMB_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        ' A locked or read-only plant, or a grid with no value columns, transfers nothing.
        If frmMain.BTBgesperrt Or frmMain.ZugangNurLesen Or GridTB.Cols.Count < 2 Then Exit Sub
        Dim Zeile As Integer = TBTageswertZeile()
        ' Without a Tageswert row there is nothing to transfer.
        If Zeile >= GridTB.Rows.Count Then Exit Sub
        Dim Datum As Date = MonthCalendar1.SelectionStart.Date
        Dim DatumWert As String = CInt(Datum.ToOADate).ToString
        Dim n As Integer = 0
        Dim rsBt = dbOpenRsTBL(Cn, "tblBt", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        For x As Integer = 1 To GridTB.Cols.Count - 1
            Dim Wert As String = GridTB.Cells(x, Zeile).Value & ""
            Dim DBNr As String = TBDBNr(x)
            ' Empty day values and columns without a DBNr are skipped.
            If Wert = "" Or DBNr = "" Then Continue For
            ' MoveFirst comes before Find because Find only searches forward from the current
            ' record.
            rsBt.MoveFirst()
            rsBt.Find("DBNr = '" & DBNr & "' ")
            If rsBt.EOF Then Continue For
            ' KatID names the plant's data table, and the parameter's DBNr names the field inside
            ' it.
            Dim Kat As String = rsBt.Fields("KatID").Value & ""
            Dim Par As String = rsBt.Fields("Parameter").Value & ""
            ' Unless CheckBox4 is on, each value is confirmed separately. Answering No skips only
            ' that value.
            If Not CheckBox4.Checked AndAlso MsgBox(Par & ": " & Wert & vbCrLf & "in den Monatsbericht (" & Format(Datum, "dd.MM.yyyy") & ") übernehmen?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Tageswerte übernehmen") = MsgBoxResult.No Then Continue For
            Dim rs = dbOpenRsTBL(Cn, Kat, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            If Not rs.EOF Then rs.MoveFirst()
            ' The date row is found by DatumWert. If there is none, a new row with the date in
            ' both forms is added.
            rs.Find("Datumwert = '" & DatumWert & "' ")
            If rs.EOF Then rs.AddNew() : rs.Fields("Datum").Value = Format(Datum, "dd.MM.yyyy") : rs.Fields("DatumWert").Value = DatumWert
            Dim Alt As String = rs.Fields(DBNr).Value & ""
            rs.Fields(DBNr).Value = Wert
            rs.Update()
            rs.Close()
            Aenderung_Protokollieren(Datum, DBNr, Par, Alt, Wert, ListBoxTag.SelectedItem & "")
            n += 1
        Next
        rsBt.Close()
        ' Formulas are recalculated only if something was transferred, and only for the month of
        ' the transferred day.
        If n > 0 Then ' the formula fields of the day's month that are still empty, as Button35 computes them
            AktuMonat = Datum.Month : udMonat.Value = Datum.Year
            AlleFormelfelderNeuBerechnenFlag = True
            MB_FehlendeFormelnBerechnen()
        End If
        ' The status shows the number of values actually written, which is 0 if all were skipped
        ' or refused.
        ToolStripStatusLabel1.Text = n & " Tageswert(e) in den Monatsbericht übernommen"
    End Sub

    '--- splitters, info box, tips ---
    Private Sub SplitContainer1_SplitterMoved(ByVal sender As Object, ByVal e As SplitterEventArgs) Handles SplitContainer1.SplitterMoved
        ' After the first drag, the left panel cannot be made narrower than 200 pixels.
        SplitContainer1.Panel1MinSize = 200
    End Sub
    Private Sub SplitContainer3_MouseUp(ByVal sender As Object, ByVal e As EventArgs) Handles SplitContainer3.MouseUp, SplitContainer3.SplitterMoved
        ' Moving the splitter changes the panel heights, so the buttons and panels are arranged
        ' again.
        BtnMen()
    End Sub
    Private Sub rtbInfobox_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles rtbInfobox.MouseEnter
        ' An empty info box does not expand.
        If rtbInfobox.TextLength = 0 Then Exit Sub
        SplitContainer3SplitterDistance = SplitContainer3.SplitterDistance
        ' The old distance is kept and the box grows to a fifth of the height. With a height of
        ' 500 the splitter moves to 400.
        SplitContainer3.SplitterDistance = SplitContainer3.Height - (SplitContainer3.Height / 5)
    End Sub
    Private Sub rtbInfobox_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles rtbInfobox.MouseLeave
        ' The distance is restored only if one was saved on enter, since 0 means nothing was
        ' saved.
        If rtbInfobox.TextLength = 0 Or SplitContainer3SplitterDistance = 0 Then Exit Sub
        SplitContainer3.SplitterDistance = SplitContainer3SplitterDistance
    End Sub
    Private Sub PictureBox22_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PictureBox22.Click, Label83.Click
        frmBerichtW.PictureBox22_Click(sender, e)
    End Sub

    ' Opens the settings on the day-report filter page (the filter decides which value Button2 transfers).
    Private Sub Button34_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button34.Click
        If Sprache = "e" Then
            MsgBox("The module 'settings' is now open.  " & vbCrLf & "Please select there first the parameter from the left list, " & vbCrLf & "and then select the desired FILTER in section 'daily reports'.")
        Else
            MsgBox("Es wird nun das Modul 'Einstellungen' geladen.  " & vbCrLf & "Bitte wählen Sie dort zuerst den Parameter aus der linken Liste aus, " & vbCrLf & "und anschließend den gewünschten FILTER im Bereich 'Tagesberichte'.")
        End If
        ' This flag is raised before frmErstellen opens.
        OptionenFensterFlag = True
        frmErstellen.Show()
        frmErstellen.BringToFront()
    End Sub

    '--- year report ---
    Private Sub RBJB_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RB365JB.Click, RB12JB.Click, RB12KAJB.Click, RBAuswertungJB.Click
        ' Each click on a year type reloads the year report in that type.
        JB_Laden()
    End Sub
    Private Sub RBJB_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RB12JB.CheckedChanged, RB12KAJB.CheckedChanged, RBAuswertungJB.CheckedChanged
        ' The month range and the previous-years option are usable only for the summary.
        txtVonMonat.Enabled = RBAuswertungJB.Checked : txtBisMonat.Enabled = RBAuswertungJB.Checked
        cbJBZFmitVorjahren.Enabled = RBAuswertungJB.Checked
    End Sub
    Private Sub cbJBZFmitVorjahren_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cbJBZFmitVorjahren.Click
        ' The number of previous years can be edited only while previous years are included. The
        ' summary reloads right away.
        udJBZfMitVorjahr.Enabled = cbJBZFmitVorjahren.Checked
        If RBAuswertungJB.Checked Then JB_Laden()
    End Sub
    Private Sub txtVonMonat_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtVonMonat.KeyUp, txtBisMonat.KeyUp
        Dim t As TextBox = sender
        If t.Text = "" Then Exit Sub
        ' Invalid input is reset: "13" or "2.5" in txtBisMonat becomes "12", and in txtVonMonat it
        ' becomes "1". An empty box is left as it is.
        If Not IsNumeric(t.Text) OrElse Val(t.Text) < 1 OrElse Val(t.Text) > 12 OrElse Val(t.Text) <> Int(Val(t.Text)) Then t.Text = If(t Is txtVonMonat, "1", "12") : t.SelectAll()
        ' Enter reloads the summary with the new range.
        If e.KeyCode = Keys.Enter And RBAuswertungJB.Checked Then JB_Laden()
    End Sub

End Class
