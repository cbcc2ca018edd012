' Schedules automatic runs for three tabs (MB, TB and SB), handles the source-type choice for a
' parameter, and copies or deletes parameter settings. Each tick handler reads its own interval in
' minutes and its own cycle start minute. It then either fires inside a one-second window at a
' fixed clock time, or keeps a shared next-run timestamp field, moves it forward once it has
' passed, and calls the matching ButtonSofort handler. The TextChanged handlers keep the
' seconds-precision time boxes that the timers read in step with the HH:mm boxes the user edits.
' The copy, paste and delete buttons share one stored value, the CopyDBNr column of tblOPCSetup,
' act on the tblOPC row with that DBNr, and then reload the list through ausOPCLaden.
Imports System
Imports ADODB
Imports MSScriptControl
Imports Microsoft
Imports System.Object
Imports System.Math


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only one of the three source-type combo boxes keeps its text at a time. Committing a CSV
    ''' type blanks the DB and XLS choices and then offers to tick the selected parameter.
    ''' </summary>
    Private Sub CBTypCSV_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBTypCSV.SelectionChangeCommitted
        CBTypDB.Text = ""   ' sonst würde das Selectevent des cbtyp ausgedeckt
        CBTypXLS.Text = ""
        HakenAktivierenInLV() ' Verhindert das man ohne aktivierten Suchend Eine Konfiguration eintragen kann
    End Sub

    ''' <summary>
    ''' Switches the input layout by an exact text match on "SQL_Server". Any other value takes the
    ''' Access layout: the path browse button is shown and all credential, alias, aggregation and
    ''' factor fields are hidden.
    ''' </summary>
    Private Sub CBTypDB_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBTypDB.SelectedValueChanged
        If CBTypDB.Text = "SQL_Server" Then
            Label48.Text = "SQL Servername, Port"   ' Datenbankpfad = SQL Databasename 
            Button5.Visible = False                 ' Datenbank Pfad Suchen Button
            Label37.Visible = True                  ' Benutzername lb
            txSQLBenName.Visible = True             ' Benutzername tx
            Label38.Visible = True                  ' Passwort lb
            txSQLPW.Visible = True                  ' Passwort tx
            Label46.Visible = True
            txFeldnamePARalias.Visible = True
            lbSQLParameterAlias.Visible = True
            txSQLParameterAlias.Visible = True      ' Parameter text für PARalias tx
            Label43.Visible = True
            cbSQLVerdichtungsArtTB.Visible = True
            Label44.Visible = True
            cbSQLVerdichtungTB.Visible = True
            Label45.Visible = True
            txSQLErgMalFaktor.Visible = True
            Label50.Text = "Feldname vom Datum/Uhrzeit"
            Label51.Visible = True
        Else
            Label48.Text = "Dateipfad zur MS-Access(c) Datenbank   (*.mdb)"
            Button5.Visible = True
            Label37.Visible = False
            txSQLBenName.Visible = False
            Label38.Visible = False
            txSQLPW.Visible = False
            Label46.Visible = False
            txFeldnamePARalias.Visible = False
            lbSQLParameterAlias.Visible = False
            txSQLParameterAlias.Visible = False
            Label43.Visible = False
            cbSQLVerdichtungsArtTB.Visible = False
            Label44.Visible = False
            cbSQLVerdichtungTB.Visible = False
            Label45.Visible = False
            txSQLErgMalFaktor.Visible = False
            Label50.Text = "Feldname vom Datum"
            Label51.Visible = False
        End If
    End Sub

    Private Sub CBTypDB_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBTypDB.SelectionChangeCommitted
        CBTypCSV.Text = ""    ' sonst würde das Selectevent des cbtyp ausgedeckt
        CBTypXLS.Text = ""
        HakenAktivierenInLV() ' Verhindert das man ohne aktivierten Suchend Eine Konfiguration eintragen kann
    End Sub

    Private Sub CBTypXLS_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBTypXLS.SelectionChangeCommitted
        CBTypDB.Text = ""    ' sonst würde das Selectevent des cbtyp ausgedeckt
        CBTypCSV.Text = ""
        HakenAktivierenInLV() ' Verhindert das man ohne aktivierten Suchend Eine Konfiguration eintragen kann
    End Sub

    ''' <summary>
    ''' Works only on the first selected ListView1 item, and only while that item is unticked. The
    ''' prompt is in English when Sprache is "e" and in German otherwise. Answering No returns
    ''' before the focus moves. With no selection, or with an item already ticked, the method only
    ''' moves the focus back to the list.
    ''' </summary>
    Sub HakenAktivierenInLV()
        If ListView1.SelectedItems.Count > 0 Then
            If ListView1.SelectedItems(0).Checked = False Then
                If Sprache = "e" Then
                    If MsgBoxResult.No = MsgBox("Enable hook for this parameter?" & vbNewLine, MsgBoxStyle.Question + MsgBoxStyle.YesNo) Then Exit Sub
                Else
                    If MsgBoxResult.No = MsgBox("Haken für diesen Parameter aktivieren?" & vbNewLine, MsgBoxStyle.Question + MsgBoxStyle.YesNo) Then Exit Sub
                End If
                ListView1.SelectedItems(0).Checked = True
            End If
        End If
        ListView1.Focus()
    End Sub

    Private Sub MaskedUhrzeit_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaskedUhrzeit.TextChanged
        ' A midnight entry does not become 00:00:00 but ten seconds past midnight. The TB and SB
        ' handlers use 12 and 14 seconds. Any other value gets the two seconds digits "00"
        ' appended.
        If MaskedUhrzeit.Text = "00:00" Then
            MaskedUhrzeit0001.Text = "00:00:10"
        Else
            MaskedUhrzeit0001.Text = MaskedUhrzeit.Text & "00"
        End If
    End Sub

    Private Sub MaskedUhrzeitTB_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MaskedUhrzeitTB.TextChanged
        If MaskedUhrzeitTB.Text = "00:00" Then
            MaskedUhrzeit0001TB.Text = "00:00:12"
        Else
            MaskedUhrzeit0001TB.Text = MaskedUhrzeitTB.Text & "00"
        End If
    End Sub

    Private Sub MaskedUhrzeitsB_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MaskedUhrzeitSB.TextChanged
        If MaskedUhrzeitSB.Text = "00:00" Then
            MaskedUhrzeit0001SB.Text = "00:00:14"
        Else
            MaskedUhrzeit0001SB.Text = MaskedUhrzeitSB.Text & "00"
        End If
    End Sub

    ''' <summary>
    ''' Decides on every tick of TimerAbfrageZeiten whether ButtonSofort_Click should run. In clock
    ''' mode the decision rests on UhrzeitVonBis. In interval mode it rests on the form field
    ''' NextAusgabeStartMB, which carries the next due time from one tick to the next.
    ''' </summary>
    Private Sub TimerAbfrageZeiten_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerAbfrageZeiten.Tick
        Dim CTdatum As Date = Now.Date
        Dim NextTimeAusgabe As Date
        Dim Minuten As Long
        Dim Minute1 As Date
        Dim Minute2 As Date
        Dim StartMinute As Integer

        Dim StartMinuteText As String = txtZyklusStartMinuteMB.Text     ' Die Startminute für die Zyklusauswahl in Minuten wird Festgelegt
        If StartMinuteText = "" Then StartMinuteText = "0"              ' der defaulswert ist 0 für die Zyklusstartminute
        If lbTimertickMB.Text = ":" Then lbTimertickMB.Text = "" Else lbTimertickMB.Text = ":"   ' macht das : unterschiedlich dargestellt wird 
        ' An empty interval is written back into the box as 60 before the conversion, so the user
        ' sees the default that is in effect.
        If txtMinuten.Text = "" Then txtMinuten.Text = "60"
        Minuten = CLng(txtMinuten.Text)                                                         ' für die Minuten eintrag
        Dim intLoopZaehler As Integer
        Dim iZaehler As Integer

        ' A start minute that is not numeric, including an empty box, ends the tick early. Neither
        ' mode fires until the box is corrected.
        If IsNumeric(txtZyklusStartMinuteMB.Text) Then
            StartMinute = CInt(txtZyklusStartMinuteMB.Text)
        Else
            Exit Sub
        End If

        If RBUhrzeit.Checked Then
            If IsDate(MaskedUhrzeit0001.Text) Then
                Minute1 = CDate(MaskedUhrzeit0001.Text)
                ' The time window runs from the stored time to one second later. Both ends are
                ' passed as strings, together with the current time, and UhrzeitVonBis decides
                ' whether the current time matches.
                Minute2 = DateAdd(DateInterval.Second, 1, Minute1)
                If UhrzeitVonBis(Date.Now, Minute1.ToString(), Minute2.ToString()) Then
                    If CBZeitsteuerung.Checked Then Call ButtonSofort_Click(Nothing, Nothing)  'Alle Parameter
                Else
                End If
            End If
        ElseIf RBAlleMinuten.Checked Then
            If CBZeitsteuerung.Checked Then
                ' Nothing happens until the stored next-run time has passed. The first try is a
                ' single step of Minuten. For example, with a next run at 11:15, Minuten 60 and a
                ' tick at 11:15:20, the field becomes 12:15, which already lies ahead, so the
                ' rebuild below is skipped.
                If NextAusgabeStartMB < Now Then
                    NextAusgabeStartMB = DateAdd(DateInterval.Minute, Minuten, NextAusgabeStartMB)
                    ' Still in the past after one step, so the schedule is rebuilt. CTdatum starts
                    ' at midnight today and advances minute by minute until its
                    ' minute equals the start minute. The search is capped at 61 steps. From there
                    ' it adds Minuten until it passes Now. For example, start minute 15 and
                    ' Minuten 60 give 00:15, 01:15, 02:15, and so on, so every run falls on minute
                    ' 15.
                    If NextAusgabeStartMB < Now Then
                        ' The outer loop only hunts for the first minute of today whose minute
                        ' value equals StartMinuteText. Its 61 passes from 00:00 are enough for
                        ' any start minute from 0 to 59. A larger value never matches, and the
                        ' field keeps its one-step value.
                        For intLoopZaehler = 0 To 60
                            If CTdatum.Minute <> CInt(StartMinuteText) Then
                                CTdatum = DateAdd(DateInterval.Minute, 1, CTdatum)
                            Else
                                NextAusgabeStartMB = CTdatum
                                ' Example trace with start minute 15, Minuten 60 and Now 10:40:
                                ' the search starts at 00:15 and makes eleven additions to reach
                                ' 11:15, the first time later than Now. With Minuten 1, the 1501
                                ' passes still cover the 1440 minutes of a day.
                                For iZaehler = 0 To 1500
                                    If NextAusgabeStartMB > Now Then GoTo ZyklusGefunden
                                    NextAusgabeStartMB = DateAdd(DateInterval.Minute, Minuten, NextAusgabeStartMB)
                                    lbNextZykMB.Text = Format(NextAusgabeStartMB, "dd.MM.yyyy HH:mm")
                                    ' The flag is set only here, after at least one step forward,
                                    ' and this method never clears it. If midnight plus the start
                                    ' minute already lies ahead, the jump happens before the flag
                                    ' is set.
                                    bolNextAusgabeStartFlagMB = True
                                Next iZaehler
                            End If
                        Next intLoopZaehler
                    End If
