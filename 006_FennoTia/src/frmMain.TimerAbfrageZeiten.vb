' Handles part of the main form's settings: choosing a data-source type in one of four combo
' boxes, three timer-driven output schedules (MB, TB, SB), and copying one parameter's settings
' onto another in the tblOPC table. Each type choice clears the other three combo boxes and then
' offers to tick the selected ListView1 item; the OPC choice also rewrites EXDatenTyp on every OPC
' row of tblOPC. Each schedule's tick either waits for a one-second window at a fixed clock time
' or keeps a next-due time stepped forward by the configured minutes, and calls the matching
' ButtonSofort handler when due. Copying takes two clicks: Button24 records the selected DBNr in
' tblOPCSetup, and Button25 later reads it back and overwrites the selected row from field index 2
' on with the recorded row's values.
Imports System.Runtime.InteropServices     ' DllImport
Imports ADODB
Imports System.Data.OleDb

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Recordset used only inside the OPC type handler, which opens it, walks it and sets it back
    ''' to Nothing.
    ''' </summary>
    Public rsDatenAdo3 As ADODB.Recordset
    ''' <summary>
    ''' DBNr of the copy source, read back from tblOPCSetup by Button25_Click.
    ''' </summary>
    Private selLV1DBNrCopy As String
    ''' <summary>
    ''' Next due time of the MB interval schedule. It starts at the DateTime default, far in the
    ''' past, so the first interval tick always lands in the realignment branch.
    ''' </summary>
    Private NextAusgabeStartMB As System.DateTime

    ''' <summary>
    ''' While True, Button25_Click refuses to paste settings.
    ''' </summary>
    Private OpcAktivFlag As Boolean

    ''' <summary>
    ''' Only one of the four type combo boxes keeps a value: choosing CSV blanks the OPC, DB and XLS
    ''' boxes before offering to tick the selected parameter. The DB and XLS handlers below follow
    ''' the same pattern.
    ''' </summary>
    Private Sub CBTypCSV_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles CBTypCSV.SelectionChangeCommitted
        CBTypOPC.Text = ""
        CBTypDB.Text = ""
        CBTypXLS.Text = ""
        HakenAktivierenInLV()
    End Sub

    Private Sub CBTypDB_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles CBTypDB.SelectionChangeCommitted
        CBTypCSV.Text = ""
        CBTypOPC.Text = ""
        CBTypXLS.Text = ""
        HakenAktivierenInLV()
    End Sub

    Private Sub CBTypXLS_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles CBTypXLS.SelectionChangeCommitted
        CBTypOPC.Text = ""
        CBTypDB.Text = ""
        CBTypCSV.Text = ""
        HakenAktivierenInLV()
    End Sub

    Private Sub CBTypOPC_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles CBTypOPC.SelectionChangeCommitted
        ' The OPC text is captured before the other boxes are cleared; this captured value is what
        ' gets written into tblOPC below.
        Dim txt As String = CBTypOPC.Text
        If Sprache = "e" Then   ' Sprache Englisch
            MsgBox("The OPC-Type  '" & txt & "'  was set for all OPC parameters. (Only ONE OPC-Typ is possible!)", MsgBoxStyle.Information, Title:="OPC-Info")
        Else
            MsgBox("Der OPC-Typ  '" & txt & "'  wurde für alle OPC-Parameter eingestellt. (Nur EIN OPC-Typ ist möglich!)", MsgBoxStyle.Information, Title:="OPC-Info")
        End If
        CBTypCSV.Text = ""
        CBTypDB.Text = ""
        CBTypXLS.Text = ""
        ' Only the two known variants change the info button and property box: DA shows them, UA
        ' hides them, and any other text leaves their visibility as it was.
        If CBTypOPC.Text = "OPC(DA)" Or CBTypOPC.Text = "OPC(UA)" Then
            If CBTypOPC.Text = "OPC(DA)" Then
                butOpcInfo.Visible = True
                propertyValueTextBox.Visible = True
            Else
                butOpcInfo.Visible = False
                propertyValueTextBox.Visible = False
            End If
        End If
        HakenAktivierenInLV()
        ' Every row of tblOPC is visited. A row counts as OPC when the first three characters of
        ' EXDatenTyp equal "opc" ignoring case, so DA and UA rows are both switched to the new
        ' type, each saved by its own Update. A Null EXDatenTyp becomes an empty string through &
        ' "" and stays unchanged.
        rsDatenAdo3 = dbOpenRsTBL(Cn, "tblOPC", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        If Not rsDatenAdo3.EOF Then rsDatenAdo3.MoveFirst()
        Dim val1 As String
        While Not rsDatenAdo3.EOF
            val1 = rsDatenAdo3.Fields("EXDatenTyp").Value & ""
            If Strings.Left(val1, 3).ToLower = "opc" Then   '23.09.16
                rsDatenAdo3.Fields("EXDatenTyp").Value = txt
                rsDatenAdo3.Update()
            End If
            val1 = ""
            rsDatenAdo3.MoveNext()
        End While
        rsDatenAdo3.Close()
        rsDatenAdo3 = Nothing
    End Sub

    ''' <summary>
    ''' Offers to tick the check box of the first selected ListView1 item when it is not ticked yet.
    ''' Answering No returns before the focus call; with no selection or an already ticked item only
    ''' the focus is set.
    ''' </summary>
    Public Sub HakenAktivierenInLV()
        If ListView1.SelectedItems.Count > 0 Then
            If ListView1.SelectedItems(0).Checked = False Then
                If Sprache = "e" Then   ' Sprache Englisch
                    If MsgBoxResult.No = MsgBox("Enable hook for this parameter?" & vbCrLf, vbYesNo + vbQuestion) Then
                        Exit Sub
                    End If
                Else
                    If MsgBoxResult.No = MsgBox("Haken für diesen Parameter aktivieren?" & vbCrLf, vbYesNo + vbQuestion) Then
                        Exit Sub
                    End If
                End If
                ListView1.SelectedItems(0).Checked = True
            End If
        End If
        ListView1.Focus()        ' active selected item in LV-1
    End Sub

    ''' <summary>
    ''' Derives the seconds-precise trigger time read by TimerAbfrageZeiten_Tick by appending "00"
    ''' as the seconds. Midnight maps to 00:00:10 instead, and the TB and SB handlers below use 12
    ''' and 14 seconds, so the three schedules get distinct trigger seconds at midnight.
    ''' </summary>
    Private Sub MaskedUhrzeit_TextChanged(sender As Object, e As System.EventArgs) Handles MaskedUhrzeit.TextChanged
        If MaskedUhrzeit.Text = "00:00" Then
            MaskedUhrzeit0001.Text = "00:00:10"
        Else
            MaskedUhrzeit0001.Text = MaskedUhrzeit.Text & "00"
        End If
    End Sub

    Private Sub MaskedUhrzeitTB_TextChanged(sender As Object, e As System.EventArgs) Handles MaskedUhrzeitTB.TextChanged
        If MaskedUhrzeitTB.Text = "00:00" Then
            MaskedUhrzeit0001TB.Text = "00:00:12"
        Else
            MaskedUhrzeit0001TB.Text = MaskedUhrzeitTB.Text & "00"
        End If
    End Sub

    Private Sub MaskedUhrzeitsB_TextChanged(sender As Object, e As System.EventArgs) Handles MaskedUhrzeitSB.TextChanged
        If MaskedUhrzeitSB.Text = "00:00" Then
            MaskedUhrzeit0001SB.Text = "00:00:14"
        Else
            MaskedUhrzeit0001SB.Text = MaskedUhrzeitSB.Text & "00"
        End If
    End Sub

    ''' <summary>
    ''' Runs the MB schedule. Each tick toggles the colon label as a visible heartbeat, then needs
    ''' numeric interval and start-minute text, otherwise it returns without doing anything.
    ''' </summary>
    Private Sub TimerAbfrageZeiten_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerAbfrageZeiten.Tick
        Dim StartMinute As String = txtZyklusStartMinuteMB.Text
        If StartMinute = "" Then StartMinute = "0"
        If lbTimertickMB.Text = ":" Then
            lbTimertickMB.Text = ""
        Else
            lbTimertickMB.Text = ":"
        End If
        Dim UhrzAktuell As DateTime
        Dim intLoopZaehler As Integer
        Dim intLoopZaehler1 As Integer
        Dim intDauerMinuten As Long
        If IsNumeric(txtMinuten.Text) Then
            intDauerMinuten = CLng(txtMinuten.Text)
        Else
            Exit Sub
        End If
        Dim intStartMinute As Integer
        If IsNumeric(txtZyklusStartMinuteMB.Text) Then
            intStartMinute = CInt(txtZyklusStartMinuteMB.Text)
        Else
            Exit Sub
        End If
        ' Fixed-time mode: the window runs from the trigger time to one second later and is passed
        ' with the current time to UhrzeitVonBis; only a True result with CBZeitsteuerung ticked
        ' calls ButtonSofort_Click.
        If RBUhrzeit.Checked = True Then
            If IsDate(MaskedUhrzeit0001.Text) Then
                Dim tbstart = CDate(MaskedUhrzeit0001.Text)
                Dim tbend As DateTime = DateAdd(DateInterval.Second, 1, tbstart)
                If UhrzeitVonBis(DateTime.Now, tbstart.ToString, tbend.ToString) = True Then
                    If CBZeitsteuerung.Checked = True Then
                        ButtonSofort_Click(Nothing, Nothing)     ' Aufruf 
                    End If
                End If
            End If
        ElseIf RBAlleMinuten.Checked = True Then
            If CBZeitsteuerung.Checked = True Then
                ' Interval mode: once the due time has passed it moves one interval ahead. If it
                ' is still in the past, the schedule is more than one interval behind (always so
                ' on the first tick) and is realigned below.
                If NextAusgabeStartMB < Now Then
                    NextAusgabeStartMB = DateAdd(DateInterval.Minute, intDauerMinuten, NextAusgabeStartMB)
                    If NextAusgabeStartMB < Now Then                    ' nicht bei Sprung über 24:00 !
                        UhrzAktuell = Now
                        ' Realignment steps forward from now one minute at a time, at most 61
                        ' steps, which covers any minute of the hour, until the minute equals the
                        ' start minute. A start minute outside 0 to 59 never matches, and the due
                        ' time keeps the value set above.
                        For intLoopZaehler = 0 To 60
                            If UhrzAktuell.Minute <> CInt(StartMinute) Then
                                UhrzAktuell = DateAdd(DateInterval.Minute, 1, UhrzAktuell)
                            Else
                                ' The matched minute becomes the anchor, keeping now's seconds.
                                ' Example: now 10:05:20, start minute 5, interval 15: the anchor
                                ' is not later than now, so it advances to 10:20:20, the label and
                                ' flag are set, and the next check leaves both loops. If the match
                                ' lies ahead (now 10:17, start 5 gives 11:05), Exit For leaves at
                                ' once with that anchor as due time and the flag untouched.
                                NextAusgabeStartMB = UhrzAktuell
                                intLoopZaehler1 = 0
                                Do                          ' aktueller Zeitpkt ist großer als nächster Startpunkt JA !
                                    If NextAusgabeStartMB > Now Then
                                        Exit For
                                    End If
                                    NextAusgabeStartMB = DateAdd(DateInterval.Minute, intDauerMinuten, NextAusgabeStartMB)
                                    lbNextZykMB.Text = Format(NextAusgabeStartMB, "dd.MM.yyyy HH:mm")
                                    bolNextAusgabeStartFlagMB = True
                                    ' The counter caps the loop at 1500 steps, which with a
                                    ' one-minute interval spans about 25 hours.
                                    intLoopZaehler1 += 1
                                Loop Until intLoopZaehler1 > 1500
                            End If
                        Next intLoopZaehler ' langt 60 Minuten
                    End If
                    ' The flag is a form field this method sets but never clears, so once set,
                    ' every later tick whose due time has passed refreshes the label and fires
                    ' ButtonSofort_Click.
                    If bolNextAusgabeStartFlagMB = True Then
                        lbNextZykMB.Text = Format(NextAusgabeStartMB, "dd.MM.yyyy HH:mm")
                        ButtonSofort_Click(Nothing, Nothing)     ' Aufruf 
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same algorithm as the MB tick for the TB schedule, with these differences in the code: the
    ''' second past-due check uses &lt;=, the step cap is 1450, and interval mode fires without
    ''' checking CBZeitsteuerungTB.
    ''' </summary>
    Private Sub TimerAbfrageZeitenTB_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerAbfrageZeitenTB.Tick
        Dim StartMinute As String = txtZyklusStartMinuteTB.Text
        If StartMinute = "" Then StartMinute = "0"
        If lbTimerTickTB.Text = ":" Then
            lbTimerTickTB.Text = ""
        Else
            lbTimerTickTB.Text = ":"
        End If
        Dim UhrzAktuell As DateTime
        Dim intLoopZaehler As Integer
        Dim intLoopZaehler1 As Integer
        Dim intDauerMinuten As Long
        If IsNumeric(txtMinutenTB.Text) Then
            intDauerMinuten = CLng(txtMinutenTB.Text)
        Else
            Exit Sub
        End If
        Dim intStartMinute As Integer
        If IsNumeric(txtZyklusStartMinuteTB.Text) Then
            intStartMinute = CInt(txtZyklusStartMinuteTB.Text)
        Else
            Exit Sub
        End If
        If RBUhrzeitTB.Checked = True Then
            If IsDate(MaskedUhrzeit0001TB.Text) Then
                Dim tbstart = CDate(MaskedUhrzeit0001TB.Text)
                Dim tbend As DateTime = DateAdd(DateInterval.Second, 1, tbstart)
                If UhrzeitVonBisTB(DateTime.Now, tbstart.ToString, tbend.ToString) = True Then
                    If CBZeitsteuerungTB.Checked = True Then
                        ButtonSofortTB_Click(Nothing, Nothing)     ' Aufruf 
                    End If
                End If
            End If
        ElseIf RBAlleMinutenTB.Checked = True Then
            ' Unlike the fixed-time branch, this branch does not look at CBZeitsteuerungTB before
            ' calling ButtonSofortTB_Click.
            If NextAusgabeStartTB < Now Then
                NextAusgabeStartTB = DateAdd(DateInterval.Minute, intDauerMinuten, NextAusgabeStartTB)
                If NextAusgabeStartTB <= Now Then                       ' nicht bei Sprung über 24:00 ! 20.02.16
                    UhrzAktuell = Now
                    For intLoopZaehler = 0 To 60
                        If UhrzAktuell.Minute <> CInt(StartMinute) Then
                            UhrzAktuell = DateAdd(DateInterval.Minute, 1, UhrzAktuell)
                        Else
                            NextAusgabeStartTB = UhrzAktuell
                            intLoopZaehler1 = 0
                            Do                         ' aktueller Zeitpkt ist großer als nächster Startpunkt JA !
                                If NextAusgabeStartTB > Now Then
                                    Exit For
                                End If
                                NextAusgabeStartTB = DateAdd(DateInterval.Minute, intDauerMinuten, NextAusgabeStartTB)
                                lbNextZykTB.Text = Format(NextAusgabeStartTB, "dd.MM.yyyy HH:mm")
                                bolNextAusgabeStartFlagTB = True
                                intLoopZaehler1 += 1
                            Loop Until intLoopZaehler1 > 1450
                        End If
                    Next intLoopZaehler ' langt 60 Minuten
                End If
                If bolNextAusgabeStartFlagTB = True Then
                    lbNextZykTB.Text = Format(NextAusgabeStartTB, "dd.MM.yyyy HH:mm")
                    ButtonSofortTB_Click(Nothing, Nothing)     ' Aufruf 
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' SB variant of the same schedule. It has no heartbeat label, and, like TB, its interval mode
    ''' fires without checking cbZeitsteuerungSB.
    ''' </summary>
    Private Sub TimerAbfrageZeitenSB_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerAbfrageZeitenSB.Tick
        Dim UhrzAktuell As DateTime
        Dim intLoopZaehler As Integer
        Dim intLoopZaehler1 As Integer
        Dim intDauerMinuten As Long
        Dim intStartMinute As Integer
        Dim StartMinute As String = txtZyklusStartMinuteSB.Text
        If StartMinute = "" Then StartMinute = "0"
        If IsNumeric(txtMinutenSB.Text) Then
            intDauerMinuten = CLng(txtMinutenSB.Text)
        Else
            Exit Sub
        End If
        If IsNumeric(txtZyklusStartMinuteSB.Text) Then
            intStartMinute = CInt(txtZyklusStartMinuteSB.Text)
        Else
            Exit Sub
        End If
        If rbUhrzeitSB.Checked = True Then
            If IsDate(MaskedUhrzeit0001SB.Text) Then
                Dim tbstart = CDate(MaskedUhrzeit0001SB.Text)
                Dim tbend As DateTime = DateAdd(DateInterval.Second, 1, tbstart)
                If UhrzeitVonBisSB(DateTime.Now, tbstart.ToString, tbend.ToString) = True Then
                    If cbZeitsteuerungSB.Checked = True Then
                        ButtonSofortSB_Click(Nothing, Nothing)     ' Aufruf 
                    End If
                End If
            End If
        ElseIf rbAlleMinutenSB.Checked = True Then
            ' Same realignment as MB: advance by one interval, and only if still past due search
            ' the start minute and step from there.
            If NextAusgabeStartSB < Now Then
                NextAusgabeStartSB = DateAdd(DateInterval.Minute, intDauerMinuten, NextAusgabeStartSB)
                If NextAusgabeStartSB < Now Then                    ' nicht bei Sprung über 24:00 !
                    UhrzAktuell = Now
                    For intLoopZaehler = 0 To 60
                        If UhrzAktuell.Minute <> CInt(StartMinute) Then
                            UhrzAktuell = DateAdd(DateInterval.Minute, 1, UhrzAktuell)
                        Else
                            NextAusgabeStartSB = UhrzAktuell
                            intLoopZaehler1 = 0
                            Do                          ' aktueller Zeitpkt ist großer als nächster Startpunkt JA !
                                If NextAusgabeStartSB > Now Then
                                    Exit For
                                End If
                                NextAusgabeStartSB = DateAdd(DateInterval.Minute, intDauerMinuten, NextAusgabeStartSB)
                                lbNextZykSB.Text = Format(NextAusgabeStartSB, "dd.MM.yyyy HH:mm")
                                bolNextAusgabeStartFlagSB = True
                                intLoopZaehler1 += 1
                            Loop Until intLoopZaehler1 > 1500
                        End If
                    Next intLoopZaehler ' langt 60 Minuten
                End If
                If bolNextAusgabeStartFlagSB = True Then
                    lbNextZykSB.Text = Format(NextAusgabeStartSB, "dd.MM.yyyy HH:mm")
                    ButtonSofortSB_Click(Nothing, Nothing)     ' Aufruf 
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clicking a mode button or the time box starts the MB timer; in fixed-time mode the
    ''' next-cycle label shows "-" because no next due time is computed there.
    ''' </summary>
    Private Sub RBUhrzeit_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RBUhrzeit.MouseUp
        TimerAbfrageZeiten.Start()
        If RBUhrzeit.Checked = True Then lbNextZykMB.Text = "-"
    End Sub

    Private Sub RBAlleMinuten_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RBAlleMinuten.MouseUp
        TimerAbfrageZeiten.Start()
    End Sub

    Private Sub MaskedUhrzeit_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MaskedUhrzeit.MouseUp
        TimerAbfrageZeiten.Start()
    End Sub

    ''' <summary>
    ''' An interval of "0" or empty text becomes 60 minutes when leaving the box; other non-numeric
    ''' text is kept and makes the MB tick return early.
    ''' </summary>
    Private Sub txtMinuten_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtMinuten.Validating
        If txtMinuten.Text = "0" Or txtMinuten.Text = "" Then
            txtMinuten.Text = "60"
        End If
    End Sub

    ''' <summary>
    ''' First half of copy and paste: records the selected parameter's DBNr as the copy source.
    ''' Needs a non-empty selLV1DBNr and a ticked selected item. tblOPCSetup serves as a single-row
    ''' store: an empty table gets a new row, otherwise the first row is overwritten.
    ''' </summary>
    Private Sub Button24_Click(sender As System.Object, e As System.EventArgs) Handles Button24.Click
        If selLV1DBNr = "" Then
            Exit Sub
        End If
        If ListView1.SelectedItems.Count > 0 Then
            If ListView1.SelectedItems(0).Checked = True Then
                rsKAAdo = dbOpenRsTBL(Cn, "tblOPCSetup", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
                If rsKAAdo.EOF Then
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
    ''' Second half: overwrites the selected parameter's tblOPC row with the stored source row's
    ''' values. Refused while OpcAktivFlag is set, and only runs for a ticked selected item after a
    ''' Yes.
    ''' </summary>
    Private Sub Button25_Click(sender As System.Object, e As System.EventArgs) Handles Button25.Click
        If OpcAktivFlag = True Then   ' OPC-Flag true
            If Sprache = "e" Then   ' Sprache Englisch
                MsgBox("Action is not possible." & vbCrLf & "OPC connection must be disconnected first.", MsgBoxStyle.Information)
            Else
                MsgBox("Aktion nicht möglich." & vbCrLf & "OPC-Verbindung muss zuerst getrennt werden.", MsgBoxStyle.Information)
            End If
            Exit Sub
        End If

        Dim MaxFeldIndex As Integer
        Dim selDBNr As String = selLV1DBNr
        Dim Buf As String
        Dim CopyField(5000) As String
        Dim i As Integer
        Dim max As Integer
        Dim Copystr = ""

        If ListView1.SelectedItems.Count > 0 Then
            If ListView1.SelectedItems(0).Checked = True Then
                If Sprache = "e" Then   ' Sprache Englisch
                    If MsgBoxResult.No = MsgBox("Transfer copied settings on these parameters?" & vbCrLf, vbYesNo + vbQuestion) Then
                        Exit Sub
                    End If
                Else
                    If MsgBoxResult.No = MsgBox("Kopierte Einstellungen auf diesen Parameter übertragen?" & vbCrLf, vbYesNo + vbQuestion) Then
                        Exit Sub
                    End If
                End If
                selLV1DBNrCopy = ""
                rsKAAdo = dbOpenRsTBL(Cn, "tblOPCSetup", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
                ' Reads CopyDBNr from every tblOPCSetup row; the last row read wins, which is the
                ' single row Button24_Click keeps.
                While Not rsKAAdo.EOF
                    selLV1DBNrCopy = rsKAAdo.Fields("CopyDBNr").Value & ""
                    rsKAAdo.MoveNext()
                End While
                rsKAAdo.Close()
                rsKAAdo = Nothing

                MaxFeldIndex = 0
                rsOPCAdo = dbOpenRsTBL(Cn, "tblOPC", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                If Not rsOPCAdo.EOF Then rsOPCAdo.MoveFirst()
                ' Find searches forward from the first row; when the DBNr is absent the recordset
                ' ends at EOF.
                rsOPCAdo.Find("DBNr = '" & selLV1DBNrCopy & "'")
                ' When no source row matches, CopyField stays empty and every target field from index 2
                ' is written as an empty string.
                If Not rsOPCAdo.EOF Then    ' wenn gefunden 
                    ' Each field value is stored as text by position, with & "" turning Null into
                    ' an empty string. Positions match the write loop below because both
                    ' recordsets open the same table.
                    For i = 0 To rsOPCAdo.Fields.Count - 1
                        MaxFeldIndex = i
                        Copystr = rsOPCAdo.Fields(i).Value & ""
                        CopyField(i) = Copystr
                    Next i
                End If
                rsOPCAdo.Close()
                rsOPCAdo = Nothing

                max = MaxFeldIndex                                     ' ermittelte max Anzahl Records

                rsOPCAdo = dbOpenRsTBL(Cn, "tblOPC", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                If Not rsOPCAdo.EOF Then rsOPCAdo.MoveFirst()
                rsOPCAdo.Find("DBNr = '" & selLV1DBNr & "'")
                If Not rsOPCAdo.EOF Then
                    ' Fields 0 and 1 of the target row keep their own values; from index 2 on each
                    ' field gets the source's text and is saved by its own Update.
                    For i = 0 To rsOPCAdo.Fields.Count - 1
                        If i >= 2 Then                                  ' ab 2 beginnen 
                            Buf = CopyField(i) & ""
                            rsOPCAdo.Fields(i).Value = CopyField(i) & ""
                            rsOPCAdo.Update()
                        End If
                    Next i
                Else
                    ' No matching target row: nothing is written and ausOPCLaden is skipped.
                    rsOPCAdo.Close()
                    rsOPCAdo = Nothing
                    Exit Sub
                End If
                rsOPCAdo.Close()
                rsOPCAdo = Nothing

                ' Reached only after the target row has been written.
                ausOPCLaden()
            End If
        End If
    End Sub
End Class
