' Saves the settings and values shown on this report form into two database tables and an INI file
' when the save button is clicked. tblFW holds one row per year, keyed by the text in fwJahr, and
' each group of its fields is written by a find-or-add step on that row. tblKA is a key/value
' table where Grunddaten names a setting and GdWerte holds its value; each entry is reached by
' moving to the first record and then calling Find. Decimal text has dots turned into commas
' before storing, and each recordset is closed after its last write. tblKA is opened twice, with
' the INI settings written in between.
Partial Public Class frmBerichtW
    Inherits System.Windows.Forms.Form

    Private Sub BtnSpeichern_Click(sender As Object, e As EventArgs) Handles BtnSpeichern.Click

        Dim A, Z, V As String
        Dim F As Decimal
        Dim Datum As Date


        ' Clamps each start date to its end date, so the WeitereLV_* ranges stored further down
        ' never have a start after their end.
        If DTP_Nvon.Value > DTP_Nbis.Value Then DTP_Nvon.Value = DTP_Nbis.Value
        If DTP_Hvon.Value > DTP_Hbis.Value Then DTP_Hvon.Value = DTP_Hbis.Value

        ' The tblFW recordset is shared by every year-row block below and stays open until it is
        ' closed once FW_Res3 is written.
        rsFDAdo = dbOpenRsTBL(Cn, "tblFW", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        ' The up-down value is turned into the year key by way of Decimal, e.g. 2023 gives V =
        ' "2023", which is matched as text against fwJahr.
        F = udDTPWeitere.Value : V = F.ToString
        ' MoveFirst is guarded because it raises an error on an empty recordset; Find searches
        ' forward from the current record and leaves the cursor at EOF when no row matches.
        If Not rsFDAdo.EOF Then rsFDAdo.MoveFirst()
        rsFDAdo.Find("fwJahr = '" & V & "'", , ADODB.SearchDirectionEnum.adSearchForward)

        ' If the year row exists, the three limits are overwritten from the text boxes, with
        ' "12.5" stored as "12,5". A new row gets the fixed defaults 25, 0 and 0 instead, and the
        ' text boxes are not read in that case.
        If Not rsFDAdo.EOF Then
            rsFDAdo.Fields("fwMax").Value = Replace(TextBox65.Text, ".", ",")
            rsFDAdo.Fields("fwEW").Value = Replace(TextBox67.Text, ".", ",")
            rsFDAdo.Fields("fwIn").Value = Replace(TextBox66.Text, ".", ",")
            rsFDAdo.Update()
        Else
            rsFDAdo.AddNew()
            rsFDAdo.Fields("fwJahr").Value = V
            rsFDAdo.Fields("fwMax").Value = "25"
            rsFDAdo.Fields("fwEW").Value = "0"
            rsFDAdo.Fields("fwIn").Value = "0"
            rsFDAdo.Update()
        End If

        ' Gives the same key as before, so every later block targets the same year row.
        F = udDTPWeitere.Value : V = F.ToString
        '####FW Trinkwasserverbrauch (gemessen)########################################################################

        If Not rsFDAdo.EOF Then rsFDAdo.MoveFirst()
        ' By now the first block has made sure the year row exists, so this search normally lands
        ' on it. The AddNew branch repeats the key so that any new row can still be found by later
        ' searches.
        rsFDAdo.Find("fwJahr = '" & V & "' ", , ADODB.SearchDirectionEnum.adSearchForward)
        If Not rsFDAdo.EOF Then
            rsFDAdo.Fields("FWGM_SWAbfluss").Value = Replace(TextBox2.Text, ".", ",")
            rsFDAdo.Update()
        Else
            rsFDAdo.AddNew()
            rsFDAdo.Fields("fwJahr").Value = V
            rsFDAdo.Fields("FWGM_SWAbfluss").Value = Replace(TextBox2.Text, ".", ",")
            rsFDAdo.Update()
        End If
        '####FW Überprüfung Trinkwasserverbrauch########################################################################
        If Not rsFDAdo.EOF Then rsFDAdo.MoveFirst()
        ' The contents of the mixed-water text box go into FW_Res1 of the same year row.
        rsFDAdo.Find("fwJahr = '" & V & "' ", , ADODB.SearchDirectionEnum.adSearchForward)
        If Not rsFDAdo.EOF Then
            rsFDAdo.Fields("FW_Res1").Value = Replace(tbQMMischwasserabfluss.Text, ".", ",")
            rsFDAdo.Update()
        Else
            rsFDAdo.AddNew()
            rsFDAdo.Fields("fwJahr").Value = V
            rsFDAdo.Fields("FW_Res1").Value = Replace(tbQMMischwasserabfluss.Text, ".", ",")
            rsFDAdo.Update()
        End If
        ' tblKA is opened as a second recordset while tblFW is still open, because tblFW is
        ' written to again after the tblKA water-use entries.
        rsKAAdo = dbOpenRsTBL(Cn, "tblKA", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        '####AZV Daten########################################################################
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'Amt_AblTyp' ")

        ' Builds a three-character flag string in a fixed order of CheckBox19, 17 and 16. For
        ' example, checked, unchecked, checked gives "101". Code that reads this value has to use
        ' the same order.
        If CheckBox19.Checked Then A = "1" Else A = "0"
        If CheckBox17.Checked Then A = A & "1" Else A = A & "0"
        If CheckBox16.Checked Then A = A & "1" Else A = A & "0"

        rsKAAdo.Fields("GdWerte").Value = A
        rsKAAdo.Update()
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'Amt_ZulTyp' ")

        ' Same three-flag layout for the second setting, in the order CheckBox13, 14 and 15.
        If CheckBox13.Checked Then Z = "1" Else Z = "0"
        If CheckBox14.Checked Then Z = Z & "1" Else Z = Z & "0"
        If CheckBox15.Checked Then Z = Z & "1" Else Z = Z & "0"

        rsKAAdo.Fields("GdWerte").Value = Z
        rsKAAdo.Update()
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'Amt_AblTW' ")

        ' Stores the checkbox state itself rather than a "0"/"1" string, unlike the two flag
        ' strings above.
        rsKAAdo.Fields("GdWerte").Value = CheckBox11.Checked
        rsKAAdo.Update()
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'Amt_ZulTW' ")

        rsKAAdo.Fields("GdWerte").Value = CheckBox18.Checked
        rsKAAdo.Update()

        ' From here on, the text box contents are stored unchanged, with no dot-to-comma
        ' conversion.
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'WWAIhrZeichen' ")

        rsKAAdo.Fields("GdWerte").Value = tbIhrZeichen.Text
        rsKAAdo.Update()
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'WWAUnserZeichen' ")

        rsKAAdo.Fields("GdWerte").Value = tbUnserZeichen.Text
        rsKAAdo.Update()
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'tbMPÜWCSB' ")

        rsKAAdo.Fields("GdWerte").Value = tbMPÜWCSB.Text
        rsKAAdo.Update()
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'tbMPÜWPges' ")
        rsKAAdo.Fields("GdWerte").Value = tbMPÜWPges.Text
        rsKAAdo.Update()

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'tbMPÜWNges' ")

        rsKAAdo.Fields("GdWerte").Value = tbMPÜWNges.Text
        rsKAAdo.Update()

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'tbMPÜWWassermenge' ")

        rsKAAdo.Fields("GdWerte").Value = tbMPÜWWassermenge.Text
        rsKAAdo.Update()
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'tbMPErWCSB' ")

        rsKAAdo.Fields("GdWerte").Value = tbMPErWCSB.Text
        rsKAAdo.Update()

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'tbMPErWPges' ")

        rsKAAdo.Fields("GdWerte").Value = tbMPErWPges.Text
        rsKAAdo.Update()
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'tbMPErWNges' ")

        rsKAAdo.Fields("GdWerte").Value = tbMPErWNges.Text
        rsKAAdo.Update()

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'tbMPErWWassermenge' ")

        rsKAAdo.Fields("GdWerte").Value = tbMPErWWassermenge.Text
        rsKAAdo.Update()

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'tbAntragVom' ")

        rsKAAdo.Fields("GdWerte").Value = tbAntragVom.Text
        rsKAAdo.Update()

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'OrtProbenahme' ")

        rsKAAdo.Fields("GdWerte").Value = tbProbenahmeort.Text
        rsKAAdo.Update()

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'FW_TagMittelVerwenden' ")

        rsKAAdo.Fields("GdWerte").Value = CheckBox38.Checked
        rsKAAdo.Update()

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'FW_NurTW' ")

        rsKAAdo.Fields("GdWerte").Value = CheckBox37.Checked
        rsKAAdo.Update()

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'FW_14TageAbstand' ")

        rsKAAdo.Fields("GdWerte").Value = cbFW14Tage.Checked
        rsKAAdo.Update()
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'FWGM_ck1' ")

        rsKAAdo.Fields("GdWerte").Value = CheckBox5.Checked
        rsKAAdo.Update()

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'FWGM_ck2' ")

        rsKAAdo.Fields("GdWerte").Value = CheckBox6.Checked
        rsKAAdo.Update()

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'FWGM_ck3' ")

        rsKAAdo.Fields("GdWerte").Value = CheckBox7.Checked
        rsKAAdo.Update()

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'FWGM_ck4' ")

        rsKAAdo.Fields("GdWerte").Value = CheckBox8.Checked
        rsKAAdo.Update()

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'FWGM_Gleitzeit' ")

        ' Only this entry in the group converts dots to commas, e.g. "1.5" is stored as "1,5".
        rsKAAdo.Fields("GdWerte").Value = Replace(TextBox1.Text, ".", ",")
        rsKAAdo.Update()

        ' These water-use entries are the only tblKA keys that are created when missing. A bare
        ' row with just the name is added, and the search is repeated so that both paths end on
        ' the same record before GdWerte is set.
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'FWTW_TrinkwasserverbrauchJahr' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "FWTW_TrinkwasserverbrauchJahr"
            rsKAAdo.Update()
        End If
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'FWTW_TrinkwasserverbrauchJahr' ")

        rsKAAdo.Fields("GdWerte").Value = txTrinkwasserverbrauch.Text
        rsKAAdo.Update()

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'FWTW_TrinkwasserLiterEW' ")

        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "FWTW_TrinkwasserLiterEW"
            rsKAAdo.Update()
        End If
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'FWTW_TrinkwasserLiterEW' ")

        rsKAAdo.Fields("GdWerte").Value = txLiterEWd.Text
        rsKAAdo.Update()
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'rbFWTW1' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "rbFWTW1"
            rsKAAdo.Update()
        End If
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'rbFWTW1' ")

        ' No Update follows this assignment. The MoveFirst on the next line commits it, since ADO
        ' saves a pending edit when the cursor leaves the record.
        rsKAAdo.Fields("GdWerte").Value = rbFWTW1.Checked
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'rbFWTW2' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "rbFWTW2"
            rsKAAdo.Update()
        End If
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'rbFWTW2' ")

        rsKAAdo.Fields("GdWerte").Value = rbFWTW2.Checked
        rsKAAdo.Update()
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'FWTW_ErgTWMengeM3' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "FWTW_ErgTWMengeM3"
            rsKAAdo.Update()
        End If
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'FWTW_ErgTWMengeM3' ")

        ' The computed totals FW_TW_Erg_Ges and FW_TW_Erg_EW are stored here as tblKA settings.
        ' They are also copied into FW_Res2 and FW_Res3 of the year row below, with commas in that
        ' copy.
        rsKAAdo.Fields("GdWerte").Value = FW_TW_Erg_Ges
        rsKAAdo.Update()
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'FWTW_ErgTWMengeEW' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "FWTW_ErgTWMengeEW"
            rsKAAdo.Update()
        End If
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'FWTW_ErgTWMengeEW' ")

        rsKAAdo.Fields("GdWerte").Value = FW_TW_Erg_EW
        rsKAAdo.Update()
        '4 C Verbrauch wieder in die FWTagebuchtage
        If Not rsFDAdo.EOF Then rsFDAdo.MoveFirst()
        ' The same find-or-add on the year row as above. This time it writes a computed value back
        ' into tblFW rather than a text box value.
        rsFDAdo.Find("fwJahr = '" & V & "' ", , ADODB.SearchDirectionEnum.adSearchForward)
        If Not rsFDAdo.EOF Then
            rsFDAdo.Fields("FW_Res2").Value = Replace(FW_TW_Erg_Ges, ".", ",")
            rsFDAdo.Update()
        Else
            rsFDAdo.AddNew()
            rsFDAdo.Fields("fwJahr").Value = V
            rsFDAdo.Fields("FW_Res2").Value = Replace(FW_TW_Erg_Ges, ".", ",")
            rsFDAdo.Update()
        End If

        If Not rsFDAdo.EOF Then rsFDAdo.MoveFirst()
        rsFDAdo.Find("fwJahr = '" & V & "' ", , ADODB.SearchDirectionEnum.adSearchForward)
        If Not rsFDAdo.EOF Then
            rsFDAdo.Fields("FW_Res3").Value = Replace(FW_TW_Erg_EW, ".", ",")
            rsFDAdo.Update()
        Else
            rsFDAdo.AddNew()
            rsFDAdo.Fields("fwJahr").Value = V
            rsFDAdo.Fields("FW_Res3").Value = Replace(FW_TW_Erg_EW, ".", ",")
            rsFDAdo.Update()
        End If
        ' These are the last tblFW writes, so its recordset is closed and released here.
        rsFDAdo.Close()
        rsFDAdo = Nothing
        '4D Weiter Wartung LV
        rsKAAdo.MoveFirst()
        ' Writing the key back into Grunddaten leaves it unchanged when Find succeeded. The dates
        ' are stored with Date.ToString, so their text follows the current culture's format.
        rsKAAdo.Find("Grunddaten = 'WeitereLV_Nvon' ")
        rsKAAdo.Fields("Grunddaten").Value = "WeitereLV_Nvon"
        rsKAAdo.Fields("GdWerte").Value = DTP_Nvon.Value.ToString
        rsKAAdo.Update()

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'WeitereLV_Nbis' ")

        rsKAAdo.Fields("Grunddaten").Value = "WeitereLV_Nbis"
        rsKAAdo.Fields("GdWerte").Value = DTP_Nbis.Value.ToString
        rsKAAdo.Update()
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'WeitereLV_Hvon' ")

        rsKAAdo.Fields("Grunddaten").Value = "WeitereLV_Hvon"
        rsKAAdo.Fields("GdWerte").Value = DTP_Hvon.Value.ToString
        rsKAAdo.Update()

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'WeitereLV_Hbis' ")

        rsKAAdo.Fields("Grunddaten").Value = "WeitereLV_Hbis"
        rsKAAdo.Fields("GdWerte").Value = DTP_Hbis.Value.ToString
        rsKAAdo.Update()
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'WeitereLV_ckKA' ")

        rsKAAdo.Fields("GdWerte").Value = CheckBox12.Checked
        rsKAAdo.Update()

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'WeitereEB_EH123Frachten' ")

        rsKAAdo.Fields("GdWerte").Value = cbEH123Frachten.Checked
        rsKAAdo.Update()

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'WeitereEB_EH123BSB' ")

        rsKAAdo.Fields("GdWerte").Value = cbEH123BSB.Checked
        rsKAAdo.Update()
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'WeitereEB_ck10' ")

        ' Chooses which value source is recorded, with FW taking precedence over FWGM, then the
        ' drinking-water option. Inside the drinking-water option, the radio buttons choose
        ' between "FWTrWaGes" and "FWTrWaEW". If neither radio button is checked, GdWerte keeps
        ' its old value. With no option checked, an empty string is stored.
        If cbDiesenFWwertVerwendenFW.Checked Then
            rsKAAdo.Fields("GdWerte").Value = "FW"
            rsKAAdo.Update()
        ElseIf cbDiesenFWwertVerwendenFWGM.Checked Then
            rsKAAdo.Fields("GdWerte").Value = "FWGM"
            rsKAAdo.Update()
        ElseIf cbDiesenFWwertVerwendenFWTrWa.Checked Then
            If rbFWTW1.Checked Then
                rsKAAdo.Fields("GdWerte").Value = "FWTrWaGes"
            ElseIf rbFWTW2.Checked Then
                rsKAAdo.Fields("GdWerte").Value = "FWTrWaEW"
            End If
            rsKAAdo.Update()
        Else
            rsKAAdo.Fields("GdWerte").Value = ""
            rsKAAdo.Update()
        End If
        ' tblKA is closed here and opened again below for the Eigenbedarf block.
        rsKAAdo.Close()
        rsKAAdo = Nothing

        ' These four form options are written to the INI file under the "My.Settings" section
        ' rather than to the database. The factor is stored with a comma as the decimal separator,
        ' like the database values.
        INI.iniW("My.Settings", "cbLV2013", cbLV2013.Checked, INIDatei)
        INI.iniW("My.Settings", "cbRohabwasserInZulBiologie", cbRohabwasserInZulBiologie.Checked, INIDatei)
        INI.iniW("My.Settings", "LVZulFaktor", Replace(txZulaufBiologieFaktor.Text, ".", ","), INIDatei)
        INI.iniW("My.Settings", "DWABetrieb", txDWABetriebExcelPfad.Text, INIDatei)





        '4D########################Eigenbedarf##################################################
        rsKAAdo = dbOpenRsTBL(Cn, "tblKA", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'WeitereEB_Jahr' ")
        ' The selected year is stored as text. It is formed from the same control value as the
        ' tblFW key V, e.g. "2023".
        rsKAAdo.Fields("GdWerte").Value = udDTPWeitere.Value.ToString
        rsKAAdo.Update()

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'WeitereEB_ck9' ")

        rsKAAdo.Fields("GdWerte").Value = CheckBox9.Checked
        rsKAAdo.Update()
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'WeitereEB_RB6' ")

        rsKAAdo.Fields("GdWerte").Value = RadioButton6.Checked
        rsKAAdo.Update()
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'WeitereEB_RB7' ")

        rsKAAdo.Fields("GdWerte").Value = RadioButton7.Checked
        rsKAAdo.Update()
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'WeitereEB_RB8' ")

        rsKAAdo.Fields("GdWerte").Value = RadioButton8.Checked
        rsKAAdo.Update()

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'WeitereEB_ÖlFaktor' ")

        ' The oil and gas heating-value factors get the same dot-to-comma conversion as the other
        ' decimal inputs.
        rsKAAdo.Fields("GdWerte").Value = Replace(tbEH3ÖlHeizwertFaktor.Text, ".", ",")
        rsKAAdo.Update()
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'WeitereEB_GasFaktor' ")

        rsKAAdo.Fields("GdWerte").Value = Replace(tbEH3GasHeizwertFaktor.Text, ".", ",")
        rsKAAdo.Update()
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'WeitereEB_FossilJaNein' ")
        rsKAAdo.Fields("GdWerte").Value = cbStromFossilJaNein.Checked
        rsKAAdo.Update()
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'WeitereEB_CoVergaerung' ")
        rsKAAdo.Fields("GdWerte").Value = cbCoVergaerung.Checked
        rsKAAdo.Update()

        ' These two keys are written again from the same checkboxes, so their final values match
        ' what was set earlier in this method.
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'WeitereEB_EH123Frachten' ")
        rsKAAdo.Fields("GdWerte").Value = cbEH123Frachten.Checked
        rsKAAdo.Update()
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'WeitereEB_EH123BSB' ")
        rsKAAdo.Fields("GdWerte").Value = cbEH123BSB.Checked
        rsKAAdo.Update()
        ' This ends the tblKA writes, so the recordset is closed and released.
        rsKAAdo.Close()
        rsKAAdo = Nothing

    End Sub
End Class
