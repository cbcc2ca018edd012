' Fills the form's drop-down lists with fixed choices, using English texts when Sprache equals "e"
' and German texts for any other value. It then loads the Parameter values of table tblBt into the
' effluent and influent sampling-point lists. Most lists keep the same item at the same index in
' both languages, but several do not, so code that reads a SelectedIndex must take the active
' language into account. The sub relies on Sprache, the connection Cn, the helper dbOpenRs and the
' shared recordset variable rsKAAdo, none of which are declared here. Several lists are appended
' to without being cleared, so it is meant to run once on freshly created controls.
Imports ADODB
Imports System.Data.OleDb
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class frmErstellen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no parameters and returns nothing; its whole effect is on the Items and selection of
    ''' the combo boxes. ComboBox14, ComboBox3, ComboBox4, ComboBox5 and ComboBox10 are cleared
    ''' first, and cBWennDann and cbMonatsergebnisBer are cleared in the German branch.
    ''' cbPW_BerStufe, ComboBox11, ComboBox12, cbAblProbenahme and cbZulProbenahme are only appended
    ''' to, so a second call adds another copy of their entries and shifts what the fixed
    ''' SelectedIndex values point at.
    ''' </summary>
    Sub CombosFüllen()
        ' Any failing statement is skipped and the next one runs, so an error in one list or in
        ' the database part never stops the others and never reaches the caller. A failure shows
        ' up only as a list that is shorter or has no selection.
        On Error Resume Next

        ' Combos füllen
        If Sprache = "e" Then
            ' The seven aggregate choices line up by index with the German list, so index 0 is the
            ' blank entry and index 6 is SlideMax or GleitwertMax in both languages.
            ComboBox14.Items.Clear()
            ComboBox14.Items.Add("")
            ComboBox14.Items.Add("Sum")
            ComboBox14.Items.Add("Min")
            ComboBox14.Items.Add("Average")
            ComboBox14.Items.Add("Max")
            ComboBox14.Items.Add("SlideMin")
            ComboBox14.Items.Add("SlideMax")
            ' Setting SelectedItem to the empty string picks the blank entry at index 0, so no
            ' aggregate is chosen at start.
            ComboBox14.SelectedItem = ""

            ' These four data types are in the same order as the German list, and index 0 (Number
            ' or Zahl) is preselected.
            ComboBox3.Items.Clear()
            ComboBox3.Items.Add("Number")
            ComboBox3.Items.Add("Counter")
            ComboBox3.Items.Add("Text")
            ComboBox3.Items.Add("Date/Time")
            ComboBox3.SelectedIndex = 0

            ' ComboBox4 holds the field names offered in this language, with blank strings as
            ' separators between groups. The two languages share only positions 0 to 7: index 8 is
            ' Power_Consumption_kWh here but Niederschlag in the German list. Any code that maps a
            ' position of ComboBox4 to a field therefore has to know which branch filled it.
            ComboBox4.Items.Clear()
            ComboBox4.Items.Add("")

            ComboBox4.Items.Add(("Time"))
            ComboBox4.Items.Add(("Weather_Key"))
            ComboBox4.Items.Add(("Daily_Wastewater_inflow_m3/d"))
            ComboBox4.Items.Add(("Wastewater_inflow_l/s"))
            ComboBox4.Items.Add(("Extraneous_Water_inflow_l/s"))
            ComboBox4.Items.Add(("Wastewater_Temperature"))
            ComboBox4.Items.Add(("Air_Temperature"))
            ComboBox4.Items.Add(("Power_Consumption_kWh"))
            ComboBox4.Items.Add(("Power_Consumption_kWh_Biology"))
            ComboBox4.Items.Add(("Generation_Electricity_kWh"))
            ComboBox4.Items.Add(("Accumulation_Of_Gas_m3/h"))
            ComboBox4.Items.Add(("Sludge_Discharge_DM"))
            ComboBox4.Items.Add(("Sludge_Discharge_t"))
            ComboBox4.Items.Add(("Methylene_Blue_Test"))

            ' The blank separators are ordinary items and can be selected like any other; picking
            ' one yields an empty string as the selected item.
            ComboBox4.Items.Add("")
            ComboBox4.Items.Add(("Influent_BOD5"))
            ComboBox4.Items.Add(("Influent_COD"))
            ComboBox4.Items.Add(("Influent_TOC"))
            ComboBox4.Items.Add(("Influent_NH4-N"))
            ComboBox4.Items.Add(("Influent_NO3-N"))
            ComboBox4.Items.Add(("Influent_NO2-N"))
            ComboBox4.Items.Add(("Influent_Ninorg"))
            ComboBox4.Items.Add(("Influent_Ntot TN"))
            ComboBox4.Items.Add(("Influent_Ptot"))

            ComboBox4.Items.Add(("")) 'trenner
            ComboBox4.Items.Add(("Effluent_BOD5"))
            ComboBox4.Items.Add(("Effluent_COD"))
            ComboBox4.Items.Add(("Effluent_TOC"))
            ComboBox4.Items.Add(("Effluent_NH4-N"))
            ComboBox4.Items.Add(("Effluent_NO3-N"))
            ComboBox4.Items.Add(("Effluent_NO2-N"))
            ComboBox4.Items.Add(("Effluent_Ninorg"))
            ComboBox4.Items.Add(("Effluent_Ntot_(TN)"))
            ComboBox4.Items.Add(("Effluent_Ptot"))

            ComboBox4.Items.Add(("")) 'trenner

            ComboBox4.Items.Add(("Influent_BOD5_Freight"))
            ComboBox4.Items.Add(("Influent_COD_Freight"))
            ComboBox4.Items.Add(("Influent_Ntot_Freight"))
            ComboBox4.Items.Add(("Influent_Ptot_Freight"))
            ComboBox4.Items.Add(("")) 'trenner

            ComboBox4.Items.Add(("Effluent_BOD5_Freight"))
            ComboBox4.Items.Add(("Effluent_COD_Freight"))
            ComboBox4.Items.Add(("Effluent_Ntot_Freight"))
            ComboBox4.Items.Add(("Effluent_Ptot_Freight"))
            ComboBox4.Items.Add(("")) 'trenner

            ComboBox4.Items.Add(("Comments"))
            ComboBox4.Items.Add(("")) 'trenner

            ' Starts on the leading blank item, so no field is preselected.
            ComboBox4.SelectedIndex = 0

            ' Indices 0 to 21 name the same operation in both languages; for example, index 5 is
            ' Freight or Fracht and index 21 is Own_Formula or Eigene Formel. The German list adds
            ' Monatsergebnis and Wenn-Dann at 22 and 23, which this list lacks. No SelectedIndex
            ' is set for ComboBox5 in either branch.
            ComboBox5.Items.Clear()
            ComboBox5.Items.Add("")
            ComboBox5.Items.Add("Apply_Factor")
            ComboBox5.Items.Add("Difference_of_the_day")
            ComboBox5.Items.Add("Difference_of_the_day (down counter)")
            ComboBox5.Items.Add("Sum")
            ComboBox5.Items.Add("Freight")
            ComboBox5.Items.Add("Inhabitants")
            ComboBox5.Items.Add("Sludge_Index")
            ComboBox5.Items.Add("Reflux ratio")
            ComboBox5.Items.Add("Volume_load")
            ComboBox5.Items.Add("Sludge_age")
            ComboBox5.Items.Add("Sludge_loading")
            ComboBox5.Items.Add("Degradation_rate")
            ComboBox5.Items.Add("Percentage")
            ComboBox5.Items.Add("Difference")
            ComboBox5.Items.Add("Sum_Diff")
            ComboBox5.Items.Add("Generate_Count")
            ComboBox5.Items.Add("Multiplication")
            ComboBox5.Items.Add("Diffision")
            ComboBox5.Items.Add("Determine_24h-Value")
            ComboBox5.Items.Add("Monthly_sum_of_individual_values")
            ComboBox5.Items.Add("Own_Formula")

            ' No Clear comes before these Adds, so the list is expected to be empty here. The
            ' English list has five levels, one fewer than the German list, which ends with
            ' NurLesen.
            cbPW_BerStufe.Items.Add(("Master password"))
            cbPW_BerStufe.Items.Add(("Administrator"))
            cbPW_BerStufe.Items.Add(("User"))
            cbPW_BerStufe.Items.Add(("User-Day"))
            cbPW_BerStufe.Items.Add(("User-maintenance"))
            ' Index 1 is Administrator in both languages, but only when the list was empty before
            ' the Adds.
            cbPW_BerStufe.SelectedIndex = 1

            ' No selection is set, and the order differs from the German list. Here index 2 is
            ' kg/d, while in the German list index 2 is l/s and kg/d does not appear; kW appears
            ' only in German.
            ComboBox10.Items.Clear()
            ComboBox10.Items.Add("")
            ComboBox10.Items.Add("mg/l")
            ComboBox10.Items.Add("kg/d")
            ComboBox10.Items.Add("")
            ComboBox10.Items.Add("l/s")
            ComboBox10.Items.Add("m³/h")
            ComboBox10.Items.Add("m³/d")
            ComboBox10.Items.Add("m³")
            ComboBox10.Items.Add("Liter")
            ComboBox10.Items.Add("°C")
            ComboBox10.Items.Add("")
            ComboBox10.Items.Add("Oh")
            ComboBox10.Items.Add("h")
            ComboBox10.Items.Add("kWh")
            ComboBox10.Items.Add("cm")
            ComboBox10.Items.Add("m")
            ComboBox10.Items.Add("pH")


            ' Not cleared first. The six entries match the German list by position, and the blank
            ' at index 0 is preselected.
            ComboBox11.Items.Add("")
            ComboBox11.Items.Add("BOD5")
            ComboBox11.Items.Add("COD")
            ComboBox11.Items.Add("NH4-N")
            ComboBox11.Items.Add("Nges")
            ComboBox11.Items.Add("Pges")
            ComboBox11.SelectedIndex = 0

            ' Not cleared first. The four value slots match Wert1 to Wert4 by position, and index
            ' 0 is preselected.
            ComboBox12.Items.Add("Value1")
            ComboBox12.Items.Add("Value2")
            ComboBox12.Items.Add("Value3")
            ComboBox12.Items.Add("Value4")

            ComboBox12.SelectedIndex = 0

            ' Only the blank first entry is added here; the rest of this list comes from tblBt
            ' after the If. Both branches therefore give the database loop the same starting
            ' point.
            cbAblProbenahme.Items.Add("")

        Else

            ' Combos füllen
            ComboBox14.Items.Clear()
            ComboBox14.Items.Add("")
            ComboBox14.Items.Add("Summe")
            ComboBox14.Items.Add("Min")
            ComboBox14.Items.Add("Mittelwert")
            ComboBox14.Items.Add("Max")
            ComboBox14.Items.Add("GleitwertMin")
            ComboBox14.Items.Add("GleitwertMax")
            ComboBox14.SelectedItem = ""

            ComboBox3.Items.Clear()
            ComboBox3.Items.Add("Zahl")
            ComboBox3.Items.Add("Zähler")
            ComboBox3.Items.Add("Text")
            ComboBox3.Items.Add("Datum/Zeit")
            ComboBox3.SelectedIndex = 0

            ' Blank separators split the German field list into groups. Entries such as
            ' Niederschlag, the TKN and oPO4-P fields, and every SN_ entry exist only in this
            ' language.
            ComboBox4.Items.Clear()
            ComboBox4.Items.Add("")
            ComboBox4.Items.Add(("Uhrzeit"))
            ComboBox4.Items.Add(("Wetterschlüssel"))
            ComboBox4.Items.Add(("Tagesabwasserdurchfluss_m3/d"))
            ComboBox4.Items.Add(("Abwasserzufluss_l/s"))
            ComboBox4.Items.Add(("Fremdwasserzufluss_l/s"))
            ComboBox4.Items.Add(("Abwassertemperatur"))
            ComboBox4.Items.Add(("Außentemperatur"))
            ComboBox4.Items.Add(("Niederschlag"))

            ComboBox4.Items.Add("")
            ComboBox4.Items.Add(("Zulauf_BSB5"))
            ComboBox4.Items.Add(("Zulauf_CSB"))
            ComboBox4.Items.Add(("Zulauf_TOC"))
            ComboBox4.Items.Add(("Zulauf_NH4-N"))
            ComboBox4.Items.Add(("Zulauf_NO3-N"))
            ComboBox4.Items.Add(("Zulauf_NO2-N"))
            ComboBox4.Items.Add(("Zulauf_Nges"))
            ComboBox4.Items.Add(("Zulauf_GesN_(TN)"))
            ComboBox4.Items.Add(("Zulauf_TKN"))
            ComboBox4.Items.Add(("Zulauf_Pges"))
            ComboBox4.Items.Add(("Zulauf_oPO4-P"))
            ComboBox4.Items.Add(("Zulauf_Abfiltrierbare_Stoffe"))

            ComboBox4.Items.Add(("")) 'trenner
            ComboBox4.Items.Add(("Ablauf_BSB5"))
            ComboBox4.Items.Add(("Ablauf_CSB"))
            ComboBox4.Items.Add(("Ablauf_TOC"))
            ComboBox4.Items.Add(("Ablauf_NH4-N"))
            ComboBox4.Items.Add(("Ablauf_NO3-N"))
            ComboBox4.Items.Add(("Ablauf_NO2-N"))
            ComboBox4.Items.Add(("Ablauf_Nges"))
            ComboBox4.Items.Add(("Ablauf_GesN_(TN)"))
            ComboBox4.Items.Add(("Ablauf_TKN"))
            ComboBox4.Items.Add(("Ablauf_Pges"))
            ComboBox4.Items.Add(("Ablauf_oPO4-P"))
            ComboBox4.Items.Add(("Ablauf_Abfiltrierbare_Stoffe"))

            ComboBox4.Items.Add(("Methylenblau_Probe"))

            ComboBox4.Items.Add(("")) 'trenner

            ComboBox4.Items.Add(("Stromverbrauch_kWh"))
            ComboBox4.Items.Add(("Stromverbrauch_kWh_Biologie"))
            ComboBox4.Items.Add(("Eigenstromerzeugung_kWh"))
            ComboBox4.Items.Add(("Stromerzeugung_kWh_aus_fossiler_Energie"))
            ComboBox4.Items.Add(("")) 'trenner

            ComboBox4.Items.Add(("Gasanfall_m3_Gesamt"))
            ComboBox4.Items.Add(("Erdgasverbrauch_m3_Heizung"))
            ComboBox4.Items.Add(("Gasverbrauch_m3_Fackel"))
            ComboBox4.Items.Add(("Gasverbrauch_m3_BHKW"))
            ComboBox4.Items.Add(("Gas_Volumenanteil_Methan_Prozent"))
            ComboBox4.Items.Add(("")) 'trenner

            ComboBox4.Items.Add(("Heizölverbrauch_kg_Heizung"))
            ComboBox4.Items.Add(("Dieselverbrauch_kg_BHKW"))
            ComboBox4.Items.Add(("")) 'trenner

            ComboBox4.Items.Add(("Eigenstromerzg. Windkraft"))
            ComboBox4.Items.Add(("Eigenstromerzg. Wasserkraft"))
            ComboBox4.Items.Add(("Eigenstromerzg. Photovoltaik"))
            ComboBox4.Items.Add(("Eigenstromerzg. Foss. Brennstoffe"))
            ComboBox4.Items.Add(("Eigenstromerzg. Sonstiges"))
            ComboBox4.Items.Add(("Zulauf Pumpwerk Stromverbrauch"))
            ComboBox4.Items.Add(("Zulauf Pumpwerk Fördermenge"))
            ComboBox4.Items.Add(("")) 'trenner

            ComboBox4.Items.Add(("Klärschlammabgabe_TS"))
            ComboBox4.Items.Add(("Klärschlammabgabe_t"))
            ComboBox4.Items.Add(("Trockenmasse_kg/d_zur_Faulung"))
            ComboBox4.Items.Add(("BB_Schlammindex"))
            ComboBox4.Items.Add(("BB_TS-Gehalt"))
            ComboBox4.Items.Add(("BB_Überschussschlamm_m3"))
            ComboBox4.Items.Add(("BB_ÜSS_TS-Gehalt"))

            ComboBox4.Items.Add(("")) 'trenner
            ComboBox4.Items.Add(("Zulauf_BSB5_Fracht"))
            ComboBox4.Items.Add(("Zulauf_CSB_Fracht"))
            ComboBox4.Items.Add(("Zulauf_GesN_Fracht"))
            ComboBox4.Items.Add(("Zulauf_Pges_Fracht"))
            ComboBox4.Items.Add(("")) 'trenner

            ComboBox4.Items.Add(("Ablauf_BSB5_Fracht"))
            ComboBox4.Items.Add(("Ablauf_CSB_Fracht"))
            ComboBox4.Items.Add(("Ablauf_GesN_Fracht"))
            ComboBox4.Items.Add(("Ablauf_Pges_Fracht"))

            ComboBox4.Items.Add(("")) 'trenner
            ComboBox4.Items.Add(("Bemerkungen"))

            ComboBox4.Items.Add(("")) 'trenner

            ComboBox4.Items.Add(("Ablauf_pH-Wert_min"))
            ComboBox4.Items.Add(("Ablauf_pH-Wert_max"))
            ComboBox4.Items.Add(("Zulauf_pH-Wert_min"))
            ComboBox4.Items.Add(("Zulauf_pH-Wert_max"))
            ComboBox4.Items.Add(("Absetzbare_Stoffe_min"))
            ComboBox4.Items.Add(("Absetzbare_Stoffe_max"))
            ComboBox4.Items.Add(("Absetzbare_Stoffe_VKB"))
            ComboBox4.Items.Add(("Absetzbare_Stoffe_Zulauf"))
            ComboBox4.Items.Add(("Säurekapazität_Zulauf"))
            ComboBox4.Items.Add(("Säurekapazität_Ablauf"))

            ComboBox4.Items.Add(("")) 'trenner
            ComboBox4.Items.Add(("AOX"))
            ComboBox4.Items.Add(("Quecksilber"))
            ComboBox4.Items.Add(("Nickel"))
            ComboBox4.Items.Add(("Kupfer"))
            ComboBox4.Items.Add(("Blei"))
            ComboBox4.Items.Add(("Cadmium"))
            ComboBox4.Items.Add(("Chrom"))

            ComboBox4.Items.Add(("")) 'trenner
            'Simulationswerte, Zulauf
            ComboBox4.Items.Add(("SN_Zulauf_BSB5_24h"))
            ComboBox4.Items.Add(("SN_Zulauf_CSB_24h"))
            ComboBox4.Items.Add(("SN_Zulauf_TOC_24h"))
            ComboBox4.Items.Add(("SN_Zulauf_NH4-N_24h"))
            ComboBox4.Items.Add(("SN_Zulauf_NO3-N_24h"))
            ComboBox4.Items.Add(("SN_Zulauf_NO2-N_24h"))
            ComboBox4.Items.Add(("SN_Zulauf_Nges_24h"))
            ComboBox4.Items.Add(("SN_Zulauf_GesN_(TN)_24h"))
            ComboBox4.Items.Add(("SN_Zulauf_Pges_24h"))

            ComboBox4.Items.Add(("")) 'trenner
            ComboBox4.Items.Add(("SN_Zulauf_BSB5_2h"))
            ComboBox4.Items.Add(("SN_Zulauf_CSB_2h"))
            ComboBox4.Items.Add(("SN_Zulauf_TOC_2h"))
            ComboBox4.Items.Add(("SN_Zulauf_NH4-N_2h"))
            ComboBox4.Items.Add(("SN_Zulauf_NO3-N_2h"))
            ComboBox4.Items.Add(("SN_Zulauf_NO2-N_2h"))
            ComboBox4.Items.Add(("SN_Zulauf_Nges_2h"))
            ComboBox4.Items.Add(("SN_Zulauf_GesN_(TN)_2h"))
            ComboBox4.Items.Add(("SN_Zulauf_Pges_2h"))

            'Simulationswerte, Ablauf
            ComboBox4.Items.Add(("")) 'trenner
            ComboBox4.Items.Add(("SN_Ablauf_BSB5_24h"))
            ComboBox4.Items.Add(("SN_Ablauf_CSB_24h"))
            ComboBox4.Items.Add(("SN_Ablauf_TOC_24h"))
            ComboBox4.Items.Add(("SN_Ablauf_NH4-N_24h"))
            ComboBox4.Items.Add(("SN_Ablauf_NO3-N_24h"))
            ComboBox4.Items.Add(("SN_Ablauf_NO2-N_24h"))
            ComboBox4.Items.Add(("SN_Ablauf_Nges_24h"))
            ComboBox4.Items.Add(("SN_Ablauf_GesN_(TN)_24h"))
            ComboBox4.Items.Add(("SN_Ablauf_Pges_24h"))
            ComboBox4.Items.Add(("SN_Ablauf_oPO4-P_24h"))

            ComboBox4.Items.Add(("")) 'trenner
            ComboBox4.Items.Add(("SN_Ablauf_BSB5_2h"))
            ComboBox4.Items.Add(("SN_Ablauf_CSB_2h"))
            ComboBox4.Items.Add(("SN_Ablauf_TOC_2h"))
            ComboBox4.Items.Add(("SN_Ablauf_NH4-N_2h"))
            ComboBox4.Items.Add(("SN_Ablauf_NO3-N_2h"))
            ComboBox4.Items.Add(("SN_Ablauf_NO2-N_2h"))
            ComboBox4.Items.Add(("SN_Ablauf_Nges_2h"))
            ComboBox4.Items.Add(("SN_Ablauf_GesN_(TN)_2h"))
            ComboBox4.Items.Add(("SN_Ablauf_Pges_2h"))
            ComboBox4.Items.Add(("SN_Ablauf_oPO4-P_2h"))


            ComboBox4.SelectedIndex = 0


            ComboBox5.Items.Clear()
            ComboBox5.Items.Add(("")) 'trenner
            ComboBox5.Items.Add(("Faktor anwenden"))
            ComboBox5.Items.Add(("Tagesdifferenz"))
            ComboBox5.Items.Add(("Tagesdifferenz (Rückwärtszähler)"))
            ComboBox5.Items.Add(("Summe"))
            ComboBox5.Items.Add(("Fracht"))
            ComboBox5.Items.Add(("EW"))
            ComboBox5.Items.Add(("Schlammindex"))
            ComboBox5.Items.Add(("Rücklaufverhältnis"))
            ComboBox5.Items.Add(("Raumbelastung"))
            ComboBox5.Items.Add(("Schlammalter"))
            ComboBox5.Items.Add(("Schlammbelastung"))
            ComboBox5.Items.Add(("Abbauleistung"))
            ComboBox5.Items.Add(("Prozentanteil"))
            ComboBox5.Items.Add(("Differenz"))
            ComboBox5.Items.Add(("Sum_Diff"))
            ComboBox5.Items.Add(("Zählerstand erzeugen"))
            ComboBox5.Items.Add(("Multiplikation"))
            ComboBox5.Items.Add(("Diffision"))
            ComboBox5.Items.Add(("24h-Wert ermitteln"))
            ComboBox5.Items.Add(("Monatssumme aus Einzelwerten"))
            ComboBox5.Items.Add(("Eigene Formel"))
            ' These two operations exist only in German. The option lists cBWennDann and
            ' cbMonatsergebnisBer are likewise filled only in this branch, so under English they
            ' keep whatever items they already had.
            ComboBox5.Items.Add(("Monatsergebnis"))
            ComboBox5.Items.Add(("Wenn-Dann"))

            ' The comparison operators come in two groups. Indices 0 to 5 have no suffix, and
            ' indices 6 to 10 repeat the five comparisons with a (Wert) suffix. Index 0, "=", is
            ' preselected.
            cBWennDann.Items.Clear()
            cBWennDann.Items.Add(("="))
            cBWennDann.Items.Add(("<"))
            cBWennDann.Items.Add(("<="))
            cBWennDann.Items.Add((">"))
            cBWennDann.Items.Add((">="))
            cBWennDann.Items.Add(("ist leer"))
            cBWennDann.Items.Add(("= (Wert)"))
            cBWennDann.Items.Add(("< (Wert)"))
            cBWennDann.Items.Add(("<= (Wert)"))
            cBWennDann.Items.Add(("> (Wert)"))
            cBWennDann.Items.Add((">= (Wert)"))
            cBWennDann.SelectedIndex = 0

            cbMonatsergebnisBer.Items.Clear()
            cbMonatsergebnisBer.Items.Add(("Summe"))
            cbMonatsergebnisBer.Items.Add(("Min"))
            cbMonatsergebnisBer.Items.Add(("Mittelwert"))
            cbMonatsergebnisBer.Items.Add(("Max"))
            ' Selecting by text rather than by index makes Mittelwert, which sits at index 2, the
            ' default.
            cbMonatsergebnisBer.SelectedItem = "Mittelwert"

            ' Not cleared first. The list has six levels, and NurLesen at index 5 has no English
            ' equivalent.
            cbPW_BerStufe.Items.Add("Masterpasswort")
            cbPW_BerStufe.Items.Add("Administrator")
            cbPW_BerStufe.Items.Add("Benutzer")
            cbPW_BerStufe.Items.Add(("Benutzer-Tagesbericht"))
            cbPW_BerStufe.Items.Add(("Benutzer-Wartungskartei"))
            cbPW_BerStufe.Items.Add(("NurLesen"))
            cbPW_BerStufe.SelectedIndex = 1

            ' Sixteen units, with blanks at indices 0 and 7; nothing is selected after filling.
            ComboBox10.Items.Clear()
            ComboBox10.Items.Add(("")) 'trenner
            ComboBox10.Items.Add(("mg/l"))
            ComboBox10.Items.Add(("l/s"))
            ComboBox10.Items.Add(("m³/h"))
            ComboBox10.Items.Add(("m³/d"))
            ComboBox10.Items.Add(("m³"))
            ComboBox10.Items.Add(("Liter"))
            ComboBox10.Items.Add(("")) 'trenner
            ComboBox10.Items.Add(("°C"))
            ComboBox10.Items.Add(("Bh"))
            ComboBox10.Items.Add(("h"))
            ComboBox10.Items.Add(("kWh"))
            ComboBox10.Items.Add(("kW"))
            ComboBox10.Items.Add(("cm"))
            ComboBox10.Items.Add(("m"))
            ComboBox10.Items.Add(("pH"))


            ComboBox11.Items.Add(("")) 'trenner
            ComboBox11.Items.Add(("BSB5"))
            ComboBox11.Items.Add(("CSB"))
            ComboBox11.Items.Add(("NH4-N"))
            ComboBox11.Items.Add(("Nges"))
            ComboBox11.Items.Add(("Pges"))
            ComboBox11.SelectedIndex = 0

            ComboBox12.Items.Add("Wert1")
            ComboBox12.Items.Add("Wert2")
            ComboBox12.Items.Add("Wert3")
            ComboBox12.Items.Add("Wert4")
            ComboBox12.SelectedIndex = 0

            cbAblProbenahme.Items.Add(("")) '1.Eintrag leer, Trenner unter ComboBox
        End If

        'ablauf_Probenahmestellen füllen
        rsKAAdo = dbOpenRs(Cn, "SELECT * " & _
                           "FROM tblBt ORDER BY Parameter asc", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        ' OrElse stops before EOF is read when rsKAAdo is Nothing, so a recordset that did not
        ' open simply ends the loop. With an empty table, EOF is true at once and the list keeps
        ' only its blank entry.
        Do Until rsKAAdo Is Nothing OrElse rsKAAdo.EOF
            ' The row whose Parameter is exactly ParameterKopieren is left out of the list.
            ' Concatenating with "" turns the field value into a String before it is compared and
            ' added.
            If rsKAAdo.Fields("Parameter").Value & "" = "ParameterKopieren" Then
                'do nothing
            Else
                cbAblProbenahme.Items.Add(rsKAAdo.Fields("Parameter").Value & "")
            End If

            ' Advances to the next row, so the items follow the ascending Parameter order set by
            ' the query, after the leading blank.
            rsKAAdo.MoveNext()
        Loop
        ' Index 0 is the blank entry added before the loop, so no sampling point is preselected.
        cbAblProbenahme.SelectedIndex = 0
        ' Closing and releasing the shared recordset before the second query lets rsKAAdo be
        ' reused. If it is already Nothing, Close raises an error that On Error Resume Next skips.
        rsKAAdo.Close()
        rsKAAdo = Nothing

        'zulauf_Probenahmestellen füllen
        cbZulProbenahme.Items.Add("")
        ' The same query is opened again to fill the influent list on its own, so both lists
        ' receive the same Parameter values, each after its own blank first entry.
        rsKAAdo = dbOpenRs(Cn, "SELECT * " & _
                                   "FROM tblBt ORDER BY Parameter asc", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        ' Same loop as for the effluent list, with the same exclusion of ParameterKopieren and the
        ' same stop when the recordset is Nothing.
        Do Until rsKAAdo Is Nothing OrElse rsKAAdo.EOF
            If rsKAAdo.Fields("Parameter").Value & "" = "ParameterKopieren" Then
                'do nothing
            Else
                cbZulProbenahme.Items.Add(rsKAAdo.Fields("Parameter").Value & "")

            End If

            rsKAAdo.MoveNext()
        Loop
        ' Selects the blank entry added just before the query.
        cbZulProbenahme.SelectedIndex = 0

        ' Leaves rsKAAdo as Nothing when the sub ends, so no open recordset remains in the shared
        ' variable.
        rsKAAdo.Close()
        rsKAAdo = Nothing


    End Sub
End Class
