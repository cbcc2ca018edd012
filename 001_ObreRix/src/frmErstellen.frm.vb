' Saves the settings currently shown on the form into one fixed template row of tblBt, whose
' Parameter column is "ParameterKopieren", so they can later be applied to another parameter. The
' method stops if Label1 is empty or if the template row does not exist. Otherwise it opens that
' row through the shared connection Cn into the shared recordset rsBtAdo. It writes each checkbox
' as a "1"/"0" string into a CK field, copies the text boxes, combo boxes and up-down values, and
' commits them with Update. Only then does it enable Button25 and tell the user to pick another
' parameter and click Insert.
Partial Public Class frmErstellen
    Inherits System.Windows.Forms.Form

    'Es werden alle Einstellungen zum Paramater kopiert
    'Die Einstellungen werden als Vorlage gespeichert
    Public Sub ParameterEinstellungenKopieren()
        Dim strCopy As String
        Dim Value As String

        ' An empty Label1 ends the method before any query runs, so the stored template row keeps
        ' its previous contents.
        If Label1.Text = "" Then
            Exit Sub
        End If

        strCopy = "Intern_Data"

        ' Every copy targets this same row, so each new copy overwrites the last one and only one
        ' template exists at a time.
        Value = "ParameterKopieren"

        ' A client-side dynamic cursor with optimistic locking lets the fields be edited in place
        ' and written back by Update. The result replaces whatever rsBtAdo held before.
        rsBtAdo = dbOpenRs(Cn, "SELECT * FROM tblBt where Parameter = '" & Value & "'",
                                                        ADODB.CursorTypeEnum.adOpenDynamic,
                                                        ADODB.LockTypeEnum.adLockOptimistic,
                                                        ADODB.CursorLocationEnum.adUseClient)

        ' EOF straight after opening means no row matched. This method never creates the template
        ' row, so the row must already exist in tblBt.
        If rsBtAdo.EOF Then

            ' Any Sprache value other than "e" falls through to the German message.
            If Sprache = "e" Then
                MsgBox("Parameter not found", MsgBoxStyle.OkOnly, "Operating Log NG")
            Else
                MsgBox("Parameter wurde nicht gefunden")
            End If
            Exit Sub
        End If

        '---
        If CheckBox1.Checked Then
            ' Checkbox states are stored as the strings "1" and "0" in this field and in every CK
            ' field below.
            rsBtAdo.Fields("CK40").Value = "1"
        Else
            rsBtAdo.Fields("CK40").Value = "0"
        End If
        '---
        rsBtAdo.Fields("eStandardWert").Value = TextBox2.Text
        rsBtAdo.Fields("eGrenzwertMin").Value = TextBox3.Text
        rsBtAdo.Fields("eGrenzwertMax").Value = TextBox4.Text
        rsBtAdo.Fields("eGrenzwertMaxTW").Value = TextBox5.Text
        rsBtAdo.Fields("eWertebereichMin").Value = TextBox6.Text
        rsBtAdo.Fields("eWertebereichMax").Value = TextBox7.Text
        rsBtAdo.Fields("eEinheit").Value = ComboBox10.Text
        ' The up-down values are stored as text, so 2 decimal places becomes "2".
        rsBtAdo.Fields("eKommaStellen").Value = CStr(UpDownNKS.Value)
        rsBtAdo.Fields("eMarkierung").Value = CStr(UpDownAutoMark.Value)


        ' ComboBox4 overrides the type: "Uhrzeit" stores 3, and "Methylenblau" or "Bemerkungen"
        ' store 2. Any other text takes ComboBox3's selected index, so index 1 stores 1 and no
        ' selection stores -1.
        If ComboBox4.Text = "Uhrzeit" Then
            rsBtAdo.Fields("eTyp").Value = "3"
        ElseIf ComboBox4.Text = "Methylenblau" Or ComboBox4.Text = "Bemerkungen" Then
            rsBtAdo.Fields("eTyp").Value = "2"
        Else
            ' Unlike the other branches, this one assigns an Integer rather than a string.
            rsBtAdo.Fields("eTyp").Value = ComboBox3.SelectedIndex
        End If

        rsBtAdo.Fields("TBFilter").Value = ComboBox14.Text
        '---

        'Zeichenerkennung Checkboxen(Markierungen) auf pdf Auswertungsseite
        If CheckBox3.Checked Then
            rsBtAdo.Fields("CK4").Value = "1"
        Else
            rsBtAdo.Fields("CK4").Value = "0"
        End If

        'TW in Auswertung (bis Tag)
        If CheckBox4.Checked Then
            rsBtAdo.Fields("CK3").Value = "1"
        Else
            rsBtAdo.Fields("CK3").Value = "0"
        End If
        'MW in Auswertung (Wochendurchschnitt)
        If CheckBox5.Checked Then
            rsBtAdo.Fields("CK9").Value = "1"
        Else
            rsBtAdo.Fields("CK9").Value = "0"
        End If
        'Gilt als Überschrift (SH28)
        If CheckBox6.Checked Then
            rsBtAdo.Fields("CK18").Value = "1"
        Else
            rsBtAdo.Fields("CK18").Value = "0"
        End If
        'MW in Auswertung
        If cbMWAuswertung.Checked Then
            rsBtAdo.Fields("CK19").Value = "1"
        Else
            rsBtAdo.Fields("CK19").Value = "0"
        End If
        'MW: nur in Summenbildung
        If CheckBox8.Checked Then
            rsBtAdo.Fields("CK13").Value = "1"
        Else
            rsBtAdo.Fields("CK13").Value = "0"
        End If
        'SH24
        If CheckBox9.Checked Then
            rsBtAdo.Fields("CK14").Value = "1"
        Else
            rsBtAdo.Fields("CK14").Value = "0"
        End If
        'TW in Summenbildung für Summation
        If cbTWAuswertung.Checked Then
            rsBtAdo.Fields("CK12").Value = "1"
        Else
            rsBtAdo.Fields("CK12").Value = "0"
        End If


        'Wirkungsgrad berechnen
        If CheckBox15.Checked Then
            rsBtAdo.Fields("CK28").Value = "1"
        Else
            rsBtAdo.Fields("CK28").Value = "0"
        End If

        'Akt. Last (MW)-Pflichtfeld (WSG)
        If CheckBox14.Checked Then
            rsBtAdo.Fields("CK36").Value = "1"
        Else
            rsBtAdo.Fields("CK36").Value = "0"
        End If
        'Akt. Last (TW)-Pflichtfeld (WSG)
        If CheckBox13.Checked Then
            rsBtAdo.Fields("CK26").Value = "1"
        Else
            rsBtAdo.Fields("CK26").Value = "0"
        End If
        'Wochenspeicher akt.+Datum
        If CheckBox12.Checked Then
            rsBtAdo.Fields("CK27").Value = "1"
        Else
            rsBtAdo.Fields("CK27").Value = "0"
        End If
        'SH14/SH19
        If CheckBox19.Checked Then
            rsBtAdo.Fields("CK23").Value = "1"
        Else
            rsBtAdo.Fields("CK23").Value = "0"
        End If
        'SH16
        If CheckBox18.Checked Then
            rsBtAdo.Fields("CK24").Value = "1"
        Else
            rsBtAdo.Fields("CK24").Value = "0"
        End If
        'SH15/SH20
        If CheckBox17.Checked Then
            rsBtAdo.Fields("CK22").Value = "1"
        Else
            rsBtAdo.Fields("CK22").Value = "0"
        End If
        'SH17
        If CheckBox16.Checked Then
            rsBtAdo.Fields("CK25").Value = "1"
        Else
            rsBtAdo.Fields("CK25").Value = "0"
        End If

        'Wirkungsgrad-Berechnung
        If ComboBox7.Text <> "" Then
            rsBtAdo.Fields("WirkungsgradParameter").Value = ComboBox7.Text
        Else
            rsBtAdo.Fields("WirkungsgradParameter").Value = ""
        End If

        'Die Option "Letzte Wochenmw. stabil setzen" in der Kopfdatei
        If CheckBox20.Checked Then
            rsBtAdo.Fields("CK30").Value = "1"
        Else
            rsBtAdo.Fields("CK30").Value = "0"
        End If

        'Akt. MW stabil setzen
        If CheckBox21.Checked Then
            rsBtAdo.Fields("CK37").Value = "1"
        Else
            rsBtAdo.Fields("CK37").Value = "0"
        End If

        ' Field names do not follow the checkbox numbering, for example CheckBox23 maps to CK29
        ' and CheckBox22 to CK31. When adding or moving a box, check each pairing on its own line.
        If CheckBox23.Checked Then  'SH29
            rsBtAdo.Fields("CK29").Value = "1"
        Else
            rsBtAdo.Fields("CK29").Value = "0"
        End If

        If CheckBox22.Checked Then  ''#32
            rsBtAdo.Fields("CK31").Value = "1"
        Else
            rsBtAdo.Fields("CK31").Value = "0"
        End If

        If CheckBox27.Checked Then  ''MW WSG
            rsBtAdo.Fields("CK33").Value = "1"
        Else
            rsBtAdo.Fields("CK33").Value = "0"
        End If

        If CheckBox26.Checked Then  ''#31
            rsBtAdo.Fields("CK34").Value = "1"
        Else
            rsBtAdo.Fields("CK34").Value = "0"
        End If

        If CheckBox25.Checked Then  ''#34
            rsBtAdo.Fields("CK32").Value = "1"
        Else
            rsBtAdo.Fields("CK32").Value = "0"
        End If

        If CheckBox24.Checked Then  ''#35
            rsBtAdo.Fields("CK35").Value = "1"
        Else
            rsBtAdo.Fields("CK35").Value = "0"
        End If

        'AVE-Auslesen
        If CheckBox11.Checked Then
            rsBtAdo.Fields("CK20").Value = "1"
        Else
            rsBtAdo.Fields("CK20").Value = "0"
        End If

        'Eingleichte Notiz statt AVE-Link
        If CheckBox10.Checked Then
            rsBtAdo.Fields("CK21").Value = "1"
        Else
            rsBtAdo.Fields("CK21").Value = "0"
        End If

        ' All assignments above reach the database only here. Without this call they stay in the
        ' client-side recordset.
        rsBtAdo.Update()

        ' Button25 is enabled only after the write has run, so the next step named in the message
        ' is offered only once a template is stored.
        Button25.Enabled = True

        ' The message names formulas and assignment as not copied, which matches the fact that no
        ' such fields are written above.
        If Sprache = "e" Then
            MsgBox("All settings of this Parmeters copied. " & vbCrLf & _
                   "Exception: formulas and assignment" & Chr(13) & Chr(10) & Chr(13) & Chr(10) & _
                   "Now select another parameter to which you want to transfer the copied settings." & Chr(13) & Chr(10) & _
                   "Then click the 'Insert' button", vbInformation)
        Else
            MsgBox("Alle Einstellungen dieses Parmeters wurden kopiert. " & vbCrLf & _
                    "Ausnahme: Formeln und Zuordnung" & Chr(13) & Chr(10) & Chr(13) & Chr(10) & _
                    "Wählen Sie nun einen anderen Parameter aus, auf den Sie die kopierten Einstellungen übertragen möchten." & Chr(13) & Chr(10) & _
                    "Klicken Sie dann auf 'Einfügen'", vbInformation)
        End If

    End Sub

End Class
