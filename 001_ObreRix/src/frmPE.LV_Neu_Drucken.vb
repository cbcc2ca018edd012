Partial Public Class frmPE
    Inherits Form

    ''' <summary>
    ''' Builds and prints the yearly performance comparison for the dates set on frmBerichtW. It
    ''' reads settings from tblKA, the water balance from tblFW, the parameter mapping from
    ''' tblBt, and one value per day for each parameter. It computes means, loads, removal rates
    ''' and levels, then prints four tables, the level graphic and a signature line, in English
    ''' when Sprache is "e" and in German otherwise.
    ''' </summary>
    Sub LV_Neu_Drucken()

        ' Left margin in printer units. Every heading, period line and table of the report starts
        ' at this X. The level table and the power line sit 11 width units further right, beside
        ' the bar graphic.
        Dim RandLinks As Integer = 200
        ' True when the H range covers whole calendar years. It selects A_Jahr for the
        ' dry-weather extrapolation and the yearly labels.
        Dim Ganzjahr As Boolean = False
        Dim NZeitraumOK As Boolean = False
        ' Number of days counted into the BSB inflow load mean. It is rebuilt from the twelve
        ' monthly counts each time a day is counted, so after the second pass it is the divisor
        ' behind MittelFrBSB. AnzFrCSB plays the same part for the CSB load mean.
        Dim AnzFrBSB As Integer = 0
        Dim AnzFrCSB As Integer = 0

        'Zeitraum
        Dim HdatumVon, HdatumBis As Date
        ' Day serials of the H and N ranges as whole numbers. HVon and HBis bound the Datumwert
        ' filter of every data query. nVon and nBis are compared row by row with Datumwert to
        ' decide whether a value also belongs to the N range.
        Dim HVon, HBis, nVon, nBis As Long
        Dim A_Jahr, A_HBer, A_NBer, Jahr As Integer
        ' iTag indexes the daily arrays in both passes. Messstelle counts rows while each series
        ' is read. After reading, it is reset and reused as the running maximum of inflow on dry
        ' days, so its meaning changes partway through the method.
        Dim iTag, Messstelle As Integer
        ' Datumwert of the current row as a day serial. Only the series that split their values
        ' into an H-range and an N-range array set it.
        Dim DatumWert As Long
        ' Each variable holds the value returned for the first day of its month of Jahr. The
        ' second pass compares iTag + 1 with these values to pick the monthly bucket that receives
        ' a BSB or CSB daily load.
        Dim TageJan, TageFeb, TageMrz, TageApr, TageMai, TageJun, TageJul, TageAug, TageSep, TageOkt, TageNov, TageDez As Integer

        'Grunddaten
        Dim KlaeranlagenName As String = ""
        ' The tblKA settings start empty. A key missing from the table then prints as empty text
        ' in the header and table lines instead of leaving the variable unset.
        Dim Landkreis As String = ""
        Dim AusbauEW As String = ""
        Dim RealeEW As String
        Dim NBNr As String = ""
        Dim EW_BSBWert As String = ""
        Dim EW_CSBWert As String = ""
        Dim EWausTW As String
        Dim EWausFracht As String = ""
        Dim Ew60 As String = ""
        ' Set to either "60" or "120" from Ew60. It decides whether the BSB or the CSB load mean
        ' becomes the population equivalent, and whether EW_BSBWert or EW_CSBWert is printed as
        ' the name suffix.
        Dim EWBasis As String
        Dim ProbenahmeTyp As String
        ' Without a matching tblKA row these flags keep False. Only ProbeNahme24hZul and
        ' ProbeNahme2hZul steer the BSB and CSB inflow loads. Setting either one switches both
        ' loads to the sampling-type filter.
        Dim ProbeNahme2h, ProbeNahme24hZul, ProbeNahme2hZul As Boolean
        ' Sampling-type codes from tblKA. On the filtered path a day counts only when its entry in
        ' TypWerte equals one of these three texts exactly.
        Dim SpalteTyp2h As String = ""
        Dim SpalteTyp24h As String = ""
        Dim SpalteTypSP As String = ""
        Dim TWSpitzendurchfluss As String = ""
        Dim MischSpitzendurchfluss As String = ""
        Dim TWDurchflussMax As String = ""
        Dim MaxJSM As String = ""
        Dim WeitereLV As String

        'Betriebsstufen
        Dim SB_BSB1 As String = "", SB_BSB2 As String = "", SB_BSB3 As String = "", SB_BSB4 As String = ""
        ' Four level thresholds per parameter, kept as text. They become numbers only when a
        ' rounded effluent mean is compared with them. A missing threshold stays "" and raises a
        ' cast error once the comparison chain reaches it.
        Dim SB_CSB1 As String = "", SB_CSB2 As String = "", SB_CSB3 As String = "", SB_CSB4 As String = ""
        Dim SB_Nges1 As String = "", SB_Nges2 As String = "", SB_Nges3 As String = "", SB_Nges4 As String = ""
        Dim SB_NH41 As String = "", SB_NH42 As String = "", SB_NH43 As String = "", SB_NH44 As String = ""
        Dim SB_Pges1 As String = "", SB_Pges2 As String = "", SB_Pges3 As String = "", SB_Pges4 As String = ""

        'Fremdwasser
        Dim FWAnteil, FWMax, FWAnteilGM, FWAnteilGM_JSM, FWRes2, FWRes3, FWJahr As String
        Dim FWArt, FWTW_M3, FWTW_EW As String

        'Messwerte
        Dim TypKatID, TypDBNr, TypWert As String
        ' Every ...Werte array holds one text value per day of the H range at the same index iTag,
        ' so the values of different parameters for one day are read side by side. An empty or
        ' unset slot means the day has no value, and every later test skips it.
        Dim TypWerte() As String
        Dim StromParameter, StromKatID, StromDBNr As String
        Dim StromWerte() As String
        Dim StromBioParameter, StromBioKatID, StromBioDBNr As String
        Dim StromBioWerte() As String
        Dim WetterParameter, WetterKatID, WetterDBNr, WetterWert As String
        Dim WetterWerte() As String
        ' QdWert first holds the mapped parameter name from tblBt. In both passes it is then
        ' reused for the flow of the current day.
        Dim QdWert, QdKatID, QdDBNr As String
        ' QdWerte covers every day of the H range and feeds the mean flow, the volumes and all
        ' daily loads. QdWerteN holds only the N-range days and is read for the N-range mean flow
        ' QdN.
        Dim QdWerte(), QdWerteN() As String
        Dim ZuflussWert, ZuflussKatID, ZuflussDBNr, ZuflussEinheit As String
        Dim ZuflussWerte() As String
        Dim FWParameter, FWKatID, FWDBNr As String
        Dim FWWerte() As String
        Dim BSBZuWert, BSBZuKatID, BSBZuDBNr As String
        Dim BSBZuWerte() As String
        Dim CSBZuWert, CSBZuKatID, CSBZuDBNr As String
        Dim CSBZuWerte() As String
        Dim NH4ZuWert, NH4ZuKatID, NH4ZuDBNr As String
        Dim NH4ZuWerte(), NH4ZuWerteN() As String
        Dim NZuWert, NZuKatID, NZuDBNr As String
        Dim NZuWerte(), NZuWerteN() As String
        Dim PZuWert, PZuKatID, PZuDBNr As String
        Dim PZuWerte() As String
        ' Each ...Grenzwert holds the eGrenzwertMax text of its mapping. An empty text switches
        ' off the exceedance count for that parameter.
        Dim BSBAbWert, BSBAbKatID, BSBAbDBNr, BSBAbGrenzwert As String
        Dim BSBAbWerte() As String
        Dim CSBAbWert, CSBAbKatID, CSBAbDBNr, CSBAbGrenzwert As String
        Dim CSBAbWerte() As String
        Dim NH4AbWert, NH4AbKatID, NH4AbDBNr, NH4AbGrenzwert As String
        Dim NH4AbWerte(), NH4AbWerteN() As String
        Dim NO3AbWert, NO3AbKatID, NO3AbDBNr, NO3AbGrenzwert As String
        Dim NO3AbWerte(), NO3AbWerteN() As String
        Dim NO2AbWert, NO2AbKatID, NO2AbDBNr, NO2AbGrenzwert As String
        Dim NO2AbWerte(), NO2AbWerteN() As String
        Dim NgesAbWert, NgesAbKatID, NgesAbDBNr, NgesAbGrenzwert As String
        Dim NgesAbWerte(), NgesAbWerteN() As String
        Dim GesNAbWert, GesNAbKatID, GesNAbDBNr, GesNAbGrenzwert As String
        Dim GesNAbWerte(), GesNAbWerteN() As String
        Dim PAbWert, PAbKatID, PAbDBNr, PAbGrenzwert As String
        Dim PAbWerte() As String

        'Ablauf Statistik
        Dim NH4AbAnzahl, NO3AbAnzahl, NO2AbAnzahl, BSBAbAnzahl, CSBAbAnzahl As Integer
        ' Per effluent parameter: days with a value, largest value, days above the limit and sum
        ' of values. A mean is the sum divided by the count, and it is computed after the passes
        ' only when the count is not zero.
        Dim NgesAbAnzahl, GesNAbAnzahl, PAbAnzahl As Long
        Dim NH4AbMax, NO3AbMax, NO2AbMax, NgesAbMax, GesNAbMax, BSBAbMax, CSBAbMax, PAbMax As Double
        Dim NH4AbUeber, NO3AbUeber, NO2AbUeber, NgesAbUeber, GesNAbUeber, BSBAbUeber, CSBAbUeber, PAbUeber As Double
        Dim NH4AbSumme, NO3AbSumme, NO2AbSumme, NgesAbSumme, GesNAbSumme, BSBAbSumme, CSBAbSumme, PAbSumme As Double

        'Hydraulik
        Dim QdN, AnzQdN, AnzQdMittel, SummeAbwasser As Long
        ' AnzTrocken counts dry days by weather key and divides the dry-weather volume before it
        ' is extrapolated. AnzAbwasser counts the days that enter the flow sum.
        Dim AnzAbwasser, AnzTrocken As Integer
        ' SchmutzWasser first collects the flow of dry days and later holds the extrapolated
        ' volume. SchmutzWasserR is its rounded copy for periods shorter than the whole span of
        ' years. QdMittel first sums flows and then becomes the mean flow.
        Dim QdMittel, MaxZufluss, MaxTWDurchfluss, SchmutzWasser, SchmutzWasserR, JahresAbwasser As Double
        Dim Stromverbrauch, StromBio As Double

        'Zulauf
        Dim AnzBSBZu, AnzCSBZu, AnzNH4Zu, AnzNZu, AnzPZu As Long
        ' The inflow means first collect sums of concentrations over the H range. After the second
        ' pass each is divided by its count and rounded.
        Dim MittelBSBZu, MittelCSBZu, MittelNH4Zu, MittelNZu, MittelPZu As Double
        ' Concentration-based loads in kg/d, each computed as mean flow × mean concentration /
        ' 1000. FrachtNZuGesch is the NH4-N load scaled by 1.7.
        Dim FrachtBSBZu, FrachtCSBZu, FrachtNH4Zu, FrachtNZu, FrachtPZu, FrachtNZuGesch, FrachtNO3Zu, FrachtNO2Zu As Double

        'Einwohnerwerte / Frachten
        Dim FrBSB01, FrBSB02, FrBSB03, FrBSB04, FrBSB05, FrBSB06, FrBSB07, FrBSB08, FrBSB09, FrBSB10, FrBSB11, FrBSB12 As Double
        ' Monthly buckets of daily BSB inflow loads and their day counts. Only the totals over all
        ' twelve buckets feed MittelFrBSB; the CSB buckets below work the same way.
        Dim AnzBSB01, AnzBSB02, AnzBSB03, AnzBSB04, AnzBSB05, AnzBSB06, AnzBSB07, AnzBSB08, AnzBSB09, AnzBSB10, AnzBSB11, AnzBSB12 As Integer
        ' QBSB and KonzBSB hold the day's flow and concentration as numbers, TagFrBSB is that
        ' day's load, and SummeFrBSB and MittelFrBSB are the totals over all buckets.
        Dim TagFrBSB, KonzBSB, QBSB, SummeFrBSB, MittelFrBSB As Double
        Dim FrCSB01, FrCSB02, FrCSB03, FrCSB04, FrCSB05, FrCSB06, FrCSB07, FrCSB08, FrCSB09, FrCSB10, FrCSB11, FrCSB12 As Double
        Dim AnzCSB01, AnzCSB02, AnzCSB03, AnzCSB04, AnzCSB05, AnzCSB06, AnzCSB07, AnzCSB08, AnzCSB09, AnzCSB10, AnzCSB11, AnzCSB12 As Integer
        Dim TagFrCSB, KonzCSB, QCSB, SummeFrCSB, MittelFrCSB As Double
        ' The other inflow and effluent loads each have their own count, sum and running mean. The
        ' running mean is recomputed from the sum and rounded to 0.1 kg/d after every counted day.
        Dim AnzFrNZu As Integer
        Dim QNZu, KonzNZu, TagFrNZu, SummeFrNZu, MittelFrNZu As Double
        Dim AnzFrPZu As Integer
        Dim QPZu, KonzPZu, TagFrPZu, SummeFrPZu, MittelFrPZu As Double
        Dim AnzFrBSBAb As Integer
        Dim QBSBAb, KonzBSBAb, TagFrBSBAb, SummeFrBSBAb, MittelFrBSBAb As Double
        Dim AnzFrCSBAb As Integer
        Dim QCSBAb, KonzCSBAb, TagFrCSBAb, SummeFrCSBAb, MittelFrCSBAb As Double
        Dim AnzFrNAb As Integer
        Dim QNAb, KonzNAb, TagFrNAb, SummeFrNAb, MittelFrNAb As Double
        Dim AnzFrPAb As Integer
        Dim QPAb, KonzPAb, TagFrPAb, SummeFrPAb, MittelFrPAb As Double

        'Ablauf Ergebnisse
        Dim MittelBSBAb, MittelCSBAb, MittelNH4Ab, MittelNO3Ab, MittelNO2Ab, MittelPAb, MittelNgesAb, MittelGesNAb As Double
        ' Concentration-based effluent loads and removal rates in percent. A parameter without
        ' effluent values keeps a mean and a load of 0.
        Dim FrachtBSBAb, FrachtCSBAb, FrachtNH4Ab, FrachtNO3Ab, FrachtNO2Ab, FrachtPAb, FrachtNgesAb, FrachtGesNAb As Double
        Dim AbbauBSB, AbbauCSB, AbbauNH4, AbbauNO3, AbbauNO2, AbbauP, AbbauNges, AbbauGesN As Double
        ' Population equivalents derived from the BSB or the CSB load mean, depending on EWBasis.
        ' The value is printed in the last row of the inflow table.
        Dim EWBelastung As Double

        'Stufen
        Dim StufeWertBSB, StufeWertCSB, StufeWertNH4, StufeWertP, StufeWertN As Double
        ' StufeWert... are the rounded effluent means that are compared with the thresholds.
        ' Stufe... are the resulting levels, from 1 to 5.
        Dim StufeBSB, StufeCSB, StufeNH4, StufeP, StufeN As Integer

        ' Width unit of the table columns, computed again before each table from the paper width.
        Dim cc_b As Integer

        ' Date parts of the four pickers on frmBerichtW, without the time of day. Only their
        ' months are used, in the validity test of the N range.
        Dim DatHvon As Date = frmBerichtW.DTP_Hvon.Value.Date
        Dim DatHbis As Date = frmBerichtW.DTP_Hbis.Value.Date
        Dim DatNvon As Date = frmBerichtW.DTP_Nvon.Value.Date
        Dim DatNbis As Date = frmBerichtW.DTP_Nbis.Value.Date

        ' Only the months of the four dates are compared, never the years. The N range counts
        ' as valid when its months lie inside the H months, for example H January to December
        ' with N May to October. For a one-month H range, the N range must enclose that month.
        ' When no branch sets the flag, it keeps its initial False. A False value blanks every
        ' effluent nitrogen value of the N range, so NH4-N, NO3-N, NO2-N, Nges and GesN end
        ' with zero count and zero mean.
        If DatNvon.Month >= DatHvon.Month And DatNbis.Month <= DatHbis.Month Then
            NZeitraumOK = True
        ElseIf DatHvon.Month = DatHbis.Month Then
            ' One-month H range with an N range that starts in a later month. For example, H June
            ' with N July to September gives False.
            If DatHbis.Month < DatNvon.Month Then
                NZeitraumOK = False
            ElseIf DatHvon.Month >= DatNvon.Month And DatHbis.Month <= DatNbis.Month Then
                NZeitraumOK = True
            ElseIf DatHvon.Month > DatNbis.Month Then
                NZeitraumOK = False
            End If
        Else
            ' Reached when several H months are set and the N months reach outside them. For
            ' example, H March to September with N January to June gives False.
            NZeitraumOK = False
        End If

        ' The strings are written day.month.year and become Date by implicit conversion under
        ' the current culture, so this relies on a culture that reads the day first.
        HdatumVon = "1.1." & frmBerichtW.DTP_Hvon.Value.Year.ToString()
        HdatumBis = "31.12." & frmBerichtW.DTP_Hbis.Value.Year.ToString()

        ' A_Jahr counts the days from 1 January of the start year to 31 December of the end
        ' year inclusive: 365 for 2023, 366 for 2024.
        A_Jahr = DateDiff(DateInterval.Day, HdatumVon, HdatumBis) + 1 'anzahl Tage
        ' ToOADate counts days from 30.12.1899. Format "00000" turns the serial into a
        ' whole-number string, which is then stored as Long. Because .Date drops the time of
        ' day, the serial has no fraction. Example: 1.1.2024 gives 45292.
        HVon = Format(frmBerichtW.DTP_Hvon.Value.Date.ToOADate, "00000")
        HBis = Format(frmBerichtW.DTP_Hbis.Value.Date.ToOADate, "00000")
        ' A_HBer is the day count of the H range minus one, and it is the upper bound for
        ' every ReDim below, so each daily array has A_HBer + 1 slots. Example: 1.1.2023
        ' (44927) to 31.12.2023 (45291) gives A_HBer = 364 and 365 slots. Ganzjahr is true
        ' only when these days fill the whole span from 1 January of the start year to 31
        ' December of the end year.
        A_HBer = HBis - HVon
        ' Example of a partial year: 1.3.2023 to 31.12.2023 has 306 days against an A_Jahr of 365.
        ' Ganzjahr becomes False, and the German labels switch to period wording.
        If A_HBer + 1 = A_Jahr Then
            Ganzjahr = True
        Else
            Ganzjahr = False
        End If

        ' The N range as day serials in the same form as HVon and HBis. Rows of the split series
        ' are compared with them one by one.
        nVon = Format(frmBerichtW.DTP_Nvon.Value.Date.ToOADate, "00000")
        nBis = Format(frmBerichtW.DTP_Nbis.Value.Date.ToOADate, "00000")
        A_NBer = nBis - nVon

        'alles einlesen
        rsKAAdo = dbOpenRsTBL(Cn, "tblKA", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

        ' ADODB Find searches forward from the current record and leaves the cursor at EOF when no
        ' record matches. Every lookup therefore rewinds with MoveFirst first. Without the rewind,
        ' a key stored before the previous match would not be found.
        rsKAAdo.MoveFirst()
        ' tblKA is read as a key–value table. Grunddaten holds the key and GdWerte the value, and
        ' the key is matched as exact text.
        rsKAAdo.Find("Grunddaten = 'KläranlagenName' ")
        ' Appending "" turns a database Null into an empty string. A missing key keeps the value
        ' set at the declaration.
        If rsKAAdo.EOF = False Then KlaeranlagenName = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'KFZ_Landkreis' ")
        If rsKAAdo.EOF = False Then Landkreis = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'AusbauEW' ")
        ' AusbauEW is printed unchanged in the capacity line g of the inflow table.
        If rsKAAdo.EOF = False Then AusbauEW = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'RealeEW' ")
        If rsKAAdo.EOF = False Then RealeEW = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'NBNr' ")
        ' NBNr appears in the report header after the plant name and the county.
        If rsKAAdo.EOF = False Then NBNr = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'EW_BSBWert' ")
        ' EW_BSBWert and EW_CSBWert are only printed, as the name behind the population
        ' equivalents. EWBasis decides which of the two appears.
        If rsKAAdo.EOF = False Then EW_BSBWert = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'EW_CSBWert' ")
        If rsKAAdo.EOF = False Then EW_CSBWert = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'EWausTW' ")
        If rsKAAdo.EOF = False Then EWausTW = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'EWausFracht' ")
        ' EWausFracht must be the exact text "True" for any daily load, load mean or load-based
        ' population equivalent to be computed. Any other value leaves all of them at 0.
        If rsKAAdo.EOF = False Then EWausFracht = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'Ew60' ")
        If rsKAAdo.EOF = False Then Ew60 = rsKAAdo.Fields("GdWerte").Value & ""

        ' Any value other than the exact text "True", including a missing key, selects the 120
        ' basis. That basis later divides the CSB load instead of the BSB load.
        If Ew60 = "True" Then EWBasis = "60" Else EWBasis = "120"

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'EWausFracht' ")
        If rsKAAdo.EOF = False Then EWausFracht = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'EWausFracht' ")
        If rsKAAdo.EOF = False Then EWausFracht = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'EWausFracht' ")
        If rsKAAdo.EOF = False Then EWausFracht = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'EWausFracht' ")
        If rsKAAdo.EOF = False Then EWausFracht = rsKAAdo.Fields("GdWerte").Value & ""

        ' This MoveFirst also serves the ProbenahmeTyp lookup below, which has none of its
        ' own.
        rsKAAdo.MoveFirst()

        'Probenahme
        ProbenahmeTyp = ""
        rsKAAdo.Find("Grunddaten = 'ProbenahmeTypZulZul' ")
        ' ProbenahmeTyp is the parameter name looked up in tblBt to find the daily sampling-type
        ' series. A missing key leaves it "", and that empty name is passed to the lookup as it
        ' is.
        If rsKAAdo.EOF = False Then ProbenahmeTyp = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'ProbeNahme2h' ")
        ' The text is converted to Boolean. "True", "False" or a number convert; an empty or
        ' other text raises a cast error. A missing key leaves the flag False.
        If rsKAAdo.EOF = False Then ProbeNahme2h = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'ProbeNahme24hZul' ")
        ' The same Boolean conversion as for ProbeNahme2h applies. These two flags choose between
        ' the unfiltered path and the sampling-type path of the BSB and CSB inflow loads.
        If rsKAAdo.EOF = False Then ProbeNahme24hZul = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'ProbeNahme2hZul' ")
        If rsKAAdo.EOF = False Then ProbeNahme2hZul = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'ProbenahmeSpalteTyp2h' ")
        ' The three ProbenahmeSpalteTyp codes are compared with the TypWerte entries. A missing
        ' code stays "", and on the filtered path it then matches days whose type slot is empty or
        ' unset, because VB compares Nothing as equal to "".
        If rsKAAdo.EOF = False Then SpalteTyp2h = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'ProbenahmeSpalteTyp24h' ")
        If rsKAAdo.EOF = False Then SpalteTyp24h = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'ProbenahmeSpalteTypSP' ")
        If rsKAAdo.EOF = False Then SpalteTypSP = rsKAAdo.Fields("GdWerte").Value & ""

        'TW Verdünnung
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'TWSpitzendurchfluss' ")
        If rsKAAdo.EOF = False Then TWSpitzendurchfluss = rsKAAdo.Fields("GdWerte").Value & ""
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'MischSpitzendurchfluss' ")
        If rsKAAdo.EOF = False Then MischSpitzendurchfluss = rsKAAdo.Fields("GdWerte").Value & ""
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'TWDurchflussMax' ")
        If rsKAAdo.EOF = False Then TWDurchflussMax = rsKAAdo.Fields("GdWerte").Value & ""
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'MischSpitzendurchfluss' ")
        If rsKAAdo.EOF = False Then MischSpitzendurchfluss = rsKAAdo.Fields("GdWerte").Value & ""

        'Ähnliche Grenzwerte
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'MaxJSM' ")
        If rsKAAdo.EOF = False Then MaxJSM = rsKAAdo.Fields("GdWerte").Value & ""

        'Weitere LV
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'WeitereLV_ckKA' ")
        If rsKAAdo.EOF = False Then WeitereLV = rsKAAdo.Fields("GdWerte").Value & ""

        'Betriebsstufenfestlegung
        rsKAAdo.MoveFirst()
        ' SB_ thresholds, four per parameter. A rounded effluent mean up to the first threshold
        ' gives level 1, one up to the second gives level 2, and one above the fourth gives level
        ' 5.
        rsKAAdo.Find("Grunddaten = 'SB_BSB1' ")
        If rsKAAdo.EOF = False Then SB_BSB1 = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'SB_BSB2' ")
        If rsKAAdo.EOF = False Then SB_BSB2 = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'SB_BSB3' ")
        If rsKAAdo.EOF = False Then SB_BSB3 = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'SB_BSB4' ")
        If rsKAAdo.EOF = False Then SB_BSB4 = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'SB_CSB1' ")
        If rsKAAdo.EOF = False Then SB_CSB1 = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'SB_CSB2' ")
        If rsKAAdo.EOF = False Then SB_CSB2 = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'SB_CSB3' ")
        If rsKAAdo.EOF = False Then SB_CSB3 = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'SB_CSB4' ")
        If rsKAAdo.EOF = False Then SB_CSB4 = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'SB_NH41' ")
        If rsKAAdo.EOF = False Then SB_NH41 = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'SB_NH42' ")
        If rsKAAdo.EOF = False Then SB_NH42 = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'SB_NH43' ")
        If rsKAAdo.EOF = False Then SB_NH43 = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'SB_NH44' ")
        If rsKAAdo.EOF = False Then SB_NH44 = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'SB_Nges1' ")
        If rsKAAdo.EOF = False Then SB_Nges1 = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'SB_Nges2' ")
        If rsKAAdo.EOF = False Then SB_Nges2 = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'SB_Nges3' ")
        If rsKAAdo.EOF = False Then SB_Nges3 = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'SB_Nges4' ")
        If rsKAAdo.EOF = False Then SB_Nges4 = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'SB_Pges1' ")
        If rsKAAdo.EOF = False Then SB_Pges1 = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'SB_Pges2' ")
        If rsKAAdo.EOF = False Then SB_Pges2 = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'SB_Pges3' ")
        If rsKAAdo.EOF = False Then SB_Pges3 = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'SB_Pges4' ")
        If rsKAAdo.EOF = False Then SB_Pges4 = rsKAAdo.Fields("GdWerte").Value & ""

        rsKAAdo.MoveFirst()

        'Wasserbilanz
        FWAnteil = ""
        FWMax = ""
        FWAnteilGM = ""
        FWAnteilGM_JSM = ""
        FWRes2 = ""
        FWRes3 = ""

        ' tblFW holds the extraneous-water figures of the different methods, in rows keyed by
        ' fwJahr.
        rsFW = dbOpenRsTBL(Cn, "tblFW", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        ' The rewind runs only when the table returns rows.
        If rsFW.EOF = False Then rsFW.MoveFirst()
        ' udDTPWeitere supplies the report year, and its text form is the key matched against
        ' fwJahr.
        FWJahr = frmBerichtW.udDTPWeitere.Value.ToString()
        ' The year comes from udDTPWeitere, not from the H range, and is matched as text
        ' against fwJahr. With no row for that year every extraneous-water value stays empty,
        ' and the printed share falls back to 0 through the IsNumeric checks in the print
        ' section.
        rsFW.Find("fwJahr = '" & FWJahr & "' ")
        If rsFW.EOF = False Then
            FWMax = rsFW.Fields("fwMax").Value & ""
            FWAnteil = rsFW.Fields("fwAnteil").Value & ""
            FWAnteilGM = rsFW.Fields("fwAnteilGM").Value & ""
            FWAnteilGM_JSM = rsFW.Fields("FWAnteilGM_JSM").Value & ""
            ' FW_Res2 and FW_Res3 hold the shares for the FWTrWaGes and FWTrWaEW variants. The
            ' selection below copies one of them into FWAnteil.
            FWRes2 = rsFW.Fields("FW_Res2").Value & ""
            FWRes3 = rsFW.Fields("FW_Res3").Value & ""
        End If
        ' tblFW is closed straight after the single lookup; nothing later reads it.
        rsFW.Close()
        rsFW = Nothing

        'Prüfen welche Art von FW Bilanz gedruckt werden soll
        rsKAAdo.MoveFirst()
        ' WeitereEB_ck10 names the water-balance variant: FW, FWGM, FWTrWaGes or FWTrWaEW. A
        ' missing key means FW. The variant decides which stored share replaces FWAnteil
        ' below, and which label and value row a of the hydraulics table shows.
        rsKAAdo.Find("Grunddaten = 'WeitereEB_ck10' ")
        If rsKAAdo.EOF = False Then FWArt = rsKAAdo.Fields("GdWerte").Value & "" Else FWArt = "FW"

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'FWTW_ErgTWMengeM3' ")
        If rsKAAdo.EOF = False Then FWTW_M3 = rsKAAdo.Fields("GdWerte").Value & "" Else FWTW_M3 = ""

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'FWTW_ErgTWMengeEW' ")
        If rsKAAdo.EOF = False Then FWTW_EW = rsKAAdo.Fields("GdWerte").Value & "" Else FWTW_EW = ""

        ' tblKA is closed here, so every setting has to be read above this line.
        rsKAAdo.Close()
        rsKAAdo = Nothing

        ' An unknown variant keeps fwAnteil unchanged.
        If FWArt = "FW" Then
            ' The FW variant prints the fwAnteil column as read.
            FWAnteil = FWAnteil
        ElseIf FWArt = "FWGM" Then
            ' FWGM takes the fwAnteilGM column, so in German output the printed share c and the GM
            ' label describe the same value.
            FWAnteil = FWAnteilGM
        ElseIf FWArt = "FWTrWaGes" Then
            FWAnteil = FWRes2
        ElseIf FWArt = "FWTrWaEW" Then
            FWAnteil = FWRes3
        End If

        ' tblBt maps a role in Parameterzuweisung to the parameter name, the data table
        ' (KatID) and the column (DBNr). Each block below resets its names first. A role
        ' without a row leaves its array with unset slots; those compare equal to "" and are
        ' skipped by every later test.
        rsBtAdo = dbOpenRsTBL(Cn, "tblBt", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

        'Probenahmetyp
        ReDim TypWerte(A_HBer)

        ' rsBtAdo is rewound before each lookup, for the same Find reason as with tblKA.
        rsBtAdo.MoveFirst()
        ' The sampling type is looked up by parameter name, taken from the ProbenahmeTypZulZul
        ' setting, not by role like the other blocks. TypWerte is used only when a sampling
        ' flag is set, to pick the days that count for the BSB and CSB inflow loads.
        rsBtAdo.Find("Parameter = '" & ProbenahmeTyp & "' ")
        ' Without a tblBt row for the sampling parameter, TypWerte keeps only unset slots. The
        ' filtered path then compares every day's type as Nothing.
        If rsBtAdo.EOF = False Then
            ' KatID is spliced into the FROM clause, and DBNr names the field read from each row,
            ' so both must name a real table and column.
            TypKatID = rsBtAdo.Fields("KatID").Value & ""
            TypDBNr = rsBtAdo.Fields("DBNr").Value & ""

            ' The bounds go into the query as quoted five-digit serials, for example '45292'.
            ' If Datumwert is a text column, the comparison is by characters. It then matches
            ' date order only while both sides have five digits, which holds for serials from
            ' 10000 to 99999, roughly the years 1927 to 2173. KatID and DBNr come from tblBt
            ' and name the table and the column that hold this parameter.
            rsDatenH = dbOpenRs(Cn, "SELECT * FROM " & TypKatID & " WHERE Datumwert >= '" & HVon & "' and Datumwert <= '" & HBis & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            ' Every series restarts at slot 0, the slot aligned with day HVon.
            Messstelle = 0

            ' Messstelle counts rows, not dates. Slot iTag holds day HVon + iTag only if the
            ' table has exactly one row for every day of the H range. A missing day shifts all
            ' later values one slot earlier. A duplicate or extra row pushes the index past
            ' A_HBer and raises an index error. Every daily array below follows this rule,
            ' which is what lets the later loops read them side by side by iTag.
            If rsDatenH.EOF = False Then rsDatenH.MoveFirst()
            ' The query orders rows by Datumwert, so the slot order follows the date order inside
            ' the H range.
            Do While rsDatenH.EOF = False
                If Sprache = "e" Then
                    ' For English output the decimal comma is replaced by a point. The text
                    ' becomes a Double only later, by implicit conversion under the current
                    ' culture, so this path expects a culture that uses "." as decimal
                    ' separator.
                    TypWerte(Messstelle) = Replace(rsDatenH.Fields(TypDBNr).Value & "", ",", ".")
                Else
                    TypWerte(Messstelle) = rsDatenH.Fields(TypDBNr).Value & ""
                End If

                ' MoveNext comes before the increment, and the loop ends once the cursor passes
                ' the last row.
                rsDatenH.MoveNext()
                Messstelle = Messstelle + 1
            Loop
            ' Each data recordset is closed and released before the next series opens a new one
            ' under the same variable rsDatenH.
            rsDatenH.Close()
            rsDatenH = Nothing
        End If

        'Stromverbrauch kWh
        StromParameter = ""
        StromKatID = ""
        StromDBNr = ""
        ' The array is sized before the lookup. A role without a tblBt row still yields an array
        ' that both passes can index from 0 to A_HBer.
        ReDim StromWerte(A_HBer)

        rsBtAdo.MoveFirst()
        ' Roles are matched by their exact Parameterzuweisung text. StromWerte later feeds the
        ' power total printed beneath the level table.
        rsBtAdo.Find("Parameterzuweisung = 'Stromverbrauch_kWh'")

        If rsBtAdo.EOF = False Then
            ' StromParameter is reused in the second pass for each day's power value, so the name
            ' read here does not stay in it.
            StromParameter = rsBtAdo.Fields("Parameter").Value & ""
            StromKatID = rsBtAdo.Fields("KatID").Value & ""
            StromDBNr = rsBtAdo.Fields("DBNr").Value & ""

            rsDatenH = dbOpenRs(Cn, "SELECT * FROM " & StromKatID & " WHERE Datumwert >= '" & HVon & "' and Datumwert <= '" & HBis & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            Messstelle = 0

            If rsDatenH.EOF = False Then rsDatenH.MoveFirst()
            Do While rsDatenH.EOF = False
                If Sprache = "e" Then
                    StromWerte(Messstelle) = Replace(rsDatenH.Fields(StromDBNr).Value & "", ",", ".")
                Else
                    StromWerte(Messstelle) = rsDatenH.Fields(StromDBNr).Value & ""
                End If

                rsDatenH.MoveNext()
                Messstelle = Messstelle + 1
            Loop
            rsDatenH.Close()
            rsDatenH = Nothing
        End If

        'Stromverbrauch Biologie
        StromBioParameter = ""
        StromBioKatID = ""
        StromBioDBNr = ""
        ReDim StromBioWerte(A_HBer)

        rsBtAdo.MoveFirst()
        ' The power series of the biology stage is summed into StromBio in the second pass.
        rsBtAdo.Find("Parameterzuweisung = 'Stromverbrauch_kWh_Biologie'")

        If rsBtAdo.EOF = False Then
            StromBioParameter = rsBtAdo.Fields("Parameter").Value & ""
            StromBioKatID = rsBtAdo.Fields("KatID").Value & ""
            StromBioDBNr = rsBtAdo.Fields("DBNr").Value & ""

            rsDatenH = dbOpenRs(Cn, "SELECT * FROM " & StromBioKatID & " WHERE Datumwert >= '" & HVon & "' and Datumwert <= '" & HBis & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            Messstelle = 0

            If rsDatenH.EOF = False Then rsDatenH.MoveFirst()
            Do While rsDatenH.EOF = False
                If Sprache = "e" Then
                    StromBioWerte(Messstelle) = Replace(rsDatenH.Fields(StromBioDBNr).Value & "", ",", ".")
                Else
                    StromBioWerte(Messstelle) = rsDatenH.Fields(StromBioDBNr).Value & ""
                End If
                rsDatenH.MoveNext()
                Messstelle = Messstelle + 1
            Loop
            rsDatenH.Close()
            rsDatenH = Nothing
        End If

        'Wetterschlüssel
        WetterParameter = ""
        WetterKatID = ""
        WetterDBNr = ""
        ReDim WetterWerte(A_HBer)

        rsBtAdo.MoveFirst()
        ' Weather keys decide the dry days of the second pass. With CheckBox12 checked, they also
        ' decide which days enter the mean flows QdN and QdMittel.
        rsBtAdo.Find("Parameterzuweisung = 'Wetterschlüssel'")

        If rsBtAdo.EOF = False Then
            WetterParameter = rsBtAdo.Fields("Parameter").Value & ""
            WetterKatID = rsBtAdo.Fields("KatID").Value & ""
            WetterDBNr = rsBtAdo.Fields("DBNr").Value & ""

            rsDatenH = dbOpenRs(Cn, "SELECT * FROM " & WetterKatID & " WHERE Datumwert >= '" & HVon & "' and Datumwert <= '" & HBis & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            Messstelle = 0

            If rsDatenH.EOF = False Then rsDatenH.MoveFirst()
            Do While rsDatenH.EOF = False
                ' Weather keys are copied without decimal replacement. The loops compare them
                ' either as the texts "1" and "2" or as numbers below 3.
                WetterWerte(Messstelle) = rsDatenH.Fields(WetterDBNr).Value & ""
                rsDatenH.MoveNext()
                Messstelle = Messstelle + 1
            Loop
            rsDatenH.Close()
            rsDatenH = Nothing
        End If

        'Tagesabwasserdurchfluss
        QdWert = ""
        QdWert = ""
        QdKatID = ""
        QdDBNr = ""
        ' QdWerte and QdWerteN share their indexes. The QdWerteN slots outside the N range are set
        ' to "" explicitly.
        ReDim QdWerte(A_HBer)
        ReDim QdWerteN(A_HBer)

        rsBtAdo.MoveFirst()
        ' The daily flow series in m³/d. It supplies the flow for every load, mean flow and volume
        ' in the report.
        rsBtAdo.Find("Parameterzuweisung = 'Tagesabwasserdurchfluss_m3/d'")

        If rsBtAdo.EOF = False Then
            ' QdWert holds the parameter name only until the loops reuse it for day values.
            QdWert = rsBtAdo.Fields("Parameter").Value & ""
            QdKatID = rsBtAdo.Fields("KatID").Value & ""
            QdDBNr = rsBtAdo.Fields("DBNr").Value & ""

            rsDatenH = dbOpenRs(Cn, "SELECT * FROM " & QdKatID & " WHERE Datumwert >= '" & HVon & "' and Datumwert <= '" & HBis & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            Messstelle = 0

            If rsDatenH.EOF = False Then rsDatenH.MoveFirst()
            Do While rsDatenH.EOF = False
                ' Datumwert is converted to Long for the N range test; an empty value raises a
                ' cast error.
                DatumWert = rsDatenH.Fields("Datumwert").Value & ""
                'nur Werte im N-Zeitraum, sonst leeres Feld
                If DatumWert >= nVon And DatumWert <= nBis Then
                    If Sprache = "e" Then
                        QdWerteN(Messstelle) = Replace(rsDatenH.Fields(QdDBNr).Value & "", ",", ".")
                    Else
                        QdWerteN(Messstelle) = rsDatenH.Fields(QdDBNr).Value & ""
                    End If
                Else
                    ' The N-range mean skips an empty slot exactly like a day without a
                    ' measurement.
                    QdWerteN(Messstelle) = ""
                End If

                ' QdWerte gets every day of the H range. QdWerteN is the same series with the
                ' days outside N blanked, and both share the same index.
                If Sprache = "e" Then
                    QdWerte(Messstelle) = Replace(rsDatenH.Fields(QdDBNr).Value & "", ",", ".")
                Else
                    QdWerte(Messstelle) = rsDatenH.Fields(QdDBNr).Value & ""
                End If
                rsDatenH.MoveNext()
                Messstelle = Messstelle + 1
            Loop
            rsDatenH.Close()
            rsDatenH = Nothing
        End If

        'Abwasserzufluss Qd
        ZuflussWert = ""
        ZuflussKatID = ""
        ZuflussDBNr = ""
        ZuflussEinheit = ""
        ReDim ZuflussWerte(A_HBer)

        rsBtAdo.MoveFirst()
        ' Inflow in l/s. In the second pass its values are only compared to find maxima.
        rsBtAdo.Find("Parameterzuweisung = 'Abwasserzufluss_l/s'")

        If rsBtAdo.EOF = False Then
            ZuflussWert = rsBtAdo.Fields("Parameter").Value & ""
            ZuflussKatID = rsBtAdo.Fields("KatID").Value & ""
            ZuflussDBNr = rsBtAdo.Fields("DBNr").Value & ""
            ZuflussEinheit = rsBtAdo.Fields("eEinheit").Value & ""

            rsDatenH = dbOpenRs(Cn, "SELECT * FROM " & ZuflussKatID & " WHERE Datumwert >= '" & HVon & "' and Datumwert <= '" & HBis & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            Messstelle = 0

            If rsDatenH.EOF = False Then rsDatenH.MoveFirst()
            Do While rsDatenH.EOF = False
                If Sprache = "e" Then
                    ZuflussWerte(Messstelle) = Replace(rsDatenH.Fields(ZuflussDBNr).Value & "", ",", ".")
                Else
                    ZuflussWerte(Messstelle) = rsDatenH.Fields(ZuflussDBNr).Value & ""
                End If
                rsDatenH.MoveNext()
                Messstelle = Messstelle + 1
            Loop
            rsDatenH.Close()
            rsDatenH = Nothing
        End If

        'Fremdwasserzufluss Qf
        FWParameter = ""
        FWKatID = ""
        FWDBNr = ""
        ReDim FWWerte(A_HBer)

        rsBtAdo.MoveFirst()
        rsBtAdo.Find("Parameterzuweisung = 'Fremdwasserzufluss_l/s'")

        If rsBtAdo.EOF = False Then
            FWParameter = rsBtAdo.Fields("Parameter").Value & ""
            FWKatID = rsBtAdo.Fields("KatID").Value & ""
            FWDBNr = rsBtAdo.Fields("DBNr").Value & ""

            rsDatenH = dbOpenRs(Cn, "SELECT * FROM " & FWKatID & " WHERE Datumwert >= '" & HVon & "' and Datumwert <= '" & HBis & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            Messstelle = 0

            If rsDatenH.EOF = False Then rsDatenH.MoveFirst()
            Do While rsDatenH.EOF = False
                If Sprache = "e" Then
                    FWWerte(Messstelle) = Replace(rsDatenH.Fields(FWDBNr).Value & "", ",", ".")
                Else
                    FWWerte(Messstelle) = rsDatenH.Fields(FWDBNr).Value & ""
                End If
                rsDatenH.MoveNext()
                Messstelle = Messstelle + 1
            Loop
            rsDatenH.Close()
            rsDatenH = Nothing
        End If

        'Zulauf BSB5
        BSBZuWert = ""
        BSBZuKatID = ""
        BSBZuDBNr = ""
        ReDim BSBZuWerte(A_HBer)

        rsBtAdo.MoveFirst()
        ' Inflow BSB5 concentrations feed both the H-range mean MittelBSBZu and the daily loads of
        ' the BSB buckets.
        rsBtAdo.Find("Parameterzuweisung = 'Zulauf_BSB5'")

        If rsBtAdo.EOF = False Then
            BSBZuWert = rsBtAdo.Fields("Parameter").Value & ""
            BSBZuKatID = rsBtAdo.Fields("KatID").Value & ""
            BSBZuDBNr = rsBtAdo.Fields("DBNr").Value & ""

            rsDatenH = dbOpenRs(Cn, "SELECT * FROM " & BSBZuKatID & " WHERE Datumwert >= '" & HVon & "' and Datumwert <= '" & HBis & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            Messstelle = 0

            If rsDatenH.EOF = False Then rsDatenH.MoveFirst()
            Do While rsDatenH.EOF = False
                If Sprache = "e" Then
                    BSBZuWerte(Messstelle) = Replace(rsDatenH.Fields(BSBZuDBNr).Value & "", ",", ".")
                Else
                    BSBZuWerte(Messstelle) = rsDatenH.Fields(BSBZuDBNr).Value & ""
                End If
                rsDatenH.MoveNext()
                Messstelle = Messstelle + 1
            Loop
            rsDatenH.Close()
            rsDatenH = Nothing
        End If

        'Zulauf CSB
        CSBZuWert = ""
        CSBZuKatID = ""
        CSBZuDBNr = ""
        ReDim CSBZuWerte(A_HBer)

        rsBtAdo.MoveFirst()
        ' Inflow CSB concentrations feed the H-range mean MittelCSBZu and the daily loads of the
        ' CSB buckets.
        rsBtAdo.Find("Parameterzuweisung = 'Zulauf_CSB'")

        If rsBtAdo.EOF = False Then
            CSBZuWert = rsBtAdo.Fields("Parameter").Value & ""
            CSBZuKatID = rsBtAdo.Fields("KatID").Value & ""
            CSBZuDBNr = rsBtAdo.Fields("DBNr").Value & ""

            rsDatenH = dbOpenRs(Cn, "SELECT * FROM " & CSBZuKatID & " WHERE Datumwert >= '" & HVon & "' and Datumwert <= '" & HBis & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            Messstelle = 0

            If rsDatenH.EOF = False Then rsDatenH.MoveFirst()
            Do While rsDatenH.EOF = False
                If Sprache = "e" Then
                    CSBZuWerte(Messstelle) = Replace(rsDatenH.Fields(CSBZuDBNr).Value & "", ",", ".")
                Else
                    CSBZuWerte(Messstelle) = rsDatenH.Fields(CSBZuDBNr).Value & ""
                End If
                rsDatenH.MoveNext()
                Messstelle = Messstelle + 1
            Loop
            rsDatenH.Close()
            rsDatenH = Nothing
        End If

        'Zulauf NH4-N
        NH4ZuWert = ""
        NH4ZuKatID = ""
        NH4ZuDBNr = ""
        ReDim NH4ZuWerte(A_HBer)
        ReDim NH4ZuWerteN(A_HBer)

        rsBtAdo.MoveFirst()
        ' Inflow NH4-N. The second pass reads NH4ZuWerte for the H-range mean, which also drives
        ' the NH4-N inflow load.
        rsBtAdo.Find("Parameterzuweisung = 'Zulauf_NH4-N'")

        If rsBtAdo.EOF = False Then
            NH4ZuWert = rsBtAdo.Fields("Parameter").Value & ""
            NH4ZuKatID = rsBtAdo.Fields("KatID").Value & ""
            NH4ZuDBNr = rsBtAdo.Fields("DBNr").Value & ""

            rsDatenH = dbOpenRs(Cn, "SELECT * FROM " & NH4ZuKatID & " WHERE Datumwert >= '" & HVon & "' and Datumwert <= '" & HBis & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            Messstelle = 0

            If rsDatenH.EOF = False Then rsDatenH.MoveFirst()
            Do While rsDatenH.EOF = False
                DatumWert = rsDatenH.Fields("Datumwert").Value & ""
                If DatumWert >= nVon And DatumWert <= nBis Then
                    If Sprache = "e" Then
                        NH4ZuWerteN(Messstelle) = Replace(rsDatenH.Fields(NH4ZuDBNr).Value & "", ",", ".")
                    Else
                        NH4ZuWerteN(Messstelle) = rsDatenH.Fields(NH4ZuDBNr).Value & ""
                    End If
                Else
                    NH4ZuWerteN(Messstelle) = ""
                End If

                If Sprache = "e" Then
                    NH4ZuWerte(Messstelle) = Replace(rsDatenH.Fields(NH4ZuDBNr).Value & "", ",", ".")
                Else
                    NH4ZuWerte(Messstelle) = rsDatenH.Fields(NH4ZuDBNr).Value & ""
                End If
                rsDatenH.MoveNext()
                Messstelle = Messstelle + 1
            Loop
            rsDatenH.Close()
            rsDatenH = Nothing
        End If

        'Zulauf GesN
        NZuWert = ""
        NZuKatID = ""
        NZuDBNr = ""
        ReDim NZuWerte(A_HBer)
        ReDim NZuWerteN(A_HBer)

        rsBtAdo.MoveFirst()
        ' Inflow total nitrogen. NZuWerte gives both the H-range mean MittelNZu and the daily GesN
        ' inflow load mean.
        rsBtAdo.Find("Parameterzuweisung = 'Zulauf_GesN_(TN)'")

        If rsBtAdo.EOF = False Then
            NZuWert = rsBtAdo.Fields("Parameter").Value & ""
            NZuKatID = rsBtAdo.Fields("KatID").Value & ""
            NZuDBNr = rsBtAdo.Fields("DBNr").Value & ""

            rsDatenH = dbOpenRs(Cn, "SELECT * FROM " & NZuKatID & " WHERE Datumwert >= '" & HVon & "' and Datumwert <= '" & HBis & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            Messstelle = 0

            If rsDatenH.EOF = False Then rsDatenH.MoveFirst()
            Do While rsDatenH.EOF = False
                DatumWert = rsDatenH.Fields("Datumwert").Value & ""
                If DatumWert >= nVon And DatumWert <= nBis Then
                    If Sprache = "e" Then
                        NZuWerteN(Messstelle) = Replace(rsDatenH.Fields(NZuDBNr).Value & "", ",", ".")
                    Else
                        NZuWerteN(Messstelle) = rsDatenH.Fields(NZuDBNr).Value & ""
                    End If
                Else
                    NZuWerteN(Messstelle) = ""
                End If

                If Sprache = "e" Then
                    NZuWerte(Messstelle) = Replace(rsDatenH.Fields(NZuDBNr).Value & "", ",", ".")
                Else
                    NZuWerte(Messstelle) = rsDatenH.Fields(NZuDBNr).Value & ""
                End If
                rsDatenH.MoveNext()
                Messstelle = Messstelle + 1
            Loop
            rsDatenH.Close()
            rsDatenH = Nothing
        End If

        'Zulauf Pges
        PZuWert = ""
        PZuKatID = ""
        PZuDBNr = ""
        ReDim PZuWerte(A_HBer)

        rsBtAdo.MoveFirst()
        ' Inflow Pges. It supplies the H-range mean and the load mean that serves as the reference
        ' for the phosphorus removal rate.
        rsBtAdo.Find("Parameterzuweisung = 'Zulauf_Pges'")

        If rsBtAdo.EOF = False Then
            PZuWert = rsBtAdo.Fields("Parameter").Value & ""
            PZuKatID = rsBtAdo.Fields("KatID").Value & ""
            PZuDBNr = rsBtAdo.Fields("DBNr").Value & ""

            rsDatenH = dbOpenRs(Cn, "SELECT * FROM " & PZuKatID & " WHERE Datumwert >= '" & HVon & "' and Datumwert <= '" & HBis & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            Messstelle = 0

            If rsDatenH.EOF = False Then rsDatenH.MoveFirst()
            Do While rsDatenH.EOF = False
                If Sprache = "e" Then
                    PZuWerte(Messstelle) = Replace(rsDatenH.Fields(PZuDBNr).Value & "", ",", ".")
                Else
                    PZuWerte(Messstelle) = rsDatenH.Fields(PZuDBNr).Value & ""
                End If
                rsDatenH.MoveNext()
                Messstelle = Messstelle + 1
            Loop
            rsDatenH.Close()
            rsDatenH = Nothing
        End If

        'Ablauf BSB5
        BSBAbWert = ""
        BSBAbKatID = ""
        BSBAbDBNr = ""
        BSBAbGrenzwert = ""
        ReDim BSBAbWerte(A_HBer)

        rsBtAdo.MoveFirst()
        ' Effluent BSB5 over the whole H range. The mean, maximum, exceedance count and daily load
        ' mean all come from BSBAbWerte.
        rsBtAdo.Find("Parameterzuweisung = 'Ablauf_BSB5'")

        If rsBtAdo.EOF = False Then
            BSBAbWert = rsBtAdo.Fields("Parameter").Value & ""
            BSBAbKatID = rsBtAdo.Fields("KatID").Value & ""
            BSBAbDBNr = rsBtAdo.Fields("DBNr").Value & ""
            ' eGrenzwertMax is the limit used to count exceedances. An empty limit switches
            ' the count off for this parameter.
            BSBAbGrenzwert = rsBtAdo.Fields("eGrenzwertMax").Value & ""

            rsDatenH = dbOpenRs(Cn, "SELECT * FROM " & BSBAbKatID & " WHERE Datumwert >= '" & HVon & "' and Datumwert <= '" & HBis & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            Messstelle = 0

            If rsDatenH.EOF = False Then rsDatenH.MoveFirst()
            Do While rsDatenH.EOF = False
                If Sprache = "e" Then
                    BSBAbWerte(Messstelle) = Replace(rsDatenH.Fields(BSBAbDBNr).Value & "", ",", ".")
                Else
                    BSBAbWerte(Messstelle) = rsDatenH.Fields(BSBAbDBNr).Value & ""
                End If
                rsDatenH.MoveNext()
                Messstelle = Messstelle + 1
            Loop
            rsDatenH.Close()
            rsDatenH = Nothing
        End If

        'Ablauf CSB
        CSBAbWert = ""
        CSBAbKatID = ""
        CSBAbDBNr = ""
        CSBAbGrenzwert = ""
        ReDim CSBAbWerte(A_HBer)

        rsBtAdo.MoveFirst()
        ' Effluent CSB, read like BSB5 over the whole H range, with its own limit from
        ' eGrenzwertMax.
        rsBtAdo.Find("Parameterzuweisung = 'Ablauf_CSB'")

        If rsBtAdo.EOF = False Then
            CSBAbWert = rsBtAdo.Fields("Parameter").Value & ""
            CSBAbKatID = rsBtAdo.Fields("KatID").Value & ""
            CSBAbDBNr = rsBtAdo.Fields("DBNr").Value & ""
            CSBAbGrenzwert = rsBtAdo.Fields("eGrenzwertMax").Value & ""
            rsDatenH = dbOpenRs(Cn, "SELECT * FROM " & CSBAbKatID & " WHERE Datumwert >= '" & HVon & "' and Datumwert <= '" & HBis & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            Messstelle = 0

            If rsDatenH.EOF = False Then rsDatenH.MoveFirst()
            Do While rsDatenH.EOF = False
                If Sprache = "e" Then
                    CSBAbWerte(Messstelle) = Replace(rsDatenH.Fields(CSBAbDBNr).Value & "", ",", ".")
                Else
                    CSBAbWerte(Messstelle) = rsDatenH.Fields(CSBAbDBNr).Value & ""
                End If
                rsDatenH.MoveNext()
                Messstelle = Messstelle + 1
            Loop
            rsDatenH.Close()
            rsDatenH = Nothing
        End If

        'Ablauf NH4-N
        NH4AbWert = ""
        NH4AbKatID = ""
        NH4AbDBNr = ""
        NH4AbGrenzwert = ""
        ReDim NH4AbWerte(A_HBer)
        ReDim NH4AbWerteN(A_HBer)

        rsBtAdo.MoveFirst()
        ' Effluent NH4-N. The printed mean comes from NH4AbWerteN, so only N-range days count, and
        ' only while NZeitraumOK is True.
        rsBtAdo.Find("Parameterzuweisung = 'Ablauf_NH4-N'")

        If rsBtAdo.EOF = False Then
            NH4AbWert = rsBtAdo.Fields("Parameter").Value & ""
            NH4AbKatID = rsBtAdo.Fields("KatID").Value & ""
            NH4AbDBNr = rsBtAdo.Fields("DBNr").Value & ""
            NH4AbGrenzwert = rsBtAdo.Fields("eGrenzwertMax").Value & ""
            rsDatenH = dbOpenRs(Cn, "SELECT * FROM " & NH4AbKatID & " WHERE Datumwert >= '" & HVon & "' and Datumwert <= '" & HBis & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            Messstelle = 0

            If rsDatenH.EOF = False Then rsDatenH.MoveFirst()
            Do While rsDatenH.EOF = False
                DatumWert = rsDatenH.Fields("Datumwert").Value & ""
                ' Effluent nitrogen needs both a day inside the N range and NZeitraumOK. The
                ' statistics loop reads only the ...WerteN arrays, so the H-range copies
                ' filled below do not change the printed nitrogen values.
                If DatumWert >= nVon And DatumWert <= nBis And NZeitraumOK = True Then
                    If Sprache = "e" Then
                        NH4AbWerteN(Messstelle) = Replace(rsDatenH.Fields(NH4AbDBNr).Value & "", ",", ".")
                    Else
                        NH4AbWerteN(Messstelle) = rsDatenH.Fields(NH4AbDBNr).Value & ""
                    End If
                Else
                    NH4AbWerteN(Messstelle) = ""
                End If

                If NZeitraumOK = True Then
                    NH4AbWerte(Messstelle) = rsDatenH.Fields(NH4AbDBNr).Value & ""
                Else
                    NH4AbWerte(Messstelle) = ""
                End If

                rsDatenH.MoveNext()
                Messstelle = Messstelle + 1
            Loop
            rsDatenH.Close()
            rsDatenH = Nothing
        End If

        'Ablauf NO3-N
        NO3AbWert = ""
        NO3AbKatID = ""
        NO3AbDBNr = ""
        NO3AbGrenzwert = ""
        ReDim NO3AbWerte(A_HBer)
        ReDim NO3AbWerteN(A_HBer)

        rsBtAdo.MoveFirst()
        ' Effluent NO3-N follows the same N-range rule as NH4-N.
        rsBtAdo.Find("Parameterzuweisung = 'Ablauf_NO3-N'")

        If rsBtAdo.EOF = False Then
            NO3AbWert = rsBtAdo.Fields("Parameter").Value & ""
            NO3AbKatID = rsBtAdo.Fields("KatID").Value & ""
            NO3AbDBNr = rsBtAdo.Fields("DBNr").Value & ""
            NO3AbGrenzwert = rsBtAdo.Fields("eGrenzwertMax").Value & ""
            rsDatenH = dbOpenRs(Cn, "SELECT * FROM " & NO3AbKatID & " WHERE Datumwert >= '" & HVon & "' and Datumwert <= '" & HBis & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            Messstelle = 0

            If rsDatenH.EOF = False Then rsDatenH.MoveFirst()
            Do While rsDatenH.EOF = False
                DatumWert = rsDatenH.Fields("Datumwert").Value & ""
                If DatumWert >= nVon And DatumWert <= nBis And NZeitraumOK = True Then
                    If Sprache = "e" Then
                        NO3AbWerteN(Messstelle) = Replace(rsDatenH.Fields(NO3AbDBNr).Value & "", ",", ".")
                    Else
                        NO3AbWerteN(Messstelle) = rsDatenH.Fields(NO3AbDBNr).Value & ""
                    End If
                Else
                    NO3AbWerteN(Messstelle) = ""
                End If

                If Sprache = "e" Then
                    NO3AbWerte(Messstelle) = Replace(rsDatenH.Fields(NO3AbDBNr).Value & "", ",", ".")
                Else
                    If NZeitraumOK = True Then
                        NO3AbWerte(Messstelle) = rsDatenH.Fields(NO3AbDBNr).Value & ""
                    Else
                        NO3AbWerte(Messstelle) = ""
                    End If
                End If
                rsDatenH.MoveNext()
                Messstelle = Messstelle + 1
            Loop
            rsDatenH.Close()
            rsDatenH = Nothing
        End If

        'Ablauf NO2-N
        NO2AbWert = ""
        NO2AbKatID = ""
        NO2AbDBNr = ""
        NO2AbGrenzwert = ""
        ReDim NO2AbWerte(A_HBer)
        ReDim NO2AbWerteN(A_HBer)

        rsBtAdo.MoveFirst()
        ' Effluent NO2-N follows the same N-range rule as NH4-N.
        rsBtAdo.Find("Parameterzuweisung = 'Ablauf_NO2-N'")

        If rsBtAdo.EOF = False Then
            NO2AbWert = rsBtAdo.Fields("Parameter").Value & ""
            NO2AbKatID = rsBtAdo.Fields("KatID").Value & ""
            NO2AbDBNr = rsBtAdo.Fields("DBNr").Value & ""
            NO2AbGrenzwert = rsBtAdo.Fields("eGrenzwertMax").Value & ""

            rsDatenH = dbOpenRs(Cn, "SELECT * FROM " & NO2AbKatID & " WHERE Datumwert >= '" & HVon & "' and Datumwert <= '" & HBis & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            Messstelle = 0

            If rsDatenH.EOF = False Then rsDatenH.MoveFirst()
            Do While rsDatenH.EOF = False
                DatumWert = rsDatenH.Fields("Datumwert").Value & ""
                If DatumWert >= nVon And DatumWert <= nBis And NZeitraumOK = True Then
                    If Sprache = "e" Then
                        NO2AbWerteN(Messstelle) = Replace(rsDatenH.Fields(NO2AbDBNr).Value & "", ",", ".")
                    Else
                        NO2AbWerteN(Messstelle) = rsDatenH.Fields(NO2AbDBNr).Value & ""
                    End If
                Else
                    NO2AbWerteN(Messstelle) = ""
                End If

                If Sprache = "e" Then
                    NO2AbWerte(Messstelle) = Replace(rsDatenH.Fields(NO2AbDBNr).Value & "", ",", ".")
                Else
                    If NZeitraumOK = True Then
                        NO2AbWerte(Messstelle) = rsDatenH.Fields(NO2AbDBNr).Value & ""
                    Else
                        NO2AbWerte(Messstelle) = ""
                    End If
                End If

                rsDatenH.MoveNext()
                Messstelle = Messstelle + 1
            Loop
            rsDatenH.Close()
            rsDatenH = Nothing
        End If

        'Ablauf Nges
        NgesAbWert = ""
        NgesAbKatID = ""
        NgesAbDBNr = ""
        NgesAbGrenzwert = ""
        ReDim NgesAbWerte(A_HBer)
        ReDim NgesAbWerteN(A_HBer)

        rsBtAdo.MoveFirst()
        ' Effluent Nges follows the same N-range rule. Its mean drives the Nges level and fills
        ' the Ninorg column of the effluent table.
        rsBtAdo.Find("Parameterzuweisung = 'Ablauf_Nges'")

        If rsBtAdo.EOF = False Then
            NgesAbWert = rsBtAdo.Fields("Parameter").Value & ""
            NgesAbKatID = rsBtAdo.Fields("KatID").Value & ""
            NgesAbDBNr = rsBtAdo.Fields("DBNr").Value & ""
            NgesAbGrenzwert = rsBtAdo.Fields("eGrenzwertMax").Value & ""

            rsDatenH = dbOpenRs(Cn, "SELECT * FROM " & NgesAbKatID & " WHERE Datumwert >= '" & HVon & "' and Datumwert <= '" & HBis & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            Messstelle = 0

            If rsDatenH.EOF = False Then rsDatenH.MoveFirst()
            Do While rsDatenH.EOF = False
                DatumWert = rsDatenH.Fields("Datumwert").Value & ""
                If DatumWert >= nVon And DatumWert <= nBis And NZeitraumOK = True Then
                    If Sprache = "e" Then
                        NgesAbWerteN(Messstelle) = Replace(rsDatenH.Fields(NgesAbDBNr).Value & "", ",", ".")
                    Else
                        NgesAbWerteN(Messstelle) = rsDatenH.Fields(NgesAbDBNr).Value & ""
                    End If
                Else
                    NgesAbWerteN(Messstelle) = ""
                End If

                If Sprache = "e" Then
                    NgesAbWerte(Messstelle) = Replace(rsDatenH.Fields(NgesAbDBNr).Value & "", ",", ".")
                Else
                    If NZeitraumOK = True Then
                        NgesAbWerte(Messstelle) = rsDatenH.Fields(NgesAbDBNr).Value & ""
                    Else
                        NgesAbWerte(Messstelle) = ""
                    End If
                End If
                rsDatenH.MoveNext()
                Messstelle = Messstelle + 1
            Loop
            rsDatenH.Close()
            rsDatenH = Nothing
        End If

        'Ablauf GesN
        GesNAbWert = ""
        GesNAbKatID = ""
        GesNAbDBNr = ""
        GesNAbGrenzwert = ""
        ReDim GesNAbWerte(A_HBer)
        ReDim GesNAbWerteN(A_HBer)

        rsBtAdo.MoveFirst()
        ' Effluent GesN is stored in its N-range form. That series feeds both the GesN mean and
        ' the GesN effluent load.
        rsBtAdo.Find("Parameterzuweisung = 'Ablauf_GesN_(TN)'")

        If rsBtAdo.EOF = False Then
            GesNAbWert = rsBtAdo.Fields("Parameter").Value & ""
            GesNAbKatID = rsBtAdo.Fields("KatID").Value & ""
            GesNAbDBNr = rsBtAdo.Fields("DBNr").Value & ""
            GesNAbGrenzwert = rsBtAdo.Fields("eGrenzwertMax").Value & ""
            rsDatenH = dbOpenRs(Cn, "SELECT * FROM " & GesNAbKatID & " WHERE Datumwert >= '" & HVon & "' and Datumwert <= '" & HBis & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            Messstelle = 0

            If rsDatenH.EOF = False Then rsDatenH.MoveFirst()
            Do While rsDatenH.EOF = False
                DatumWert = rsDatenH.Fields("Datumwert").Value & ""
                If DatumWert >= nVon And DatumWert <= nBis And NZeitraumOK = True Then
                    If Sprache = "e" Then
                        GesNAbWerteN(Messstelle) = Replace(rsDatenH.Fields(GesNAbDBNr).Value & "", ",", ".")
                    Else
                        If NZeitraumOK = True Then
                            GesNAbWerteN(Messstelle) = rsDatenH.Fields(GesNAbDBNr).Value & ""
                        Else
                            GesNAbWerteN(Messstelle) = ""
                        End If
                    End If
                Else
                    GesNAbWerteN(Messstelle) = ""
                End If

                rsDatenH.MoveNext()
                Messstelle = Messstelle + 1
            Loop
            rsDatenH.Close()
            rsDatenH = Nothing
        End If

        'Ablauf Pges
        PAbWert = ""
        PAbKatID = ""
        PAbDBNr = ""
        PAbGrenzwert = ""
        ReDim PAbWerte(A_HBer)

        rsBtAdo.MoveFirst()
        ' Effluent Pges over the whole H range. It feeds the phosphorus mean, the Pges level and
        ' the effluent load used by the phosphorus removal rate.
        rsBtAdo.Find("Parameterzuweisung = 'Ablauf_Pges'")

        If rsBtAdo.EOF = False Then
            PAbWert = rsBtAdo.Fields("Parameter").Value & ""
            PAbKatID = rsBtAdo.Fields("KatID").Value & ""
            PAbDBNr = rsBtAdo.Fields("DBNr").Value & ""
            PAbGrenzwert = rsBtAdo.Fields("eGrenzwertMax").Value & ""
            rsDatenH = dbOpenRs(Cn, "SELECT * FROM " & PAbKatID & " WHERE Datumwert >= '" & HVon & "' and Datumwert <= '" & HBis & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            Messstelle = 0

            If rsDatenH.EOF = False Then rsDatenH.MoveFirst()
            Do While rsDatenH.EOF = False
                If Sprache = "e" Then
                    PAbWerte(Messstelle) = Replace(rsDatenH.Fields(PAbDBNr).Value & "", ",", ".")
                Else
                    PAbWerte(Messstelle) = rsDatenH.Fields(PAbDBNr).Value & ""
                End If
                rsDatenH.MoveNext()
                Messstelle = Messstelle + 1
            Loop
            rsDatenH.Close()
            rsDatenH = Nothing
        End If

        ' All parameter tables have been read into arrays by now; everything after this point
        ' works only on those arrays.
        rsBtAdo.Close()
        rsBtAdo = Nothing

        ' First pass over the H range: the N-range mean flow and the statistics of the effluent
        ' nitrogen series. The sums are not reset here; they rely on their zero start from the
        ' declarations.
        QdN = 0
        AnzQdN = 0
        AnzPZu = 0
        AnzNZu = 0
        PAbUeber = 0
        NgesAbUeber = 0
        GesNAbUeber = 0
        PAbMax = 0
        NgesAbMax = 0
        GesNAbMax = 0
        AnzNH4Zu = 0
        NH4AbMax = 0
        NO3AbMax = 0
        NO2AbMax = 0
        NH4AbUeber = 0
        NO3AbUeber = 0
        NO2AbUeber = 0
        NH4AbAnzahl = 0
        NO3AbAnzahl = 0
        NO2AbAnzahl = 0

        'Rohabwasser Wasserbilanz, Ablaufwerte N-Zeitraum
        For iTag = 0 To A_HBer
            ' With CheckBox12 checked, only days whose weather key text is exactly "1" or "2"
            ' enter the N-range flow mean. A key stored in another form, such as "1.0", does not
            ' match. Unchecked, every N-range day with a flow counts.
            If frmBerichtW.CheckBox12.Checked = True Then
                If WetterWerte(iTag) = "1" Or WetterWerte(iTag) = "2" Then
                    ' QdWerteN is blank outside the N range, so only N-range days reach the sum
                    ' and the count.
                    QdWert = QdWerteN(iTag)
                    If QdWert <> "" Then
                        AnzQdN = AnzQdN + 1
                        ' QdN is Long, so QdN + QdWert is computed as a Double and rounded
                        ' back to a whole number on every addition. The same holds for
                        ' SummeAbwasser. Example: a sum of 1200 plus "350.4" stores 1550.
                        QdN = QdN + QdWert
                    End If
                End If
            Else
                QdWert = QdWerteN(iTag)
                If QdWert <> "" Then
                    AnzQdN = AnzQdN + 1
                    QdN = QdN + QdWert
                End If
            End If

            ' NH4AbWert now holds the day's value, which replaces the parameter name read from
            ' tblBt.
            NH4AbWert = NH4AbWerteN(iTag)
            If NH4AbWert <> "" Then
                If NH4AbWert & "" <> "" Then
                    ' A day counts as soon as its slot is not empty. A text that is not a number
                    ' then raises a cast error in the numeric comparison that follows.
                    NH4AbAnzahl = NH4AbAnzahl + 1
                    ' The text value is compared with a Double, so VB converts it and compares
                    ' numerically, not by characters.
                    If NH4AbWert > NH4AbMax Then NH4AbMax = NH4AbWert
                    If NH4AbGrenzwert <> "" Then
                        ' Only values strictly above the limit count; a value equal to the
                        ' limit is not an exceedance.
                        If CDbl(NH4AbWert) > CDbl(NH4AbGrenzwert) Then NH4AbUeber = NH4AbUeber + 1
                    End If
                    ' Adding the text to a Double converts it. For example, a sum of 2.5 plus
                    ' "1,5" under a culture with a decimal comma gives 4.
                    NH4AbSumme = NH4AbSumme + NH4AbWert
                End If
            End If

            NO3AbWert = NO3AbWerteN(iTag)
            If NO3AbWert <> "" Then
                If NO3AbWert & "" <> "" Then
                    NO3AbAnzahl = NO3AbAnzahl + 1
                    If NO3AbWert > NO3AbMax Then NO3AbMax = NO3AbWert
                    If NO3AbGrenzwert <> "" Then
                        If CDbl(NO3AbWert) > CDbl(NO3AbGrenzwert) Then NO3AbUeber = NO3AbUeber + 1
                    End If
                    NO3AbSumme = NO3AbSumme + NO3AbWert
                End If
            End If

            NO2AbWert = NO2AbWerteN(iTag)
            If NO2AbWert <> "" Then
                If NO2AbWert & "" <> "" Then
                    NO2AbAnzahl = NO2AbAnzahl + 1
                    If NO2AbWert > NO2AbMax Then NO2AbMax = NO2AbWert
                    If NO2AbGrenzwert <> "" Then
                        If CDbl(NO2AbWert) > CDbl(NO2AbGrenzwert) Then NO2AbUeber = NO2AbUeber + 1
                    End If
                    NO2AbSumme = NO2AbSumme + NO2AbWert
                End If
            End If

            NgesAbWert = NgesAbWerteN(iTag)
            If NgesAbWert <> "" Then
                If NgesAbWert <> "" Then
                    ' Nges and GesN use the same counting rule as NH4-N, with Long counts.
                    NgesAbAnzahl = NgesAbAnzahl + 1
                    If NgesAbWert > NgesAbMax Then NgesAbMax = NgesAbWert
                    If NgesAbGrenzwert <> "" Then
                        If CDbl(NgesAbWert) > CDbl(NgesAbGrenzwert) Then NgesAbUeber = NgesAbUeber + 1
                    End If
                    NgesAbSumme = NgesAbSumme + NgesAbWert
                End If
            End If

            GesNAbWert = GesNAbWerteN(iTag)
            If GesNAbWert <> "" Then
                If GesNAbWert <> "" Then
                    GesNAbAnzahl = GesNAbAnzahl + 1
                    If GesNAbWert > GesNAbMax Then GesNAbMax = GesNAbWert
                    If GesNAbGrenzwert <> "" Then
                        If CDbl(GesNAbWert) > CDbl(GesNAbGrenzwert) Then GesNAbUeber = GesNAbUeber + 1
                    End If
                    GesNAbSumme = GesNAbSumme + GesNAbWert
                End If
            End If
        Next

        ' From here on Messstelle is the running maximum of inflow on dry days, so it has to start
        ' at 0.
        Messstelle = 0
        MaxZufluss = 0
        MaxTWDurchfluss = 0
        QdMittel = 0
        ' The second-pass counters start at zero. The load sums and the monthly buckets rely on
        ' their zero start from the declarations.
        AnzTrocken = 0
        AnzQdMittel = 0
        AnzBSBZu = 0
        AnzCSBZu = 0
        MittelBSBZu = 0
        BSBAbMax = 0
        CSBAbMax = 0
        BSBAbUeber = 0
        CSBAbUeber = 0
        BSBAbAnzahl = 0
        CSBAbAnzahl = 0
        ' Jahr comes from udDTPWeitere, the same year used for the tblFW lookup, not from the
        ' H range.
        Jahr = CInt(frmBerichtW.udDTPWeitere.Value)

        ' The argument is built as day.month.year text from Jahr. The twelve results bound the
        ' monthly buckets in the second pass.
        TageJan = DaysInMonth("1.1." & Jahr)
        TageFeb = DaysInMonth("1.2." & Jahr)
        TageMrz = DaysInMonth("1.3." & Jahr)
        TageApr = DaysInMonth("1.4." & Jahr)
        TageMai = DaysInMonth("1.5." & Jahr)
        TageJun = DaysInMonth("1.6." & Jahr)
        TageJul = DaysInMonth("1.7." & Jahr)
        TageAug = DaysInMonth("1.8." & Jahr)
        TageSep = DaysInMonth("1.9." & Jahr)
        TageOkt = DaysInMonth("1.10." & Jahr)
        TageNov = DaysInMonth("1.11." & Jahr)
        TageDez = DaysInMonth("1.12." & Jahr)

        ' Second pass over the H range: dry-weather flow, power, the daily loads and the
        ' H-range means. Here a day counts as dry when its weather key is numeric and below 3,
        ' so key 0 counts. The CheckBox12 filter above and below accepts only "1" and "2".
        For iTag = 0 To A_HBer
            ' WetterWert is the day's weather key as stored, with no decimal replacement.
            WetterWert = WetterWerte(iTag)
            If IsNumeric(WetterWert) Then
                ' CLng rounds the key before the test, so a key of 2.4 counts as dry and 2.6 does
                ' not. Negative keys also count as dry.
                If CLng(WetterWert) < 3 Then
                    ' AnzTrocken counts every dry day, with or without a flow value, and it is the
                    ' divisor of the dry-weather extrapolation after the loop.
                    AnzTrocken = AnzTrocken + 1
                    ZuflussWert = ZuflussWerte(iTag)
                    If ZuflussWert <> "" Then
                        ' The text is compared numerically with the Integer maximum. Storing it
                        ' rounds to a whole number, so 12.7 becomes 13.
                        If ZuflussWert > Messstelle Then Messstelle = ZuflussWert
                    End If

                    QdWert = QdWerte(iTag)
                    If QdWert <> "" Then
                        ' MaxTWDurchfluss keeps the largest flow among the dry days.
                        If QdWert > MaxTWDurchfluss Then MaxTWDurchfluss = QdWert
                    End If

                    QdWert = QdWerte(iTag)
                    ' SchmutzWasser sums the flow of dry days only; it is extrapolated to the
                    ' whole period after the loop.
                    If QdWert <> "" Then SchmutzWasser = SchmutzWasser + QdWert
                End If
            End If

            ZuflussWert = ZuflussWerte(iTag)
            If ZuflussWert <> "" Then
                ' MaxZufluss takes the largest inflow of all days, whatever the weather.
                If ZuflussWert > MaxZufluss Then MaxZufluss = ZuflussWert
            End If

            ' From here StromParameter holds the day's power value.
            StromParameter = StromWerte(iTag)
            ' Power is summed over every day with a value, regardless of weather, and printed
            ' as kWh per period.
            If StromParameter <> "" Then Stromverbrauch = Stromverbrauch + StromParameter

            StromBioParameter = StromBioWerte(iTag)
            If StromBioParameter <> "" Then StromBio = StromBio + StromBioParameter

            'Einwohnerwert Zulauffracht BSB5
            QdWert = QdWerte(iTag)
            ' QdWert, loaded on the line before, remains the day's flow for every load block down
            ' to the Pges effluent load. Those blocks read it without reloading it.
            BSBZuWert = BSBZuWerte(iTag)
            ' Daily load in kg/d is flow in m³/d × concentration in mg/l / 1000, since 1 mg/l
            ' is 1 g/m³. Example: 2000 m³/d × 300 mg/l / 1000 = 600 kg/d. Days lacking either
            ' flow or concentration are left out of both the sum and the count.
            If EWausFracht = "True" And QdWert <> "" And BSBZuWert <> "" Then
                ' Assigning the texts to Doubles converts them under the current culture. That is
                ' why the English path replaced the decimal comma while reading.
                QBSB = QdWert
                KonzBSB = BSBZuWert
                ' TypWert is read for every day with flow and BSB, but it is compared only on the
                ' filtered path.
                TypWert = TypWerte(iTag)
                ' With no sampling flag set, every day with both values counts. With a flag
                ' set, only days whose sampling type exactly matches one of the three
                ' configured codes count.
                If Not ProbeNahme24hZul And Not ProbeNahme2hZul Then
                    ' iTag + 1 is the day number inside the H range, starting at 1. It equals
                    ' the day of the year only when the H range starts on 1 January.
                    If iTag + 1 >= 1 And iTag + 1 < TageFeb Then
                        AnzBSB01 = AnzBSB01 + 1
                        ' Every bucket uses the same daily formula; only the bucket sum and the
                        ' bucket count differ.
                        TagFrBSB = QBSB * KonzBSB / 1000
                        FrBSB01 = FrBSB01 + TagFrBSB
                    ElseIf iTag + 1 >= TageFeb And iTag + 1 < TageMrz Then
                        AnzBSB02 = AnzBSB02 + 1
                        TagFrBSB = QBSB * KonzBSB / 1000
                        FrBSB02 = FrBSB02 + TagFrBSB
                    ElseIf iTag + 1 >= TageMrz And iTag + 1 < TageApr Then
                        AnzBSB03 = AnzBSB03 + 1
                        TagFrBSB = QBSB * KonzBSB / 1000
                        FrBSB03 = FrBSB03 + TagFrBSB
                    ElseIf iTag + 1 >= TageApr And iTag + 1 < TageMai Then
                        AnzBSB04 = AnzBSB04 + 1
                        TagFrBSB = QBSB * KonzBSB / 1000
                        FrBSB04 = FrBSB04 + TagFrBSB
                    ElseIf iTag + 1 >= TageMai And iTag + 1 < TageJun Then
                        AnzBSB05 = AnzBSB05 + 1
                        TagFrBSB = QBSB * KonzBSB / 1000
                        FrBSB05 = FrBSB05 + TagFrBSB
                    ElseIf iTag + 1 >= TageJun And iTag + 1 < TageJul Then
                        AnzBSB06 = AnzBSB06 + 1
                        TagFrBSB = QBSB * KonzBSB / 1000
                        FrBSB06 = FrBSB06 + TagFrBSB
                    ElseIf iTag + 1 >= TageJul And iTag + 1 < TageAug Then
                        AnzBSB07 = AnzBSB07 + 1
                        TagFrBSB = QBSB * KonzBSB / 1000
                        FrBSB07 = FrBSB07 + TagFrBSB
                    ElseIf iTag + 1 >= TageAug And iTag + 1 < TageSep Then
                        AnzBSB08 = AnzBSB08 + 1
                        TagFrBSB = QBSB * KonzBSB / 1000
                        FrBSB08 = FrBSB08 + TagFrBSB
                    ElseIf iTag + 1 >= TageSep And iTag + 1 < TageOkt Then
                        AnzBSB09 = AnzBSB09 + 1
                        TagFrBSB = QBSB * KonzBSB / 1000
                        FrBSB09 = FrBSB09 + TagFrBSB
                    ElseIf iTag + 1 >= TageOkt And iTag + 1 < TageNov Then
                        AnzBSB10 = AnzBSB10 + 1
                        TagFrBSB = QBSB * KonzBSB / 1000
                        FrBSB10 = FrBSB10 + TagFrBSB
                    ElseIf iTag + 1 >= TageNov And iTag + 1 < TageDez Then
                        AnzBSB11 = AnzBSB11 + 1
                        TagFrBSB = QBSB * KonzBSB / 1000
                        FrBSB11 = FrBSB11 + TagFrBSB
                    ElseIf iTag + 1 >= TageDez Then
                        AnzBSB12 = AnzBSB12 + 1
                        TagFrBSB = QBSB * KonzBSB / 1000
                        FrBSB12 = FrBSB12 + TagFrBSB
                    End If
                Else
                    ' With either flag set, a day counts when its type equals any of the three
                    ' codes, not only the code of the flag that is set. The codes are tested in
                    ' the order 24h, 2h, SP. A type that matches none of them adds nothing.
                    If TypWert = SpalteTyp24h Then
                        If iTag + 1 >= 1 And iTag + 1 < TageFeb Then
                            AnzBSB01 = AnzBSB01 + 1
                            TagFrBSB = QBSB * KonzBSB / 1000
                            FrBSB01 = FrBSB01 + TagFrBSB
                        ElseIf iTag + 1 >= TageFeb And iTag + 1 < TageMrz Then
                            AnzBSB02 = AnzBSB02 + 1
                            TagFrBSB = QBSB * KonzBSB / 1000
                            FrBSB02 = FrBSB02 + TagFrBSB
                        ElseIf iTag + 1 >= TageMrz And iTag + 1 < TageApr Then
                            AnzBSB03 = AnzBSB03 + 1
                            TagFrBSB = QBSB * KonzBSB / 1000
                            FrBSB03 = FrBSB03 + TagFrBSB
                        ElseIf iTag + 1 >= TageApr And iTag + 1 < TageMai Then
                            AnzBSB04 = AnzBSB04 + 1
                            TagFrBSB = QBSB * KonzBSB / 1000
                            FrBSB04 = FrBSB04 + TagFrBSB
                        ElseIf iTag + 1 >= TageMai And iTag + 1 < TageJun Then
                            AnzBSB05 = AnzBSB05 + 1
                            TagFrBSB = QBSB * KonzBSB / 1000
                            FrBSB05 = FrBSB05 + TagFrBSB
                        ElseIf iTag + 1 >= TageJun And iTag + 1 < TageJul Then
                            AnzBSB06 = AnzBSB06 + 1
                            TagFrBSB = QBSB * KonzBSB / 1000
                            FrBSB06 = FrBSB06 + TagFrBSB
                        ElseIf iTag + 1 >= TageJul And iTag + 1 < TageAug Then
                            AnzBSB07 = AnzBSB07 + 1
                            TagFrBSB = QBSB * KonzBSB / 1000
                            FrBSB07 = FrBSB07 + TagFrBSB
                        ElseIf iTag + 1 >= TageAug And iTag + 1 < TageSep Then
                            AnzBSB08 = AnzBSB08 + 1
                            TagFrBSB = QBSB * KonzBSB / 1000
                            FrBSB08 = FrBSB08 + TagFrBSB
                        ElseIf iTag + 1 >= TageSep And iTag + 1 < TageOkt Then
                            AnzBSB09 = AnzBSB09 + 1
                            TagFrBSB = QBSB * KonzBSB / 1000
                            FrBSB09 = FrBSB09 + TagFrBSB
                        ElseIf iTag + 1 >= TageOkt And iTag + 1 < TageNov Then
                            AnzBSB10 = AnzBSB10 + 1
                            TagFrBSB = QBSB * KonzBSB / 1000
                            FrBSB10 = FrBSB10 + TagFrBSB
                        ElseIf iTag + 1 >= TageNov And iTag + 1 < TageDez Then
                            AnzBSB11 = AnzBSB11 + 1
                            TagFrBSB = QBSB * KonzBSB / 1000
                            FrBSB11 = FrBSB11 + TagFrBSB
                        ElseIf iTag + 1 >= TageDez Then
                            AnzBSB12 = AnzBSB12 + 1
                            TagFrBSB = QBSB * KonzBSB / 1000
                            FrBSB12 = FrBSB12 + TagFrBSB
                        End If
                    ElseIf TypWert = SpalteTyp2h Then
                        If iTag + 1 >= 1 And iTag + 1 < TageFeb Then
                            AnzBSB01 = AnzBSB01 + 1
                            TagFrBSB = QBSB * KonzBSB / 1000
                            FrBSB01 = FrBSB01 + TagFrBSB
                        ElseIf iTag + 1 >= TageFeb And iTag + 1 < TageMrz Then
                            AnzBSB02 = AnzBSB02 + 1
                            TagFrBSB = QBSB * KonzBSB / 1000
                            FrBSB02 = FrBSB02 + TagFrBSB
                        ElseIf iTag + 1 >= TageMrz And iTag + 1 < TageApr Then
                            AnzBSB03 = AnzBSB03 + 1
                            TagFrBSB = QBSB * KonzBSB / 1000
                            FrBSB03 = FrBSB03 + TagFrBSB
                        ElseIf iTag + 1 >= TageApr And iTag + 1 < TageMai Then
                            AnzBSB04 = AnzBSB04 + 1
                            TagFrBSB = QBSB * KonzBSB / 1000
                            FrBSB04 = FrBSB04 + TagFrBSB
                        ElseIf iTag + 1 >= TageMai And iTag + 1 < TageJun Then
                            AnzBSB05 = AnzBSB05 + 1
                            TagFrBSB = QBSB * KonzBSB / 1000
                            FrBSB05 = FrBSB05 + TagFrBSB
                        ElseIf iTag + 1 >= TageJun And iTag + 1 < TageJul Then
                            AnzBSB06 = AnzBSB06 + 1
                            TagFrBSB = QBSB * KonzBSB / 1000
                            FrBSB06 = FrBSB06 + TagFrBSB
                        ElseIf iTag + 1 >= TageJul And iTag + 1 < TageAug Then
                            AnzBSB07 = AnzBSB07 + 1
                            TagFrBSB = QBSB * KonzBSB / 1000
                            FrBSB07 = FrBSB07 + TagFrBSB
                        ElseIf iTag + 1 >= TageAug And iTag + 1 < TageSep Then
                            AnzBSB08 = AnzBSB08 + 1
                            TagFrBSB = QBSB * KonzBSB / 1000
                            FrBSB08 = FrBSB08 + TagFrBSB
                        ElseIf iTag + 1 >= TageSep And iTag + 1 < TageOkt Then
                            AnzBSB09 = AnzBSB09 + 1
                            TagFrBSB = QBSB * KonzBSB / 1000
                            FrBSB09 = FrBSB09 + TagFrBSB
                        ElseIf iTag + 1 >= TageOkt And iTag + 1 < TageNov Then
                            AnzBSB10 = AnzBSB10 + 1
                            TagFrBSB = QBSB * KonzBSB / 1000
                            FrBSB10 = FrBSB10 + TagFrBSB
                        ElseIf iTag + 1 >= TageNov And iTag + 1 < TageDez Then
                            AnzBSB11 = AnzBSB11 + 1
                            TagFrBSB = QBSB * KonzBSB / 1000
                            FrBSB11 = FrBSB11 + TagFrBSB
                        ElseIf iTag + 1 >= TageDez Then
                            AnzBSB12 = AnzBSB12 + 1
                            TagFrBSB = QBSB * KonzBSB / 1000
                            FrBSB12 = FrBSB12 + TagFrBSB
                        End If
                    ElseIf TypWert = SpalteTypSP Then
                        If iTag + 1 >= 1 And iTag + 1 < TageFeb Then
                            AnzBSB01 = AnzBSB01 + 1
                            TagFrBSB = QBSB * KonzBSB / 1000
                            FrBSB01 = FrBSB01 + TagFrBSB
                        ElseIf iTag + 1 >= TageFeb And iTag + 1 < TageMrz Then
                            AnzBSB02 = AnzBSB02 + 1
                            TagFrBSB = QBSB * KonzBSB / 1000
                            FrBSB02 = FrBSB02 + TagFrBSB
                        ElseIf iTag + 1 >= TageMrz And iTag + 1 < TageApr Then
                            AnzBSB03 = AnzBSB03 + 1
                            TagFrBSB = QBSB * KonzBSB / 1000
                            FrBSB03 = FrBSB03 + TagFrBSB
                        ElseIf iTag + 1 >= TageApr And iTag + 1 < TageMai Then
                            AnzBSB04 = AnzBSB04 + 1
                            TagFrBSB = QBSB * KonzBSB / 1000
                            FrBSB04 = FrBSB04 + TagFrBSB
                        ElseIf iTag + 1 >= TageMai And iTag + 1 < TageJun Then
                            AnzBSB05 = AnzBSB05 + 1
                            TagFrBSB = QBSB * KonzBSB / 1000
                            FrBSB05 = FrBSB05 + TagFrBSB
                        ElseIf iTag + 1 >= TageJun And iTag + 1 < TageJul Then
                            AnzBSB06 = AnzBSB06 + 1
                            TagFrBSB = QBSB * KonzBSB / 1000
                            FrBSB06 = FrBSB06 + TagFrBSB
                        ElseIf iTag + 1 >= TageJul And iTag + 1 < TageAug Then
                            AnzBSB07 = AnzBSB07 + 1
                            TagFrBSB = QBSB * KonzBSB / 1000
                            FrBSB07 = FrBSB07 + TagFrBSB
                        ElseIf iTag + 1 >= TageAug And iTag + 1 < TageSep Then
                            AnzBSB08 = AnzBSB08 + 1
                            TagFrBSB = QBSB * KonzBSB / 1000
                            FrBSB08 = FrBSB08 + TagFrBSB
                        ElseIf iTag + 1 >= TageSep And iTag + 1 < TageOkt Then
                            AnzBSB09 = AnzBSB09 + 1
                            TagFrBSB = QBSB * KonzBSB / 1000
                            FrBSB09 = FrBSB09 + TagFrBSB
                        ElseIf iTag + 1 >= TageOkt And iTag + 1 < TageNov Then
                            AnzBSB10 = AnzBSB10 + 1
                            TagFrBSB = QBSB * KonzBSB / 1000
                            FrBSB10 = FrBSB10 + TagFrBSB
                        ElseIf iTag + 1 >= TageNov And iTag + 1 < TageDez Then
                            AnzBSB11 = AnzBSB11 + 1
                            TagFrBSB = QBSB * KonzBSB / 1000
                            FrBSB11 = FrBSB11 + TagFrBSB
                        ElseIf iTag + 1 >= TageDez Then
                            AnzBSB12 = AnzBSB12 + 1
                            TagFrBSB = QBSB * KonzBSB / 1000
                            FrBSB12 = FrBSB12 + TagFrBSB
                        End If
                    End If
                End If

                ' The sum and the count add all twelve buckets, so MittelFrBSB is the mean
                ' over all counted days, whichever bucket took a given day. A day that matches
                ' no branch is neither summed nor counted. Example: 300 counted days totalling
                ' 180000 kg give 600 kg/d.
                SummeFrBSB = FrBSB01 + FrBSB02 + FrBSB03 + FrBSB04 + FrBSB05 + FrBSB06 + FrBSB07 + FrBSB08 + FrBSB09 + FrBSB10 + FrBSB11 + FrBSB12
                AnzFrBSB = AnzBSB01 + AnzBSB02 + AnzBSB03 + AnzBSB04 + AnzBSB05 + AnzBSB06 + AnzBSB07 + AnzBSB08 + AnzBSB09 + AnzBSB10 + AnzBSB11 + AnzBSB12
                ' While the sampling filter has rejected every day so far, AnzFrBSB is 0 and
                ' the Double division gives NaN. The next counted day overwrites it.
                MittelFrBSB = SummeFrBSB / AnzFrBSB
            End If

            'Einwohnerwert Zulauffracht CSB
            CSBZuWert = CSBZuWerte(iTag)
            ' The CSB load uses the same day flow QdWert as the BSB block above.
            If EWausFracht = "True" And QdWert <> "" And CSBZuWert <> "" Then
                QCSB = QdWert
                KonzCSB = CSBZuWert
                TypWert = TypWerte(iTag)
                ' The same rules apply as in the BSB block: separate CSB buckets, the same
                ' sampling-type filter and the same month thresholds.
                If Not ProbeNahme24hZul And Not ProbeNahme2hZul Then
                    If iTag + 1 >= 1 And iTag + 1 < TageFeb Then
                        AnzCSB01 = AnzCSB01 + 1
                        TagFrCSB = QCSB * KonzCSB / 1000
                        FrCSB01 = FrCSB01 + TagFrCSB
                    ElseIf iTag + 1 >= TageFeb And iTag + 1 < TageMrz Then
                        AnzCSB02 = AnzCSB02 + 1
                        TagFrCSB = QCSB * KonzCSB / 1000
                        FrCSB02 = FrCSB02 + TagFrCSB
                    ElseIf iTag + 1 >= TageMrz And iTag + 1 < TageApr Then
                        AnzCSB03 = AnzCSB03 + 1
                        TagFrCSB = QCSB * KonzCSB / 1000
                        FrCSB03 = FrCSB03 + TagFrCSB
                    ElseIf iTag + 1 >= TageApr And iTag + 1 < TageMai Then
                        AnzCSB04 = AnzCSB04 + 1
                        TagFrCSB = QCSB * KonzCSB / 1000
                        FrCSB04 = FrCSB04 + TagFrCSB
                    ElseIf iTag + 1 >= TageMai And iTag + 1 < TageJun Then
                        AnzCSB05 = AnzCSB05 + 1
                        TagFrCSB = QCSB * KonzCSB / 1000
                        FrCSB05 = FrCSB05 + TagFrCSB
                    ElseIf iTag + 1 >= TageJun And iTag + 1 < TageJul Then
                        AnzCSB06 = AnzCSB06 + 1
                        TagFrCSB = QCSB * KonzCSB / 1000
                        FrCSB06 = FrCSB06 + TagFrCSB
                    ElseIf iTag + 1 >= TageJul And iTag + 1 < TageAug Then
                        AnzCSB07 = AnzCSB07 + 1
                        TagFrCSB = QCSB * KonzCSB / 1000
                        FrCSB07 = FrCSB07 + TagFrCSB
                    ElseIf iTag + 1 >= TageAug And iTag + 1 < TageSep Then
                        AnzCSB08 = AnzCSB08 + 1
                        TagFrCSB = QCSB * KonzCSB / 1000
                        FrCSB08 = FrCSB08 + TagFrCSB
                    ElseIf iTag + 1 >= TageSep And iTag + 1 < TageOkt Then
                        AnzCSB09 = AnzCSB09 + 1
                        TagFrCSB = QCSB * KonzCSB / 1000
                        FrCSB09 = FrCSB09 + TagFrCSB
                    ElseIf iTag + 1 >= TageOkt And iTag + 1 < TageNov Then
                        AnzCSB10 = AnzCSB10 + 1
                        TagFrCSB = QCSB * KonzCSB / 1000
                        FrCSB10 = FrCSB10 + TagFrCSB
                    ElseIf iTag + 1 >= TageNov And iTag + 1 < TageDez Then
                        AnzCSB11 = AnzCSB11 + 1
                        TagFrCSB = QCSB * KonzCSB / 1000
                        FrCSB11 = FrCSB11 + TagFrCSB
                    ElseIf iTag + 1 >= TageDez Then
                        AnzCSB12 = AnzCSB12 + 1
                        TagFrCSB = QCSB * KonzCSB / 1000
                        FrCSB12 = FrCSB12 + TagFrCSB
                    End If
                Else
                    If TypWert = SpalteTyp24h Then
                        If iTag + 1 >= 1 And iTag + 1 < TageFeb Then
                            AnzCSB01 = AnzCSB01 + 1
                            TagFrCSB = QCSB * KonzCSB / 1000
                            FrCSB01 = FrCSB01 + TagFrCSB
                        ElseIf iTag + 1 >= TageFeb And iTag + 1 < TageMrz Then
                            AnzCSB02 = AnzCSB02 + 1
                            TagFrCSB = QCSB * KonzCSB / 1000
                            FrCSB02 = FrCSB02 + TagFrCSB
                        ElseIf iTag + 1 >= TageMrz And iTag + 1 < TageApr Then
                            AnzCSB03 = AnzCSB03 + 1
                            TagFrCSB = QCSB * KonzCSB / 1000
                            FrCSB03 = FrCSB03 + TagFrCSB
                        ElseIf iTag + 1 >= TageApr And iTag + 1 < TageMai Then
                            AnzCSB04 = AnzCSB04 + 1
                            TagFrCSB = QCSB * KonzCSB / 1000
                            FrCSB04 = FrCSB04 + TagFrCSB
                        ElseIf iTag + 1 >= TageMai And iTag + 1 < TageJun Then
                            AnzCSB05 = AnzCSB05 + 1
                            TagFrCSB = QCSB * KonzCSB / 1000
                            FrCSB05 = FrCSB05 + TagFrCSB
                        ElseIf iTag + 1 >= TageJun And iTag + 1 < TageJul Then
                            AnzCSB06 = AnzCSB06 + 1
                            TagFrCSB = QCSB * KonzCSB / 1000
                            FrCSB06 = FrCSB06 + TagFrCSB
                        ElseIf iTag + 1 >= TageJul And iTag + 1 < TageAug Then
                            AnzCSB07 = AnzCSB07 + 1
                            TagFrCSB = QCSB * KonzCSB / 1000
                            FrCSB07 = FrCSB07 + TagFrCSB
                        ElseIf iTag + 1 >= TageAug And iTag + 1 < TageSep Then
                            AnzCSB08 = AnzCSB08 + 1
                            TagFrCSB = QCSB * KonzCSB / 1000
                            FrCSB08 = FrCSB08 + TagFrCSB
                        ElseIf iTag + 1 >= TageSep And iTag + 1 < TageOkt Then
                            AnzCSB09 = AnzCSB09 + 1
                            TagFrCSB = QCSB * KonzCSB / 1000
                            FrCSB09 = FrCSB09 + TagFrCSB
                        ElseIf iTag + 1 >= TageOkt And iTag + 1 < TageNov Then
                            AnzCSB10 = AnzCSB10 + 1
                            TagFrCSB = QCSB * KonzCSB / 1000
                            FrCSB10 = FrCSB10 + TagFrCSB
                        ElseIf iTag + 1 >= TageNov And iTag + 1 < TageDez Then
                            AnzCSB11 = AnzCSB11 + 1
                            TagFrCSB = QCSB * KonzCSB / 1000
                            FrCSB11 = FrCSB11 + TagFrCSB
                        ElseIf iTag + 1 >= TageDez Then
                            AnzCSB12 = AnzCSB12 + 1
                            TagFrCSB = QCSB * KonzCSB / 1000
                            FrCSB12 = FrCSB12 + TagFrCSB
                        End If
                    ElseIf TypWert = SpalteTyp2h Then
                        If iTag + 1 >= 1 And iTag + 1 < TageFeb Then
                            AnzCSB01 = AnzCSB01 + 1
                            TagFrCSB = QCSB * KonzCSB / 1000
                            FrCSB01 = FrCSB01 + TagFrCSB
                        ElseIf iTag + 1 >= TageFeb And iTag + 1 < TageMrz Then
                            AnzCSB02 = AnzCSB02 + 1
                            TagFrCSB = QCSB * KonzCSB / 1000
                            FrCSB02 = FrCSB02 + TagFrCSB
                        ElseIf iTag + 1 >= TageMrz And iTag + 1 < TageApr Then
                            AnzCSB03 = AnzCSB03 + 1
                            TagFrCSB = QCSB * KonzCSB / 1000
                            FrCSB03 = FrCSB03 + TagFrCSB
                        ElseIf iTag + 1 >= TageApr And iTag + 1 < TageMai Then
                            AnzCSB04 = AnzCSB04 + 1
                            TagFrCSB = QCSB * KonzCSB / 1000
                            FrCSB04 = FrCSB04 + TagFrCSB
                        ElseIf iTag + 1 >= TageMai And iTag + 1 < TageJun Then
                            AnzCSB05 = AnzCSB05 + 1
                            TagFrCSB = QCSB * KonzCSB / 1000
                            FrCSB05 = FrCSB05 + TagFrCSB
                        ElseIf iTag + 1 >= TageJun And iTag + 1 < TageJul Then
                            AnzCSB06 = AnzCSB06 + 1
                            TagFrCSB = QCSB * KonzCSB / 1000
                            FrCSB06 = FrCSB06 + TagFrCSB
                        ElseIf iTag + 1 >= TageJul And iTag + 1 < TageAug Then
                            AnzCSB07 = AnzCSB07 + 1
                            TagFrCSB = QCSB * KonzCSB / 1000
                            FrCSB07 = FrCSB07 + TagFrCSB
                        ElseIf iTag + 1 >= TageAug And iTag + 1 < TageSep Then
                            AnzCSB08 = AnzCSB08 + 1
                            TagFrCSB = QCSB * KonzCSB / 1000
                            FrCSB08 = FrCSB08 + TagFrCSB
                        ElseIf iTag + 1 >= TageSep And iTag + 1 < TageOkt Then
                            AnzCSB09 = AnzCSB09 + 1
                            TagFrCSB = QCSB * KonzCSB / 1000
                            FrCSB09 = FrCSB09 + TagFrCSB
                        ElseIf iTag + 1 >= TageOkt And iTag + 1 < TageNov Then
                            AnzCSB10 = AnzCSB10 + 1
                            TagFrCSB = QCSB * KonzCSB / 1000
                            FrCSB10 = FrCSB10 + TagFrCSB
                        ElseIf iTag + 1 >= TageNov And iTag + 1 < TageDez Then
                            AnzCSB11 = AnzCSB11 + 1
                            TagFrCSB = QCSB * KonzCSB / 1000
                            FrCSB11 = FrCSB11 + TagFrCSB
                        ElseIf iTag + 1 >= TageDez Then
                            AnzCSB12 = AnzCSB12 + 1
                            TagFrCSB = QCSB * KonzCSB / 1000
                            FrCSB12 = FrCSB12 + TagFrCSB
                        End If
                    ElseIf TypWert = SpalteTypSP Then
                        If iTag + 1 >= 1 And iTag + 1 < TageFeb Then
                            AnzCSB01 = AnzCSB01 + 1
                            TagFrCSB = QCSB * KonzCSB / 1000
                            FrCSB01 = FrCSB01 + TagFrCSB
                        ElseIf iTag + 1 >= TageFeb And iTag + 1 < TageMrz Then
                            AnzCSB02 = AnzCSB02 + 1
                            TagFrCSB = QCSB * KonzCSB / 1000
                            FrCSB02 = FrCSB02 + TagFrCSB
                        ElseIf iTag + 1 >= TageMrz And iTag + 1 < TageApr Then
                            AnzCSB03 = AnzCSB03 + 1
                            TagFrCSB = QCSB * KonzCSB / 1000
                            FrCSB03 = FrCSB03 + TagFrCSB
                        ElseIf iTag + 1 >= TageApr And iTag + 1 < TageMai Then
                            AnzCSB04 = AnzCSB04 + 1
                            TagFrCSB = QCSB * KonzCSB / 1000
                            FrCSB04 = FrCSB04 + TagFrCSB
                        ElseIf iTag + 1 >= TageMai And iTag + 1 < TageJun Then
                            AnzCSB05 = AnzCSB05 + 1
                            TagFrCSB = QCSB * KonzCSB / 1000
                            FrCSB05 = FrCSB05 + TagFrCSB
                        ElseIf iTag + 1 >= TageJun And iTag + 1 < TageJul Then
                            AnzCSB06 = AnzCSB06 + 1
                            TagFrCSB = QCSB * KonzCSB / 1000
                            FrCSB06 = FrCSB06 + TagFrCSB
                        ElseIf iTag + 1 >= TageJul And iTag + 1 < TageAug Then
                            AnzCSB07 = AnzCSB07 + 1
                            TagFrCSB = QCSB * KonzCSB / 1000
                            FrCSB07 = FrCSB07 + TagFrCSB
                        ElseIf iTag + 1 >= TageAug And iTag + 1 < TageSep Then
                            AnzCSB08 = AnzCSB08 + 1
                            TagFrCSB = QCSB * KonzCSB / 1000
                            FrCSB08 = FrCSB08 + TagFrCSB
                        ElseIf iTag + 1 >= TageSep And iTag + 1 < TageOkt Then
                            AnzCSB09 = AnzCSB09 + 1
                            TagFrCSB = QCSB * KonzCSB / 1000
                            FrCSB09 = FrCSB09 + TagFrCSB
                        ElseIf iTag + 1 >= TageOkt And iTag + 1 < TageNov Then
                            AnzCSB10 = AnzCSB10 + 1
                            TagFrCSB = QCSB * KonzCSB / 1000
                            FrCSB10 = FrCSB10 + TagFrCSB
                        ElseIf iTag + 1 >= TageNov And iTag + 1 < TageDez Then
                            AnzCSB11 = AnzCSB11 + 1
                            TagFrCSB = QCSB * KonzCSB / 1000
                            FrCSB11 = FrCSB11 + TagFrCSB
                        ElseIf iTag + 1 >= TageDez Then
                            AnzCSB12 = AnzCSB12 + 1
                            TagFrCSB = QCSB * KonzCSB / 1000
                            FrCSB12 = FrCSB12 + TagFrCSB
                        End If
                    End If
                End If

                SummeFrCSB = FrCSB01 + FrCSB02 + FrCSB03 + FrCSB04 + FrCSB05 + FrCSB06 + FrCSB07 + FrCSB08 + FrCSB09 + FrCSB10 + FrCSB11 + FrCSB12
                AnzFrCSB = AnzCSB01 + AnzCSB02 + AnzCSB03 + AnzCSB04 + AnzCSB05 + AnzCSB06 + AnzCSB07 + AnzCSB08 + AnzCSB09 + AnzCSB10 + AnzCSB11 + AnzCSB12
                ' Same rule as the BSB mean: all buckets are summed, and the result is NaN
                ' while nothing has been counted.
                MittelFrCSB = SummeFrCSB / AnzFrCSB
            End If

            'Zulauffracht GesN
            NZuWert = NZuWerte(iTag)
            ' Unlike the BSB and CSB inflow loads, this load and the following ones ignore the
            ' sampling type and use every day with both flow and value.
            If EWausFracht = "True" And QdWert <> "" And NZuWert <> "" Then
                ' The count rises before the division, so the divisor is at least 1 inside this
                ' block.
                AnzFrNZu = AnzFrNZu + 1
                QNZu = QdWert
                KonzNZu = NZuWert
                TagFrNZu = QNZu * KonzNZu / 1000
                SummeFrNZu = SummeFrNZu + TagFrNZu
                ' The running mean is recomputed from the sum each day, so rounding it to 0.1
                ' here does not accumulate. Only the value after the last counted day is kept.
                MittelFrNZu = SummeFrNZu / AnzFrNZu
                MittelFrNZu = Format(MittelFrNZu, "0.0")
            End If

            'Zulauffracht Pges
            PZuWert = PZuWerte(iTag)
            ' The Pges inflow load follows the GesN pattern. Its mean is the reference for the
            ' phosphorus removal rate.
            If EWausFracht = "True" And QdWert <> "" And PZuWert <> "" Then
                AnzFrPZu = AnzFrPZu + 1
                QPZu = QdWert
                KonzPZu = PZuWert
                TagFrPZu = QPZu * KonzPZu / 1000
                SummeFrPZu = SummeFrPZu + TagFrPZu
                MittelFrPZu = SummeFrPZu / AnzFrPZu
                MittelFrPZu = Format(MittelFrPZu, "0.0")
            End If

            'Ablauffracht BSB5
            BSBAbWert = BSBAbWerte(iTag)
            ' Effluent loads use every day that has both a flow and a value. The sampling-type
            ' filter of the BSB and CSB inflow loads does not apply here. The BSB removal rate
            ' therefore sets a filtered inflow mean against an unfiltered outflow mean when a flag
            ' is set.
            If EWausFracht = "True" And QdWert <> "" And BSBAbWert <> "" Then
                AnzFrBSBAb = AnzFrBSBAb + 1
                QBSBAb = QdWert
                KonzBSBAb = BSBAbWert
                TagFrBSBAb = QBSBAb * KonzBSBAb / 1000
                SummeFrBSBAb = SummeFrBSBAb + TagFrBSBAb
                MittelFrBSBAb = SummeFrBSBAb / AnzFrBSBAb
                MittelFrBSBAb = Format(MittelFrBSBAb, "0.0")
            End If

            'Ablauffracht CSB
            CSBAbWert = CSBAbWerte(iTag)
            ' The CSB effluent load mean is set against MittelFrCSB for the CSB removal rate.
            If EWausFracht = "True" And QdWert <> "" And CSBAbWert <> "" Then
                AnzFrCSBAb = AnzFrCSBAb + 1
                QCSBAb = QdWert
                KonzCSBAb = CSBAbWert
                TagFrCSBAb = QCSBAb * KonzCSBAb / 1000
                SummeFrCSBAb = SummeFrCSBAb + TagFrCSBAb
                MittelFrCSBAb = SummeFrCSBAb / AnzFrCSBAb
                MittelFrCSBAb = Format(MittelFrCSBAb, "0.0")
            End If

            'Ablauffracht GesN
            GesNAbWert = GesNAbWerteN(iTag)
            ' The effluent GesN load reads the N-range series, so it averages only days inside
            ' the N range. The flow still comes from the full H-range series.
            If EWausFracht = "True" And QdWert <> "" And GesNAbWert <> "" Then
                AnzFrNAb = AnzFrNAb + 1
                QNAb = QdWert
                KonzNAb = GesNAbWert
                TagFrNAb = QNAb * KonzNAb / 1000
                SummeFrNAb = SummeFrNAb + TagFrNAb
                MittelFrNAb = SummeFrNAb / AnzFrNAb
                MittelFrNAb = Format(MittelFrNAb, "0.0")
            End If

            'Ablauffracht Pges
            PAbWert = PAbWerte(iTag)
            ' The Pges effluent load mean is set against MittelFrPZu for the phosphorus removal
            ' rate.
            If EWausFracht = "True" And QdWert <> "" And PAbWert <> "" Then
                AnzFrPAb = AnzFrPAb + 1
                QPAb = QdWert
                KonzPAb = PAbWert
                TagFrPAb = QPAb * KonzPAb / 1000
                SummeFrPAb = SummeFrPAb + TagFrPAb
                MittelFrPAb = SummeFrPAb / AnzFrPAb
                MittelFrPAb = Format(MittelFrPAb, "0.0")
            End If

            'Jahresabwassermenge
            QdWert = QdWerte(iTag)
            ' Every day with a flow enters the total volume, without any weather filter.
            If QdWert <> "" Then
                AnzAbwasser = AnzAbwasser + 1
                SummeAbwasser = SummeAbwasser + QdWert
            End If

            ' Same weather filter as the N-range mean above. QdMittel feeds the
            ' concentration-based loads below.
            If frmBerichtW.CheckBox12.Checked = True Then
                If WetterWerte(iTag) = "1" Or WetterWerte(iTag) = "2" Then
                    'mittlerer Tagesdurchfluss
                    QdWert = QdWerte(iTag)
                    If QdWert <> "" Then
                        ' QdMittel first collects the flow sum and becomes the mean after the
                        ' loop.
                        AnzQdMittel = AnzQdMittel + 1
                        QdMittel = QdMittel + QdWert
                    End If
                End If
            Else
                'mittlerer Tagesdurchfluss
                QdWert = QdWerte(iTag)
                If QdWert <> "" Then
                    AnzQdMittel = AnzQdMittel + 1
                    QdMittel = QdMittel + QdWert
                End If
            End If

            'Zulauf BSB5 Mittelwert
            BSBZuWert = BSBZuWerte(iTag)
            ' Inflow means count every day with a value over the H range, with neither a weather
            ' filter nor a sampling-type filter.
            If BSBZuWert <> "" Then
                If BSBZuWert <> "" Then
                    AnzBSBZu = AnzBSBZu + 1
                    MittelBSBZu = MittelBSBZu + BSBZuWert
                End If
            End If

            'Zulauf CSB Mittelwert
            CSBZuWert = CSBZuWerte(iTag)
            If CSBZuWert <> "" Then
                If CSBZuWert <> "" Then
                    AnzCSBZu = AnzCSBZu + 1
                    MittelCSBZu = MittelCSBZu + CSBZuWert
                End If
            End If

            'Zulauf NH4-N Mittelwert
            NH4ZuWert = NH4ZuWerte(iTag)
            If NH4ZuWert <> "" Then
                If NH4ZuWert <> "" Then
                    AnzNH4Zu = AnzNH4Zu + 1
                    MittelNH4Zu = MittelNH4Zu + NH4ZuWert
                End If
            End If

            'Zulauf GesN Mittelwert
            NZuWert = NZuWerte(iTag)
            If NZuWert <> "" Then
                If NZuWert <> "" Then
                    AnzNZu = AnzNZu + 1
                    MittelNZu = MittelNZu + NZuWert
                End If
            End If

            'Zulauf Pges Mittelwert
            PZuWert = PZuWerte(iTag)
            If PZuWert <> "" Then
                If PZuWert <> "" Then
                    AnzPZu = AnzPZu + 1
                    MittelPZu = MittelPZu + PZuWert
                End If
            End If

            'Ablauf BSB5 Mittelwert
            BSBAbWert = BSBAbWerte(iTag)
            If BSBAbWert <> "" Then
                If BSBAbWert <> "" Then
                    ' The BSB, CSB and Pges effluent statistics read the full H-range arrays,
                    ' unlike the nitrogen series handled in the first pass.
                    BSBAbAnzahl = BSBAbAnzahl + 1
                    If BSBAbWert > BSBAbMax Then BSBAbMax = BSBAbWert
                    If BSBAbGrenzwert <> "" Then
                        If CDbl(BSBAbWert) > CDbl(BSBAbGrenzwert) Then BSBAbUeber = BSBAbUeber + 1
                    End If
                    BSBAbSumme = BSBAbSumme + BSBAbWert
                End If
            End If

            'Ablauf CSB Mittelwert
            CSBAbWert = CSBAbWerte(iTag)
            If CSBAbWert <> "" Then
                If CSBAbWert <> "" Then
                    CSBAbAnzahl = CSBAbAnzahl + 1
                    If CSBAbWert > CSBAbMax Then CSBAbMax = CSBAbWert
                    If CSBAbGrenzwert <> "" Then
                        If CDbl(CSBAbWert) > CDbl(CSBAbGrenzwert) Then CSBAbUeber = CSBAbUeber + 1
                    End If
                    CSBAbSumme = CSBAbSumme + CSBAbWert
                End If
            End If

            'Ablauf Pges Mittelwert
            PAbWert = PAbWerte(iTag)
            If PAbWert <> "" Then
                If PAbWert <> "" Then
                    PAbAnzahl = PAbAnzahl + 1
                    If PAbWert > PAbMax Then PAbMax = PAbWert
                    If PAbGrenzwert <> "" Then
                        If CDbl(PAbWert) > CDbl(PAbGrenzwert) Then PAbUeber = PAbUeber + 1
                    End If
                    PAbSumme = PAbSumme + PAbWert
                End If
            End If
        Next

        ' JahresAbwasser is the plain flow sum of the H range, without extrapolation. It is
        ' printed in row b.
        JahresAbwasser = SummeAbwasser

        If AnzQdMittel <> 0 Then
            QdMittel = QdMittel / AnzQdMittel
            ' Format returns a string that is converted back to Double under the current
            ' culture, so the mean keeps only whole m³/d. The other means repeat this pattern
            ' with "0", "0.0" or "0.00".
            QdMittel = Format(QdMittel, "0")
        End If

        If AnzQdN <> 0 Then
            ' Assigning the quotient to the Long rounds it. For example, 14500 / 7 = 2071.43 gives
            ' 2071, and Format then repeats the rounding.
            QdN = QdN / AnzQdN
            QdN = Format(QdN, "0")
        End If

        If AnzTrocken <> 0 Then
            ' SchmutzWasserR is a rounded copy of the dry-day sum, used for periods that are not
            ' whole years.
            SchmutzWasserR = SchmutzWasser
            SchmutzWasserR = Format(SchmutzWasserR, "0")
            ' Dry-weather volume per dry day, multiplied by the days of the period. Full year:
            ' unrounded sum / dry days × A_Jahr, for example 600000 m³ / 200 days × 365 =
            ' 1095000 m³. Otherwise: rounded sum / dry days × days of the H range, for example
            ' 90000 m³ over 30 dry days in a 31-day range gives 93000 m³. With no dry day the
            ' sum stays 0.
            If Ganzjahr = True Then SchmutzWasser = SchmutzWasser / AnzTrocken * A_Jahr Else SchmutzWasser = SchmutzWasserR / AnzTrocken * (A_HBer + 1)
            SchmutzWasser = Format(SchmutzWasser, "0")
        End If

        ' Example: a sum of 86280 mg/l over 300 days gives 287.6, rounded to 288. With a mean flow
        ' of 2000 m³/d this yields an inflow load of 576.0 kg/d.
        If AnzBSBZu <> 0 Then
            MittelBSBZu = MittelBSBZu / AnzBSBZu
            MittelBSBZu = Format(MittelBSBZu, "0")
        End If
        ' Concentration-based load: mean flow × mean concentration / 1000, for example 2000
        ' m³/d × 300 mg/l = 600.0 kg/d. Unlike MittelFrBSB, this multiplies two separate means
        ' instead of averaging daily products.
        FrachtBSBZu = QdMittel * MittelBSBZu / 1000
        FrachtBSBZu = Format(FrachtBSBZu, "0.0")

        If AnzCSBZu <> 0 Then
            MittelCSBZu = MittelCSBZu / AnzCSBZu
            MittelCSBZu = Format(MittelCSBZu, "0")
        End If
        ' The CSB load follows the same pattern, with QdMittel and the CSB mean rounded to whole
        ' mg/l.
        FrachtCSBZu = QdMittel * MittelCSBZu / 1000
        FrachtCSBZu = Format(FrachtCSBZu, "0.0")

        If AnzNH4Zu <> 0 Then
            MittelNH4Zu = MittelNH4Zu / AnzNH4Zu
            MittelNH4Zu = Format(MittelNH4Zu, "0.0")
        End If
        ' Example: 2000 m³/d × 25.3 mg/l / 1000 = 50.6 kg/d. This NH4-N load is scaled for
        ' FrachtNZuGesch below.
        FrachtNH4Zu = QdMittel * MittelNH4Zu / 1000
        FrachtNH4Zu = Format(FrachtNH4Zu, "0.0")

        If AnzPZu <> 0 Then
            MittelPZu = MittelPZu / AnzPZu
            MittelPZu = Format(MittelPZu, "0.0")
        End If
        FrachtPZu = QdMittel * MittelPZu / 1000
        FrachtPZu = Format(FrachtPZu, "0.0")

        If AnzNZu <> 0 Then
            MittelNZu = MittelNZu / AnzNZu
            MittelNZu = Format(MittelNZu, "0.0")
        End If

        ' The GesN inflow load uses QdN, the mean flow of the N range, while the other inflow
        ' loads use QdMittel.
        FrachtNZu = QdN * MittelNZu / 1000
        FrachtNZu = Format(FrachtNZu, "0.0")
        ' Scaled by 1.7: an NH4-N load of 50.0 kg/d gives 85.0 kg/d. This is the reference for
        ' the Nges removal rate below.
        FrachtNZuGesch = FrachtNH4Zu * 1.7
        ' 50.6 × 1.7 = 86.02 is kept as 86.0.
        FrachtNZuGesch = Format(FrachtNZuGesch, "0.0")

        ' EWBelastung stays 0 unless the chosen load mean passes IsNumeric.
        EWBelastung = 0

        ' Population equivalents from the mean daily load, divided by 0.06 on basis 60 or by
        ' 0.12 on basis 120. Example: 600 kg/d / 0.06 = 10000, and 1200 kg/d / 0.12 = 10000.
        ' Without EWausFracht the load means stay 0, and so does EWBelastung.
        If EWBasis = "60" Then
            ' Format rounds to whole equivalents, and the text is converted back to Double. For
            ' example, 612.4 kg/d / 0.06 = 10206.7 gives 10207.
            If IsNumeric(MittelFrBSB) Then EWBelastung = Format(MittelFrBSB / 0.06, "0")
        Else
            If IsNumeric(MittelFrCSB) Then EWBelastung = Format(MittelFrCSB / 0.12, "0")
        End If

        'Ablauf BSB5 Mittel
        If BSBAbAnzahl <> 0 Then
            ' The effluent BSB mean is rounded to whole mg/l, and this rounded value is also the
            ' one the level test uses.
            MittelBSBAb = BSBAbSumme / BSBAbAnzahl
            MittelBSBAb = Format(MittelBSBAb, "0")
        End If
        FrachtBSBAb = QdMittel * MittelBSBAb / 1000
        FrachtBSBAb = Format(FrachtBSBAb, "0.0")
        'Ablauf BSB5 Wirkungsgrad
        If MittelFrBSB > 0 Then
            ' Example: an inflow of 600.0 kg/d and an outflow of 12.0 kg/d give (600 − 12) / 600 ×
            ' 100 = 98.0 %. With no counted inflow day the mean is 0 or NaN; both fail the test,
            ' so the rate stays 0.
            AbbauBSB = (MittelFrBSB - MittelFrBSBAb) / MittelFrBSB * 100
            AbbauBSB = Format(AbbauBSB, "0.0")
        End If

        'Ablauf CSB Mittel
        If CSBAbAnzahl <> 0 Then
            MittelCSBAb = CSBAbSumme / CSBAbAnzahl
            MittelCSBAb = Format(MittelCSBAb, "0")
        End If
        FrachtCSBAb = QdMittel * MittelCSBAb / 1000
        FrachtCSBAb = Format(FrachtCSBAb, "0.0")
        'Ablauf CSB Wirkungsgrad
        If MittelFrCSB > 0 Then
            ' Same calculation for CSB. For example, 1200.0 kg/d in and 60.0 kg/d out give 95.0 %.
            AbbauCSB = (MittelFrCSB - MittelFrCSBAb) / MittelFrCSB * 100
            AbbauCSB = Format(AbbauCSB, "0.0")
        End If

        'Ablauf NH4-N
        If NH4AbAnzahl <> 0 Then
            MittelNH4Ab = NH4AbSumme / NH4AbAnzahl
            MittelNH4Ab = Format(MittelNH4Ab, "0.0")
        End If
        FrachtNH4Ab = QdMittel * MittelNH4Ab / 1000
        ' The NH4-N effluent load keeps two decimals.
        FrachtNH4Ab = Format(FrachtNH4Ab, "0.00")
        'Ablauf NH4-N Wirkungsgrad
        If FrachtNH4Zu > 0 Then
            AbbauNH4 = (FrachtNH4Zu - FrachtNH4Ab) / FrachtNH4Zu * 100
            AbbauNH4 = Format(AbbauNH4, "0.0")
        End If

        'Ablauf NO3-N
        If NO3AbAnzahl <> 0 Then
            MittelNO3Ab = NO3AbSumme / NO3AbAnzahl
            MittelNO3Ab = Format(MittelNO3Ab, "0.0")
        End If
        FrachtNO3Ab = QdMittel * MittelNO3Ab / 1000
        FrachtNO3Ab = Format(FrachtNO3Ab, "0.00")
        'Ablauf NO3-N Wirkungsgrad
        If FrachtNO3Zu > 0 Then
            AbbauNO3 = (FrachtNO3Zu - FrachtNO3Ab) / FrachtNO3Zu * 100
            AbbauNO3 = Format(AbbauNO3, "0.0")
        End If

        'Ablauf NO2-N
        If NO2AbAnzahl <> 0 Then
            MittelNO2Ab = NO2AbSumme / NO2AbAnzahl
            MittelNO2Ab = Format(MittelNO2Ab, "0.00")
        End If
        FrachtNO2Ab = QdMittel * MittelNO2Ab / 1000
        FrachtNO2Ab = Format(FrachtNO2Ab, "0.00")
        'Ablauf NO2-N Wirkungsgrad
        If FrachtNO2Zu > 0 Then
            AbbauNO2 = (FrachtNO2Zu - FrachtNO2Ab) / FrachtNO2Zu * 100
            AbbauNO2 = Format(AbbauNO2, "0.00")
        End If

        'Ablauf Pges
        If PAbAnzahl <> 0 Then
            MittelPAb = PAbSumme / PAbAnzahl
            MittelPAb = Format(MittelPAb, "0.0")
        End If
        FrachtPAb = QdMittel * MittelPAb / 1000
        ' "0.0#" prints one or two decimals: 0.1234 gives 0.12, and 0.1 gives 0.1.
        FrachtPAb = Format(FrachtPAb, "0.0#")
        'Ablauf Pges Wirkungsgrad
        If MittelFrPZu > 0 Then
            ' Example: 30.0 kg/d in and 1.5 kg/d out give 95.0 %.
            AbbauP = (MittelFrPZu - MittelFrPAb) / MittelFrPZu * 100
            AbbauP = Format(AbbauP, "0.0")
        End If

        'Ablauf Nges
        If NgesAbAnzahl <> 0 Then
            MittelNgesAb = NgesAbSumme / NgesAbAnzahl
            MittelNgesAb = Format(MittelNgesAb, "0.0")
        End If
        ' The Nges and GesN effluent loads use QdN, the N-range flow, to match the N-range
        ' concentrations.
        FrachtNgesAb = QdN * MittelNgesAb / 1000
        FrachtNgesAb = Format(FrachtNgesAb, "0.00")
        'Ablauf Nges Wirkungsgrad
        If FrachtNZuGesch > 0 Then
            AbbauNges = (FrachtNZuGesch - FrachtNgesAb) / FrachtNZuGesch * 100
            AbbauNges = Format(AbbauNges, "0.0")
        End If

        'Ablauf GesN
        If GesNAbAnzahl <> 0 Then
            MittelGesNAb = GesNAbSumme / GesNAbAnzahl
            MittelGesNAb = Format(MittelGesNAb, "0.0")
        End If
        ' The GesN effluent load uses QdN, like Nges, with the mean rounded to one decimal.
        FrachtGesNAb = QdN * MittelGesNAb / 1000
        FrachtGesNAb = Format(FrachtGesNAb, "0.00")
        'Ablauf GesN Wirkungsgrad
        If MittelFrNZu > 0 Then
            ' The GesN rate sets an inflow load averaged over H-range days against an outflow
            ' load averaged over N-range days only.
            AbbauGesN = (MittelFrNZu - MittelFrNAb) / MittelFrNZu * 100
            AbbauGesN = Format(AbbauGesN, "0.0")
        End If

        '-----------------------------------------------------Stufe festmachen
        'Stufe BSB5
        StufeWertBSB = Format(MittelBSBAb, "0")
        ' Example with thresholds 15, 20, 25 and 30: a mean of 18 gives level 2. A mean of exactly
        ' 20 also gives level 2, because the tests use <=. A mean of 31 gives level 5. The chain
        ' expects ascending thresholds.
        If StufeWertBSB <= SB_BSB1 Then
            StufeBSB = 1
        ElseIf StufeWertBSB > SB_BSB1 And StufeWertBSB <= SB_BSB2 Then
            StufeBSB = 2
        ElseIf StufeWertBSB > SB_BSB2 And StufeWertBSB <= SB_BSB3 Then
            StufeBSB = 3
        ElseIf StufeWertBSB > SB_BSB3 And StufeWertBSB <= SB_BSB4 Then
            StufeBSB = 4
        Else
            StufeBSB = 5
        End If
        'Stufe CSB
        StufeWertCSB = Format(MittelCSBAb, "0")
        ' CSB follows the same chain with its own four thresholds.
        If StufeWertCSB <= SB_CSB1 Then
            StufeCSB = 1
        ElseIf StufeWertCSB > SB_CSB1 And StufeWertCSB <= SB_CSB2 Then
            StufeCSB = 2
        ElseIf StufeWertCSB > SB_CSB2 And StufeWertCSB <= SB_CSB3 Then
            StufeCSB = 3
        ElseIf StufeWertCSB > SB_CSB3 And StufeWertCSB <= SB_CSB4 Then
            StufeCSB = 4
        Else
            StufeCSB = 5
        End If
        'Stufe NH4-N
        StufeWertNH4 = Format(MittelNH4Ab, "0")
        ' NH4-N is rounded to whole mg/l for the level, although its printed mean keeps one
        ' decimal. For example, 1.4 gives 1 and 2.7 gives 3.
        If StufeWertNH4 <= SB_NH41 Then
            StufeNH4 = 1
        ElseIf StufeWertNH4 > SB_NH41 And StufeWertNH4 <= SB_NH42 Then
            StufeNH4 = 2
        ElseIf StufeWertNH4 > SB_NH42 And StufeWertNH4 <= SB_NH43 Then
            StufeNH4 = 3
        ElseIf StufeWertNH4 > SB_NH43 And StufeWertNH4 <= SB_NH44 Then
            StufeNH4 = 4
        Else
            StufeNH4 = 5
        End If

        'Stufe Pges
        StufeWertP = Format(MittelPAb, "0.0")
        ' Pges keeps one decimal for the level, so fractional thresholds take effect. With 0.5,
        ' 1.0, 1.5 and 2.0, a mean of 0.8 gives level 2.
        If StufeWertP <= SB_Pges1 Then
            StufeP = 1
        ElseIf StufeWertP > SB_Pges1 And StufeWertP <= SB_Pges2 Then
            StufeP = 2
        ElseIf StufeWertP > SB_Pges2 And StufeWertP <= SB_Pges3 Then
            StufeP = 3
        ElseIf StufeWertP > SB_Pges3 And StufeWertP <= SB_Pges4 Then
            StufeP = 4
        Else
            StufeP = 5
        End If
        'Stufe Nges
        StufeWertN = Format(MittelNgesAb, "0")
        ' Nges is rounded to whole mg/l, like BSB and CSB.
        If StufeWertN <= SB_Nges1 Then
            StufeN = 1
        ElseIf StufeWertN > SB_Nges1 And StufeWertN <= SB_Nges2 Then
            StufeN = 2
        ElseIf StufeWertN > SB_Nges2 And StufeWertN <= SB_Nges3 Then
            StufeN = 3
        ElseIf StufeWertN > SB_Nges3 And StufeWertN <= SB_Nges4 Then
            StufeN = 4
        Else
            StufeN = 5
        End If

        'Berichtsdruck starten-------------------------------------------------------------------------------------------------------------
        With KHPE1

            .C_FormShowInfo = False 'Info Fenster nicht anzeigen
            .C_FormShowMail = False 'Info email Fenster nicht anzeigen

            .C_FormColor = Color.LightGray
            .C_FormColor1 = Color.Gray 'Vistaform

            .C_FormZoom = 4 'Größer erstmal.

            If CBLogo.Checked = True Then
                ' The logo sits at the top right: paper width minus right margin minus logo
                ' width minus 10.
                .pPicture(PictureboxLOGO, .gPrinter.PaperX_zmm - .gPrinter.right_zmm - PictureboxLOGO.Width - 10, .gPrinter.top_zmm + 10, PictureboxLOGO.Width, PictureboxLOGO.Height)
            End If

            'Überschrift drucken
            Dim DatHydraulik(4, 4) As String
            ' Table texts are stored as (column, row): the loop below reads DatHydraulik(j, i)
            ' with j as column and i as row, and it draws only indexes 0 to 3 of each.
            If Sprache = "e" Then
                'Kopfdaten drucken
                .sSetFontEasy("Arial", 12, 1)
                ' Header lines sit at fixed Y positions in printer units: 150, 250, 390, 440 and
                ' 490. The rule follows at 550 and the table heading at 620.
                .pTextOut("Plant: " & KlaeranlagenName & "      County: " & Landkreis & "      No: " & NBNr, RandLinks, 150)
                .sSetFontEasy("Arial", 20, 1)
                ' The title year comes from the H start date, not from udDTPWeitere.
                .pTextOut("DWA - Rating comparison " & frmBerichtW.DTP_Hvon.Value.Year, RandLinks, 250)
                .sSetFontEasy("Arial", 9, 1)
                .pTextOut("Evaluation period ", RandLinks, 390)
                .sSetFontEasy("Arial", 9, 0)

                ' English output lists the N range before the H range; German output lists H
                ' first.
                .pTextOut("N-compounds (N) from  " & Format(frmBerichtW.DTP_Nvon.Value, "dd.MM.yyyy") & " to " & Format(frmBerichtW.DTP_Nbis.Value, "dd.MM.yyyy"), RandLinks, 440)
                .pTextOut("Hydraulic loading (H) from" & Format(frmBerichtW.DTP_Hvon.Value, "dd.MM.yyyy") & " to " & Format(frmBerichtW.DTP_Hbis.Value, "dd.MM.yyyy"), RandLinks, 490)
                .pLineX(0, 1, Color.Black, 550, RandLinks - 100, .gPrinter.PaperX_zmm - 100)
                '-------------------------------------------------------------------------------------------
                .sSetFontEasy("Arial", 11, 1, 1)
                .pTextOut("Hydraulic loading ", RandLinks, 620)

                DatHydraulik(0, 0) = ""
                DatHydraulik(1, 0) = ""
                DatHydraulik(2, 0) = ""
                ' Row 0 is the header row, and only its column 3 carries text.
                DatHydraulik(3, 0) = "Operating values"

                DatHydraulik(0, 1) = "a"
                DatHydraulik(1, 1) = "Annual amount of waste water (AAW)"
                DatHydraulik(2, 1) = "m³"

                ' English output shows the computed dry-weather volume only for FW; every
                ' other variant prints the stored FWAnteilGM_JSM.
                If FWArt = "FW" Then
                    DatHydraulik(3, 1) = SchmutzWasser.ToString
                Else
                    DatHydraulik(3, 1) = FWAnteilGM_JSM
                End If

                DatHydraulik(0, 2) = "b"
                DatHydraulik(1, 2) = "Year sewage water quantity"
                DatHydraulik(2, 2) = "m³"
                ' Row b prints the H-range flow sum in both languages.
                DatHydraulik(3, 2) = JahresAbwasser

                If Not IsNumeric(FWAnteil) Then FWAnteil = "0" 'falls kein Wert
                ' The IsNumeric check has to come first, because comparing a non-numeric
                ' string with 0 raises a cast error. A negative share prints as "-".
                If FWAnteil < 0 Then
                    DatHydraulik(0, 3) = "c"
                    DatHydraulik(1, 3) = "Extraneous water content (ann. av.)"
                    DatHydraulik(2, 3) = "%"
                    DatHydraulik(3, 3) = "-"
                Else
                    DatHydraulik(0, 3) = "c"
                    DatHydraulik(1, 3) = "Extraneous water content (ann. av.)"
                    DatHydraulik(2, 3) = "%"
                    ' The sign test above checks FWAnteil, but for every variant other than FW the
                    ' English table prints FWAnteilGM.
                    If FWArt = "FW" Then
                        DatHydraulik(3, 3) = FWAnteil
                    Else
                        DatHydraulik(3, 3) = FWAnteilGM
                    End If
                End If
            Else
                'Kopfdaten drucken
                .sSetFontEasy("Arial", 12, 1)
                ' The German header uses the same Y positions as the English one.
                .pTextOut("Anlage: " & KlaeranlagenName & "      Landkreis: " & Landkreis & "      NB-Nr: " & NBNr, RandLinks, 150)
                .sSetFontEasy("Arial", 20, 1)
                .pTextOut("DWA - Leistungsvergleich " & frmBerichtW.DTP_Hvon.Value.Year, RandLinks, 250)
                .sSetFontEasy("Arial", 9, 1)
                .pTextOut("Auswertungszeitraum ", RandLinks, 390)
                .sSetFontEasy("Arial", 9, 0)

                .pTextOut("[H]  Hydraulische Belastung vom " & Format(frmBerichtW.DTP_Hvon.Value, "dd.MM.yyyy") & " bis " & Format(frmBerichtW.DTP_Hbis.Value, "dd.MM.yyyy"), RandLinks, 440)
                .pTextOut("[N]  N-Verbindungen vom " & Format(frmBerichtW.DTP_Nvon.Value, "dd.MM.yyyy") & " bis " & Format(frmBerichtW.DTP_Nbis.Value, "dd.MM.yyyy"), RandLinks, 490)
                .pLineX(0, 1, Color.Black, 550, RandLinks - 100, .gPrinter.PaperX_zmm - 100)
                '-------------------------------------------------------------------------------------------
                .sSetFontEasy("Arial", 11, 1, 1)
                .pTextOut("Hydraulische Belastung ", RandLinks, 620)

                DatHydraulik(0, 0) = ""
                DatHydraulik(1, 0) = ""
                DatHydraulik(2, 0) = ""
                DatHydraulik(3, 0) = "Betriebswerte"

                ' In German output row a depends on the variant. With an unknown FWArt no branch
                ' runs, and row a prints empty cells.
                If FWArt = "FW" Then
                    DatHydraulik(0, 1) = "a"
                    ' The value is the dry-weather volume extrapolated to the H range. The
                    ' label names a year only when Ganzjahr is true.
                    If Ganzjahr = True Then DatHydraulik(1, 1) = "Jahresschmutzwassermenge" Else DatHydraulik(1, 1) = "Monatsschmutzwassermenge"
                    DatHydraulik(2, 1) = "m³"
                    DatHydraulik(3, 1) = SchmutzWasser.ToString
                ElseIf FWArt = "FWGM" Then
                    DatHydraulik(0, 1) = "a"
                    DatHydraulik(1, 1) = "Jahresschmutzwassermenge (GM)"
                    DatHydraulik(2, 1) = "m³"
                    ' The GM variant prints the stored volume from tblFW instead of the
                    ' computed one.
                    DatHydraulik(3, 1) = FWAnteilGM_JSM
                ElseIf FWArt = "FWTrWaGes" Then
                    DatHydraulik(0, 1) = "a"
                    If Ganzjahr = True Then DatHydraulik(1, 1) = "Jahresschmutzwassermenge" Else DatHydraulik(1, 1) = "Monatsschmutzwassermenge"
                    DatHydraulik(2, 1) = "m³"
                    DatHydraulik(3, 1) = SchmutzWasser.ToString
                ElseIf FWArt = "FWTrWaEW" Then
                    DatHydraulik(0, 1) = "a"
                    If Ganzjahr = True Then DatHydraulik(1, 1) = "Jahresschmutzwassermenge" Else DatHydraulik(1, 1) = "Monatsschmutzwassermenge"
                    DatHydraulik(2, 1) = "m³"
                    DatHydraulik(3, 1) = SchmutzWasser.ToString
                End If

                DatHydraulik(0, 2) = "b"
                ' The label depends on Ganzjahr. The value is the unextrapolated flow sum of
                ' the H range.
                If Ganzjahr = True Then DatHydraulik(1, 2) = "Jahresabwassermenge" Else DatHydraulik(1, 2) = "Abwassermenge (Zeitraum)"
            ' Although indented at the outer level, the lines from here to the last End If still
            ' belong to the German branch, because the Sprache test closes only after row c.
            DatHydraulik(2, 2) = "m³"
            DatHydraulik(3, 2) = JahresAbwasser

            ' Row c: a missing or non-numeric share prints 0, a negative share prints "-", and an
            ' unknown FWArt leaves the row empty.
            If FWArt = "FW" Then
                If Not IsNumeric(FWAnteil) Then FWAnteil = "0" 'falls kein Wert
                If FWAnteil < 0 Then
                    DatHydraulik(0, 3) = "c"
                    DatHydraulik(1, 3) = "Fremdwasseranteil"
                    DatHydraulik(2, 3) = "%"
                    DatHydraulik(3, 3) = "-"
                Else
                    DatHydraulik(0, 3) = "c"
                    DatHydraulik(1, 3) = "Fremdwasseranteil"
                    DatHydraulik(2, 3) = "%"
                    DatHydraulik(3, 3) = FWAnteil
                End If
            ElseIf FWArt = "FWGM" Then
                If Not IsNumeric(FWAnteil) Then FWAnteil = "0" 'falls kein Wert
                If FWAnteil < 0 Then
                    DatHydraulik(0, 3) = "c"
                    DatHydraulik(1, 3) = "Fremdwasseranteil (GM)"
                    DatHydraulik(2, 3) = "%"
                    DatHydraulik(3, 3) = "-"
                Else
                    DatHydraulik(0, 3) = "c"
                    DatHydraulik(1, 3) = "Fremdwasseranteil (GM)"
                    DatHydraulik(2, 3) = "%"
                    DatHydraulik(3, 3) = FWAnteil
                End If
            ElseIf FWArt = "FWTrWaGes" Then
                If Not IsNumeric(FWAnteil) Then FWAnteil = "0" 'falls kein Wert
                If FWAnteil < 0 Then
                    DatHydraulik(0, 3) = "c"
                    DatHydraulik(1, 3) = "Fremdwasseranteil (ges. TW-Verbrauch)"
                    DatHydraulik(2, 3) = "%"
                    DatHydraulik(3, 3) = "-"
                Else
                    DatHydraulik(0, 3) = "c"
                    DatHydraulik(1, 3) = "Fremdwasseranteil (ges. TW-Verbrauch)"
                    DatHydraulik(2, 3) = "%"
                    DatHydraulik(3, 3) = FWAnteil
                End If
            ElseIf FWArt = "FWTrWaEW" Then
                If Not IsNumeric(FWAnteil) Then FWAnteil = "0" 'falls kein Wert
                If FWAnteil < 0 Then
                    DatHydraulik(0, 3) = "c"
                    DatHydraulik(1, 3) = "Fremdwasseranteil (TW-Verbr. je EW)"
                    DatHydraulik(2, 3) = "%"
                    DatHydraulik(3, 3) = "-"
                Else
                    DatHydraulik(0, 3) = "c"
                    DatHydraulik(1, 3) = "Fremdwasseranteil (TW-Verbr. je EW)"
                    DatHydraulik(2, 3) = "%"
                    DatHydraulik(3, 3) = FWAnteil
                End If
            End If
            End If

            ' Each table is built from table, row and cell objects, filled row by row and then
            ' printed with pTableDraw.
            Dim TabHydraulik As New Dorsatix.KHPE50.Tables.Table

            ' Width unit: paper width minus 400, split into 29 units. Example: 2100 gives 1700
            ' / 29 = 58.6, stored as 59. The hydraulics table uses 1 + 10 + 2 + 6 units; the
            ' influent and effluent tables use 1 + 10 + 9 × 2 = 29.
            cc_b = CInt((.gPrinter.PaperX_zmm - 400) / 29) 'Breitenspalter

            'tabellenform festlegen
            TabHydraulik.Width = .gPrinter.PaperSize
            TabHydraulik.Height = .gPrinter.PaperY_zmm / 2
            TabHydraulik.X = RandLinks
            TabHydraulik.Y = .gCurrentY_Text
            TabHydraulik.LinesColor(Color.Black)

            Dim i, j As Integer
            ' Rows 0 to 3 are the header, a, b and c. The loop bounds must match the rows
            ' filled in DatHydraulik.
            For i = 0 To 3
                ' Rows are 60 printer units high, and the header row is shaded.
                Dim row As New Dorsatix.KHPE50.Tables.TableRow
                row.Height = 60
                row.Width = TabHydraulik.Width
                If i = 0 Then row.Backcolor = Color.Gainsboro

                ' Column widths in units of cc_b: letter 1, label 10, unit 2 and value 6, so this
                ' table is 19 units wide.
                For j = 0 To 3
                    Dim ZFarbe As New Dorsatix.KHPE50.Tables.TableCell

                    If j = 0 Then
                        ZFarbe.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Center
                        ZFarbe.Font.Size = 7
                        If i = 0 Then ZFarbe.Backcolor = Color.Gainsboro
                        ZFarbe.Width = cc_b * 1
                        ZFarbe.VCenter = True
                    ElseIf j = 1 Then
                        ZFarbe.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Left
                        ZFarbe.Font.Size = 9
                        If i = 0 Then ZFarbe.Backcolor = Color.Gainsboro
                        ZFarbe.Width = cc_b * 10
                        ZFarbe.VCenter = True
                    ElseIf j = 2 Or j = 3 Then
                        ZFarbe.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Center
                        ZFarbe.Font.Size = 9
                        If i = 0 Then
                            ZFarbe.Backcolor = Color.Gainsboro
                            ZFarbe.Font.Size = 9
                            ZFarbe.Font.Bold = 255
                            ZFarbe.Font.Color = Color.Black
                        End If
                        If j = 3 Then
                            ZFarbe.Width = cc_b * 6
                        Else
                            ZFarbe.Width = cc_b * 2
                        End If
                        ZFarbe.VCenter = True
                    End If

                    ZFarbe.Text = DatHydraulik(j, i)

                    row.Add(ZFarbe, False)
                Next
                TabHydraulik.Add(row, False)
            Next
            ' After the table is drawn, the next heading takes its Y from gCurrentY_Table plus
            ' 100.
            .pTableDraw(TabHydraulik)
            '----------------------------------------------
            Dim DatZulauf(10, 5) As String
            ' DatZulauf has 11 columns and 6 rows. Columns 6 to 8 stay empty, so BSB, CSB, NH4-N,
            ' GesN and Pges line up with the same columns of the effluent table, where columns 6
            ' to 8 hold NO3-N, NO2-N and Nges.
            If Sprache = "e" Then

                'Überschrift drucken
                .sSetFontEasy("Arial", 11, 1, 1)
                .pTextOut("Influent ", RandLinks, .gCurrentY_Table + 100)

                DatZulauf(0, 0) = ""
                DatZulauf(1, 0) = "Organic, inorganic load"
                DatZulauf(2, 0) = ""
                DatZulauf(3, 0) = "BOD5"
                DatZulauf(4, 0) = "COD"
                DatZulauf(5, 0) = "NH4-N"
                DatZulauf(6, 0) = ""
                DatZulauf(7, 0) = ""
                DatZulauf(8, 0) = ""
                DatZulauf(9, 0) = "Ntot"
                DatZulauf(10, 0) = "Ptot"

                DatZulauf(0, 1) = ""
                DatZulauf(1, 1) = "Evaluation period"
                DatZulauf(2, 1) = ""
                DatZulauf(3, 1) = "H"
                DatZulauf(4, 1) = "H"
                DatZulauf(5, 1) = "H"
                DatZulauf(6, 1) = ""
                DatZulauf(7, 1) = ""
                DatZulauf(8, 1) = ""
                DatZulauf(9, 1) = "H"
                DatZulauf(10, 1) = "H"

                DatZulauf(0, 2) = "d"
                DatZulauf(1, 2) = "Average inflow wastewater"
                DatZulauf(2, 2) = "mg/l"
                ' The means print through ToString under the current culture, with the decimals
                ' already fixed when they were rounded.
                DatZulauf(3, 2) = MittelBSBZu.ToString
                DatZulauf(4, 2) = MittelCSBZu.ToString
                DatZulauf(5, 2) = MittelNH4Zu.ToString
                DatZulauf(6, 2) = ""
                DatZulauf(7, 2) = ""
                DatZulauf(8, 2) = ""
                DatZulauf(9, 2) = MittelNZu.ToString
                DatZulauf(10, 2) = MittelPZu.ToString

                ' Dividing by the factor text converts it to Double under the current culture,
                ' and a non-numeric text raises a cast error. Example: 300 mg/l with factor
                ' 1.2 gives 250.
                If frmBerichtW.cbRohabwasserInZulBiologie.Checked = True Then
                    'Zulaufwerte mit Berechnungsfaktor anzeigen
                    Dim Zula_bB_BSB5 As Double
                    Dim Zula_bB_CSB As Double
                    Dim Zula_bB_NH4_N As Double
                    Dim Zula_bB_NGes As Double
                    Dim Zula_bB_PGes As Double
                    ' Row e divides each inflow mean by the factor typed on frmBerichtW. When the
                    ' box is unchecked, row e keeps its label with empty values.
                    Zula_bB_BSB5 = Format(MittelBSBZu / frmBerichtW.txZulaufBiologieFaktor.Text, "0")
                    Zula_bB_CSB = Format(MittelCSBZu / frmBerichtW.txZulaufBiologieFaktor.Text, "0")
                    Zula_bB_NH4_N = Format(MittelNH4Zu / frmBerichtW.txZulaufBiologieFaktor.Text, "0.0")
                    Zula_bB_NGes = Format(MittelNZu / frmBerichtW.txZulaufBiologieFaktor.Text, "0.0")
                    Zula_bB_PGes = Format(MittelPZu / frmBerichtW.txZulaufBiologieFaktor.Text, "0.0")

                    DatZulauf(0, 3) = "e"
                    DatZulauf(1, 3) = "Average inflow biological part"
                    DatZulauf(2, 3) = "mg/l"
                    DatZulauf(3, 3) = Zula_bB_BSB5.ToString
                    DatZulauf(4, 3) = Zula_bB_CSB.ToString
                    DatZulauf(5, 3) = Zula_bB_NH4_N.ToString
                    DatZulauf(6, 3) = ""
                    DatZulauf(7, 3) = ""
                    DatZulauf(8, 3) = ""
                    DatZulauf(9, 3) = Zula_bB_NGes.ToString
                    DatZulauf(10, 3) = Zula_bB_PGes.ToString
                Else
                    DatZulauf(0, 3) = "e"
                    DatZulauf(1, 3) = "Average inflow biological part"
                    DatZulauf(2, 3) = "mg/l"
                    DatZulauf(3, 3) = ""
                    DatZulauf(4, 3) = ""
                    DatZulauf(5, 3) = ""
                    DatZulauf(6, 3) = ""
                    DatZulauf(7, 3) = ""
                    DatZulauf(8, 3) = ""
                    DatZulauf(9, 3) = ""
                    DatZulauf(10, 3) = ""
                End If

                DatZulauf(0, 4) = "f"
                DatZulauf(1, 4) = "Average inflow wastewater load of Plant"
                DatZulauf(2, 4) = "kg/d"
                DatZulauf(3, 4) = MittelFrBSB.ToString
                DatZulauf(4, 4) = MittelFrCSB.ToString
                DatZulauf(5, 4) = ""
                DatZulauf(6, 4) = ""
                DatZulauf(7, 4) = ""
                DatZulauf(8, 4) = ""
                DatZulauf(9, 4) = MittelFrNZu.ToString
                DatZulauf(10, 4) = MittelFrPZu.ToString

                Dim EWNameBSB5 As String = ""
                ' The second If belongs to the Else of the first on the same line. EWNameBSB5
                ' would stay "" only if EWBasis were neither value, which the code above never
                ' produces.
                If EWBasis = "60" Then EWNameBSB5 = EW_BSBWert Else If EWBasis = "120" Then EWNameBSB5 = EW_CSBWert

                DatZulauf(0, 5) = "g"
                ' Row g joins the design capacity with the EW name. Its load text goes into column
                ' 3, which the last row built below stretches across all parameter columns.
                DatZulauf(1, 5) = "Plant capacity = " & AusbauEW & " (IH-" & EWNameBSB5 & ")"
                DatZulauf(2, 5) = ""
                ' EWausFracht decides only the wording here. Without it EWBelastung prints 0,
                ' because no load mean was computed.
                If EWausFracht = "True" Then
                    If EWBasis = "60" Then
                        DatZulauf(3, 5) = "Actual load  (BOD5-Load)  =  " & EWBelastung & " (IH-" & EWNameBSB5 & ")"
                    Else
                        DatZulauf(3, 5) = "Actual load  (COD-Load)  =  " & EWBelastung & " (IH-" & EWNameBSB5 & ")"
                    End If
                Else
                    DatZulauf(3, 5) = "Average load =  " & EWBelastung & " (IH-" & EWNameBSB5 & ")"
                End If
                DatZulauf(4, 5) = ""
                DatZulauf(5, 5) = ""
                DatZulauf(6, 5) = ""
                DatZulauf(7, 5) = ""
                DatZulauf(8, 5) = ""
                DatZulauf(9, 5) = ""
                DatZulauf(10, 5) = ""
            Else
                'Überschrift drucken
                .sSetFontEasy("Arial", 11, 1, 1)
                .pTextOut("Zulauf ", RandLinks, .gCurrentY_Table + 100)

                DatZulauf(0, 0) = ""
                DatZulauf(1, 0) = "organische, anorganische Belastung"
                DatZulauf(2, 0) = ""
                DatZulauf(3, 0) = "BSB5"
                DatZulauf(4, 0) = "CSB"
                DatZulauf(5, 0) = "NH4-N"
                DatZulauf(6, 0) = ""
                DatZulauf(7, 0) = ""
                DatZulauf(8, 0) = ""
                DatZulauf(9, 0) = "GesN"
                DatZulauf(10, 0) = "Pges"

                DatZulauf(0, 1) = ""
                DatZulauf(1, 1) = "Auswertungszeitraum"
                DatZulauf(2, 1) = ""
                DatZulauf(3, 1) = "H"
                DatZulauf(4, 1) = "H"
                DatZulauf(5, 1) = "H"
                DatZulauf(6, 1) = ""
                DatZulauf(7, 1) = ""
                DatZulauf(8, 1) = ""
                DatZulauf(9, 1) = "H"
                DatZulauf(10, 1) = "H"

                DatZulauf(0, 2) = "d"
                DatZulauf(1, 2) = "Zulauf Rohabwasser, Mittelwert"
                DatZulauf(2, 2) = "mg/l"
                DatZulauf(3, 2) = MittelBSBZu.ToString
                DatZulauf(4, 2) = MittelCSBZu.ToString
                DatZulauf(5, 2) = MittelNH4Zu.ToString
                DatZulauf(6, 2) = ""
                DatZulauf(7, 2) = ""
                DatZulauf(8, 2) = ""
                DatZulauf(9, 2) = MittelNZu.ToString
                DatZulauf(10, 2) = MittelPZu.ToString
                '------------------------------------------------

                If frmBerichtW.cbRohabwasserInZulBiologie.Checked = True Then
                    'Zulaufwerte mit Berechnungsfaktor anzeigen
                    Dim Zula_bB_BSB5 As Double
                    Dim Zula_bB_CSB As Double
                    Dim Zula_bB_NH4_N As Double
                    Dim Zula_bB_NGes As Double
                    Dim Zula_bB_PGes As Double
                    Zula_bB_BSB5 = Format(MittelBSBZu / frmBerichtW.txZulaufBiologieFaktor.Text, "0")
                    Zula_bB_CSB = Format(MittelCSBZu / frmBerichtW.txZulaufBiologieFaktor.Text, "0")
                    Zula_bB_NH4_N = Format(MittelNH4Zu / frmBerichtW.txZulaufBiologieFaktor.Text, "0.0")
                    Zula_bB_NGes = Format(MittelNZu / frmBerichtW.txZulaufBiologieFaktor.Text, "0.0")
                    Zula_bB_PGes = Format(MittelPZu / frmBerichtW.txZulaufBiologieFaktor.Text, "0.0")

                    DatZulauf(0, 3) = "e"
                    DatZulauf(1, 3) = "Zulauf biologischer Teil, Mittelwert"
                    DatZulauf(2, 3) = "mg/l"
                    DatZulauf(3, 3) = Zula_bB_BSB5.ToString
                    DatZulauf(4, 3) = Zula_bB_CSB.ToString
                    DatZulauf(5, 3) = Zula_bB_NH4_N.ToString
                    DatZulauf(6, 3) = ""
                    DatZulauf(7, 3) = ""
                    DatZulauf(8, 3) = ""
                    DatZulauf(9, 3) = Zula_bB_NGes.ToString
                    DatZulauf(10, 3) = Zula_bB_PGes.ToString
                Else
                    DatZulauf(0, 3) = "e"
                    DatZulauf(1, 3) = "Zulauf biologischer Teil, Mittelwert"
                    DatZulauf(2, 3) = "mg/l"
                    DatZulauf(3, 3) = ""
                    DatZulauf(4, 3) = ""
                    DatZulauf(5, 3) = ""
                    DatZulauf(6, 3) = ""
                    DatZulauf(7, 3) = ""
                    DatZulauf(8, 3) = ""
                    DatZulauf(9, 3) = ""
                    DatZulauf(10, 3) = ""
                End If

                DatZulauf(0, 4) = "f"
                DatZulauf(1, 4) = "Mittlere Zulauffracht der Kläranlage"
                DatZulauf(2, 4) = "kg/d"
                ' The German table rounds the BSB and CSB inflow loads to whole kg/d; the
                ' English table prints the unrounded means.
                DatZulauf(3, 4) = Format(MittelFrBSB, "0")
                DatZulauf(4, 4) = Format(MittelFrCSB, "0")
                DatZulauf(5, 4) = ""
                DatZulauf(6, 4) = ""
                DatZulauf(7, 4) = ""
                DatZulauf(8, 4) = ""
                DatZulauf(9, 4) = MittelFrNZu.ToString
                DatZulauf(10, 4) = MittelFrPZu.ToString

                Dim EWNameBSB5 As String = ""
                If EWBasis = "60" Then EWNameBSB5 = EW_BSBWert Else If EWBasis = "120" Then EWNameBSB5 = EW_CSBWert

                DatZulauf(0, 5) = "g"
                ' The German wording puts the EW name directly after "EW", with no space.
                DatZulauf(1, 5) = "Ausbaugröße = " & AusbauEW & " EW" & EWNameBSB5
                DatZulauf(2, 5) = ""
                If EWausFracht = "True" Then
                    If EWBasis = "60" Then
                        DatZulauf(3, 5) = "Tatsächliche Belastung  (BSB5-Fracht)  =  " & EWBelastung & "  EW" & EWNameBSB5
                    Else
                        DatZulauf(3, 5) = "Tatsächliche Belastung  (CSB-Fracht)  =  " & EWBelastung & "  EW" & EWNameBSB5
                    End If
                Else
                    DatZulauf(3, 5) = "Mittlere Belastung =  " & EWBelastung & "  EW" & EWNameBSB5
                End If
                DatZulauf(4, 5) = ""
                DatZulauf(5, 5) = ""
                DatZulauf(6, 5) = ""
                DatZulauf(7, 5) = ""
                DatZulauf(8, 5) = ""
                DatZulauf(9, 5) = ""
                DatZulauf(10, 5) = ""
            End If

            '----------------------------------------------
            Dim TabZulauf As New Dorsatix.KHPE50.Tables.Table

            ' cc_b is recomputed with the same formula before every table, so each table gets the
            ' same unit.
            cc_b = CInt((.gPrinter.PaperX_zmm - 400) / 29) 'Breitenspalter

            'tabellenform festlegen
            TabZulauf.Width = .gPrinter.PaperSize
            TabZulauf.Height = .gPrinter.PaperY_zmm / 2
            TabZulauf.X = RandLinks
            TabZulauf.Y = .gCurrentY_Text
            TabZulauf.LinesColor(Color.Black)

            ' The loop draws rows 0 to 4 of DatZulauf. Row 5 is built separately below, with three
            ' wide cells instead of eleven.
            For i = 0 To 4
                Dim row As New Dorsatix.KHPE50.Tables.TableRow
                row.Height = 60
                row.Width = TabZulauf.Width
                ' Row 1 holds the H/N period letters and is drawn lower, in size 6.
                If i = 1 Then row.Height = 40
                For j = 0 To 10
                    Dim ZFarbe As New Dorsatix.KHPE50.Tables.TableCell

                    If j = 0 Then
                        If i = 0 Then ZFarbe.Backcolor = Color.Gainsboro
                        ZFarbe.Width = cc_b * 1
                        ZFarbe.Font.Size = 7
                        ZFarbe.VCenter = True
                    ElseIf j = 1 Then
                        ZFarbe.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Left
                        ZFarbe.Font.Size = 9
                        If i = 0 Then ZFarbe.Backcolor = Color.Gainsboro
                        ZFarbe.Width = cc_b * 10
                        ZFarbe.VCenter = True
                    ElseIf j >= 2 And j <= 10 Then
                        ZFarbe.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Center
                        ZFarbe.Font.Size = 9
                        If i = 0 Then
                            ZFarbe.Backcolor = Color.Gainsboro
                            ZFarbe.Font.Size = 9
                            ZFarbe.Font.Bold = 255
                        End If
                        If i = 1 Then ZFarbe.Font.Size = 6
                        ZFarbe.Width = cc_b * 2
                        ZFarbe.VCenter = True
                    End If

                    ZFarbe.Text = DatZulauf(j, i)
                    row.Add(ZFarbe, False)
                    If i = 1 Then ZFarbe.Font.Size = 6
                Next

                TabZulauf.Add(row, False)
            Next

            'letzte Zeile hinzufügen
            Dim row1 As New Dorsatix.KHPE50.Tables.TableRow
            ' The last row is 90 units high and spans 1 + 10 + 18 = 29 units, the full width of
            ' the eleven columns above (1 + 10 + 9 × 2).
            row1.Height = 90
            row1.Width = TabZulauf.Width

            Dim ZFarbe1 As New Dorsatix.KHPE50.Tables.TableCell
            ZFarbe1.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Center
            ZFarbe1.Backcolor = Color.Gainsboro
            ZFarbe1.Width = cc_b
            ZFarbe1.Font.Size = 7
            ZFarbe1.VCenter = True
            ' Only columns 0, 1 and 3 of row 5 are printed. The load text of column 3 spans the 18
            ' units of the parameter columns.
            ZFarbe1.Text = DatZulauf(0, 5)
            row1.Add(ZFarbe1, False)

            ZFarbe1 = New Dorsatix.KHPE50.Tables.TableCell
            ZFarbe1.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Left
            ZFarbe1.Backcolor = Color.Gainsboro
            ZFarbe1.Width = cc_b * 10
            ZFarbe1.Font.Size = 9
            ZFarbe1.VCenter = True
            ZFarbe1.Font.Bold = 255
            ZFarbe1.Text = DatZulauf(1, 5)
            row1.Add(ZFarbe1, False)

            ZFarbe1 = New Dorsatix.KHPE50.Tables.TableCell
            ZFarbe1.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Left
            ZFarbe1.Backcolor = Color.Gainsboro
            ZFarbe1.Width = cc_b * 18
            ZFarbe1.Font.Size = 9
            ZFarbe1.VCenter = True
            ZFarbe1.Font.Bold = 255
            ZFarbe1.Text = DatZulauf(3, 5)
            row1.Add(ZFarbe1, False)

            TabZulauf.Add(row1, False)

            'Drucken
            '------------------------------------------------------------------------
            .pTableDraw(TabZulauf)

            ' DatAblauf has 11 columns and 7 rows: header, period letters, means, loads, removal
            ' rates and the two level rows.
            Dim DatAblauf(10, 6) As String
            If Sprache = "e" Then
                'Überschrift drucken
                .sSetFontEasy("Arial", 11, 1, 1)
                .pTextOut("Effluent ", RandLinks, .gCurrentY_Table + 100)

                DatAblauf(0, 0) = ""
                DatAblauf(1, 0) = ""
                DatAblauf(2, 0) = ""
                DatAblauf(3, 0) = "BOD5"
                DatAblauf(4, 0) = "COD"
                DatAblauf(5, 0) = "NH4-N"
                DatAblauf(6, 0) = "NO3-N"
                DatAblauf(7, 0) = "NO2-N"
                DatAblauf(8, 0) = "Ninorg"
                DatAblauf(9, 0) = "TotN (TN)"
                DatAblauf(10, 0) = "Ptot"

                DatAblauf(0, 1) = ""
                DatAblauf(1, 1) = "Evaluation period"
                DatAblauf(2, 1) = ""
                DatAblauf(3, 1) = "H"
                DatAblauf(4, 1) = "H"
                ' The letters mark the period each value covers. H stands for BSB, CSB and
                ' Pges; N for the nitrogen species, whose values come from the N-range series.
                DatAblauf(5, 1) = "N"
                DatAblauf(6, 1) = "N"
                DatAblauf(7, 1) = "N"
                DatAblauf(8, 1) = "N"
                DatAblauf(9, 1) = "N"
                DatAblauf(10, 1) = "H"

                DatAblauf(0, 2) = "h"
                DatAblauf(1, 2) = "Average"
                DatAblauf(2, 2) = "mg/l"
                DatAblauf(3, 2) = MittelBSBAb.ToString
                DatAblauf(4, 2) = MittelCSBAb.ToString
                DatAblauf(5, 2) = MittelNH4Ab.ToString
                DatAblauf(6, 2) = MittelNO3Ab.ToString
                DatAblauf(7, 2) = MittelNO2Ab.ToString
                ' The Ninorg/Nges column prints the Nges effluent mean, and the level row places
                ' StufeN under it.
                DatAblauf(8, 2) = MittelNgesAb.ToString
                DatAblauf(9, 2) = MittelGesNAb.ToString
                DatAblauf(10, 2) = MittelPAb.ToString

                DatAblauf(0, 3) = "i"
                DatAblauf(1, 3) = "Average effluent wastewater load"
                DatAblauf(2, 3) = "kg/d"
                ' The loads in row i are the daily-load means from the second pass, not the
                ' concentration-based loads computed after it.
                DatAblauf(3, 3) = MittelFrBSBAb.ToString
                DatAblauf(4, 3) = MittelFrCSBAb.ToString
                DatAblauf(5, 3) = ""
                DatAblauf(6, 3) = ""
                DatAblauf(7, 3) = ""
                DatAblauf(8, 3) = ""
                DatAblauf(9, 3) = MittelFrNAb.ToString
                DatAblauf(10, 3) = MittelFrPAb.ToString

                DatAblauf(0, 4) = "j"
                DatAblauf(1, 4) = "Degree of degradation"
                DatAblauf(2, 4) = "%"
                ' Removal rates are printed for BSB, CSB, GesN and Pges; the other columns stay
                ' empty.
                DatAblauf(3, 4) = AbbauBSB.ToString
                DatAblauf(4, 4) = AbbauCSB.ToString
                DatAblauf(5, 4) = ""
                DatAblauf(6, 4) = ""
                DatAblauf(7, 4) = ""
                DatAblauf(8, 4) = ""
                DatAblauf(9, 4) = AbbauGesN.ToString
                DatAblauf(10, 4) = AbbauP.ToString

                ' Rows 5 and 6 carry the levels: oxygen demand from BSB, CSB and NH4-N,
                ' nutrients from Nges and Pges. The loop below shades them and sets them bold.
                DatAblauf(0, 5) = ""
                DatAblauf(1, 5) = "Oxygen demand level"
                DatAblauf(2, 5) = ""
                DatAblauf(3, 5) = StufeBSB.ToString
                DatAblauf(4, 5) = StufeCSB.ToString
                DatAblauf(5, 5) = StufeNH4.ToString
                DatAblauf(6, 5) = ""
                DatAblauf(7, 5) = ""
                DatAblauf(8, 5) = ""
                DatAblauf(9, 5) = ""
                DatAblauf(10, 5) = ""

                DatAblauf(0, 6) = ""
                DatAblauf(1, 6) = "Nutrient loading level"
                DatAblauf(2, 6) = ""
                DatAblauf(3, 6) = ""
                DatAblauf(4, 6) = ""
                DatAblauf(5, 6) = ""
                DatAblauf(6, 6) = ""
                DatAblauf(7, 6) = ""
                ' StufeN sits in column 8 and StufeP in column 10, matching their parameter
                ' columns.
                DatAblauf(8, 6) = StufeN.ToString
                DatAblauf(9, 6) = ""
                DatAblauf(10, 6) = StufeP.ToString
            Else
                'Überschrift drucken
                .sSetFontEasy("Arial", 11, 1, 1)
                .pTextOut("Ablauf ", RandLinks, .gCurrentY_Table + 100)

                DatAblauf(0, 0) = ""
                DatAblauf(1, 0) = ""
                DatAblauf(2, 0) = ""
                DatAblauf(3, 0) = "BSB5"
                DatAblauf(4, 0) = "CSB"
                DatAblauf(5, 0) = "NH4-N"
                DatAblauf(6, 0) = "NO3-N"
                DatAblauf(7, 0) = "NO2-N"
                DatAblauf(8, 0) = "Nges"
                DatAblauf(9, 0) = "GesN"
                DatAblauf(10, 0) = "Pges"

                DatAblauf(0, 1) = ""
                DatAblauf(1, 1) = "Auswertungszeitraum"
                DatAblauf(2, 1) = ""
                DatAblauf(3, 1) = "H"
                DatAblauf(4, 1) = "H"
                DatAblauf(5, 1) = "N"
                DatAblauf(6, 1) = "N"
                DatAblauf(7, 1) = "N"
                DatAblauf(8, 1) = "N"
                DatAblauf(9, 1) = "N"
                DatAblauf(10, 1) = "H"

                DatAblauf(0, 2) = "h"
                DatAblauf(1, 2) = "Mittelwert"
                DatAblauf(2, 2) = "mg/l"
                DatAblauf(3, 2) = MittelBSBAb.ToString
                DatAblauf(4, 2) = MittelCSBAb.ToString
                DatAblauf(5, 2) = MittelNH4Ab.ToString
                DatAblauf(6, 2) = MittelNO3Ab.ToString
                DatAblauf(7, 2) = MittelNO2Ab.ToString
                DatAblauf(8, 2) = MittelNgesAb.ToString
                DatAblauf(9, 2) = MittelGesNAb.ToString
                DatAblauf(10, 2) = MittelPAb.ToString

                DatAblauf(0, 3) = "i"
                DatAblauf(1, 3) = "Mittlere Ablauffracht der Kläranlage"
                DatAblauf(2, 3) = "kg/d"
                DatAblauf(3, 3) = MittelFrBSBAb.ToString
                DatAblauf(4, 3) = MittelFrCSBAb.ToString
                DatAblauf(5, 3) = ""
                DatAblauf(6, 3) = ""
                DatAblauf(7, 3) = ""
                DatAblauf(8, 3) = ""
                DatAblauf(9, 3) = MittelFrNAb.ToString
                DatAblauf(10, 3) = MittelFrPAb.ToString

                DatAblauf(0, 4) = "j"
                DatAblauf(1, 4) = "Abbaugrad"
                DatAblauf(2, 4) = "%"
                DatAblauf(3, 4) = AbbauBSB.ToString
                DatAblauf(4, 4) = AbbauCSB.ToString
                DatAblauf(5, 4) = ""
                DatAblauf(6, 4) = ""
                DatAblauf(7, 4) = ""
                DatAblauf(8, 4) = ""
                DatAblauf(9, 4) = AbbauGesN.ToString
                DatAblauf(10, 4) = AbbauP.ToString

                DatAblauf(0, 5) = ""
                DatAblauf(1, 5) = "Sauerstoffbedarfsstufe"
                DatAblauf(2, 5) = ""
                DatAblauf(3, 5) = StufeBSB.ToString
                DatAblauf(4, 5) = StufeCSB.ToString
                DatAblauf(5, 5) = StufeNH4.ToString
                DatAblauf(6, 5) = ""
                DatAblauf(7, 5) = ""
                DatAblauf(8, 5) = ""
                DatAblauf(9, 5) = ""
                DatAblauf(10, 5) = ""

                DatAblauf(0, 6) = ""
                DatAblauf(1, 6) = "Nährstoffbelastungsstufe"
                DatAblauf(2, 6) = ""
                DatAblauf(3, 6) = ""
                DatAblauf(4, 6) = ""
                DatAblauf(5, 6) = ""
                DatAblauf(6, 6) = ""
                DatAblauf(7, 6) = ""
                DatAblauf(8, 6) = StufeN.ToString
                DatAblauf(9, 6) = ""
                DatAblauf(10, 6) = StufeP.ToString
            End If

            Dim TabAblauf As New Dorsatix.KHPE50.Tables.Table

            cc_b = CInt((.gPrinter.PaperX_zmm - 400) / 29) 'Breitenspalter

            'tabellenform festlegen
            TabAblauf.Width = .gPrinter.PaperSize
            TabAblauf.Height = .gPrinter.PaperY_zmm / 2
            TabAblauf.X = RandLinks
            TabAblauf.Y = .gCurrentY_Text
            TabAblauf.LinesColor(Color.Black)

            ' The table has seven rows. Row 1 is reduced to height 40 while its first cell is
            ' built, and because the row object is shared, the whole row takes that height.
            For i = 0 To 6
                Dim row As New Dorsatix.KHPE50.Tables.TableRow
                row.Height = 60
                row.Width = TabAblauf.Width
                If i = 0 Then row.Backcolor = Color.Gainsboro
                For j = 0 To 10
                    Dim ZFarbe As New Dorsatix.KHPE50.Tables.TableCell

                    If j = 0 Then
                        ZFarbe.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Center
                        ZFarbe.Font.Size = 9
                        ZFarbe.Width = cc_b * 1
                        If i = 0 Then
                            ZFarbe.Backcolor = Color.Gainsboro
                            ZFarbe.Font.Size = 9
                        End If
                        If i = 1 Then
                            ZFarbe.Font.Size = 7
                            row.Height = 40
                        End If
                        ' Level rows 5 and 6 are shaded and bold in every column.
                        If i = 5 Or i = 6 Then
                            ZFarbe.Backcolor = Color.Gainsboro
                            ZFarbe.Font.Size = 9
                            ZFarbe.Font.Bold = 255
                        End If
                        ZFarbe.VCenter = True
                    ElseIf j = 1 Then
                        ZFarbe.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Left
                        ZFarbe.Font.Size = 9
                        If i = 0 Then
                            ZFarbe.Backcolor = Color.Gainsboro
                            ZFarbe.Font.Size = 9
                            ZFarbe.Font.Bold = 255
                        End If
                        If i = 1 Then ZFarbe.Font.Size = 6
                        If i = 5 Or i = 6 Then
                            ZFarbe.Backcolor = Color.Gainsboro
                            ZFarbe.Font.Size = 9
                            ZFarbe.Font.Bold = 255
                        End If
                        ZFarbe.Width = cc_b * 10
                        ZFarbe.VCenter = True
                    ElseIf j >= 2 And j <= 10 Then
                        ZFarbe.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Center
                        ZFarbe.Font.Size = 9
                        If i = 0 Then
                            ZFarbe.Backcolor = Color.Gainsboro
                            ZFarbe.Font.Size = 9
                            ZFarbe.Font.Bold = 255
                        End If
                        If i = 1 Then ZFarbe.Font.Size = 6
                        If i = 5 Or i = 6 Then
                            ZFarbe.Backcolor = Color.Gainsboro
                            ZFarbe.Font.Size = 9
                            ZFarbe.Font.Bold = 255
                        End If
                        ZFarbe.Width = cc_b * 2
                        ZFarbe.VCenter = True
                    End If

                    ZFarbe.Text = DatAblauf(j, i)
                    row.Add(ZFarbe, False)
                Next
                TabAblauf.Add(row, False)
            Next
            .pTableDraw(TabAblauf)

            'Balkengrafik
            If Sprache = "e" Then
                ' The bar graphic takes 9 × 6 width units at the left. The level table and the
                ' power line start 11 units in, to its right.
                .pPicture(ePictureboxSBStufe, RandLinks, .gCurrentY_Table + 100, cc_b * 9, cc_b * 6) 'bild platzieren
            Else
                ' German output places PictureboxSBStufe and English output places
                ' ePictureboxSBStufe, both at the same position and size.
                .pPicture(PictureboxSBStufe, RandLinks, .gCurrentY_Table + 100, cc_b * 9, cc_b * 6) 'bild platzieren
            End If

            .sSetFontEasy("Arial", 11, 1, 0)
            'Überschrift drucken
            If Sprache = "e" Then
                ' The level heading and the level table start 11 units in, two units to the right
                ' of the 9-unit bar graphic.
                .pTextOut("Total Level ", RandLinks + (cc_b * 11), .gCurrentY_Table + 100)
            Else
                .pTextOut("Gesamtstufe ", RandLinks + (cc_b * 11), .gCurrentY_Table + 100)
            End If

            Dim zeigOben As Double
            ' Overall levels: the mean of the three oxygen-demand levels and the mean of the
            ' two nutrient levels, printed both rounded and with one decimal. Example: 2, 3
            ' and 2 give 2.3 unrounded and 2 rounded; P 2 and N 4 give 3.0 and 3.
            zeigOben = (StufeBSB + StufeCSB + StufeNH4) / 3
            ' The one-decimal text is taken before zeigOben is rounded in place on the next line.
            ' Swapping the two lines would print the rounded value twice.
            Dim zeigOben1 As String = Format(zeigOben, "0.0")
            ' Rounded to whole levels: 2.3 gives 2, and 2.7 gives 3.
            zeigOben = Format(zeigOben, "0")

            Dim zeigUnten As Double
            ' The nutrient level is the mean of the Pges and Nges levels. For example, levels 2
            ' and 4 give 3.0.
            zeigUnten = (StufeP + StufeN) / 2
            Dim zeigUnten1 As String = Format(zeigUnten, "0.0")
            zeigUnten = Format(zeigUnten, "0")

            ' Only columns 0 to 3 of rows 0 and 1 go into the table. DatStufe(0, 3) is reused
            ' as the text of the power line.
            Dim DatStufe(9, 10) As String
            ' DatStufe is indexed (column, row) like the other tables, and only columns 0 to 3 of
            ' rows 0 and 1 are drawn.
            If Sprache = "e" Then
                DatStufe(0, 0) = "Oxygen demand level"
                DatStufe(1, 0) = zeigOben.ToString
                DatStufe(2, 0) = "Nutrient loading level"
                DatStufe(3, 0) = zeigUnten.ToString
                DatStufe(0, 1) = "(Not rounded)"
                DatStufe(1, 1) = zeigOben1
                DatStufe(2, 1) = "(Not rounded)"
                DatStufe(3, 1) = zeigUnten1
            Else
                DatStufe(0, 0) = "Sauerstoffbedarfsstufe"
                DatStufe(1, 0) = zeigOben.ToString
                DatStufe(2, 0) = "Nährstoffbelastungsstufe"
                DatStufe(3, 0) = zeigUnten.ToString
                DatStufe(0, 1) = "(Nicht gerundet)"
                DatStufe(1, 1) = zeigOben1
                DatStufe(2, 1) = "(Nicht gerundet)"
                DatStufe(3, 1) = zeigUnten1
            End If

            Dim TabStufe As New Dorsatix.KHPE50.Tables.Table

            cc_b = CInt((.gPrinter.PaperX_zmm - 400) / 29) 'Breitenspalter

            'tabellenform festlegen
            TabStufe.Width = .gPrinter.PaperSize
            TabStufe.Height = .gPrinter.PaperY_zmm / 2
            ' X lies 11 units right of the margin, and Y adds 10 to the current text position.
            TabStufe.X = RandLinks + (cc_b * 11)
            TabStufe.Y = .gCurrentY_Text + 10
            TabStufe.LinesColor(Color.Black)

            For i = 0 To 1
                Dim row As New Dorsatix.KHPE50.Tables.TableRow
                ' Row 0 carries the bold level values; row 1, lower and in size 7, carries the
                ' unrounded ones.
                If i = 0 Then row.Height = 90 Else row.Height = 40

                row.Width = TabStufe.Width
                If i = 0 Then row.Backcolor = Color.Gainsboro
                For j = 0 To 3
                    Dim ZFarbe As New Dorsatix.KHPE50.Tables.TableCell

                    ' Label columns are 7 units and value columns 2 units wide. The table spans 7
                    ' + 2 + 7 + 2 = 18 units and ends at unit 29, the right edge of the tables
                    ' above.
                    If j = 0 Or j = 2 Then
                        ZFarbe.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Left
                        ZFarbe.Font.Size = 9
                        If i = 0 Then
                            ZFarbe.Backcolor = Color.Gainsboro
                            ZFarbe.Font.Size = 9
                            ZFarbe.Font.Bold = 255
                        End If
                        If i = 1 Then ZFarbe.Font.Size = 7
                        ZFarbe.Width = cc_b * 7
                        ZFarbe.VCenter = True
                    ElseIf j = 1 Or j = 3 Then
                        ZFarbe.TextAligment = Dorsatix.KHPE50.Tables.Table.gTableFormat.Center
                        ZFarbe.Font.Size = 9
                        If i = 0 Then
                            ZFarbe.Backcolor = Color.Gainsboro
                            ZFarbe.Font.Size = 9
                            ZFarbe.Font.Bold = 255
                        End If
                        If i = 1 Then ZFarbe.Font.Size = 7
                        ZFarbe.Width = cc_b * 2
                        ZFarbe.VCenter = True
                    End If

                    ZFarbe.Text = DatStufe(j, i)
                    row.Add(ZFarbe, False)
                Next
                TabStufe.Add(row, False)
            Next

            .pTableDraw(TabStufe)

            If Sprache = "e" Then
                ' Stromverbrauch is the sum of all daily power values of the H range, printed
                ' through ToString under the current culture.
                DatStufe(0, 3) = "Total energy consumption (power + own generation):    " & Stromverbrauch.ToString & " kWh/period"

                .sSetFontEasy("Arial", 9, 0)
                ' The power line is placed 90 units below the level table.
                .pTextOut(DatStufe(0, 3), RandLinks + (cc_b * 11), .gCurrentY_Table + 90)

                'Fuss drucken
                .sSetFontEasy("Arial", 10, 0)
                ' The signature line sits at a fixed distance above the paper bottom, and its
                ' date is the print date.
                .pTextOut("Level is set at:   " & Format(Date.Now, "dd.MM.yyyy") & "    signature: _____________________________  ", 150, .gPrinter.PaperY_zmm - 180)
                .sSetFontEasy("Arial", 5, 0)
                ' A small footer line sits 60 units above the bottom of the paper.
                .pTextOut("(C)Rentetix DALTETEC Operating Log NG", 150, .gPrinter.PaperY_zmm - 60)
            Else
                DatStufe(0, 3) = "Gesamter Stromverbrauch (Netz + Eigenerz.):    " & Stromverbrauch.ToString & " kWh/Zeitraum"
                .sSetFontEasy("Arial", 9, 0)
                .pTextOut(DatStufe(0, 3), RandLinks + (cc_b * 11), .gCurrentY_Table + 90)
                'Fuss drucken
                .sSetFontEasy("Arial", 10, 0)
                .pTextOut("Stufe festgelegt am:  " & Format(Date.Now, "dd.MM.yyyy") & "    Unterschrift: _____________________________  ", 150, .gPrinter.PaperY_zmm - 180)
                .sSetFontEasy("Arial", 5, 0)
                .pTextOut("(C)Rentetix DALTETEC Betriebstagebuch NG", 150, .gPrinter.PaperY_zmm - 60)
            End If

            ' The page and the print job are closed before the preview form is shown.
            .C_EndPage()
            .C_EndPrint()

            ' The preview form is brought to the front both before and after it is shown.
            .C_FormSetForeground()
            .C_FormShow()
            .C_FormSetForeground()

            'Speicher freigeben
            TabHydraulik.Dispose()
            ' The tables are disposed of only after the preview has been shown.
            TabZulauf.Dispose()
            TabAblauf.Dispose()
            TabStufe.Dispose()

        End With

    End Sub

End Class
