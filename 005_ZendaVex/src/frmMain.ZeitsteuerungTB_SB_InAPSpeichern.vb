' Schedules two independent cyclic outputs, TB and SB, and saves a timestamped text entry into the
' tblArbeit table through ADODB. Checking either time-control box starts that side's two timers.
' It then finds the next output start from an interval in minutes and a start minute, counting
' from today's midnight, and shows it in a label. Unchecking stops the timers and resets the start
' to midnight. The SB setup timer keeps the query date picker on today or yesterday. InAPSpeichern
' splits AusgabeWert into a date and a text and adds a row only when no row has that date key.
Imports ADODB

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opened on tblArbeit by InAPSpeichern, then closed and set to Nothing before that method
    ''' returns.
    ''' </summary>
    Public rsAPAdo As ADODB.Recordset

    ''' <summary>
    ''' Next TB output time; set to today's midnight before each search and again when the TB time
    ''' control is switched off.
    ''' </summary>
    Private NextAusgabeStartTB As Date

    ''' <summary>
    ''' Next SB output time; reset to midnight only on switching off, so a search that matches no
    ''' start minute leaves its previous value.
    ''' </summary>
    Private NextAusgabeStartSB As Date

    ''' <summary>
    ''' Interval between TB outputs in minutes; non-numeric text is replaced by 60 when the time
    ''' control is switched on.
    ''' </summary>
    Friend WithEvents txtMinutenTB As System.Windows.Forms.TextBox


    Private Sub CBZeitsteuerungTB_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBZeitsteuerungTB.CheckedChanged
        'Zeitsteuerungsbutton ein/aus
        Dim zminuten As String
        Dim ZyklusStartMinute As String
        Dim AktuellesDatum As Date
        ' Any exception, such as CInt overflowing on a very large entry, switches the time control
        ' off again, which also stops the timers that were already started.
        Try

            Dim dmz2 As Integer

            If CBZeitsteuerungTB.Checked = True Then

                TimerZeitsteuerungSetupTB.Start()
                TimerAbfrageZeitenTB.Start()

                If Not IsNumeric(txtMinutenTB.Text) Then txtMinutenTB.Text = "60"
                zminuten = txtMinutenTB.Text

                If Not IsNumeric(txtZyklusStartMinuteTB.Text) Then txtZyklusStartMinuteTB.Text = "0"
                ZyklusStartMinute = txtZyklusStartMinuteTB.Text

                'erste Ausgabeminute ermitteln um dann den nächsten Ausgabestart zu setzen
                AktuellesDatum = Now.Date

                NextAusgabeStartTB = Now.Date
                bolNextAusgabeStartFlagTB = False

                ' Steps forward from midnight one minute at a time, at most 61 steps, until the
                ' minute equals the start minute. A start minute outside 0 to 59 never matches, so
                ' no next start is set and the flag stays False.
                For dmz As Integer = 0 To 60
                    If AktuellesDatum.Minute <> CInt(ZyklusStartMinute) Then
                        AktuellesDatum = DateAdd(DateInterval.Minute, 1, AktuellesDatum)
                    Else
                        NextAusgabeStartTB = AktuellesDatum

                        ' From the matched minute, adds the interval until the time lies after
                        ' Now, at most 1501 steps. Example: interval 15, start minute 5, now
                        ' 10:20. After 41 steps 00:05 becomes 10:20, which is not later than now,
                        ' so the 42nd step gives 10:35.
                        For dmz2 = 0 To 1500

                            If NextAusgabeStartTB > Now Then
                                lbNextZykTB.Text = Format(NextAusgabeStartTB, "dd.MM.yyyy HH:mm")
                                bolNextAusgabeStartFlagTB = True
                                GoTo FoundMinuteStart
                            End If

                            NextAusgabeStartTB = DateAdd(DateInterval.Minute, CInt(zminuten), NextAusgabeStartTB)

                            ' Label and flag are also set before leaving, so a first candidate
                            ' already in the future, shortly after midnight, is shown as well.
                            lbNextZykTB.Text = Format(NextAusgabeStartTB, "dd.MM.yyyy HH:mm")
                            bolNextAusgabeStartFlagTB = True
                        Next
                    End If
                Next

