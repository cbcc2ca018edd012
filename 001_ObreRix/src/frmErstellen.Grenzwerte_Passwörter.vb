Imports ADODB
Partial Public Class frmErstellen
    Inherits System.Windows.Forms.Form

#Region "Grenzwerte"


    ''' <summary>
    ''' Stores the value typed in TextBox70 into the GdWerte column of one tblKA row. The parameter
    ''' chosen in ComboBox11 and the slot chosen in ComboBox12 together name that row's Grunddaten
    ''' key. Nothing is written unless both combos and the text box are filled and a matching row is
    ''' found.
    ''' </summary>
    Private Sub Button22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button22.Click

        ' Any empty input only beeps and leaves the table untouched. No recordset is open yet, so
        ' there is nothing to close.
        If ComboBox11.Text = "" Or ComboBox12.Text = "" Or TextBox70.Text = "" Then
            Beep()
            Exit Sub
        End If

        ' rsKAAdo is a form-level field shared with PWSpeichern. Each handler opens it here, then
        ' closes it and sets it to Nothing on every exit path after this point.
        rsKAAdo = dbOpenRsTBL(Cn, "tblKA", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        ' Moves the cursor past the last row so that it sits at EOF. If no branch below matches
        ' the combo texts, no Find runs and the cursor stays at EOF. The EOF check further down
        ' then aborts instead of overwriting whichever row happened to be current.
        If Not rsKAAdo.EOF Then
            rsKAAdo.MoveLast()
            rsKAAdo.MoveNext()
        End If

        ' Sprache = "e" selects the English combo captions (Value1 to Value4, BOD5, COD); any
        ' other value selects the German captions (Wert1 to Wert4, BSB5, CSB). Both sets map to
        ' the same keys, so the stored data does not depend on the language. For example, slot
        ' "Value2" with "COD", or "Wert2" with "CSB", both search for SB_CSB2.
        If Sprache = "e" Then
            If ComboBox12.Text = "Value1" Then
                If ComboBox11.Text = "BOD5" Then
                    ' Find searches forward from the current row, so MoveFirst is needed to scan
                    ' the whole recordset rather than starting from the parked EOF position. When
                    ' no row matches, Find leaves the cursor at EOF.
                    rsKAAdo.MoveFirst()
                    rsKAAdo.Find("Grunddaten = 'SB_BSB1' ")
                ElseIf ComboBox11.Text = "COD" Then
                    rsKAAdo.MoveFirst()
                    rsKAAdo.Find("Grunddaten = 'SB_CSB1' ")
                ElseIf ComboBox11.Text = "NH4-N" Then
                    rsKAAdo.MoveFirst()
                    rsKAAdo.Find("Grunddaten = 'SB_NH41' ")
                ElseIf ComboBox11.Text = "Nges" Then
                    rsKAAdo.MoveFirst()
                    rsKAAdo.Find("Grunddaten = 'SB_Nges1' ")
                ElseIf ComboBox11.Text = "Pges" Then
                    rsKAAdo.MoveFirst()
                    rsKAAdo.Find("Grunddaten = 'SB_Pges1' ")
                End If
            ElseIf ComboBox12.Text = "Value2" Then
                If ComboBox11.Text = "BOD5" Then
                    rsKAAdo.MoveFirst()
                    rsKAAdo.Find("Grunddaten = 'SB_BSB2' ")
                ElseIf ComboBox11.Text = "COD" Then
                    rsKAAdo.MoveFirst()
                    rsKAAdo.Find("Grunddaten = 'SB_CSB2' ")
                ElseIf ComboBox11.Text = "NH4-N" Then
                    rsKAAdo.MoveFirst()
                    rsKAAdo.Find("Grunddaten = 'SB_NH42' ")
                ElseIf ComboBox11.Text = "Nges" Then
                    rsKAAdo.MoveFirst()
                    rsKAAdo.Find("Grunddaten = 'SB_Nges2' ")
                ElseIf ComboBox11.Text = "Pges" Then
                    rsKAAdo.MoveFirst()
                    rsKAAdo.Find("Grunddaten = 'SB_Pges2' ")
                End If
            ElseIf ComboBox12.Text = "Value3" Then
                If ComboBox11.Text = "BOD5" Then
                    rsKAAdo.MoveFirst()
                    rsKAAdo.Find("Grunddaten = 'SB_BSB3' ")
                ElseIf ComboBox11.Text = "COD" Then
                    rsKAAdo.MoveFirst()
                    rsKAAdo.Find("Grunddaten = 'SB_CSB3' ")
                ElseIf ComboBox11.Text = "NH4-N" Then
                    rsKAAdo.MoveFirst()
                    rsKAAdo.Find("Grunddaten = 'SB_NH43' ")
                ElseIf ComboBox11.Text = "Nges" Then
                    rsKAAdo.MoveFirst()
                    rsKAAdo.Find("Grunddaten = 'SB_Nges3' ")
                ElseIf ComboBox11.Text = "Pges" Then
                    rsKAAdo.MoveFirst()
                    rsKAAdo.Find("Grunddaten = 'SB_Pges3' ")
                End If
            ElseIf ComboBox12.Text = "Value4" Then
                If ComboBox11.Text = "BOD5" Then
                    rsKAAdo.MoveFirst()
                    rsKAAdo.Find("Grunddaten = 'SB_BSB4' ")
                ElseIf ComboBox11.Text = "COD" Then
                    rsKAAdo.MoveFirst()
                    rsKAAdo.Find("Grunddaten = 'SB_CSB4' ")
                ElseIf ComboBox11.Text = "NH4-N" Then
                    rsKAAdo.MoveFirst()
                    rsKAAdo.Find("Grunddaten = 'SB_NH44' ")
                ElseIf ComboBox11.Text = "Nges" Then
                    rsKAAdo.MoveFirst()
                    rsKAAdo.Find("Grunddaten = 'SB_Nges4' ")
                ElseIf ComboBox11.Text = "Pges" Then
                    rsKAAdo.MoveFirst()
                    rsKAAdo.Find("Grunddaten = 'SB_Pges4' ")
                End If
            End If
        Else
            ' The German branch mirrors the English one key for key, so a new parameter or slot
            ' must be added to both branches.
            If ComboBox12.Text = "Wert1" Then
                If ComboBox11.Text = "BSB5" Then
                    rsKAAdo.MoveFirst()
                    rsKAAdo.Find("Grunddaten = 'SB_BSB1' ")
                ElseIf ComboBox11.Text = "CSB" Then
                    rsKAAdo.MoveFirst()
                    rsKAAdo.Find("Grunddaten = 'SB_CSB1' ")
                ElseIf ComboBox11.Text = "NH4-N" Then
                    rsKAAdo.MoveFirst()
                    rsKAAdo.Find("Grunddaten = 'SB_NH41' ")
                ElseIf ComboBox11.Text = "Nges" Then
                    rsKAAdo.MoveFirst()
                    rsKAAdo.Find("Grunddaten = 'SB_Nges1' ")
                ElseIf ComboBox11.Text = "Pges" Then
                    rsKAAdo.MoveFirst()
                    rsKAAdo.Find("Grunddaten = 'SB_Pges1' ")
                End If
            ElseIf ComboBox12.Text = "Wert2" Then
                If ComboBox11.Text = "BSB5" Then
                    rsKAAdo.MoveFirst()
                    rsKAAdo.Find("Grunddaten = 'SB_BSB2' ")
                ElseIf ComboBox11.Text = "CSB" Then
                    rsKAAdo.MoveFirst()
                    rsKAAdo.Find("Grunddaten = 'SB_CSB2' ")
                ElseIf ComboBox11.Text = "NH4-N" Then
                    rsKAAdo.MoveFirst()
                    rsKAAdo.Find("Grunddaten = 'SB_NH42' ")
                ElseIf ComboBox11.Text = "Nges" Then
                    rsKAAdo.MoveFirst()
                    rsKAAdo.Find("Grunddaten = 'SB_Nges2' ")
                ElseIf ComboBox11.Text = "Pges" Then
                    rsKAAdo.MoveFirst()
                    rsKAAdo.Find("Grunddaten = 'SB_Pges2' ")
                End If
            ElseIf ComboBox12.Text = "Wert3" Then
                If ComboBox11.Text = "BSB5" Then
                    rsKAAdo.MoveFirst()
                    rsKAAdo.Find("Grunddaten = 'SB_BSB3' ")
                ElseIf ComboBox11.Text = "CSB" Then
                    rsKAAdo.MoveFirst()
                    rsKAAdo.Find("Grunddaten = 'SB_CSB3' ")
                ElseIf ComboBox11.Text = "NH4-N" Then
                    rsKAAdo.MoveFirst()
                    rsKAAdo.Find("Grunddaten = 'SB_NH43' ")
                ElseIf ComboBox11.Text = "Nges" Then
                    rsKAAdo.MoveFirst()
                    rsKAAdo.Find("Grunddaten = 'SB_Nges3' ")
                ElseIf ComboBox11.Text = "Pges" Then
                    rsKAAdo.MoveFirst()
                    rsKAAdo.Find("Grunddaten = 'SB_Pges3' ")
                End If
            ElseIf ComboBox12.Text = "Wert4" Then
                If ComboBox11.Text = "BSB5" Then
                    rsKAAdo.MoveFirst()
                    rsKAAdo.Find("Grunddaten = 'SB_BSB4' ")
                ElseIf ComboBox11.Text = "CSB" Then
                    rsKAAdo.MoveFirst()
                    rsKAAdo.Find("Grunddaten = 'SB_CSB4' ")
                ElseIf ComboBox11.Text = "NH4-N" Then
                    rsKAAdo.MoveFirst()
                    rsKAAdo.Find("Grunddaten = 'SB_NH44' ")
                ElseIf ComboBox11.Text = "Nges" Then
                    rsKAAdo.MoveFirst()
                    rsKAAdo.Find("Grunddaten = 'SB_Nges4' ")
                ElseIf ComboBox11.Text = "Pges" Then
                    rsKAAdo.MoveFirst()
                    rsKAAdo.Find("Grunddaten = 'SB_Pges4' ")
                End If
            End If
        End If

        ' The cursor is at EOF either because Find found no row with that key or because the combo
        ' texts matched none of the branches. In both cases the user only hears a beep.
        If rsKAAdo.EOF Then
            rsKAAdo.Close()
            rsKAAdo = Nothing
            Beep()
            Exit Sub
        End If

        ' The text is assigned exactly as typed, and Update then writes the change to the row
        ' found above.
        rsKAAdo.Fields("GdWerte").Value = TextBox70.Text

        '-----recordset: rsKAAdo updaten-beenden
        rsKAAdo.Update()

        rsKAAdo.Close()
        rsKAAdo = Nothing

    End Sub

#End Region

#Region "Passwörter"
    ''' <summary>
    ''' The button only delegates, because PWSpeichern is Public and can also be called from
    ''' elsewhere.
    ''' </summary>
    Private Sub butPW_Hinzufügen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPW_Hinzufügen.Click
        PWSpeichern()
    End Sub
    ''' <summary>
    ''' Adds a new access entry to tblKA as a row where Grunddaten holds the person's name, GdWerte
    ''' the password and GdBemerkungen the access-level code. The checks run in this order: name
    ''' present, both password boxes equal, master password not yet present, administrator present
    ''' before a user level, name not yet taken. The first check that fails shows a message and ends
    ''' the method.
    ''' </summary>
    Public Sub PWSpeichern()
        If txPW_Person.Text = "" Then
            If Sprache = "e" Then
                MsgBox("Please enter a name.    ", MsgBoxStyle.Critical, "Operation is canceled")
                Exit Sub
            Else
                MsgBox("Bitte geben Sie einen Namen ein.    ", MsgBoxStyle.Critical, "Vorgang wird abgebrochen")
                Exit Sub
            End If
        End If
        ' Two empty password boxes count as equal, so an entry with an empty password passes this
        ' check. On a mismatch both password boxes are cleared but the name is kept.
        If txPW_1.Text <> txPW_2.Text Then
            If Sprache = "e" Then
                MsgBox("Different password    ", MsgBoxStyle.Critical, "Operation is canceled")
            Else
                MsgBox("Passwort verschieden    ", MsgBoxStyle.Critical, "Vorgang wird abgebrochen")
            End If
            txPW_1.Text = ""
            txPW_2.Text = ""
            Exit Sub
        End If
        rsKAAdo = dbOpenRsTBL(Cn, "tblKA", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        If Sprache = "e" Then
            ' At most one row may carry the code MP. The search is by code, so a second master
            ' password is refused whatever name it is given.
            If cbPW_BerStufe.Text = "Master password" Then
                rsKAAdo.MoveFirst()
                rsKAAdo.Find("GdBemerkungen = 'MP' ")
                If Not rsKAAdo.EOF Then
                    MsgBox("A master password can be assigned only ONCE. ", MsgBoxStyle.Critical, "Operation is canceled")
                    rsKAAdo.Close()
                    rsKAAdo = Nothing
                    Exit Sub
                End If
            End If
        Else
            If cbPW_BerStufe.Text = "Masterpasswort" Then
                rsKAAdo.MoveFirst()
                rsKAAdo.Find("GdBemerkungen = 'MP' ")
                If Not rsKAAdo.EOF Then
                    MsgBox("Ein Masterpasswort kann nur EINMAL vergeben werden. ", MsgBoxStyle.Critical, "Vorgang wird abgebrochen")
                    rsKAAdo.Close()
                    rsKAAdo = Nothing
                    Exit Sub
                End If
            End If
        End If

        If Sprache = "e" Then
            ' The English branch checks only the "User" caption, while the German branch checks
            ' all four restricted captions. Each of these levels needs at least one row coded Adm
            ' to exist first. Master password and administrator entries need no prior
            ' administrator, so the first entry created has to be one of those two.
            If cbPW_BerStufe.Text = "User" Then
                rsKAAdo.MoveFirst()
                rsKAAdo.Find("GdBemerkungen = 'Adm' ")
                If rsKAAdo.EOF Then
                    MsgBox("Note!" & vbCrLf & "A user (restricted access level) can be created only if at least one administrator access is available. ", MsgBoxStyle.Critical, "Operation is canceled")
                    rsKAAdo.Close()
                    rsKAAdo = Nothing
                    Exit Sub
                End If
            End If
        Else
            If cbPW_BerStufe.Text = "Benutzer" Or cbPW_BerStufe.Text = "Benutzer-Tagesbericht" Or cbPW_BerStufe.Text = "Benutzer-Wartungskartei" Or cbPW_BerStufe.Text = "NurLesen" Then
                rsKAAdo.MoveFirst()
                rsKAAdo.Find("GdBemerkungen = 'Adm' ")
                If rsKAAdo.EOF Then
                    MsgBox("Hinweis!" & vbCrLf & "Ein Benutzer (eingeschränkte Berechtigungsstufe) kann erst angelegt werden, wenn mindestens ein Administrator-Zugang vorhanden ist. ", MsgBoxStyle.Critical, "Vorgang wird abgebrochen")
                    rsKAAdo.Close()
                    rsKAAdo = Nothing
                    Exit Sub
                End If
            End If

        End If


        rsKAAdo.MoveFirst()
        ' Single quotes in the name are doubled so that a name such as O'Neil still forms a valid
        ' filter literal, Grunddaten = 'O''Neil'. The limit keys of the Grenzwerte region live in
        ' the same column, so a name equal to such a key, for example SB_BSB1, is reported as
        ' already present.
        rsKAAdo.Find("Grunddaten = '" & Replace(txPW_Person.Text, "'", "''") & "' ")
        If rsKAAdo.EOF Then
            ' AddNew moves the cursor to a new pending row. The three field assignments go into
            ' that row, and only Update stores it.
            rsKAAdo.AddNew()

            rsKAAdo.Fields("Grunddaten").Value = txPW_Person.Text
            rsKAAdo.Fields("GdWerte").Value = txPW_1.Text
            ' Maps the caption of the chosen level to the stored code: MP, Adm and Ben, plus
            ' BenTB, BenWK and Les in German. A caption not in the list leaves GdBemerkungen unset
            ' on the new row. This includes the German-only levels when the English branch is
            ' active.
            If Sprache = "e" Then
                If cbPW_BerStufe.Text = "Master password" Then
                    rsKAAdo.Fields("GdBemerkungen").Value = "MP"
                ElseIf cbPW_BerStufe.Text = "Administrator" Then
                    rsKAAdo.Fields("GdBemerkungen").Value = "Adm"
                ElseIf cbPW_BerStufe.Text = "User" Then
                    rsKAAdo.Fields("GdBemerkungen").Value = "Ben"
                End If
            Else
                If cbPW_BerStufe.Text = "Masterpasswort" Then
                    rsKAAdo.Fields("GdBemerkungen").Value = "MP"
                ElseIf cbPW_BerStufe.Text = "Administrator" Then
                    rsKAAdo.Fields("GdBemerkungen").Value = "Adm"
                ElseIf cbPW_BerStufe.Text = "Benutzer" Then
                    rsKAAdo.Fields("GdBemerkungen").Value = "Ben"
                ElseIf cbPW_BerStufe.Text = "Benutzer-Tagesbericht" Then
                    rsKAAdo.Fields("GdBemerkungen").Value = "BenTB"
                ElseIf cbPW_BerStufe.Text = "Benutzer-Wartungskartei" Then
                    rsKAAdo.Fields("GdBemerkungen").Value = "BenWK"
                ElseIf cbPW_BerStufe.Text = "NurLesen" Then
                    rsKAAdo.Fields("GdBemerkungen").Value = "Les"
                End If
            End If

            rsKAAdo.Update()
        Else
            ' Duplicate name: all three input boxes are cleared and no row is added.
            If Sprache = "e" Then
                MsgBox("This name already exists.   ", MsgBoxStyle.Critical, "Operation is canceled")
            Else
                MsgBox("Dieser Name ist bereits vorhanden.   ", MsgBoxStyle.Critical, "Vorgang wird abgebrochen")
            End If
            txPW_Person.Text = ""
            txPW_1.Text = ""
            txPW_2.Text = ""
            rsKAAdo.Close()
            rsKAAdo = Nothing
            Exit Sub
        End If
        '-----recordset: rsKAAdo updaten-beenden
        rsKAAdo.Close()
        rsKAAdo = Nothing

        ' The inputs are cleared only after a successful save, and PWLaden is called afterwards.
        txPW_Person.Text = ""
        txPW_1.Text = ""
        txPW_2.Text = ""

        PWLaden()
    End Sub

#End Region

End Class
