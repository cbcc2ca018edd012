Option Explicit On

Imports ADODB

Partial Public Class frmErstellen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Deletes the selected access entry from tblKA after a confirmation and, where needed, a
    ''' password check, then always reloads the list through PWLaden. Under On Error Resume Next a
    ''' failing statement is skipped and execution continues with the next one.
    ''' </summary>
    Private Sub butPW_Löschen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPW_Löschen.Click
        On Error Resume Next

        Dim PW As String = ""
        Dim bOhnePW As Boolean = False
        Dim PassD As String
        Dim lAnzahl As Short
        Dim sPassPersonPW As String

        Dim sPassPerson As String
        Dim sPassDi As String
        ' The four columns are read in the order PWLaden passes them to lvwAddItem: running
        ' number, name, the Yes/No (Ja/Nein) password flag and the role label.
        sPassPerson = ListView1.SelectedItems.Item(0).SubItems.Item(0).Text
        sPassPersonPW = ListView1.SelectedItems.Item(0).SubItems.Item(1).Text
        sPassDi = ListView1.SelectedItems.Item(0).SubItems.Item(2).Text
        PassD = ListView1.SelectedItems.Item(0).SubItems.Item(3).Text

        ' With no selection, the reads above fail and are skipped, so sPassPersonPW stays Nothing.
        ' Nothing = "" is True in VB, so the handler beeps and exits.
        If sPassPersonPW = "" Then Beep() : Exit Sub

        If Sprache = "e" Then
            If vbNo = MsgBox("Clear access? " & vbCrLf & "Person = " & sPassPersonPW, CType(vbYesNo + MsgBoxStyle.Critical, MsgBoxStyle), "Clear access") Then Exit Sub
        Else
            If vbNo = MsgBox("Zugang löschen ? " & vbCrLf & "Person = " & sPassPersonPW, CType(vbYesNo + MsgBoxStyle.Critical, MsgBoxStyle), "Zugang löschen!") Then Exit Sub
        End If

        'DS mit GDBemerkungen = "Administrator" löschen aber Wert dor Abfregen!
        rsKAAdo = dbOpenRs(Cn, "SELECT * FROM tblKA WHERE GDBemerkungen = 'Adm' ", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        If Not rsKAAdo.EOF Then
            rsKAAdo.MoveFirst()
            rsKAAdo.MoveLast()
            lAnzahl = CShort(rsKAAdo.RecordCount)
            ' This blocks deleting the only Adm row while other entries are listed. Example: one
            ' Adm row and one Ben row give a count of 2, so the delete is refused; a lone Adm row
            ' gives a count of 1, so it is allowed. The label "Administrator" is the same in both
            ' languages.
            If lAnzahl = 1 And ListView1.Items.Count > 1 And PassD = "Administrator" Then
                If Sprache = "e" Then
                    MsgBox("The deletion of the last Administrator access is not possible when other approaches (restricted access level) are available!" & vbCrLf & "1 Administrator access must be at least available. " & vbCrLf & "First delete all USER accounts.", CType(MsgBoxStyle.Critical, MsgBoxStyle), "Unable to delete.")
                Else
                    MsgBox("Das Löschen des letzten Administratorzugangs ist nicht möglich, wenn noch andere Zugänge (eingeschränkte Berechtigungsstufe) vorhanden sind!" & vbCrLf & "Ein Administratorzugang muss mindestens vorhanden sein. " & vbCrLf & "Löschen Sie zuvor alle Benutzerzugänge sowie evt. das Masterpasswort.", CType(MsgBoxStyle.Critical, MsgBoxStyle), "Löschen nicht möglich.")
                End If
                ' Jumping to a1 skips the delete but still closes the recordset and reloads the
                ' list.
                GoTo a1
            End If
        End If
        rsKAAdo.Close()
        rsKAAdo = Nothing
        ' AdminPWlöschen makes the password prompt below be skipped once, and it is reset when it
        ' is used.
        If frmMain.ZugangAdmin Then AdminPWlöschen = True

        ' 1_Ben and 0_Adm are not queried here. PWLaden rewrites them to Ben and Adm when it
        ' loads, so any listed row already carries one of these codes.
        rsKAAdo = dbOpenRs(Cn, "SELECT * FROM tblKA WHERE GDBemerkungen = 'MP' or GDBemerkungen = 'Adm'  or GDBemerkungen = 'Ben'  or GDBemerkungen = 'BenTB' or GDBemerkungen = 'BenWK' or GDBemerkungen = 'Les' ", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        rsKAAdo.MoveFirst()
        ' Doubling single quotes keeps the criterion valid for names that contain an apostrophe.
        ' Example: O'Neil becomes 'O''Neil'.
        rsKAAdo.Find("Grunddaten = '" & Replace(sPassPersonPW, "'", "''") & "' ", , SearchDirectionEnum.adSearchForward)
        If rsKAAdo.EOF Then
            GoTo a1
        End If
        If AdminPWlöschen Then
            AdminPWlöschen = False
            bOhnePW = True
        Else
            If Sprache = "e" Then
                ' A Yes flag means GdWerte holds a password. Entries without one are deleted
                ' without a prompt.
                If sPassDi = "Yes" Then
                    PW = InputBox("Please enter the password", "Clear access")
                Else
                    bOhnePW = True
                End If
            Else
                If sPassDi = "Ja" Then
                    PW = InputBox("Geben Sie bitte das Passwort ein", "Zugang löschen")
                Else
                    bOhnePW = True
                End If
            End If
        End If
        ' Appending "" turns a Null field into "". If InputBox is cancelled it returns "", so the
        ' check fails unless the stored value is empty too.
        Dim WertP As String = CObj(rsKAAdo.Fields.Item("GdWerte").Value) & ""
        If bOhnePW Or PW = WertP Then
            rsKAAdo.Delete()
        Else
            If Sprache = "e" Then
                MsgBox("Password is incorrect!", , "Operating Log NG")
            Else
                MsgBox("Passwort ist nicht korrekt!")
            End If
        End If

' Every path ends here, so the recordset is closed and the list is rebuilt.
a1:
        rsKAAdo.Close()
        rsKAAdo = Nothing
        PWLaden()
    End Sub

    ''' <summary>
    ''' Rebuilds ListView1 from the tblKA rows whose GDBemerkungen holds a role code. Each row gets
    ''' a numbered line with its name, whether a password is stored and a role label in the current
    ''' language.
    ''' </summary>
    Public Sub PWLaden()
        On Error Resume Next
        Dim isort As Short
        ListView1.Items.Clear()

        rsKAAdo = dbOpenRs(Cn, "SELECT * FROM tblKA WHERE GDBemerkungen = 'MP' or GDBemerkungen = 'Adm'  or GDBemerkungen = 'Ben' or GDBemerkungen = 'BenTB'  or GDBemerkungen = 'BenWK'  or GDBemerkungen = 'Les' or GDBemerkungen = '1_Ben' or GDBemerkungen = '0_Adm' ", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        ' When no rows are found, the list stays cleared and the method returns.
        If rsKAAdo.EOF Then rsKAAdo.Close() : rsKAAdo = Nothing : Exit Sub

        isort = 0
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        While Not rsKAAdo.EOF
            isort = CShort(isort + 1)
            Dim sBD As String, Grunddaten As String,
                Druck As String = "", sZT As String = ""
            sZT = ""
            Grunddaten = ""
            Druck = ""
            sBD = ""
            ' The numbering is padded to three digits, for example 1 becomes 001 and 12 becomes
            ' 012.
            sZT = Format$(isort, "000")
            Grunddaten = CObj(rsKAAdo.Fields.Item("Grunddaten").Value) & ""
            Druck = CObj(rsKAAdo.Fields.Item("GdWerte").Value) & ""
            If Sprache = "e" Then
                ' Only whether GdWerte is empty reaches the list; the stored value itself is never
                ' shown.
                If Not Druck = "" Then Druck = "Yes" Else Druck = "No"
            Else
                If Not Druck = "" Then Druck = "Ja" Else Druck = "Nein"
            End If
            sBD = CObj(rsKAAdo.Fields.Item("GdBemerkungen").Value) & ""
            ' The codes 1_Ben and 0_Adm are written back to the table as Ben and Adm during
            ' loading, so later queries that list only the short codes still match these rows.
            If sBD = "1_Ben" Then
                rsKAAdo.Fields.Item("GdBemerkungen").Value = "Ben"
                rsKAAdo.Update()
                sBD = "Ben"
            ElseIf sBD = "0_Adm" Then
                rsKAAdo.Fields.Item("GdBemerkungen").Value = "Adm"
                rsKAAdo.Update()
                sBD = "Adm"
            End If
            ' Role codes are turned into display labels. The delete handler compares column 3
            ' against the text these labels produce.
            If Sprache = "e" Then
                If sBD = "MP" Then
                    sBD = "Masterpassword"
                ElseIf sBD = "Adm" Then
                    sBD = "Administrator"
                ElseIf sBD = "Ben" Then
                    sBD = "User"
                ElseIf sBD = "BenTB" Then
                    sBD = "User-Daily report"
                ElseIf sBD = "BenWK" Then
                    sBD = "User-Maintenance file"
                ElseIf sBD = "Les" Then
                    sBD = "ReadOnly"
                ElseIf sBD = "0_Adm" Then
                    sBD = "Administrator"
                ElseIf sBD = "1_Ben" Then
                    sBD = "User"
                End If
                lvwAddItem(ListView1, sZT, Grunddaten, Druck, sBD)
            Else
                If sBD = "MP" Then
                    sBD = "Masterpasswort"
                ElseIf sBD = "Adm" Then
                    sBD = "Administrator"
                ElseIf sBD = "Ben" Then
                    sBD = "Benutzer"
                ElseIf sBD = "BenTB" Then
                    sBD = "Benutzer-Tagesbericht"
                ElseIf sBD = "BenWK" Then
                    sBD = "Benutzer-Wartungskartei"
                ElseIf sBD = "Les" Then
                    sBD = "NurLesen"
                ElseIf sBD = "0_Adm" Then
                    sBD = "Administrator"
                ElseIf sBD = "1_Ben" Then
                    sBD = "Benutzer"
                End If
                lvwAddItem(ListView1, sZT, Grunddaten, Druck, sBD)
            End If

            rsKAAdo.MoveNext()
        End While
        rsKAAdo.Close()
        rsKAAdo = Nothing

    End Sub

    ''' <summary>
    ''' The button is enabled whenever the list has items, even with no selection. The delete
    ''' handler catches the missing selection itself.
    ''' </summary>
    Private Sub ListView1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView1.MouseUp
        If ListView1.Items.Count > 0 Then
            butPW_Löschen.Enabled = True
        Else
            butPW_Löschen.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' CheckBox33 and CheckBox34 exclude each other, so ticking one clears the other.
    ''' OptionenSpeichern stores them as EWausFracht and EWausTW.
    ''' </summary>
    Private Sub CheckBox33_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CheckBox33.MouseUp
        If CheckBox33.Checked Then CheckBox34.Checked = False
    End Sub
    Private Sub CheckBox33_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox33.CheckedChanged
        If CheckBox33.Checked Then CheckBox34.Checked = False
    End Sub
    Private Sub CheckBox34_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox34.CheckedChanged
        If CheckBox34.Checked Then CheckBox33.Checked = False
    End Sub


End Class
