' Prepares the "Weitere" panel of frmBerichtW for display. It hides the other groups, fills the
' month, effluent-parameter, category and parameter pickers, and loads the panel's option controls
' from stored settings. Settings in the tblKA table are key/value rows, with the key in Grunddaten
' and the value in GdWerte. Each key is looked up, created with a default if absent, and then
' copied into its control. Two values come from the INI file through INI.iniR, and per-year
' figures are read from tblFW for the year shown in udDTPWeitere.
Imports ADODB

Partial Public Class frmBerichtW
    Inherits System.Windows.Forms.Form

#Region "Weitere"

    ''' <summary>
    ''' The steps run in a fixed order: form reset, pickers, tblKA settings, INI settings, then
    ''' tblFW year values. Every tblKA lookup below follows the same rewind, find,
    ''' create-if-missing, read pattern on the one open recordset.
    ''' </summary>
    Public Sub Weitere_Ladensteuerung()
        ' Resets the form and closes frmPE before anything is loaded, so the panel starts from
        ' whatever state frmBerichtReset leaves.
        frmBerichtReset()
        frmPE.Close()

        ' Shows PanelWeitere docked to fill the form and clears the status text. The save button
        ' and the group boxes, split containers and panels listed next start hidden on each call.
        PanelWeitere.Visible = True
        PanelWeitere.Dock = DockStyle.Fill
        ToolStripStatusLabel1.Text = ""

        BtnSpeichern.Visible = False
        GBFW.Visible = False ' arbeitet mit Erfassung
        GBFWGM.Visible = False
        GBLV.Visible = False
        GBEB.Visible = False
        GBAmt.Visible = False
        SplitContainer4.Visible = False ' arbeitet mit Erfassung
        SplitConWeitere.Visible = False
        SplitContGMBY.Visible = False
        PanEKVO.Visible = False
        PanEinzelParameter.Visible = False

        cbEinzParameterMonate.Items.Clear()
        Dim i As Integer

        cbEinzParameterMonate.Items.Clear()
        ' Each month name comes from a dotted day.month.year string, e.g. "1.3." followed by the
        ' udDTPWeitere year, parsed with CDate and formatted with "MMMM". Names therefore follow
        ' the current culture, and the parse relies on it accepting day-first dates. Index 0 holds
        ' January.
        For i = 1 To 12
            cbEinzParameterMonate.Items.Add(Format(CDate("1." & i & "." & udDTPWeitere.Value), "MMMM"))
        Next i
        ' Preselects the current calendar month by name, independent of the year shown in
        ' udDTPWeitere. The text matches one of the names just added because both are built the
        ' same way.
        i = Now().Month
        Me.cbEinzParameterMonate.Text = Format(CDate("1." & i & "." & udDTPWeitere.Value), "MMMM").ToString

        CbMonat_EKVO.Items.Clear()
        ' The blank first entry makes index 0 mean no month, so month n sits at index n here,
        ' whereas in cbEinzParameterMonate it sits at n-1.
        CbMonat_EKVO.Items.Add("")
        For i = 1 To 12
            CbMonat_EKVO.Items.Add(Format(CDate("1." & i & "." & udDTPWeitere.Value), "MMMM"))
        Next i
        CbMonat_EKVO.SelectedIndex = 0

        ComboBox1.Items.Clear()
        ' Both languages add a blank entry plus three items in the same order, so a given index
        ' names the matching effluent parameter in either language. The blank entry at index 0 is
        ' selected.
        If Sprache = "e" Then
            ComboBox1.Items.Add("")
            ComboBox1.Items.Add("effluent_COD")
            ComboBox1.Items.Add("effluent_Ninorg")
            ComboBox1.Items.Add("effluent_Ptot")
            ComboBox1.SelectedIndex = 0
        Else
            ComboBox1.Items.Add("")
            ComboBox1.Items.Add("CSB Ablauf")
            ComboBox1.Items.Add("Nges Ablauf")
            ComboBox1.Items.Add("Pges Ablauf")
            ComboBox1.SelectedIndex = 0
        End If
        cbxParaAuswahl.Items.Clear()
        cbxKatAuswahl.Items.Clear()

        ' Categories are read DISTINCT and sorted, and the entry "Intern_Data" is skipped. A Null
        ' value becomes an empty string through the & "" concatenation. The list starts with a
        ' blank entry that is selected afterwards.
        rsBtAdo = dbOpenRs(Cn, "SELECT distinct Kategorien FROM tblbt order by Kategorien asc", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        cbxKatAuswahl.Items.Add("")
        With rsBtAdo
            Do Until .EOF
                If .Fields("Kategorien").Value & "" <> "Intern_Data" Then
                    cbxKatAuswahl.Items.Add(.Fields("Kategorien").Value & "")
                End If
                .MoveNext()
            Loop
            .Close()
        End With
        rsBtAdo = Nothing
        cbxKatAuswahl.SelectedIndex = 0
        ' Parameters are read without DISTINCT, so a name stored in several rows appears several
        ' times in the list. "ParameterKopieren" is left out.
        rsBtAdo = dbOpenRs(Cn, "SELECT Parameter FROM tblbt order by Parameter asc", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        cbxParaAuswahl.Items.Add("")
        With rsBtAdo
            Do Until .EOF
                If .Fields("Parameter").Value & "" <> "ParameterKopieren" Then
                    cbxParaAuswahl.Items.Add(.Fields("Parameter").Value & "")
                End If

                .MoveNext()
            Loop
            ' The blank first entry is selected before the recordset is closed. Setting rsBtAdo to
            ' Nothing afterwards releases the reference.
            cbxParaAuswahl.SelectedIndex = 0
            .Close()
        End With
        rsBtAdo = Nothing

        ' Empties GridEinzParameter completely; this method builds no rows or columns for it.
        GridEinzParameter.Rows.Clear()
        GridEinzParameter.Cols.Clear()

        ' tblKA is opened client-side with a dynamic cursor and optimistic locking, so Find,
        ' AddNew and Update work on it directly. It stays open until all settings below are
        ' loaded.
        rsKAAdo = dbOpenRsTBL(Cn, "tblKA", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

        ' ADO Find searches forward from the current record, so each lookup rewinds first. The EOF
        ' guard avoids repositioning an empty recordset.
        If rsKAAdo.EOF = False Then
            rsKAAdo.MoveFirst()
        End If
        ' Find-or-create: a missing key leaves EOF true, so a row with the default is added and
        ' saved. The new row stays current, which lets the read that follows pick up the default
        ' just written. Control changes inside the add branch are repeated by that read.
        rsKAAdo.Find("Grunddaten = 'Amt_AblTyp' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "Amt_AblTyp"
            rsKAAdo.Fields("GdWerte").Value = "100"
            Me.CheckBox19.Checked = True
            rsKAAdo.Update()
        End If
        ' GdWerte holds a flag string read one character at a time: character 1 drives CheckBox19,
        ' 2 drives CheckBox17 and 3 drives CheckBox16, with "1" meaning checked. With the default
        ' "100", only CheckBox19 is checked. A shorter string leaves the missing positions
        ' unchecked because Mid returns an empty string there.
        Dim tt As String = rsKAAdo.Fields("GdWerte").Value & ""
        If Mid(tt, 1, 1) = "1" Then
            Me.CheckBox19.Checked = True
        Else
            Me.CheckBox19.Checked = False
        End If
        If Mid(tt, 2, 1) = "1" Then
            Me.CheckBox17.Checked = True
        Else
            Me.CheckBox17.Checked = False
        End If
        If Mid(tt, 3, 1) = "1" Then
            Me.CheckBox16.Checked = True
        Else
            Me.CheckBox16.Checked = False
        End If

        ' The previous Find may have stopped at a row past the next key, and a failed one leaves
        ' the cursor at EOF, so the rewind is repeated before each lookup.
        If rsKAAdo.EOF = False Then
            rsKAAdo.MoveFirst()
        End If
        ' Amt_ZulTyp uses the same three-character scheme, mapped to CheckBox13, CheckBox14 and
        ' CheckBox15. The default "100" checks CheckBox13 only.
        rsKAAdo.Find("Grunddaten = 'Amt_ZulTyp' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "Amt_ZulTyp"
            rsKAAdo.Fields("GdWerte").Value = "100"
            Me.CheckBox13.Checked = True
            rsKAAdo.Update()
        End If
        tt = rsKAAdo.Fields("GdWerte").Value & ""
        If Mid(tt, 1, 1) = "1" Then
            Me.CheckBox13.Checked = True
        Else
            Me.CheckBox13.Checked = False
        End If
        If Mid(tt, 2, 1) = "1" Then
            Me.CheckBox14.Checked = True
        Else
            Me.CheckBox14.Checked = False
        End If
        If Mid(tt, 3, 1) = "1" Then
            Me.CheckBox15.Checked = True
        Else
            Me.CheckBox15.Checked = False
        End If

        If rsKAAdo.EOF = False Then
            rsKAAdo.MoveFirst()
        End If
        rsKAAdo.Find("Grunddaten = 'Amt_AblTW' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "Amt_AblTW"
            ' A Boolean written here is read back as text through & "". Only an empty value or the
            ' text "False" unchecks the box, so any other text, "0" included, checks it.
            rsKAAdo.Fields("GdWerte").Value = True
            Me.CheckBox11.Checked = True
            rsKAAdo.Update()
        End If
        tt = rsKAAdo.Fields("GdWerte").Value & ""
        If tt = "" Or tt = "False" Then
            Me.CheckBox11.Checked = False
        Else
            Me.CheckBox11.Checked = True
        End If

        If rsKAAdo.EOF = False Then
            rsKAAdo.MoveFirst()
        End If
        rsKAAdo.Find("Grunddaten = 'Amt_ZulTW' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "Amt_ZulTW"
            rsKAAdo.Fields("GdWerte").Value = True
            Me.CheckBox18.Checked = True
            rsKAAdo.Update()
        End If
        tt = rsKAAdo.Fields("GdWerte").Value & ""
        If tt = "" Or tt = "False" Then
            Me.CheckBox18.Checked = False
        Else
            Me.CheckBox18.Checked = True
        End If

        ' ----- Trinkwasser
        rsKAAdo.MoveFirst()
        ' Ensures FWTW_ErgTWMengeM3 and then FWTW_ErgTWMengeEW exist with empty values. Neither is
        ' read into a control here.
        rsKAAdo.Find("Grunddaten = 'FWTW_ErgTWMengeM3' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "FWTW_ErgTWMengeM3"
            rsKAAdo.Fields("GdWerte").Value = ""
            rsKAAdo.Update()
        End If

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'FWTW_ErgTWMengeEW' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "FWTW_ErgTWMengeEW"
            rsKAAdo.Fields("GdWerte").Value = ""
            rsKAAdo.Update()
        End If

        ' ---------------------- Fremdwasser
        If rsKAAdo.EOF = False Then
            rsKAAdo.MoveFirst()
        End If
        ' The Fremdwasser options FW_NurTW, FW_TagMittelVerwenden and FW_14TageAbstand default to
        ' False and map to CheckBox37, CheckBox38 and cbFW14Tage using the empty-or-"False" rule.
        rsKAAdo.Find("Grunddaten = 'FW_NurTW' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "FW_NurTW"
            rsKAAdo.Fields("GdWerte").Value = False
            Me.CheckBox37.Checked = False
            rsKAAdo.Update()
        End If
        tt = rsKAAdo.Fields("GdWerte").Value & ""
        If tt = "" Or tt = "False" Then
            Me.CheckBox37.Checked = False
        Else
            Me.CheckBox37.Checked = True
        End If

        If rsKAAdo.EOF = False Then
            rsKAAdo.MoveFirst()
        End If
        rsKAAdo.Find("Grunddaten = 'FW_TagMittelVerwenden' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "FW_TagMittelVerwenden"
            rsKAAdo.Fields("GdWerte").Value = False
            Me.CheckBox38.Checked = False
            rsKAAdo.Update()
        End If
        tt = rsKAAdo.Fields("GdWerte").Value & ""
        If tt = "" Or tt = "False" Then
            Me.CheckBox38.Checked = False
        Else
            Me.CheckBox38.Checked = True
        End If

        If rsKAAdo.EOF = False Then
            rsKAAdo.MoveFirst()
        End If
        rsKAAdo.Find("Grunddaten = 'FW_14TageAbstand' ")
        If Me.rsKAAdo.EOF Then
            Me.rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "FW_14TageAbstand"
            rsKAAdo.Fields("GdWerte").Value = False
            Me.cbFW14Tage.Checked = False
            rsKAAdo.Update()
        End If
        tt = rsKAAdo.Fields("GdWerte").Value & ""
        If tt = "" Or tt = "False" Then
            Me.cbFW14Tage.Checked = False
        Else
            Me.cbFW14Tage.Checked = True
        End If


        ' ------ konstante Werte aus Grunddaten ohne Ereingliste übernehmen
        If rsKAAdo.EOF = False Then rsKAAdo.MoveFirst()
        ' FWGM_ck1 defaults to True for CheckBox5, while FWGM_ck2 to FWGM_ck4 default to False.
        ' All four decide their box with the empty-or-"False" rule.
        rsKAAdo.Find("Grunddaten = 'FWGM_ck1' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "FWGM_ck1"
            rsKAAdo.Fields("GdWerte").Value = True
            Me.CheckBox5.Checked = True
            rsKAAdo.Update()
        End If
        tt = rsKAAdo.Fields("GdWerte").Value & ""
        If tt = "" Or tt = "False" Then
            Me.CheckBox5.Checked = False
        Else
            Me.CheckBox5.Checked = True
        End If

        If rsKAAdo.EOF = False Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'FWGM_ck2' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "FWGM_ck2"
            rsKAAdo.Fields("GdWerte").Value = False
            Me.CheckBox6.Checked = False
            rsKAAdo.Update()
        End If
        tt = rsKAAdo.Fields("GdWerte").Value & ""
        If tt = "" Or tt = "False" Then
            Me.CheckBox6.Checked = False
        Else
            Me.CheckBox6.Checked = True
        End If

        If rsKAAdo.EOF = False Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'FWGM_ck3' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "FWGM_ck3"
            rsKAAdo.Fields("GdWerte").Value = False
            Me.CheckBox7.Checked = False
            rsKAAdo.Update()
        End If
        tt = rsKAAdo.Fields("GdWerte").Value & ""
        If tt = "" Or tt = "False" Then
            Me.CheckBox7.Checked = False
        Else
            Me.CheckBox7.Checked = True
        End If

        If rsKAAdo.EOF = False Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'FWGM_ck4' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "FWGM_ck4"
            rsKAAdo.Fields("GdWerte").Value = False
            Me.CheckBox8.Checked = False
            rsKAAdo.Update()
        End If
        tt = rsKAAdo.Fields("GdWerte").Value & ""
        If tt = "" Or tt = "False" Then
            Me.CheckBox8.Checked = False
        Else
            Me.CheckBox8.Checked = True
        End If

        If rsKAAdo.EOF = False Then rsKAAdo.MoveFirst()
        ' Numeric text settings fall back to their default both when the row is created and when
        ' the stored value is empty, so a cleared value shows the default again. Any other stored
        ' text is shown as is, without a numeric check.
        rsKAAdo.Find("Grunddaten = 'FWGM_Gleitzeit' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "FWGM_Gleitzeit"
            rsKAAdo.Fields("GdWerte").Value = "21"
            Me.TextBox1.Text = "21"
            rsKAAdo.Update()
        End If
        tt = rsKAAdo.Fields("GdWerte").Value & ""
        If tt = "" Then
            Me.TextBox1.Text = "21"
        Else
            Me.TextBox1.Text = tt
        End If

        If rsKAAdo.EOF = False Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'FWTW_TrinkwasserverbrauchJahr' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "FWTW_TrinkwasserverbrauchJahr"
            rsKAAdo.Fields("GdWerte").Value = "10000"
            Me.txTrinkwasserverbrauch.Text = "10000"
            rsKAAdo.Update()
        End If
        tt = rsKAAdo.Fields("GdWerte").Value & ""
        If tt = "" Then
            Me.txTrinkwasserverbrauch.Text = "10000"
        Else
            Me.txTrinkwasserverbrauch.Text = tt
        End If

        If rsKAAdo.EOF = False Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'FWTW_TrinkwasserLiterEW' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "FWTW_TrinkwasserLiterEW"
            rsKAAdo.Fields("GdWerte").Value = "125"
            Me.txLiterEWd.Text = "125"
            rsKAAdo.Update()
        End If
        tt = rsKAAdo.Fields("GdWerte").Value & ""
        If tt = "" Then
            Me.txLiterEWd.Text = "125"
        Else
            Me.txLiterEWd.Text = tt
        End If

        ' -------------------- Tagflussmessung

        If rsKAAdo.EOF = False Then rsKAAdo.MoveFirst()
        ' Both radio buttons are assigned straight from the stored text, which VB converts to
        ' Boolean. "True" and "False" convert, while other non-empty text raises an
        ' InvalidCastException. Empty text gives True for rbFWTW1 and False for rbFWTW2.
        rsKAAdo.Find("Grunddaten = 'rbFWTW1' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "rbFWTW1"
            rsKAAdo.Fields("GdWerte").Value = "True"
            Me.rbFWTW1.Checked = True
            rsKAAdo.Update()
        End If
        tt = rsKAAdo.Fields("GdWerte").Value & ""
        If tt = "" Then
            Me.rbFWTW1.Checked = True
        Else
            Me.rbFWTW1.Checked = tt
        End If

        If rsKAAdo.EOF = False Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'rbFWTW2' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "rbFWTW2"
            rsKAAdo.Fields("GdWerte").Value = "False"
            Me.rbFWTW2.Checked = False
            rsKAAdo.Update()
        End If
        tt = rsKAAdo.Fields("GdWerte").Value & ""
        If tt = "" Then
            Me.rbFWTW2.Checked = False
        Else
            Me.rbFWTW2.Checked = tt
        End If

        If rsKAAdo.EOF = False Then rsKAAdo.MoveFirst()
        ' Date ranges are stored as dotted day.month.year text. The von keys default to 1 January
        ' and the bis keys to 31 December of the current year. Any value IsDate rejects, empty
        ' included, falls back to that same default. Parsing depends on the current culture
        ' accepting day-first dates.
        rsKAAdo.Find("Grunddaten = 'WeitereLV_Nvon' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "WeitereLV_Nvon"
            rsKAAdo.Fields("GdWerte").Value = "01.01." & Now.Year
            Me.DTP_Nvon.Value = CDate("01.01." & Now.Year)
            rsKAAdo.Update()
        End If
        tt = rsKAAdo.Fields("GdWerte").Value & ""
        If IsDate(tt) = False Then
            Me.DTP_Nvon.Value = CDate("01.01." & Now.Year)
        Else
            Me.DTP_Nvon.Value = CDate(tt)
        End If

        If rsKAAdo.EOF = False Then
            rsKAAdo.MoveFirst()
        End If

        '' --- NBis
        rsKAAdo.Find("Grunddaten = 'WeitereLV_Nbis' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "WeitereLV_Nbis"
            rsKAAdo.Fields("GdWerte").Value = "31.12." & Now.Year
            Me.DTP_Nbis.Value = "31.12." & Now.Year
            rsKAAdo.Update()
        End If
        tt = rsKAAdo.Fields("GdWerte").Value & ""
        If IsDate(tt) = False Then
            Me.DTP_Nbis.Value = CDate("31.12." & Now.Year)
        Else
            Me.DTP_Nbis.Value = CDate(tt)
        End If
        '----end  Nbis

        If rsKAAdo.EOF = False Then
            rsKAAdo.MoveFirst()
        End If

        '' --- HVon
        rsKAAdo.Find("Grunddaten = 'WeitereLV_Hvon' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "WeitereLV_Hvon"
            rsKAAdo.Fields("GdWerte").Value = "01.01." & Now.Year
            Me.DTP_Hvon.Value = CDate("01.01." & Now.Year)
            rsKAAdo.Update()
        End If
        tt = rsKAAdo.Fields("GdWerte").Value & ""
        If IsDate(tt) = False Then
            Me.DTP_Hvon.Value = CDate("01.01." & Now.Year)
        Else
            Me.DTP_Hvon.Value = CDate(tt)
        End If

        If rsKAAdo.EOF = False Then
            rsKAAdo.MoveFirst()
        End If

        '' --- HBis
        rsKAAdo.Find("Grunddaten = 'WeitereLV_Hbis' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "WeitereLV_Hbis"
            rsKAAdo.Fields("GdWerte").Value = "31.12." & Now.Year
            Me.DTP_Hbis.Value = "31.12." & Now.Year
            rsKAAdo.Update()
        End If
        tt = rsKAAdo.Fields("GdWerte").Value & ""
        If IsDate(tt) = False Then
            Me.DTP_Hbis.Value = CDate("31.12." & Now.Year)
        Else
            Me.DTP_Hbis.Value = CDate(tt)
        End If

        If rsKAAdo.EOF = False Then
            rsKAAdo.MoveFirst()
        End If


        ' WeitereLV_ckKA drives CheckBox12, which is hidden further down whenever cbLV2013 is
        ' checked.
        rsKAAdo.Find("Grunddaten = 'WeitereLV_ckKA' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "WeitereLV_ckKA"
            rsKAAdo.Fields("GdWerte").Value = False
            Me.CheckBox12.Checked = False
            rsKAAdo.Update()
        End If
        tt = rsKAAdo.Fields("GdWerte").Value & ""
        If tt = "" Or tt = "False" Then
            Me.CheckBox12.Checked = False
        Else
            Me.CheckBox12.Checked = True
        End If

        ' ---------------- Eigenuberwachung

        If Me.rsKAAdo.EOF = False Then Me.rsKAAdo.MoveFirst()
        ' This value is a mode string, not a Boolean. "FW" checks the first box; "FWGM" or the
        ' text "True" checks the second; "FWTrWaGes" or "FWTrWaEW" checks the third. Anything
        ' else, including empty, falls back to the first, so exactly one of the three boxes ends
        ' up checked.
        Me.rsKAAdo.Find("Grunddaten = 'WeitereEB_ck10' ")
        If Me.rsKAAdo.EOF Then
            Me.rsKAAdo.AddNew()
            Me.rsKAAdo.Fields("Grunddaten").Value = "WeitereEB_ck10"
            Me.rsKAAdo.Fields("GdWerte").Value = "FW"
            Me.cbDiesenFWwertVerwendenFW.Checked = True
            Me.cbDiesenFWwertVerwendenFWGM.Checked = False
            Me.cbDiesenFWwertVerwendenFWTrWa.Checked = False
            Me.rsKAAdo.Update()
        End If
        tt = Me.rsKAAdo.Fields("GdWerte").Value & ""
        If tt = "FW" Then
            Me.cbDiesenFWwertVerwendenFW.Checked = True
            Me.cbDiesenFWwertVerwendenFWGM.Checked = False
            Me.cbDiesenFWwertVerwendenFWTrWa.Checked = False
        ElseIf tt = "FWGM" Or tt = "True" Then
            Me.cbDiesenFWwertVerwendenFW.Checked = False
            Me.cbDiesenFWwertVerwendenFWGM.Checked = True
            Me.cbDiesenFWwertVerwendenFWTrWa.Checked = False
        ElseIf tt = "FWTrWaGes" Or tt = "FWTrWaEW" Then
            Me.cbDiesenFWwertVerwendenFW.Checked = False
            Me.cbDiesenFWwertVerwendenFWGM.Checked = False
            Me.cbDiesenFWwertVerwendenFWTrWa.Checked = True
        Else
            Me.cbDiesenFWwertVerwendenFW.Checked = True
            Me.cbDiesenFWwertVerwendenFWGM.Checked = False
            Me.cbDiesenFWwertVerwendenFWTrWa.Checked = False
        End If

        '' ------------ DWABetrieb
        INI.iniR("My.Settings", "DWABetrieb", False, sb, sb.Capacity, INIDatei)
        ' DWABetrieb is read from the INI section "My.Settings" into sb, with False as the
        ' default. The resulting text "False" is treated as no path, so the path box shows empty.
        MyString = sb.ToString
        If MyString = "False" Then MyString = ""
        txDWABetriebExcelPfad.Text = MyString
        ' cbLV2013 is set checked right here, so the If below takes its second branch: GroupBox13
        ' is shown and CheckBox12 hidden.
        cbLV2013.Checked = True
        cbRohabwasserInZulBiologie.Checked = MyBool

        '' --- Zulaufbiologie
        INI.iniR("My.Settings", "LVZulFaktor", "1", sb, sb.Capacity, INIDatei)
        ' LVZulFaktor defaults to "1". For English the decimal comma is swapped for a point on
        ' display, so "1,25" shows as "1.25"; German keeps the stored text.
        MyString = sb.ToString
        If Sprache = "e" Then
            txZulaufBiologieFaktor.Text = Replace(MyString, ",", ".")
        Else
            txZulaufBiologieFaktor.Text = MyString
        End If
        If cbLV2013.Checked = False Then
            GroupBox13.Visible = False
            CheckBox12.Visible = True
        Else
            GroupBox13.Visible = True
            CheckBox12.Visible = False
        End If

        If Sprache = "e" Then
        End If

        If rsKAAdo.EOF = False Then
            rsKAAdo.MoveFirst()
        End If

        ' ---------- relevantes Jahr
        rsKAAdo.Find("Grunddaten = 'WeitereEB_Jahr' ")
        ' WeitereEB_Jahr is created with 1 January of the year in udDTPWeitere rather than the
        ' current year. No control is filled from it here.
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "WeitereEB_Jahr"
            rsKAAdo.Fields("GdWerte").Value = "01.01." & udDTPWeitere.Value
            rsKAAdo.Update()
        End If
        tt = rsKAAdo.Fields("GdWerte").Value & ""
        If rsKAAdo.EOF = False Then
            rsKAAdo.MoveFirst()
        End If

        ' WeitereEB_RB6 defaults to True and WeitereEB_RB7 and WeitereEB_RB8 to False, so on a
        ' fresh table RadioButton6 is the selected option. Each one is read with the
        ' empty-or-"False" rule.
        rsKAAdo.Find("Grunddaten = 'WeitereEB_RB6' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "WeitereEB_RB6"
            rsKAAdo.Fields("GdWerte").Value = True
            Me.RadioButton6.Checked = True
            rsKAAdo.Update()
        End If
        tt = rsKAAdo.Fields("GdWerte").Value & ""
        If tt = "" Or tt = "False" Then
            Me.RadioButton6.Checked = False
        Else
            Me.RadioButton6.Checked = True
        End If

        If rsKAAdo.EOF = False Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'WeitereEB_RB7' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "WeitereEB_RB7"
            rsKAAdo.Fields("GdWerte").Value = False
            Me.RadioButton7.Checked = False
            rsKAAdo.Update()
        End If
        tt = rsKAAdo.Fields("GdWerte").Value & ""
        If tt = "" Or tt = "False" Then
            Me.RadioButton7.Checked = False
        Else
            Me.RadioButton7.Checked = True
        End If

        If rsKAAdo.EOF = False Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'WeitereEB_RB8' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "WeitereEB_RB8"
            rsKAAdo.Fields("GdWerte").Value = False
            Me.RadioButton8.Checked = False
            rsKAAdo.Update()
        End If
        tt = rsKAAdo.Fields("GdWerte").Value & ""
        If tt = "" Or tt = "False" Then
            Me.RadioButton8.Checked = False
        Else
            Me.RadioButton8.Checked = True
        End If
        If rsKAAdo.EOF = False Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'WeitereEB_ck9' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "WeitereEB_ck9"
            rsKAAdo.Fields("GdWerte").Value = False
            Me.CheckBox9.Checked = False
            rsKAAdo.Update()
        End If
        tt = rsKAAdo.Fields("GdWerte").Value & ""
        If tt = "" Or tt = "False" Then
            Me.CheckBox9.Checked = False
        Else
            Me.CheckBox9.Checked = True
        End If
        If rsKAAdo.EOF = False Then rsKAAdo.MoveFirst()
        ' The heating value factors default to "11,8" for oil and "11" for gas, stored with a
        ' decimal comma. Unlike the numeric settings above, an empty stored value leaves the text
        ' box empty instead of restoring the default.
        rsKAAdo.Find("Grunddaten = 'WeitereEB_ÖlFaktor' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "WeitereEB_ÖlFaktor"
            rsKAAdo.Fields("GdWerte").Value = "11,8"
            Me.tbEH3ÖlHeizwertFaktor.Text = "11,8"
            rsKAAdo.Update()
        End If
        tt = rsKAAdo.Fields("GdWerte").Value & ""
        If tt = "" Then
            Me.tbEH3ÖlHeizwertFaktor.Text = ""
        Else
            Me.tbEH3ÖlHeizwertFaktor.Text = tt
        End If

        If rsKAAdo.EOF = False Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'WeitereEB_GasFaktor' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "WeitereEB_GasFaktor"
            rsKAAdo.Fields("GdWerte").Value = "11"
            Me.tbEH3GasHeizwertFaktor.Text = "11"
            rsKAAdo.Update()
        End If
        tt = rsKAAdo.Fields("GdWerte").Value & ""
        If tt = "" Then
            Me.tbEH3GasHeizwertFaktor.Text = ""
        Else
            Me.tbEH3GasHeizwertFaktor.Text = tt
        End If

        If rsKAAdo.EOF = False Then rsKAAdo.MoveFirst()
        ' The remaining Eigenüberwachung flags use the empty-or-"False" rule. Of these four, only
        ' WeitereEB_EH123Frachten defaults to True.
        rsKAAdo.Find("Grunddaten = 'WeitereEB_FossilJaNein' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "WeitereEB_FossilJaNein"
            rsKAAdo.Fields("GdWerte").Value = False
            Me.cbStromFossilJaNein.Checked = False
            rsKAAdo.Update()
        End If
        tt = rsKAAdo.Fields("GdWerte").Value & ""
        If tt = "" Or tt = "False" Then
            Me.cbStromFossilJaNein.Checked = False
        Else
            Me.cbStromFossilJaNein.Checked = True
        End If

        If rsKAAdo.EOF = False Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'WeitereEB_EH123Frachten' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "WeitereEB_EH123Frachten"
            rsKAAdo.Fields("GdWerte").Value = "True"
            Me.cbEH123Frachten.Checked = True
            rsKAAdo.Update()
        End If
        tt = rsKAAdo.Fields("GdWerte").Value & ""
        If tt = "" Or tt = "False" Then
            Me.cbEH123Frachten.Checked = False
        Else
            Me.cbEH123Frachten.Checked = True
        End If

        If rsKAAdo.EOF = False Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'WeitereEB_EH123BSB' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "WeitereEB_EH123BSB"
            rsKAAdo.Fields("GdWerte").Value = "False"
            Me.cbEH123BSB.Checked = False
            rsKAAdo.Update()
        End If
        tt = rsKAAdo.Fields("GdWerte").Value & ""
        If tt = "" Or tt = "False" Then
            Me.cbEH123BSB.Checked = False
        Else
            Me.cbEH123BSB.Checked = True
        End If

        If rsKAAdo.EOF = False Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'WeitereEB_CoVergaerung' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "WeitereEB_CoVergaerung"
            rsKAAdo.Fields("GdWerte").Value = False
            Me.cbCoVergaerung.Checked = False
            rsKAAdo.Update()
        End If
        tt = rsKAAdo.Fields("GdWerte").Value & ""
        If tt = "" Or tt = "False" Then
            Me.cbCoVergaerung.Checked = False
        Else
            Me.cbCoVergaerung.Checked = True
        End If

        ' ---------- CSb-Bypass-Liste löschen, wird beim Start neu gefüllt und beim Workbook Öffnen
        ArrDaBayListeCSB.Clear()
        ArrDaBayListeNges.Clear()
        ArrDaBayListePges.Clear()

        ' ----------------- Wasserwirtschaftliche Aufzeichnungen
        If rsKAAdo.EOF = False Then
            rsKAAdo.MoveFirst()
        End If

        ' Text settings only create a missing key with an empty value and show it empty. An
        ' existing value is shown as stored, with Null shown as empty through & "".
        rsKAAdo.Find("Grunddaten = 'WWAIhrZeichen' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "WWAIhrZeichen"
            rsKAAdo.Fields("GdWerte").Value = ""
            Me.tbIhrZeichen.Text = rsKAAdo.Fields("GdWerte").Value & ""
            rsKAAdo.Update()
        Else
            Me.tbIhrZeichen.Text = rsKAAdo.Fields("GdWerte").Value & ""
        End If

        If rsKAAdo.EOF = False Then
            rsKAAdo.MoveFirst()
        End If


        rsKAAdo.Find("Grunddaten = 'WWAUnserZeichen' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "WWAUnserZeichen"
            rsKAAdo.Fields("GdWerte").Value = ""
            Me.tbUnserZeichen.Text = rsKAAdo.Fields("GdWerte").Value & ""
            rsKAAdo.Update()
        Else
            Me.tbUnserZeichen.Text = rsKAAdo.Fields("GdWerte").Value & ""
        End If

        ' --- DaBay Liste ----
        If rsKAAdo.EOF = False Then
            rsKAAdo.MoveFirst()
        End If

        ' Each tbMPÜW key is named after the text box it fills: CSB, Pges, Nges and Wassermenge.
        ' The text is taken as stored, with no number parsing.
        rsKAAdo.Find("Grunddaten = 'tbMPÜWCSB' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "tbMPÜWCSB"
            rsKAAdo.Fields("GdWerte").Value = ""
            Me.tbMPÜWCSB.Text = rsKAAdo.Fields("GdWerte").Value & ""
            rsKAAdo.Update()
        Else
            Me.tbMPÜWCSB.Text = rsKAAdo.Fields("GdWerte").Value & ""
        End If

        If rsKAAdo.EOF = False Then
            rsKAAdo.MoveFirst()
        End If

        rsKAAdo.Find("Grunddaten = 'tbMPÜWPges' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "tbMPÜWPges"
            rsKAAdo.Fields("GdWerte").Value = ""
            Me.tbMPÜWPges.Text = rsKAAdo.Fields("GdWerte").Value & ""
            rsKAAdo.Update()
        Else
            Me.tbMPÜWPges.Text = rsKAAdo.Fields("GdWerte").Value & ""
        End If

        If rsKAAdo.EOF = False Then
            rsKAAdo.MoveFirst()
        End If

        rsKAAdo.Find("Grunddaten = 'tbMPÜWNges' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "tbMPÜWNges"
            rsKAAdo.Fields("GdWerte").Value = ""
            Me.tbMPÜWNges.Text = rsKAAdo.Fields("GdWerte").Value & ""
            rsKAAdo.Update()
        Else
            Me.tbMPÜWNges.Text = rsKAAdo.Fields("GdWerte").Value & ""
        End If

        ' ----- nimmerSessioml
        If rsKAAdo.EOF = False Then
            rsKAAdo.MoveFirst()
        End If

        rsKAAdo.Find("Grunddaten = 'tbMPÜWNges' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "tbMPÜWNges"
            rsKAAdo.Fields("GdWerte").Value = ""
            Me.tbMPÜWNges.Text = rsKAAdo.Fields("GdWerte").Value & ""
            rsKAAdo.Update()
        Else
            Me.tbMPÜWNges.Text = rsKAAdo.Fields("GdWerte").Value & ""
        End If

        ' --------------------------------
        If rsKAAdo.EOF = False Then
            rsKAAdo.MoveFirst()
        End If

        rsKAAdo.Find("Grunddaten = 'tbMPÜWWassermenge' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "tbMPÜWWassermenge"
            rsKAAdo.Fields("GdWerte").Value = ""
            Me.tbMPÜWWassermenge.Text = rsKAAdo.Fields("GdWerte").Value & ""
            rsKAAdo.Update()
        Else
            Me.tbMPÜWWassermenge.Text = rsKAAdo.Fields("GdWerte").Value & ""
        End If

        ' ----- nimmerSessioml
        If rsKAAdo.EOF = False Then
            rsKAAdo.MoveFirst()
        End If

        rsKAAdo.Find("Grunddaten = 'tbMPÜWWassermenge' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "tbMPÜWWassermenge"
            rsKAAdo.Fields("GdWerte").Value = ""
            Me.tbMPÜWWassermenge.Text = rsKAAdo.Fields("GdWerte").Value & ""
            rsKAAdo.Update()
        Else
            Me.tbMPÜWWassermenge.Text = rsKAAdo.Fields("GdWerte").Value & ""
        End If

        ' nimmer
        '' ______________________ Ablauf
        If rsKAAdo.EOF = False Then
            rsKAAdo.MoveFirst()
        End If
        ' The tbMPErW keys follow the same text pattern, each filling the text box of the same
        ' name for Pges, CSB, Nges and Wassermenge.
        rsKAAdo.Find("Grunddaten = 'tbMPErWPges' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "tbMPErWPges"
            rsKAAdo.Fields("GdWerte").Value = ""
            Me.tbMPErWPges.Text = rsKAAdo.Fields("GdWerte").Value & ""
            rsKAAdo.Update()
        Else
            Me.tbMPErWPges.Text = rsKAAdo.Fields("GdWerte").Value & ""
        End If


        If rsKAAdo.EOF = False Then
            rsKAAdo.MoveFirst()
        End If
        rsKAAdo.Find("Grunddaten = 'tbMPErWCSB' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "tbMPErWCSB"
            rsKAAdo.Fields("GdWerte").Value = ""
            Me.tbMPErWCSB.Text = rsKAAdo.Fields("GdWerte").Value & ""
            rsKAAdo.Update()
        Else
            Me.tbMPErWCSB.Text = rsKAAdo.Fields("GdWerte").Value & ""
        End If

        If rsKAAdo.EOF = False Then
            rsKAAdo.MoveFirst()
        End If
        rsKAAdo.Find("Grunddaten = 'tbMPErWNges' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "tbMPErWNges"
            rsKAAdo.Fields("GdWerte").Value = ""
            Me.tbMPErWNges.Text = rsKAAdo.Fields("GdWerte").Value & ""
            rsKAAdo.Update()
        Else
            Me.tbMPErWNges.Text = rsKAAdo.Fields("GdWerte").Value & ""
        End If

        If rsKAAdo.EOF = False Then
            rsKAAdo.MoveFirst()
        End If
        rsKAAdo.Find("Grunddaten = 'tbMPErWWassermenge' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "tbMPErWWassermenge"
            rsKAAdo.Fields("GdWerte").Value = ""
            Me.tbMPErWWassermenge.Text = rsKAAdo.Fields("GdWerte").Value & ""
            rsKAAdo.Update()
        Else
            Me.tbMPErWWassermenge.Text = rsKAAdo.Fields("GdWerte").Value & ""
        End If
        '' ______________________ Ablauf Ende

        '' _______________ ArbeitsComments ************
        If rsKAAdo.EOF = False Then
            rsKAAdo.MoveFirst()
        End If
        ' tbAntragVom and OrtProbenahme are free text. OrtProbenahme fills tbProbenahmeort,
        ' although the key and control names differ.
        rsKAAdo.Find("Grunddaten = 'tbAntragVom' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "tbAntragVom"
            rsKAAdo.Fields("GdWerte").Value = ""
            Me.tbAntragVom.Text = ""
            rsKAAdo.Update()
        Else
            Me.tbAntragVom.Text = rsKAAdo.Fields("GdWerte").Value & ""
        End If

        If rsKAAdo.EOF = False Then
            rsKAAdo.MoveFirst()
        End If
        rsKAAdo.Find("Grunddaten = 'OrtProbenahme' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "OrtProbenahme"
            rsKAAdo.Fields("GdWerte").Value = ""
            Me.tbProbenahmeort.Text = ""
            rsKAAdo.Update()
        Else
            Me.tbProbenahmeort.Text = rsKAAdo.Fields("GdWerte").Value & ""
        End If
        ' All tblKA settings are loaded at this point. The recordset is closed and released before
        ' the per-year values are read from tblFW.
        rsKAAdo.Close()
        rsKAAdo = Nothing

        ' Rows are matched by fwJahr against the text of udDTPWeitere.Value, quoted as a string in
        ' the criterion. Find starts at the freshly opened recordset's first row and stops at the
        ' first match.
        rsFDAdo = dbOpenRsTBL(Cn, "tblFW", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        rsFDAdo.Find("fwJahr = '" & udDTPWeitere.Value.ToString & "' ")
        ' No tblFW row is created for a missing year, unlike tblKA settings; the box simply shows
        ' "0".
        If rsFDAdo.EOF = False Then
            Me.TextBox2.Text = rsFDAdo.Fields("FWGM_SWAbfluss").Value & ""
        Else
            Me.TextBox2.Text = "0"
        End If
        ' A failed first Find leaves the cursor at EOF, and the rewind before the second Find only
        ' runs when a row was found. In that case the second Find locates the same row again.
        If rsFDAdo.EOF = False Then
            rsFDAdo.MoveFirst()
        End If
        If rsFDAdo.EOF = False Then
            rsFDAdo.MoveFirst()
        End If
        rsFDAdo.Find("fwJahr = '" & udDTPWeitere.Value.ToString & "' ")
        If rsFDAdo.EOF = False Then
            ' FW_Res1 is shown with a decimal point for English, e.g. "12,5" becomes "12.5".
            ' TextBox2 above gets FWGM_SWAbfluss as stored.
            Me.tbQMMischwasserabfluss.Text = rsFDAdo.Fields("FW_Res1").Value & ""
            If Sprache = "e" Then
                Me.tbQMMischwasserabfluss.Text = Replace(Me.tbQMMischwasserabfluss.Text, ",", ".")
            End If
        Else
            Me.tbQMMischwasserabfluss.Text = "0"
        End If
        If rsFDAdo.EOF = False Then
            rsFDAdo.MoveFirst()
        End If
        rsFDAdo.Close()

        ' The table is reopened to read the fwMax, fwEW and fwIn columns of the same year's row.
        ' Without such a row, the boxes show "25", "0" and "0".
        rsFDAdo = dbOpenRsTBL(Cn, "tblFW", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        rsFDAdo.Find("fwJahr = '" & udDTPWeitere.Value.ToString & "' ")
        If rsFDAdo.EOF = False Then
            Me.TextBox65.Text = rsFDAdo.Fields("fwMax").Value & ""
            Me.TextBox67.Text = rsFDAdo.Fields("fwEW").Value & ""
            Me.TextBox66.Text = rsFDAdo.Fields("fwIn").Value & ""
        Else
            Me.TextBox65.Text = "25"
            Me.TextBox67.Text = "0"
            Me.TextBox66.Text = "0"
        End If
        ' Closes the second tblFW recordset and clears rsFDAdo; every recordset opened in this
        ' method has been closed by this point.
        rsFDAdo.Close()
        rsFDAdo = Nothing
    End Sub

#End Region

End Class
