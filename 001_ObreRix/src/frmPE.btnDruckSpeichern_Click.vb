' Saves the print settings chosen on this form to the INI file named by INIDatei. The click
' handler first writes the logo flag under its own key. It then packs the form's printer, page and
' layout controls into one semicolon-separated string and keeps it in DrSettings. Finally it
' writes that string under a key chosen by the report type held in frmMain.DSF.
Imports ObreRix.Special_Reports
Partial Public Class frmPE
    Inherits System.Windows.Forms.Form

#Region "Declarations & Initializations"
#End Region

#Region "Druckereinstellungen"
    ''' <summary>
    ''' Runs when the save button is clicked. It reads only the current control values, so whatever
    ''' is on screen at that moment is what gets stored.
    ''' </summary>
    Private Sub btnDruckSpeichern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDruckSpeichern.Click
        Dim Ausrichtung, SeitenGröße As String
        Dim DruckerName As String

        DruckerName = Me.ComboDrucker.Text
        SeitenGröße = Me.ComboSeitengröße.SelectedIndex
        Ausrichtung = Me.ComboAusrichtung.SelectedIndex
        ' The logo flag is written under its single key before the report-type switch. It is
        ' therefore shared by every report type and is saved even when DSF matches no case below.
        INI.iniW("My.Settings", "Dr_LogoBild", CBLogo.CheckState, INIDatei)
        ' Builds thirteen positional fields in a fixed order. The page size is stored as its
        ' displayed text, but the orientation as its index. Booleans become "True" or "False". For
        ' example, printer "P1", size "A4", orientation index 1 and CheckBox1 ticked start the
        ' string as "P1;A4;1;True;". Anything that splits this string on semicolons depends on
        ' this exact field order.
        Me.DrSettings = String.Concat(Me.ComboDrucker.Text, ";", Me.ComboSeitengröße.Text, ";", Me.ComboAusrichtung.SelectedIndex, ";", Me.CheckBox1.Checked, ";", Me.TextBox1.Text, ";", Me.TextBox2.Text, ";", Me.NUD_Spaltenbreite.Value.ToString, ";", Me.NUD_Zeilenhoehe.Value.ToString, ";", Me.UD_SchriftGroesse.Value.ToString, ";", Me.txBlattBreite.Text, ";", Me.txBlattHoehe.Text, ";", Me.cbEH3_LinieEinzeichnen.Checked, ";", Me.cbNameAusBericht.Checked)
        ' Picks the INI key from the report type. A DSF value with no matching case writes nothing
        ' here, but DrSettings has already been updated in memory.
        Select Case frmMain.DSF
            Case "Weitere_FW" : INI.iniW("My.Settings", "Dr_FW", DrSettings, INIDatei)
            Case "Weitere_FWGM" : INI.iniW("My.Settings", "Dr_FWGM", DrSettings, INIDatei)
            Case "Weitere_FWGMBY" : INI.iniW("My.Settings", "Dr_FWGMBY", DrSettings, INIDatei)
            Case "Weitere_FW_Trinkwasser" : INI.iniW("My.Settings", "Dr_FWTrinkwasser", DrSettings, INIDatei)
            Case "Weitere_LV" : INI.iniW("My.Settings", "Dr_LV", DrSettings, INIDatei)
            ' Weitere_LV2013 shares the Dr_LV key with Weitere_LV, so both report types keep one
            ' common setting.
            Case "Weitere_LV2013" : INI.iniW("My.Settings", "Dr_LV", DrSettings, INIDatei)
            Case "Weitere_EHB1" : INI.iniW("My.Settings", "Dr_EHB1", DrSettings, INIDatei)
            Case "Weitere_EHB2" : INI.iniW("My.Settings", "Dr_EHB2", DrSettings, INIDatei)
            Case "Weitere_EHB31" : INI.iniW("My.Settings", "Dr_EHB31", DrSettings, INIDatei)
            Case "Weitere_EHB32" : INI.iniW("My.Settings", "Dr_EHB32", DrSettings, INIDatei)
            Case "Weitere_AmtMessungen" : INI.iniW("My.Settings", "Dr_AmtMessungen", DrSettings, INIDatei)
            Case "Weitere_DatenAmt" : INI.iniW("My.Settings", "Dr_DatenAmt", DrSettings, INIDatei)
            Case "Weitere_Messprogramm" : INI.iniW("My.Settings", "Dr_Messprogramm", DrSettings, INIDatei)
            Case "Weitere_AQS" : INI.iniW("My.Settings", "Dr_AQS", DrSettings, INIDatei)
            Case "Weitere_EinzelParameter" : INI.iniW("My.Settings", "Dr_Einzelparameter", DrSettings, INIDatei)
            ' The AbGEK reports share Dr_Messprogramm with Weitere_Messprogramm, so the last one saved wins for all
            ' three.
            Case "AbGEK" : INI.iniW("My.Settings", "Dr_Messprogramm", DrSettings, INIDatei)
            Case "AbGEK2" : INI.iniW("My.Settings", "Dr_Messprogramm", DrSettings, INIDatei)

            Case "Tagesbericht" : INI.iniW("My.Settings", "Dr_TB", DrSettings, INIDatei)
            Case "Tagesbericht_ZF" : INI.iniW("My.Settings", "Dr_TBZF", DrSettings, INIDatei)
            Case "Monatsbericht_Standard" : INI.iniW("My.Settings", "Dr_MB", DrSettings, INIDatei)
            Case "Monatsbericht_PD" : INI.iniW("My.Settings", "Dr_MBPD", DrSettings, INIDatei)
            Case "Monatsbericht_ZF" : INI.iniW("My.Settings", "Dr_MBZF", DrSettings, INIDatei)
            Case "JB365" : INI.iniW("My.Settings", "Dr_JB365", DrSettings, INIDatei)
            ' JB12 and JB12KA are matched in one case and share the Dr_JB12 key.
            Case "JB12", "JB12KA" : INI.iniW("My.Settings", "Dr_JB12", DrSettings, INIDatei)
            Case "Jahresbericht_ZF" : INI.iniW("My.Settings", "Dr_JBZF", DrSettings, INIDatei)
            Case "Logbuch" : INI.iniW("My.Settings", "Dr_Logbuch", DrSettings, INIDatei)
            Case "Planer" : INI.iniW("My.Settings", "Dr_Planer", DrSettings, INIDatei)
            Case "WakaListe" : INI.iniW("My.Settings", "Dr_WakaListe", DrSettings, INIDatei)
            ' The key name differs from the case label here: WakaParameter is stored under
            ' Dr_WakaEinzelParameter.
            Case "WakaParameter" : INI.iniW("My.Settings", "Dr_WakaEinzelParameter", DrSettings, INIDatei)
            Case "WakaGemachteWartungen" : INI.iniW("My.Settings", "Dr_WakaWartungen", DrSettings, INIDatei)
            Case "WakaStoerungen" : INI.iniW("My.Settings", "Dr_WakaStoerungen", DrSettings, INIDatei)
            Case "Auswertung" : INI.iniW("My.Settings", "Dr_Auswertung", DrSettings, INIDatei)
            ' The WW reports write to their own Dr_WW* keys, which Load reads.
            Case "WWAnalyse" : INI.iniW("My.Settings", "Dr_WWAnalyse", DrSettings, INIDatei)
            Case "WWBrunnen" : INI.iniW("My.Settings", "Dr_WWBrunnen", DrSettings, INIDatei)
            Case "WWFilter" : INI.iniW("My.Settings", "Dr_WWFilter", DrSettings, INIDatei)
            Case "Änderungen" : INI.iniW("My.Settings", "Dr_Änderungen", DrSettings, INIDatei)
            Case "EKVO" : INI.iniW("My.Settings", "Dr_EKVO", DrSettings, INIDatei)
            ' RUEB is the last type handled; any key added for a new report type needs its own
            ' case in this list.
            Case "RUEB" : INI.iniW("My.Settings", "Dr_RUEB", DrSettings, INIDatei)
        End Select
    End Sub

#End Region
End Class
