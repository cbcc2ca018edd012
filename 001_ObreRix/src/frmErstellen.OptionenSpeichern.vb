' Saves the settings shown on this form. Most values go into the key/value table tblKA, where the
' column Grunddaten names each setting and GdWerte holds its value. A few values also go to the
' INI file or the registry. Every table entry follows the same steps: rewind the recordset, Find
' the key's row, assign GdWerte, then Update. The recordset kept in rsKAAdo is opened at the start
' of OptionenSpeichern and closed at its end, so the method needs nothing open beforehand.
Imports ADODB
Imports ADOX
Imports ObreRix.Functions

Partial Public Class frmErstellen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs top to bottom with no error handling. If one step raises an error, the rows already
    ''' written keep their new values and the later ones stay unchanged.
    ''' </summary>
    Public Sub OptionenSpeichern()
        ' When no inflow sampling type is chosen, both inflow sampling boxes are cleared. The
        ' ProbeNahme24hZul and ProbeNahme2hZul rows saved further down then become False, whatever
        ' the user had ticked.
        If cbZulProbenahme.Text = "" Then CheckBox38.Checked = False : CheckBox37.Checked = False
        ' The same rule for the outflow side: an empty outflow sampling type forces the
        ' ProbeNahme24h and ProbeNahme2h rows to False.
        If cbAblProbenahme.Text = "" Then CheckBox35.Checked = False : CheckBox36.Checked = False


        ' The client-side cursor lets Find be used. The optimistic lock means each Update writes
        ' the current row at once, and a conflicting change is only detected at that moment.
        rsKAAdo = dbOpenRsTBL(Cn, "tblKA", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

        ' ADO Find searches forward from the current row, so each search starts from the first
        ' row. An empty recordset is already at EOF, and the guard keeps MoveFirst from being
        ' called there.
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        ' If no row matches, the cursor ends at EOF and the field assignment on the next line
        ' raises an ADO error. So every key here, except AlleNWerteJB, must already exist in
        ' tblKA.
        rsKAAdo.Find("Grunddaten = 'KläranlagenName' ")
        rsKAAdo.Fields![GdWerte].Value = TextBox51.Text
        ' Update commits only the row just edited. The next rewind and Find then move on to
        ' another key.
        rsKAAdo.Update()
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'PfadZumArchiv' ")
        ' The archive path is stored twice, here in tblKA and in the INI file just below. Both
        ' copies have to be written to keep them in step.
        rsKAAdo.Fields![GdWerte].Value = txArchivPfad.Text
        rsKAAdo.Update()
        ' The program reads the archive root from the INI file.
        INI.iniW("My.Settings", "ArchivPfad", txArchivPfad.Text, INIDatei)


        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'Unternehmensträger' ")
        rsKAAdo.Fields![GdWerte].Value = TextBox53.Text
        rsKAAdo.Update()

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'AbgabenNummer' ")
        rsKAAdo.Fields![GdWerte].Value = TextBox54.Text
        rsKAAdo.Update()

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'NBNr' ")
        rsKAAdo.Fields![GdWerte].Value = TextBox52.Text
        rsKAAdo.Update()

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'KFZ_Landkreis' ")
        rsKAAdo.Fields![GdWerte].Value = TextBox50.Text
        rsKAAdo.Update()

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'Straße' ")
        rsKAAdo.Fields![GdWerte].Value = TextBox62.Text
        rsKAAdo.Update()

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'Ort' ")
        rsKAAdo.Fields![GdWerte].Value = TextBox61.Text
        rsKAAdo.Update()

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'Telefon1' ")
        rsKAAdo.Fields![GdWerte].Value = TextBox60.Text
        rsKAAdo.Update()

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'Fax' ")
        rsKAAdo.Fields![GdWerte].Value = TextBox59.Text
        rsKAAdo.Update()

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'eMail' ")
        rsKAAdo.Fields![GdWerte].Value = TextBox58.Text
        rsKAAdo.Update()

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'Internetadresse' ")
        rsKAAdo.Fields![GdWerte].Value = TextBox57.Text
        rsKAAdo.Update()

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'BemAnlage' ")
        ' Only the plain Text of the rich text box is stored, so any formatting is lost.
        rsKAAdo.Fields![GdWerte].Value = RichTextBox3.Text
        rsKAAdo.Update()

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'Behörde_LA' ")
        rsKAAdo.Fields![GdWerte].Value = TextBox56.Text
        rsKAAdo.Update()

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'Behörde_WWA' ")
        rsKAAdo.Fields![GdWerte].Value = TextBox55.Text
        rsKAAdo.Update()

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'Behörde_Bem' ")
        rsKAAdo.Fields![GdWerte].Value = RichTextBox4.Text
        rsKAAdo.Update()

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'WWAStrasse' ")
        rsKAAdo.Fields![GdWerte].Value = tbWWAStrasse.Text
        rsKAAdo.Update()
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'WWAOrt' ")
        rsKAAdo.Fields![GdWerte].Value = tbWWAOrt.Text
        rsKAAdo.Update()

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'AusbauEW' ")
        ' Numbers are stored as typed, with no check. An empty box stores an empty string, and
        ' text such as "abc" is saved just as it is.
        rsKAAdo.Fields![GdWerte].Value = TextBox48.Text
        rsKAAdo.Update()

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'RealeEW' ")
        rsKAAdo.Fields![GdWerte].Value = TextBox47.Text
        rsKAAdo.Update()

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'TWDurchflussMax' ")
        rsKAAdo.Fields![GdWerte].Value = TextBox44.Text
        rsKAAdo.Update()

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'MischDurchflussMax' ")
        rsKAAdo.Fields![GdWerte].Value = TextBox41.Text
        rsKAAdo.Update()

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'ZulaufFrachtMax' ")
        rsKAAdo.Fields![GdWerte].Value = TextBox40.Text
        rsKAAdo.Update()

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'TWSpitzendurchfluss' ")
        rsKAAdo.Fields![GdWerte].Value = TextBox39.Text
        rsKAAdo.Update()

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'MaxJSM' ")
        rsKAAdo.Fields![GdWerte].Value = TextBox49.Text
        rsKAAdo.Update()

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'Ew60' ")
        ' Ew60 and Ew120 each store their own button's Checked state as a Boolean. Whether more
        ' than one can be True depends on how the buttons are grouped on the form.
        rsKAAdo.Fields![GdWerte].Value = RadioButton1.Checked
        rsKAAdo.Update()

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'Ew120' ")
        rsKAAdo.Fields![GdWerte].Value = RadioButton2.Checked
        rsKAAdo.Update()

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'EW_BSBWert' ")
        rsKAAdo.Fields![GdWerte].Value = TextBox63.Text
        rsKAAdo.Update()

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'EW_CSBWert' ")
        rsKAAdo.Fields![GdWerte].Value = TextBox64.Text
        rsKAAdo.Update()

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'EWausFracht' ")
        rsKAAdo.Fields![GdWerte].Value = CheckBox33.Checked
        rsKAAdo.Update()

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'EWausTW' ")
        rsKAAdo.Fields![GdWerte].Value = CheckBox34.Checked
        rsKAAdo.Update()

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'ProbeNahme24h' ")
        ' CheckBox35 may have been cleared at the start of the method, when the outflow sampling
        ' type was empty.
        rsKAAdo.Fields![GdWerte].Value = CheckBox35.Checked
        rsKAAdo.Update()

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'ProbeNahme2h' ")
        rsKAAdo.Fields![GdWerte].Value = CheckBox36.Checked
        rsKAAdo.Update()

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'ProbeNahme24hZul' ")
        ' CheckBox38 may have been cleared at the start of the method, when the inflow sampling
        ' type was empty.
        rsKAAdo.Fields![GdWerte].Value = CheckBox38.Checked
        rsKAAdo.Update()

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'ProbeNahme2hZul' ")
        rsKAAdo.Fields![GdWerte].Value = CheckBox37.Checked
        rsKAAdo.Update()

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'JB_NZeitraumVon' ")
        ' CStr formats the date with the current culture, for example as date plus time such as
        ' 01.01.2020 00:00:00 under a German locale. Code that reads the value back must parse it
        ' with a compatible culture.
        rsKAAdo.Fields![GdWerte].Value = CStr(DateTimePicker1.Value)
        rsKAAdo.Update()

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'JB_NZeitraumBis' ")
        rsKAAdo.Fields![GdWerte].Value = CStr(DateTimePicker2.Value)
        rsKAAdo.Update()

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'JSM_Standard' ")
        rsKAAdo.Fields![GdWerte].Value = CheckBox40.Checked
        rsKAAdo.Update()

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'cbVerkaufteTrinkwassermenge' ")
        rsKAAdo.Fields![GdWerte].Value = cbVerkaufteTrinkwassermenge.Checked
        rsKAAdo.Update()

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'JSMausMSM' ")
        rsKAAdo.Fields![GdWerte].Value = CheckBox39.Checked
        rsKAAdo.Update()

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'AlleNWerteJB' ")
        ' AlleNWerteJB is the only key created when it is missing. A failed Find leaves EOF set,
        ' so a new row is added with just its key and saved.
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields![Grunddaten].Value = "AlleNWerteJB"
            rsKAAdo.Update()
        End If
        ' After the AddNew and Update the cursor sits on the new row, not at EOF. The rewind
        ' therefore runs and the second Find locates the row, whether it existed before or was
        ' just created.
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'AlleNWerteJB' ")
        rsKAAdo.Fields![GdWerte].Value = cbAlleNWerteJB.Checked
        rsKAAdo.Update()

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'TabelleNeuBerechnen' ")
        rsKAAdo.Fields![GdWerte].Value = CheckBox29.Checked
        rsKAAdo.Update()

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'EingZumAnfang' ")
        rsKAAdo.Fields![GdWerte].Value = CheckBox31.Checked
        rsKAAdo.Update()


        ' SaveSetting writes to the per-user registry area used by VB programs. The flag is stored
        ' there as the text "True" or "False" from CStr.
        SaveSetting("DALTETECBtNet", "frmMain", "LetzterBerichtAutostart", CStr(CheckBox28.Checked))
        ' NumericUpDown.Value is a Decimal. ToString uses the current culture's decimal separator,
        ' so a value such as 95.5 may be written with a comma.
        INI.iniW("My.Settings", "PerzentilMax", UpD_PerzentilMax.Value.ToString, INIDatei)

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'SchriftGr' ")
        ' The font size is stored as text. CStr of a Decimal such as 10 gives "10", and 10.5 gives
        ' a culture-formatted string.
        rsKAAdo.Fields![GdWerte].Value = CStr(NumericUpDown1.Value)
        rsKAAdo.Update()
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'SchriftFett' ")
        rsKAAdo.Fields![GdWerte].Value = CheckBox30.Checked
        rsKAAdo.Update()
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'FixFenster' ")
        rsKAAdo.Fields![GdWerte].Value = CheckBox32.Checked
        rsKAAdo.Update()

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'FW_NurTW' ")
        ' FW_NurTW is always saved as the string "True", no matter what the form shows. Most other
        ' flags here assign a Boolean instead.
        rsKAAdo.Fields![GdWerte].Value = "True"
        rsKAAdo.Update()

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'FW_TagMittelVerwenden' ")
        ' FW_TagMittelVerwenden is always saved as the string "False", with no control involved.
        rsKAAdo.Fields![GdWerte].Value = "False"
        rsKAAdo.Update()

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'AQSLabor' ")
        rsKAAdo.Fields![GdWerte].Value = TextBox68.Text
        rsKAAdo.Update()

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'HerstellerZulaufMessung' ")
        rsKAAdo.Fields![GdWerte].Value = TextBox69.Text
        rsKAAdo.Update()

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'ProbenahmeSpalteTyp2h' ") ' Labor Probenahmespalte 2h
        rsKAAdo.Fields![GdWerte].Value = TextBox72.Text
        rsKAAdo.Update()

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'ProbenahmeSpalteTyp24h' ") ' Labor Probenahmespalte 24h
        rsKAAdo.Fields![GdWerte].Value = TextBox71.Text
        rsKAAdo.Update()

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'ProbenahmeSpalteTypSP' ") ' Labor Probenahmespalte SP
        rsKAAdo.Fields![GdWerte].Value = TextBox73.Text
        rsKAAdo.Update()

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'ProbenahmeTypZul' ") ' Ablauf Probenahmetyp
        ' The key names are used as they stand. ProbenahmeTypZul receives the outflow combo's
        ' text, and ProbenahmeTypZulZul, below, receives the inflow combo's text.
        rsKAAdo.Fields![GdWerte].Value = cbAblProbenahme.Text
        rsKAAdo.Update()

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'ProbenahmeTypZulZul' ") ' Zulauf Probenahmetyp
        rsKAAdo.Fields![GdWerte].Value = cbZulProbenahme.Text
        rsKAAdo.Update()

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'SN_LaborParameter2h24h' ")
        ' CheckState is an enum, not a Boolean. The row gets its numeric value: 0 when unchecked,
        ' 1 when checked and 2 when indeterminate.
        rsKAAdo.Fields![GdWerte].Value = cbSN_LaborParameter2h24h.CheckState
        rsKAAdo.Update()

        ' The recordset is closed and rsKAAdo set to Nothing. Any later code that uses rsKAAdo
        ' must open it again first.
        rsKAAdo.Close()
        rsKAAdo = Nothing
    End Sub

End Class