' Reached after a successful single step, after the jump out of the search, or when the search
' runs out. Once the flag is set, each time the due time passes the label is updated and
' ButtonSofort_Click runs once, because the new due time lies ahead again on the next ticks.
ZyklusGefunden:
                    If bolNextAusgabeStartFlagMB Then
                        lbNextZykMB.Text = Format(NextAusgabeStartMB, "dd.MM.yyyy HH:mm")
                        Call ButtonSofort_Click(Nothing, Nothing)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same scheduling as the MB timer, for the TB tab, with its own fields, labels and
    ''' ButtonSofortTB_Click. In interval mode it does not check CBZeitsteuerungTB, and its search
    ''' allows 1451 steps, which still covers 1440 one-minute steps.
    ''' </summary>
    Private Sub TimerAbfrageZeitenTB_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerAbfrageZeitenTB.Tick
        Dim CTdatum As Date = Now.Date
        Dim NextTimeAusgabe As Date
        Dim Minuten As Long
        Dim Minute1 As Date
        Dim Minute2 As Date
        Dim StartMinute As Integer

        Dim StartMinuteText As String = txtZyklusStartMinuteTB.Text     ' Die Startminute für die Zyklusauswahl in Minuten wird Festgelegt
        If StartMinuteText = "" Then StartMinuteText = "0"              ' der defaultwert ist 0 für die Zyklusstartminute
        If lbTimerTickTB.Text = ":" Then lbTimerTickTB.Text = "" Else lbTimerTickTB.Text = ":"
        If txtMinutenTB.Text = "" Then txtMinutenTB.Text = "60"
        Minuten = CLng(txtMinutenTB.Text)
        Dim intLoopZaehler As Integer
        Dim iZaehler As Integer

        If IsNumeric(txtZyklusStartMinuteTB.Text) Then
            StartMinute = CInt(txtZyklusStartMinuteTB.Text)
        Else
            Exit Sub
        End If

        If RBUhrzeitTB.Checked Then
            If IsDate(MaskedUhrzeit0001TB.Text) Then
                Minute1 = CDate(MaskedUhrzeit0001TB.Text)
                Minute2 = DateAdd(DateInterval.Second, 1, Minute1)
                If UhrzeitVonBisTB(Date.Now, Minute1.ToString(), Minute2.ToString()) Then
                    If CBZeitsteuerungTB.Checked Then Call ButtonSofortTB_Click(Nothing, Nothing)
                End If
            End If
        ElseIf RBAlleMinutenTB.Checked Then
            ' Everything inside this block, including the late-evening check, runs only on a tick
            ' where NextAusgabeStartTB has just been passed.
            If NextAusgabeStartTB < Now Then
                NextAusgabeStartTB = DateAdd(DateInterval.Minute, Minuten, NextAusgabeStartTB)
                If NextAusgabeStartTB < Now Then
                    For intLoopZaehler = 0 To 60
                        If CTdatum.Minute <> CInt(StartMinuteText) Then
                            CTdatum = DateAdd(DateInterval.Minute, 1, CTdatum)
                        Else
                            NextAusgabeStartTB = CTdatum
                            For iZaehler = 0 To 1450
                                If NextAusgabeStartTB > Now Then GoTo ZyklusGefunden
                                NextAusgabeStartTB = DateAdd(DateInterval.Minute, Minuten, NextAusgabeStartTB)
                                lbNextZykTB.Text = Format(NextAusgabeStartTB, "dd.MM.yyyy HH:mm")
                                bolNextAusgabeStartFlagTB = True
                            Next iZaehler
                        End If
                    Next intLoopZaehler
                End If
ZyklusGefunden:
                If bolNextAusgabeStartFlagTB Then
                    lbNextZykTB.Text = Format(NextAusgabeStartTB, "dd.MM.yyyy HH:mm")
                    Call ButtonSofortTB_Click(Nothing, Nothing)
                End If
                ' With both boxes ticked, an extra run happens strictly between 23:59:00 and
                ' 23:59:02 on the day chosen in DTPAbfrageDatumTB. Example: with Minuten 60, start
                ' minute 59 and today's date picked, a due time of 23:59 calls
                ' ButtonSofortTB_Click once above and once here on the same tick.
                If cbWerteVortagUndAktutagTB.Checked And cbInArchivTB.Checked Then
                    'SO Expression
                    Dim dStartDateExpr As Date = DTPAbfrageDatumTB.Value
                    ' The date text joined with a fixed clock time is converted to Date
                    ' implicitly, using the current culture's date format.
                    Dim dStartTimeExpr As Date = CStr(dStartDateExpr.Date) & " 23:59:00"
                    Dim dEndDateExpr As Date = DTPAbfrageDatumTB.Value
                    Dim dEndTimeExpr As Date = CStr(dEndDateExpr.Date) & " 23:59:02"
                    'SO Expression
                    If Now > dStartTimeExpr And Now < dEndTimeExpr Then
                        If bolNextAusgabeStartFlagTB Then Call ButtonSofortTB_Click(Nothing, Nothing)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' SB version of the scheduler. Unlike the other two, it exits when the interval box is not
    ''' numeric and it has no blinking tick label. Like TB, its interval mode ignores
    ''' cbZeitsteuerungSB.
    ''' </summary>
    Private Sub TimerAbfrageZeitenSB_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerAbfrageZeitenSB.Tick
        Dim CTdatum As Date = Now.Date
        Dim NextTimeAusgabe As Date
        Dim Minuten As Long
        Dim Minute1 As Date
        Dim Minute2 As Date
        Dim StartMinute As Integer

        Dim StartMinuteText As String = txtZyklusStartMinuteSB.Text     ' Die Startminute für die Zyklusauswahl in Minuten wird Festgelegt
        If StartMinuteText = "" Then StartMinuteText = "0"              ' der defaultwert ist 0 für die Zyklusstartminute
        Dim intLoopZaehler As Integer
        Dim iZaehler As Integer

        ' In this version an empty or non-numeric interval ends the tick instead of being replaced
        ' by 60.
        If IsNumeric(txtMinutenSB.Text) Then
            Minuten = CLng(txtMinutenSB.Text)
        Else
            Exit Sub
        End If

        If IsNumeric(txtZyklusStartMinuteSB.Text) Then
            StartMinute = CInt(txtZyklusStartMinuteSB.Text)
        Else
            Exit Sub
        End If

        If rbUhrzeitSB.Checked Then
            If IsDate(MaskedUhrzeit0001SB.Text) Then
                Minute1 = CDate(MaskedUhrzeit0001SB.Text)
                Minute2 = DateAdd(DateInterval.Second, 1, Minute1)
                If UhrzeitVonBisSB(Date.Now, Minute1.ToString(), Minute2.ToString()) Then
                    If cbZeitsteuerungSB.Checked Then Call ButtonSofortSB_Click(Nothing, Nothing)
                End If
            End If
        ElseIf rbAlleMinutenSB.Checked Then
            If NextAusgabeStartSB < Now Then
                NextAusgabeStartSB = DateAdd(DateInterval.Minute, Minuten, NextAusgabeStartSB)
                If NextAusgabeStartSB < Now Then
                    For intLoopZaehler = 0 To 60
                        If CTdatum.Minute <> CInt(StartMinuteText) Then
                            CTdatum = DateAdd(DateInterval.Minute, 1, CTdatum)
                        Else
                            NextAusgabeStartSB = CTdatum
                            For iZaehler = 0 To 1450
                                If NextAusgabeStartSB > Now Then GoTo ZyklusGefunden
                                NextAusgabeStartSB = DateAdd(DateInterval.Minute, Minuten, NextAusgabeStartSB)
                                lbNextZykSB.Text = Format(NextAusgabeStartSB, "dd.MM.yyyy HH:mm")
                                bolNextAusgabeStartFlagSB = True
                            Next iZaehler
                        End If
                    Next intLoopZaehler
                End If
