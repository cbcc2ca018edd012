''' <summary>
''' Checks an unlock number typed for the maintenance update and opens the maintenance-contract PDF.
''' The number is compared with codes computed from the current year. The year is then read back out
''' of the matched code and compared with frmStart.PflegeKalenderJahr. On success the dialog enables
''' frmStart.btStart, stores the entered text with SaveSetting and closes. On failure it disables
''' btStart and increments frmStart.AnPWFalschEingabe, which outlives this dialog, and after more
''' than five failures it clears and locks the text box.
''' </summary>
Public Class frmPW

    Private Sub btAbbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAbbrechen.Click
        Me.Close()
    End Sub

    Private Sub btWeiter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btWeiter.Click
        Dim login As String = ""
        Dim pw As String = ""
        Dim mm As Integer = 0
        Dim sJahr As String = ""
        Dim xPWversch As Integer = 0
        Dim FSS09, FSS11, FSS12 As String
        Dim FSSSjetzt As String

        If txPW.Text = "" Then
            If MsgBoxResult.No = MsgBox("Geben Sie bitte die Freischaltnummer ein die Sie von der GARRAVAN erhalten haben.", MsgBoxStyle.Information + MsgBoxStyle.OkCancel, "DALTETEC") Then Exit Sub
        Else
            login = txPW.Text
            ' A valid code for year Y is Y*697-187857, a hyphen, then Y-2000. The & operator binds
            ' more loosely than the arithmetic, so both numbers are computed before being joined.
            ' Codes are built for the previous year, the current year and the next two.
            FSS09 = ((Now.Year - 1) * 697 - 187857 & "-" & Now.Year - 1 - 2000).ToString
            FSSSjetzt = (Now.Year * 697 - 187857 & "-" & Now.Year - 2000).ToString
            FSS11 = ((Now.Year + 1) * 697 - 187857 & "-" & Now.Year + 1 - 2000).ToString
            FSS12 = ((Now.Year + 2) * 697 - 187857 & "-" & Now.Year + 2 - 2000).ToString
            ' This is an exact string comparison, so any extra spaces or characters make the code
            ' fail.
            If (login = FSS09 Or login = FSSSjetzt Or login = FSS11 Or login = FSS12) And xPWversch <= 5 Then
                Try
                    ' For any year from 2000 up to four digits, Y*697-187857 has seven digits.
                    ' Taking the left seven characters therefore isolates the numeric part in
                    ' front of the hyphen.
                    login = Strings.Left(login, 7)
                    If IsNumeric(login) = True Then
                        ' This inverts the formula as (n+187857)/697-2000. For a matched code the
                        ' floating division is exact, so the text is the year minus 2000, for
                        ' example "5" or "25".
                        sJahr = (((CInt(login)) + 187857) / 697 - 2000).ToString
                        ' Years from 2100 on give three or more digits, and such codes yield mm =
                        ' 0.
                        If Len(sJahr) > 2 Then
                            mm = 0
                        Else
                            If IsNumeric(sJahr) Then
                                mm = CInt(sJahr)
                            Else

                                mm = 0
                            End If
                        End If
                    End If
                Catch ex As Exception
                    MsgBox("Es ist ein Fehler aufgetreten! #1", MsgBoxStyle.Information + MsgBoxStyle.OkCancel, "DALTETEC")
                    mm = 0
                End Try
            Else
                Try
                    MsgBox("Die Freischaltnummer ist ungültig!" & vbCrLf & "Bitte wenden Sie sich an die GARRAVAN", MsgBoxStyle.Critical Or MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, "Freischaltung Pflegeupdate")
                    ' The counter is kept on frmStart, so failures still count after this dialog
                    ' is closed and reopened.
                    frmStart.AnPWFalschEingabe += 1
                    If frmStart.AnPWFalschEingabe > 5 Then
                        txPW.Enabled = False
                        txPW.Text = ""
                    End If
                    frmStart.btStart.Enabled = False

                    Exit Sub
                Catch ex As Exception
                    MsgBox("Es ist ein Fehler aufgetreten! #2", MsgBoxStyle.Information + MsgBoxStyle.OkCancel, "DALTETEC")
                    mm = 0
                End Try
            End If
            Try
                ' This passes only if the year recovered from the code is not below
                ' PflegeKalenderJahr. A code that matched one of the four generated years can
                ' still be rejected here.
                If mm >= frmStart.PflegeKalenderJahr Then

                    MsgBox("Freischaltnummer korrekt.  Vielen Dank!" & vbCrLf & vbCrLf & _
                                                           "Die Aktualisierung kann nun gestartet werden.", _
                                                            MsgBoxStyle.Information + MsgBoxStyle.OkCancel, "Freischaltung Pflegeupdate")
                    frmStart.btStart.Enabled = True
                    ' The raw entered text, not the trimmed number, is saved under key PflCode in
                    ' section frmMain.
                    SaveSetting("DALTETECBtNet", "frmMain", "PflCode", txPW.Text)
                    Me.Close()
                Else
                    MsgBox("Die Freischaltnummer ist ungültig!" & vbCrLf & "Bitte wenden Sie sich an die GARRAVAN", MsgBoxStyle.Critical Or MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, "Freischaltung Pflegeupdate")
                    frmStart.AnPWFalschEingabe += 1
                    If frmStart.AnPWFalschEingabe > 5 Then
                        txPW.Enabled = False
                        txPW.Text = ""
                    End If

                    frmStart.btStart.Enabled = False

                    Exit Sub
                End If
            Catch ex As Exception
                MsgBox("Es ist ein Fehler aufgetreten! #3", MsgBoxStyle.Information + MsgBoxStyle.OkCancel, "DALTETEC")
                mm = 0
            End Try
        End If
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim proc1 As New Process
        Try
            ' The contract is expected in the application's startup folder.
            proc1.StartInfo.FileName = Application.StartupPath & "\" & "Vertrag zur Pflege Rentetix_DALTETEC_Betriebstagebuch.pdf"
            ' Shell execution opens the PDF in whatever viewer the system associates with it. A
            ' missing file or a missing viewer raises an exception, which is handled by the
            ' message below.
            proc1.StartInfo.UseShellExecute = True
            proc1.Start()
        Catch ex As Exception
            MsgBox("Das Dokument konnte nicht geladen werden." & vbCrLf & _
                   "Den Pflegevertrag finden Sie auch im Programmverzeichnis" & vbCrLf & _
                   "Dateiname = " & vbCrLf & _
                   "'Vertrag zur Pflege Rentetix_DALTETEC_Betriebstagebuch.pdf'", _
                   MsgBoxStyle.Exclamation, "Pflegevertrag (*.pdf)")
        End Try

    End Sub
End Class