' Reached by the GoTo, or after both loops end without finding a later time.
FoundMinuteStart:

                CBZeitsteuerungTB.BackColor = Color.LightGreen
                If Sprache = "e" Then
                    CBZeitsteuerungTB.Text = "on "
                Else
                    CBZeitsteuerungTB.Text = "Ein "
                End If

            Else
                TimerZeitsteuerungSetupTB.Stop()
                TimerAbfrageZeitenTB.Stop()

                NextAusgabeStartTB = Now.Date

                lbTimerTickTB.Text = ""
                lbNextZykTB.Text = "-"
                CBZeitsteuerungTB.BackColor = Color.LightPink
                If Sprache = "e" Then
                    CBZeitsteuerungTB.Text = "off "
                Else
                    CBZeitsteuerungTB.Text = "Aus "
                End If
            End If
        Catch ex As Exception
            If CBZeitsteuerungTB.Checked Then CBZeitsteuerungTB.Checked = False
        End Try
    End Sub

    ''' <summary>
    ''' On each tick, sets the SB query date to the current moment, moved back one day when
    ''' cbAufVortagSB is checked.
    ''' </summary>
    Private Sub TimerZeitsteuerungSetupSB_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerZeitsteuerungSetupSB.Tick
        dtpAbfrageDatumSB.Value = Now

        If cbAufVortagSB.Checked = True Then dtpAbfrageDatumSB.Value = DateAdd(DateInterval.Day, -1, dtpAbfrageDatumSB.Value)


    End Sub

    ''' <summary>
    ''' Runs the same search as the TB handler for the SB cycle, but NextAusgabeStartSB is not reset
    ''' before it starts.
    ''' </summary>
    Private Sub CBZeitsteuerungSB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbZeitsteuerungSB.CheckedChanged
        Dim zminuten As String
        Dim ZyklusStartMinute As String
        Dim AktuellesDatum As Date

        If cbZeitsteuerungSB.Checked = True Then

            TimerZeitsteuerungSetupSB.Start()
            TimerAbfrageZeitenSB.Start()

            ' Non-numeric text is replaced here before the CInt calls below, and no
            ' Try wraps this handler.
            If Not IsNumeric(txtMinutenSB.Text) Then txtMinutenSB.Text = "60"
            zminuten = txtMinutenSB.Text
            If Not IsNumeric(txtZyklusStartMinuteSB.Text) Then txtZyklusStartMinuteSB.Text = "0"
            ZyklusStartMinute = txtZyklusStartMinuteSB.Text

            'erste Ausgabeminute ermitteln um dann den nächsten Ausgabestart zu setzen
            AktuellesDatum = Now.Date

            bolNextAusgabeStartFlagSB = False

            For dmz As Integer = 0 To 60
                If AktuellesDatum.Minute <> CInt(ZyklusStartMinute) Then
                    AktuellesDatum = DateAdd(DateInterval.Minute, 1, AktuellesDatum)
                Else
                    NextAusgabeStartSB = AktuellesDatum

                    For dmz2 As Integer = 0 To 1500

                        If NextAusgabeStartSB > Now Then
                            lbNextZykSB.Text = Format(NextAusgabeStartSB, "dd.MM.yyyy HH:mm")
                            bolNextAusgabeStartFlagSB = True
                            GoTo FoundMinuteStart
                        End If

                        NextAusgabeStartSB = DateAdd(DateInterval.Minute, CInt(zminuten), NextAusgabeStartSB)

                        lbNextZykSB.Text = Format(NextAusgabeStartSB, "dd.MM.yyyy HH:mm")
                        bolNextAusgabeStartFlagSB = True
                    Next
                End If
            Next