ZyklusGefunden:
                If bolNextAusgabeStartFlagSB Then
                    lbNextZykSB.Text = Format(NextAusgabeStartSB, "dd.MM.yyyy HH:mm")
                    Call ButtonSofortSB_Click(Nothing, Nothing)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clicking any of these schedule controls starts the MB timer. In fixed-time mode there is no
    ''' next cycle to show, so the label shows a dash.
    ''' </summary>
    Private Sub RBUhrzeit_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RBUhrzeit.MouseUp
        TimerAbfrageZeiten.Start()
        If RBUhrzeit.Checked Then lbNextZykMB.Text = "-"
    End Sub

    Private Sub RBAlleMinuten_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RBAlleMinuten.MouseUp
        TimerAbfrageZeiten.Start()
    End Sub

    Private Sub MaskedUhrzeit_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MaskedUhrzeit.MouseUp
        TimerAbfrageZeiten.Start()
    End Sub

    ''' <summary>
    ''' An interval of 0 would make DateAdd add nothing, so the interval schedule could never move
    ''' past Now. For that reason both 0 and an empty box become 60 when the box is validated.
    ''' </summary>
    Private Sub txtMinuten_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtMinuten.Validating
        If txtMinuten.Text = "0" Or txtMinuten.Text = "" Then txtMinuten.Text = "60"
    End Sub

    ''' <summary>
    ''' Copy: stores the selected parameter number as the single stored copy source. tblOPCSetup
    ''' works as a one-row store: an empty table gets a new row, and otherwise its first row is
    ''' overwritten. Nothing is stored when no item is selected or the selected item is unticked.
    ''' </summary>
    Private Sub Button24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button24.Click
        If selLV1DBNr = "" Then Exit Sub
        If ListView1.SelectedItems.Count > 0 Then
            If ListView1.SelectedItems(0).Checked = True Then
                rsKAAdo = dbOpenRsTBL(Cn, "tblOPCSetup", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                If rsKAAdo.EOF = False Then rsKAAdo.MoveFirst()
                If rsKAAdo.EOF = True Then
                    rsKAAdo.AddNew()
                    rsKAAdo.Fields("CopyDBNr").Value = selLV1DBNr
                    rsKAAdo.Update()
                Else
                    rsKAAdo.Fields("CopyDBNr").Value = selLV1DBNr
                    rsKAAdo.Update()
                End If
                rsKAAdo.Close()
                rsKAAdo = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Paste: after a confirmation, reads the stored number and buffers every column value of that
    ''' tblOPC row as text. It then writes those values into the row of the selected parameter and
    ''' reloads the list.
    ''' </summary>
    Private Sub Button25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button25.Click
        Dim AnzahlFelder As Integer
        Dim Buf As String
        Dim selLV12DBNr As String = selLV1DBNr
        Dim CopyField(5000) As String

        Dim AF1 As Integer
        Dim StartMinute As Integer

        Dim intLoopZaehler As Integer
        Dim iZaehler As Integer

        Dim Buf1 As String = ""

        If ListView1.SelectedItems.Count > 0 Then
            If ListView1.SelectedItems(0).Checked = True Then
                If Sprache = "e" Then
                    If MsgBoxResult.No = MsgBox("Transfer copied settings on these parameters?" & vbNewLine, MsgBoxStyle.Question + MsgBoxStyle.YesNo) Then Exit Sub
                Else
                    If MsgBoxResult.No = MsgBox("Kopierte Einstellungen auf diesen Parameter übertragen?" & vbNewLine, MsgBoxStyle.Question + MsgBoxStyle.YesNo) Then Exit Sub
                End If
                selLV1DBNrCopy = ""
                rsKAAdo = dbOpenRsTBL(Cn, "tblOPCSetup", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                If rsKAAdo.EOF = False Then rsKAAdo.MoveFirst()
                ' All rows are walked and the last CopyDBNr wins. With the single row that
                ' Button24 keeps, this is the stored value. An empty table leaves the value empty,
                ' and a Null value becomes an empty string.
                Do Until rsKAAdo.EOF = True
                    selLV1DBNrCopy = rsKAAdo.Fields("CopyDBNr").Value & ""
                    rsKAAdo.MoveNext()
                Loop
                rsKAAdo.Close()
                rsKAAdo = Nothing
                AF1 = 0
                rsOPCAdo = dbOpenRsTBL(Cn, "tblOPC", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                If rsOPCAdo.EOF = False Then rsOPCAdo.MoveFirst()
                rsOPCAdo.Find("DBNr = '" & selLV1DBNrCopy & "'", 0, SearchDirectionEnum.adSearchForward)
                ' If the stored number is not found, CopyField stays unfilled. Appending "" turns
                ' its Nothing entries into empty strings, so the paste below clears the target
                ' columns.
                If rsOPCAdo.EOF = False Then
                    For AF1 = 0 To rsOPCAdo.Fields.Count - 1
                        Buf = rsOPCAdo.Fields(AF1).Value & ""
                        CopyField(AF1) = Buf
                    Next AF1
                End If
                rsOPCAdo.Close()
                rsOPCAdo = Nothing
                AnzahlFelder = AF1
                rsOPCAdo = dbOpenRsTBL(Cn, "tblOPC", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                If rsOPCAdo.EOF = False Then rsOPCAdo.MoveFirst()
                rsOPCAdo.Find("DBNr = '" & selLV1DBNr & "'", 0, SearchDirectionEnum.adSearchForward)
                If rsOPCAdo.EOF = False Then
                    For AF1 = 0 To rsOPCAdo.Fields.Count - 1
                        ' Columns 0 and 1 of the target row keep their values. Each later column
                        ' is written and saved by its own Update call. The 5001-slot buffer limits
                        ' how many columns can be carried over.
                        If AF1 >= 2 Then
                            Buf = CopyField(AF1) & ""
                            rsOPCAdo.Fields(AF1).Value = CopyField(AF1) & ""
                            rsOPCAdo.Update()
                        End If
                    Next AF1
                Else
                    Exit Sub
                End If
                rsOPCAdo.Close()
                rsOPCAdo = Nothing
                Call ausOPCLaden() ' Refresh dieser 
            End If
        End If
    End Sub

    ''' <summary>
    ''' Delete: first stores the selected number in tblOPCSetup exactly as the copy button does.
    ''' Then, after a confirmation whose default answer is No, it reads the number back and deletes
    ''' the tblOPC row with that number. Afterwards the stored copy source is the deleted number, so
    ''' a later paste finds no source row.
    ''' </summary>
    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim CopyField(5000) As String
        Dim Buf As String
        Dim Hilfstext As String

        If selLV1DBNr = "" Then Exit Sub

        If ListView1.SelectedItems.Count > 0 Then
            If ListView1.SelectedItems(0).Checked = True Then
                rsKAAdo = dbOpenRsTBL(Cn, "tblOPCSetup", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                If rsKAAdo.EOF = False Then rsKAAdo.MoveFirst()
                If rsKAAdo.EOF = True Then
                    rsKAAdo.AddNew()
                    rsKAAdo.Fields("CopyDBNr").Value = selLV1DBNr
                    rsKAAdo.Update()
                Else
                    rsKAAdo.Fields("CopyDBNr").Value = selLV1DBNr
                    rsKAAdo.Update()
                End If
                rsKAAdo.Close()
                rsKAAdo = Nothing
            End If
        End If

        Dim DBNrMerk As String = selLV1DBNr

        Hilfstext = ""
        If ListView1.SelectedItems.Count > 0 Then
            If ListView1.SelectedItems(0).Checked = True Then
                If Sprache = "e" Then
                    If MsgBoxResult.No = MsgBox("Delete parameter settings?" & vbNewLine, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) Then Exit Sub
                Else
                    If MsgBoxResult.No = MsgBox("Parameter-Einstellungen löschen?" & vbNewLine, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) Then Exit Sub
                End If

                selLV1DBNrCopy = ""
                rsKAAdo = dbOpenRsTBL(Cn, "tblOPCSetup", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                If rsKAAdo.EOF = False Then rsKAAdo.MoveFirst()
                ' Both branches require the same ticked selection, so the value read here is
                ' normally the number written just above.
                Do Until rsKAAdo.EOF = True
                    selLV1DBNrCopy = rsKAAdo.Fields("CopyDBNr").Value & ""
                    rsKAAdo.MoveNext()
                Loop
                rsKAAdo.Close()
                rsKAAdo = Nothing
                rsOPCAdo = dbOpenRsTBL(Cn, "tblOPC", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                If rsOPCAdo.EOF = False Then rsOPCAdo.MoveFirst()
                rsOPCAdo.Find("DBNr = '" & selLV1DBNrCopy & "'", 0, SearchDirectionEnum.adSearchForward)
                If rsOPCAdo.EOF = False Then
                    ' Only the row that Find positioned on is removed. If there is no match, the
                    ' recordset stays at EOF and nothing is deleted.
                    rsOPCAdo.Delete(AffectEnum.adAffectCurrent)
                End If
                rsOPCAdo.Close()
                rsOPCAdo = Nothing

                Call ausOPCLaden() 'bzw. Refresh dieser
            End If
        End If
    End Sub

    ''' <summary>
    ''' Choosing all parameters clears the single-parameter choice so that it does not stay shown.
    ''' </summary>
    Private Sub RBAlleParameter_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RBAlleParameter.MouseUp
        CBEinParameter.Text = ""
    End Sub

    Private Sub RBAlleParameterTB_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RBAlleParameterTB.MouseUp
        CBEinParameterTB.Text = ""
    End Sub

    Private Sub CBWertÜberschreiben_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBWertÜberschreiben.CheckedChanged
        ' Red text marks that overwriting is switched on. Black text returns when it is switched
        ' off.
        If CBWertÜberschreiben.Checked = True Then
            CBWertÜberschreiben.ForeColor = Color.Red
        Else
            CBWertÜberschreiben.ForeColor = Color.Black
        End If
    End Sub

    Private Sub RBEinParameter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBEinParameter.CheckedChanged
    End Sub

End Class