FoundMinuteStart:
            cbZeitsteuerungSB.BackColor = Color.LightGreen
            If Sprache = "e" Then
                cbZeitsteuerungSB.Text = "on "
            Else
                cbZeitsteuerungSB.Text = "Ein "
            End If

        Else
            TimerZeitsteuerungSetupSB.Stop()
            TimerAbfrageZeitenSB.Stop()

            NextAusgabeStartSB = Now.Date

            lbNextZykSB.Text = "-"
            cbZeitsteuerungSB.BackColor = Color.LightPink
            If Sprache = "e" Then
                cbZeitsteuerungSB.Text = "off "
            Else
                cbZeitsteuerungSB.Text = "Aus "
            End If

        End If
    End Sub
    ''' <summary>
    ''' Handles MouseUp, not CheckedChanged, so the warning appears only when a mouse click leaves
    ''' the box checked, not after keyboard or code changes.
    ''' </summary>
    Private Sub CBWertÜberschreiben_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CBWertÜberschreiben.MouseUp
        If CBWertÜberschreiben.CheckState = CheckState.Checked Then
            If Sprache = "e" Then
                MsgBox("Note! An already existing value in the operating log is " & vbCrLf & "overwritten with the new value from the data source!", MsgBoxStyle.Exclamation)
            Else
                MsgBox("Achtung!   Ein schon vorhandener Wert im Betriebstagebuch wird" & vbCrLf & "mit dem neuen Wert aus der Datenquelle überschrieben!", MsgBoxStyle.Exclamation)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Saves AusgabeWert as a new tblArbeit row keyed by its timestamp. The first 16, 10 or 5
    ''' characters are tried in turn as a date-time, a date or a time, and the trimmed text after
    ''' them becomes the Weisung text.
    ''' </summary>
    Private Sub InAPSpeichern()
        Dim ArbeitspaketID As Long
        Dim Datum As Double
        Dim intExitFlag As Integer
        Dim strItem As String
        Dim strAny As String
        Dim strAnyD As String
        Dim strAnyE As String
        Dim strAnyF As String

        ArbeitspaketID = 0

        Datum = 0 : intExitFlag = 0 : strItem = "" : strAny = ""

        ' With an empty AusgabeWert, Datum stays 0 and strItem stays empty, so nothing is saved.
        If AusgabeWert <> "" Then
            strAnyF = Microsoft.VisualBasic.Left(AusgabeWert, 16)
            If (IsDate(strAnyF)) Then
                strAny = Format(CDate(strAnyF), "dd.MM.yyy HH:mm")
                strItem = Mid(AusgabeWert, 17).Trim
            Else
                strAnyE = Microsoft.VisualBasic.Left(AusgabeWert, 10)
                If (IsDate(strAnyE)) Then
                    strAny = Format(CDate(strAnyE), "dd.MM.yyy")
                    ' A date without a time takes the current time of day.
                    strAny = strAny & " " & Format(Now, "HH:mm")
                    strItem = Mid(AusgabeWert, 11).Trim
                Else
                    strAnyD = Microsoft.VisualBasic.Left(AusgabeWert, 5)
                    ' A leading time only marks where the text starts; the saved timestamp is
                    ' today's date with the current time, not the parsed time.
                    If (IsDate(strAnyD)) Then
                        strItem = Mid(AusgabeWert, 6).Trim
                        strAny = Format(Now, "HH:mm")
                        strAny = Format(Now.Date, "dd.MM.yyy") & " " & strAny
                    Else
                        ' With no date prefix, strItem stays empty, so the record block below is
                        ' skipped.
                        strAny = Format(Now, "dd.MM.yyy HH:mm")
                    End If
                End If
            End If
            ' Converts to an OLE Automation date: whole days in the integer part and the time of
            ' day as a fraction, so 12:00 adds .5.
            Datum = CDate(strAny).ToOADate()
        End If ' Vorgabe AusgabeWert = ""

        If strItem <> "" Then ' Text ist alles ok
            rsAPAdo = dbOpenRsTBL(Cn, "tblArbeit", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
            If Not rsAPAdo.EOF Then
                rsAPAdo.MoveFirst()
            End If
            ' DatumID is compared as text with a decimal comma, so whichever separator
            ' Datum.ToString gives is turned into a comma. For example, a value ending in .5 is
            ' written and searched as ,5.
            rsAPAdo.Find("DatumID = '" & Replace(Datum.ToString, ".", ",") & "' ", , SearchDirectionEnum.adSearchForward)
            ' A row is added only when no row has this DatumID; an existing row is left unchanged.
            If rsAPAdo.EOF Then ' neuer Datensatz wird erzeugt
                rsAPAdo.AddNew()
                rsAPAdo.Fields("DatumID").Value = Replace(Datum.ToString, ".", ",")
                rsAPAdo.Fields("Zeitraum").Value = "K"
                rsAPAdo.Fields("FeldA").Value = "Extern"
                rsAPAdo.Fields("Weisung").Value = strItem.ToString & ""

                rsAPAdo.Fields("SchichtID").Value = "0"

                rsAPAdo.Update()
            End If
            ' Closed on every path that opened it, so the next call starts with a fresh recordset.
            rsAPAdo.Close()
            rsAPAdo = Nothing
        End If

    End Sub
End Class
