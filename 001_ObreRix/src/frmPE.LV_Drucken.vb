' Builds and prints a one-page evaluation of a treatment plant's operating results for two
' periods, H and N, chosen on frmBerichtW. Plant settings come first from the key/value table
' tblKA, then the extraneous-water row for the chosen year from tblFW. For each measured
' parameter, the mapping table tblBt names the table and column that hold its daily values, and
' those values are loaded into string arrays with one slot per fetched row. Two passes over the
' slots gather counts, sums, maxima and limit exceedances. These become means, loads, degradation
' rates and level classes, which are written into grids and drawn as four tables through the KHPE1
' print object before it is shown.
Imports Dorsatix.KHPE50


Partial Public Class frmPE
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Expects frmBerichtW to hold the period pickers, the year selector and CheckBox12. tblKA and
    ''' tblBt must each contain at least one row, because MoveFirst is called on them without an
    ''' empty check and ADO raises an error on an empty recordset. The recordset fields rsKAAdo,
    ''' rsFW, rsBtAdo and rsDatenH are opened, read and closed within this call. rsBtAdo stays open
    ''' across all parameter lookups, while rsDatenH is reopened for each parameter.
    ''' </summary>
    Public Sub LV_Drucken()

        ' Bounds of the calendar year that contains the H end date; they are only used to count
        ' that year's days for the annual extrapolation of JSM.
        Dim x_Von, x_Nach As Date
        Dim AuswTage As Integer
        ' Whole-day serial of the N period start; with xNach_Q it decides which fetched rows also
        ' count for the N-period statistics.
        Dim xVon_Q As Long
        Dim xNach_Q As Long
        Dim AuswTageOS As Integer
        ' Serials of the H period bound every data query, and their difference BetrBl sizes every
        ' per-slot array.
        Dim xVon_H As Long
        Dim xNach_H As Long
        Dim BetrBl As Integer
        ' Slot counter reused by every load loop; it restarts at 0 for each parameter and advances
        ' once per fetched row.
        Dim Q As Integer
        Dim KaDatum_Q As Long
        ' Left margin, in units of the print object's page, for every heading and table; the
        ' separator line starts 100 units further left.
        Dim RandLinks As Integer = 200

        'Grunddaten der Kläranlage
        Dim EW_Firme1 As String = ""
        Dim LK1 As String = ""
        Dim EW_Firme2 As String = ""
        Dim txtEW1 As String
        Dim NBNr1 As String = ""
        ' EW_BSB_usBV and EW_CSB_usBV are the per-EW divisors for the population-equivalent load;
        ' x_Ja decides which one is used and which one is printed as the EW suffix.
        Dim EW_BSB_usBV As String = ""
        Dim EW_CSB_usBV As String = ""
        Dim EWEZG As String
        Dim EWAZG As String = ""
        Dim Ew60 As String = ""
        ' Set to "60" when the Ew60 setting is "True" and to "120" otherwise; later code compares
        ' it as text to pick the BSB-based or CSB-based branch.
        Dim x_Ja As String
        Dim Spitz1 As String = ""
        Dim MischSpitzendurchfluss As String = ""
        Dim TWDurchflussMax As String = ""
        ' Filled from the MaxJSM setting and printed as the limit beside the extrapolated annual
        ' amount JSM.
        Dim AutoFl As String = ""
        Dim AuswZChecked As String

        'Stufenbemessung
        Dim SBSt_B1 As String = ""
        ' Each parameter has four ascending upper bounds that split the rounded outflow mean into
        ' classes 1 to 5; they stay strings until each class test converts them with CDbl.
        Dim SBSt_B2 As String = ""
        Dim SBSt_B3 As String = ""
        Dim SBSt_B4 As String = ""
        Dim SBSt_C1 As String = ""
        Dim SBSt_C2 As String = ""
        Dim SBSt_C3 As String = ""
        Dim SBSt_C4 As String = ""
        Dim SBSt_NH4N1 As String = ""
        Dim SBSt_NH4N2 As String = ""
        Dim SBSt_NH4N3 As String = ""
        Dim SBSt_NH4N4 As String = ""
        Dim SBSt_Nges1 As String = ""
        Dim SBSt_Nges2 As String = ""
        Dim SBSt_Nges3 As String = ""
        Dim SBSt_Nges4 As String = ""
        Dim SBSt_Pges1 As String = ""
        Dim SBSt_Pges2 As String = ""
        Dim SBSt_Pges3 As String = ""
        Dim SBSt_Pges4 As String = ""

        'Fremdwasser
        Dim Tabelle1 As String
        ' Tabelle1 selects which extraneous-water share is printed; SchRu1 and SchRu2 are
        ' alternative shares read from tblKA, and SchRu3 is the limit taken from tblFW.
        Dim SchRu1 As String
        Dim SchRu2 As String
        Dim SchRu3 As String
        Dim Anteil As String
        Dim Anteil1 As String
        Dim AktJahr As Decimal
        Dim JahrText As String

        'Betriebsparameter
        Dim Qbb, QBBSB, QBBDB As String
        ' Every *_Werte array holds one string per fetched row in Datumwert order; the *_WerteN
        ' twins hold the same values in the same slots but blanks where a row lies outside the N
        ' period.
        Dim QbbMwerte() As String
        Dim QbbBio, QBBSB_Bio, QBBDB_Bio As String
        Dim QbbMwerte_Bio() As String
        Dim Wetter_Para, Wetter_Kat, Wetter_DBNr As String
        Dim Wetter_Werte() As String
        Dim KaMz1Par, KatID, DBNr As String
        ' Both arrays come from the daily flow mapping: KaMz1MgWerte is the N-restricted copy used
        ' by the N pass, KaMz7MgWerte the full H copy used by the H pass.
        Dim KaMz1MgWerte() As String
        Dim KaMz7MgWerte() As String
        Dim DruZu_Para, DruZu_Kat, DruZu_DbNr, DruZu_Einheit As String
        ' Peak inflow values in the unit given by the mapping's eEinheit, which is printed as the
        ' unit in the first two hydraulic rows.
        Dim KaMz13Mg_Data() As String
        Dim FW_Para, FW_Kat, FW_DBNr As String
        Dim FW_Werte() As String
        Dim ZuBSB_Para, ZuBSB_Kat, ZuBSB_DBNr As String
        Dim ZuBSB_Werte() As String
        Dim ZuCSB_Para, ZuCSB_Kat, ZuCSB_DBNr As String
        Dim ZuCSB_Werte() As String
        Dim ZuNH4_Para, ZuNH4_Kat, ZuNH4_DBNr As String
        Dim ZuNH4_Werte() As String
        Dim ZuNH4_WerteN() As String
        Dim ZuGesN_Para, ZuGesN_Kat, ZuGesN_DBNr As String
        Dim ZuGesN_Werte() As String
        Dim ZuGesN_WerteN() As String
        Dim ZuP_Para, ZuP_Kat, ZuP_DBNr As String
        Dim ZuP_Werte() As String
        Dim AbBSB_Para, AbBSB_Kat, AbBSB_DBNr, AbBSB_Grenz As String
        Dim AbBSB_Werte() As String
        Dim AbCSB_Para, AbCSB_Kat, AbCSB_DBNr, AbCSB_Grenz As String
        Dim AbCSB_Werte() As String
        Dim AbNH4_Para, AbNH4_Kat, AbNH4_DBNr, AbNH4_Grenz As String
        Dim AbNH4_Werte() As String
        Dim AbNH4_WerteN() As String
        Dim AbNO3_Para, AbNO3_Kat, AbNO3_DBNr, AbNO3_Grenz As String
        Dim AbNO3_Werte() As String
        Dim AbNO3_WerteN() As String
        Dim AbNO2_Para, AbNO2_Kat, AbNO2_DBNr, AbNO2_Grenz As String
        Dim AbNO2_Werte() As String
        Dim AbNO2_WerteN() As String
        Dim AbNges_Para, AbNges_Kat, AbNges_DBNr, AbNges_Grenz As String
        Dim AbNges_Werte() As String
        Dim AbNges_WerteN() As String
        Dim AbGesN_Para, AbGesN_Kat, AbGesN_DBNr, AbGesN_Grenz As String
        Dim AbGesN_Werte() As String
        Dim AbGesN_WerteN() As String
        Dim AbP_Para, AbP_Kat, AbP_DBNr, AbP_Grenz As String
        Dim AbP_Werte() As String

        'Hydraulik
        Dim Tag As Integer
        Dim Wetter As String
        ' Holds the rounded sum of daily flows during the N pass and afterwards their whole-number
        ' mean; that mean is also the flow base for the nitrogen loads.
        Dim SumZuN As Long
        Dim AnzZuN As Long
        Dim MaxZuTW As Integer
        Dim MaxZu As Double
        Dim MaxTagTW As Double
        ' Accumulates daily flows in the H pass and becomes their rounded mean afterwards; it is
        ' the flow base for all H-period loads.
        Dim MittelTW As Double
        Dim AnzTW As Long
        Dim AnzTWTage As Integer
        Dim SumTagAlle As Long
        Dim AnzTagAlle As Integer
        Dim AbwMenge As Double
        ' Collects the total flow of TW days in the H pass and is then extrapolated to an annual
        ' amount for the calendar year.
        Dim JSM As Double
        Dim SWMenge As Double
        Dim SumRest As Double
        Dim AnzRest As Long

        'Tagesfrachten
        Dim AnzFracht As Integer
        ' Per-day load figures, only filled when EWausFracht is "True"; FrTagMittel is then the
        ' load base for EWBelastung.
        Dim FrTagQ, FrTagBSB, FrTag, FrTagMax, FrTagMin, FrTagSum, FrTagMittel As Double
        Dim EWBelastung As Double

        'Zulauf
        Dim AnzZuBSB, AnzZuCSB, AnzZuGesN, AnzZuNH4, AnzZuP As Long
        Dim MwZuBSB, MwZuCSB, MwZuGesN, MwZuNH4, MwZuP As Double
        Dim FrZuBSB, FrZuCSB, FrZuGesN, FrZuNinorg, FrZuNH4, FrZuNO2, FrZuNO3, FrZuP As Double

        'Ablauf
        Dim AnzAbBSB, AnzAbCSB, AnzAbNH4, AnzAbNO2, AnzAbNO3 As Integer
        Dim AnzAbNges, AnzAbGesN, AnzAbP As Long
        Dim MaxAbBSB, MaxAbCSB, MaxAbGesN, MaxAbNges, MaxAbNH4, MaxAbNO2, MaxAbNO3, MaxAbP As Double
        Dim SumAbBSB, SumAbCSB, SumAbGesN, SumAbNges, SumAbNH4, SumAbNO2, SumAbNO3, SumAbP As Double
        ' Exceedance counters are Doubles but only ever increase by 1, so they print as whole
        ' numbers.
        Dim UebAbBSB, UebAbCSB, UebAbGesN, UebAbNges, UebAbNH4, UebAbNO2, UebAbNO3, UebAbP As Double
        Dim MwAbBSB, MwAbCSB, MwAbGesN, MwAbNges, MwAbNH4, MwAbNO2, MwAbNO3, MwAbP As Double
        Dim FrAbBSB, FrAbCSB, FrAbGesN, FrAbNges, FrAbNH4, FrAbNO2, FrAbNO3, FrAbP As Double
        Dim AbbauBSB, AbbauCSB, AbbauGesN, AbbauNges, AbbauNH4, AbbauNO2, AbbauNO3, AbbauP As Double
        Dim SumStrom As Double
        Dim SumStromBio As Double

        'Stufen
        Dim MwBSBGerundet, MwCSBGerundet, MwNgesGerundet, MwNH4Gerundet, MwPGerundet As Double
        Dim StufeBSB, StufeCSB, StufeNH4, StufeP, StufeNges As Integer
        Dim SauerstoffStufe As Double
        Dim SauerstoffText As String
        Dim NaehrstoffStufe As Double
        Dim NaehrstoffText As String

        'Druck
        Dim Spaltenbreite As Integer
        ' Four tables are built and drawn in order: hydraulics, inflow, outflow and the overall
        ' levels.
        Dim TblHyd, TblZu, TblAb, TblStufe As Tables.Table
        Dim RowHyd, RowZu, RowAb, RowSt As Tables.TableRow
        Dim CellHyd, CellZu, CellAb, CellSt As Tables.TableCell
        Dim ZHyd, SHyd, ZZu, SZu, ZAb, SAb, ZSt, SSt As Integer
        Dim EWWertE As String
        Dim EWWert As String


        With frmBerichtW
            ' The year bounds are built from day.month text plus the year of DTP_Hbis and parsed
            ' by CDate, so the parse depends on the current culture accepting day-month-year
            ' order.
            x_Von = CDate("1.1." & Format(.DTP_Hbis.Value, "yyyy"))
            x_Nach = CDate("31.12." & Format(.DTP_Hbis.Value, "yyyy"))
            ' Inclusive day count of that year: a common year gives 364 + 1 = 365, a leap year
            ' 366.
            AuswTage = CInt(DateDiff(DateInterval.Day, x_Von, x_Nach) + 1)


            ' ToOADate gives the day number as a Double, with the time of day as a fraction.
            ' Formatting with "00000" rounds it to a whole number before CLng, so it can be
            ' compared with the CLng(Datumwert) values read per row.
            xVon_Q = CLng(Format(.DTP_Nvon.Value.ToOADate, "00000"))
            xNach_Q = CLng(Format(.DTP_Nbis.Value.ToOADate, "00000"))
            ' Length of the N period, computed as the difference of the two serials without the
            ' extra inclusive day.
            AuswTageOS = CInt(xNach_Q - xVon_Q)
            xVon_H = CLng(Format(.DTP_Hvon.Value.ToOADate, "00000"))
            xNach_H = CLng(Format(.DTP_Hbis.Value.ToOADate, "00000"))
            ' BetrBl is the H length minus one, so ReDim(BetrBl) gives BetrBl + 1 slots, one per
            ' day of the inclusive range. For example, serials 100 and 130 give BetrBl 30 and
            ' slots 0 to 30, which both evaluation loops walk.
            BetrBl = CInt(xNach_H - xVon_H)
        End With


        ' tblKA is read as a key/value list: the Grunddaten column names a setting and the GdWerte
        ' column holds its text value.
        rsKAAdo = dbOpenRsTBL(Cn, "tblKA", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        With rsKAAdo
            ' ADO Find searches forward from the current row and leaves the cursor at EOF when
            ' nothing matches. Every lookup therefore first returns to the first row; otherwise a
            ' key stored above the previous hit would be missed.
            .MoveFirst()
            .Find("Grunddaten = 'KläranlagenName' ", 0, ADODB.SearchDirectionEnum.adSearchForward)
            If Not .EOF Then
                ' Appending "" turns a null field into an empty string, so a missing value reads
                ' as "" instead of failing; a missing key leaves the declared default.
                EW_Firme1 = .Fields("GdWerte").Value & ""
            End If

            .MoveFirst()
            .Find("Grunddaten = 'KFZ_Landkreis' ")
            If Not .EOF Then
                LK1 = .Fields("GdWerte").Value & ""
            End If
            .MoveFirst()
            .Find("Grunddaten = 'AusbauEW' ")
            If Not .EOF Then
                EW_Firme2 = .Fields("GdWerte").Value & ""
            End If
            .MoveFirst()
            .Find("Grunddaten = 'RealeEW' ")
            If Not .EOF Then
                txtEW1 = .Fields("GdWerte").Value & ""
            End If
            .MoveFirst()
            .Find("Grunddaten = 'NBNr' ")
            If Not .EOF Then
                NBNr1 = .Fields("GdWerte").Value & ""
            End If

            .MoveFirst()
            .Find("Grunddaten = 'EW_BSBWert' ")
            If Not .EOF Then
                EW_BSB_usBV = .Fields("GdWerte").Value & ""
            End If
            .MoveFirst()
            .Find("Grunddaten = 'EW_CSBWert' ")
            If Not .EOF Then
                EW_CSB_usBV = .Fields("GdWerte").Value & ""
            End If
            .MoveFirst()
            .Find("Grunddaten = 'EWausTW' ")
            If Not .EOF Then
                EWEZG = .Fields("GdWerte").Value & ""
            End If

            .MoveFirst()
            .Find("Grunddaten = 'EWausFracht' ")
            If Not .EOF Then
                EWAZG = .Fields("GdWerte").Value & ""
            End If


            .MoveFirst()
            .Find("Grunddaten = 'Ew60' ")
            If Not .EOF Then
                Ew60 = .Fields("GdWerte").Value & ""
            End If
            ' Only the exact text "True" selects 60; any other value, including a missing key,
            ' selects 120.
            If Ew60 = "True" Then
                x_Ja = CStr(60)
            Else
                x_Ja = CStr(120)
            End If
            .MoveFirst()
            .Find("Grunddaten = 'TWSpitzendurchfluss' ")
            If Not .EOF Then
                Spitz1 = .Fields("GdWerte").Value & ""

            End If
            .MoveFirst()
            .Find("Grunddaten = 'MischSpitzendurchfluss' ")
            If Not .EOF Then
                MischSpitzendurchfluss = .Fields("GdWerte").Value & ""

            End If
            .MoveFirst()
            .Find("Grunddaten = 'TWDurchflussMax' ")
            If Not .EOF Then
                TWDurchflussMax = .Fields("GdWerte").Value & ""
            End If
            .MoveFirst()
            .Find("Grunddaten = 'MischSpitzendurchfluss' ")
            If Not .EOF Then
                MischSpitzendurchfluss = .Fields("GdWerte").Value & ""
            End If
            .MoveFirst()
            .Find("Grunddaten = 'MaxJSM' ")
            If Not .EOF Then
                AutoFl = .Fields("GdWerte").Value & ""
            End If
            .MoveFirst()
            .Find("Grunddaten = 'WeitereLV_ckKA' ")
            If Not .EOF Then
                AuswZChecked = .Fields("GdWerte").Value & ""
            End If
            .MoveFirst()
            ' The sixteen SB_ keys fill the class bounds in the order BSB 1 to 4, CSB, NH4, Nges
            ' and P; a missing key leaves "", which the later CDbl class tests cannot convert.
            .Find("Grunddaten = 'SB_BSB1' ")
            If Not .EOF Then
                SBSt_B1 = .Fields("GdWerte").Value & ""
            End If
            .MoveFirst()
            .Find("Grunddaten = 'SB_BSB2' ")
            If Not .EOF Then
                SBSt_B2 = .Fields("GdWerte").Value & ""
            End If

            .MoveFirst()
            .Find("Grunddaten = 'SB_BSB3' ")
            If Not .EOF Then
                SBSt_B3 = .Fields("GdWerte").Value & ""
            End If

            .MoveFirst()
            .Find("Grunddaten = 'SB_BSB4' ")
            If Not .EOF Then
                SBSt_B4 = .Fields("GdWerte").Value & ""
            End If

            .MoveFirst()
            .Find("Grunddaten = 'SB_CSB1' ")
            If Not .EOF Then
                SBSt_C1 = .Fields("GdWerte").Value & ""
            End If

            .MoveFirst()
            .Find("Grunddaten = 'SB_CSB2' ")
            If Not .EOF Then
                SBSt_C2 = .Fields("GdWerte").Value & ""
            End If

            .MoveFirst()
            .Find("Grunddaten = 'SB_CSB3' ")
            If Not .EOF Then
                SBSt_C3 = .Fields("GdWerte").Value & ""
            End If

            .MoveFirst()
            .Find("Grunddaten = 'SB_CSB4' ")
            If Not .EOF Then
                SBSt_C4 = .Fields("GdWerte").Value & ""
            End If
            '______________________________________

            .MoveFirst()
            .Find("Grunddaten = 'SB_NH41' ")
            If Not .EOF Then
                SBSt_NH4N1 = .Fields("GdWerte").Value & ""
            End If
            .MoveFirst()
            .Find("Grunddaten = 'SB_NH42' ")
            If Not .EOF Then
                SBSt_NH4N2 = .Fields("GdWerte").Value & ""
            End If
            .MoveFirst()
            .Find("Grunddaten = 'SB_NH43' ")
            If Not .EOF Then
                SBSt_NH4N3 = .Fields("GdWerte").Value & ""
            End If
            .MoveFirst()
            .Find("Grunddaten = 'SB_NH44' ")
            If Not .EOF Then
                SBSt_NH4N4 = .Fields("GdWerte").Value & ""
            End If
            '_____________________________________


            .MoveFirst()
            .Find("Grunddaten = 'SB_Nges1' ")
            If Not .EOF Then
                SBSt_Nges1 = .Fields("GdWerte").Value & ""
            End If
            .MoveFirst()
            .Find("Grunddaten = 'SB_Nges2' ")
            If Not .EOF Then
                SBSt_Nges2 = .Fields("GdWerte").Value & ""
            End If
            .MoveFirst()
            .Find("Grunddaten = 'SB_Nges3' ")
            If Not .EOF Then
                SBSt_Nges3 = .Fields("GdWerte").Value & ""
            End If
            .MoveFirst()
            .Find("Grunddaten = 'SB_Nges4' ")
            If Not .EOF Then
                SBSt_Nges4 = .Fields("GdWerte").Value & ""
            End If
            '_________________________


            .MoveFirst()
            .Find("Grunddaten = 'SB_Pges1' ")
            If Not .EOF Then
                SBSt_Pges1 = .Fields("GdWerte").Value & ""
            End If
            .MoveFirst()
            .Find("Grunddaten = 'SB_Pges2' ")
            If Not .EOF Then
                SBSt_Pges2 = .Fields("GdWerte").Value & ""
            End If
            .MoveFirst()
            .Find("Grunddaten = 'SB_Pges3' ")
            If Not .EOF Then
                SBSt_Pges3 = .Fields("GdWerte").Value & ""
            End If
            .MoveFirst()
            .Find("Grunddaten = 'SB_Pges4' ")
            If Not .EOF Then
                SBSt_Pges4 = .Fields("GdWerte").Value & ""
            End If
            '_________________


            .MoveFirst()
            ' When the key is missing, the share selection falls back to "FW", the plain share
            ' column of tblFW.
            .Find("Grunddaten = 'WeitereEB_ck10' ")
            If Not .EOF Then
                Tabelle1 = .Fields("GdWerte").Value & ""
            Else
                Tabelle1 = "FW"
            End If
            .MoveFirst()
            .MoveFirst()
            ' A missing key resets SchRu1 or SchRu2 to "", so choosing those tables then prints
            ' "-" instead of a share.
            .Find("Grunddaten = 'FW_TW_Erg_Ges' ")
            If Not .EOF Then
                SchRu1 = .Fields("GdWerte").Value & ""
            Else
                SchRu1 = ""
            End If
            .MoveFirst()
            .Find("Grunddaten = 'FW_TW_Erg_EW' ")
            If Not .EOF Then
                SchRu2 = .Fields("GdWerte").Value & ""
            Else
                SchRu2 = ""
            End If

        End With


        ' The shared field is closed and cleared before tblFW is opened, so only one settings
        ' recordset is open at a time.
        rsKAAdo.Close()
        rsKAAdo = Nothing

        ' These defaults remain when tblFW has no row for the chosen year; the printout then shows
        ' an empty limit and "-" as the share.
        Anteil = ""
        SchRu3 = ""
        Anteil1 = ""


        rsFW = dbOpenRsTBL(Cn, "tblFW", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        With rsFW
            ' tblFW may be empty, so MoveFirst is only called when there is a row.
            If Not .EOF Then
                .MoveFirst()
            End If
            ' The year comes from a Decimal selector, and its ToString text must equal the stored
            ' fwJahr text exactly, because Find compares the quoted string.
            AktJahr = frmBerichtW.udDTPWeitere.Value
            JahrText = AktJahr.ToString
            .Find("fwJahr = '" & JahrText & "' ")
            If Not .EOF Then
                ' fwMax becomes the limit printed beside the share; fwAnteil and fwAnteilGM are
                ' the two share variants available from this table.
                SchRu3 = .Fields("fwMax").Value & ""
                Anteil = .Fields("fwAnteil").Value & ""
                Anteil1 = .Fields("fwAnteilGM").Value & ""
                .Update()
            End If
        End With
        rsFW.Close()
        rsFW = Nothing
        ' Maps Tabelle1 to the share printed in row 9 of the hydraulic table. "FW" keeps fwAnteil,
        ' "FWGM" uses fwAnteilGM, and "FWTrWaGes" and "FWTrWaEW" use the two tblKA values. Any
        ' other text keeps fwAnteil.
        If Tabelle1 = "FW" Then
            Anteil = Anteil
        ElseIf Tabelle1 = "FWGM" Then
            Anteil = Anteil1
        ElseIf Tabelle1 = "FWTrWaGes" Then
            Anteil = SchRu1
        ElseIf Tabelle1 = "FWTrWaEW" Then
            Anteil = SchRu2
        End If
        '______________________________________________________________________________

        rsBtAdo = dbOpenRsTBL(Cn, "tblBt", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

        ' tblBt maps a fixed Parameterzuweisung key to a Parameter label, a table name in KatID
        ' and a column name in DBNr. The block below repeats for every parameter: reset, size the
        ' array, look up the key, query the table and fill slots.
        Qbb = ""
        QBBSB = ""
        QBBDB = ""
        ' The array is sized before the lookup, so the evaluation loops can index it even when the
        ' mapping is missing. Unfilled slots stay Nothing, which VB string comparison treats as
        ' equal to "", so they count as no value.
        ReDim QbbMwerte(BetrBl)
        ' rsBtAdo stays open for all mapping lookups and is rewound before each Find, for the same
        ' reason as the tblKA lookups.
        rsBtAdo.MoveFirst()
        rsBtAdo.Find("Parameterzuweisung = 'Stromverbrauch_kWh'")
        If Not rsBtAdo.EOF Then
            ' KatID is used as the table name in the query and DBNr as the field name when reading
            ' each row, so both must name existing objects.
            Qbb = rsBtAdo.Fields("Parameter").Value & ""
            QBBSB = rsBtAdo.Fields("KatID").Value & ""
            QBBDB = rsBtAdo.Fields("DBNr").Value & ""
            'Daten zuweisen
            rsDatenH = dbOpenRs(Cn, "SELECT * FROM " & QBBSB & " WHERE Datumwert >= '" & xVon_H & "' and Datumwert <= '" & xNach_H & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            ' The query returns only rows of the H period, in ascending Datumwert order. Slot Q is
            ' the row's position in that result, so every array is filled in row order, and the
            ' evaluation loops pair values of different parameters by slot.
            Q = 0
            If Not rsDatenH.EOF Then
                rsDatenH.MoveFirst()
            End If
            Do Until rsDatenH.EOF = True
                ' In English mode, decimal commas are turned into dots before storing; the values
                ' stay strings until CDbl converts them in the evaluation passes.
                If Sprache = "e" Then
                    QbbMwerte(Q) = Replace(rsDatenH.Fields(QBBDB).Value & "", ",", ".")
                Else
                    QbbMwerte(Q) = (rsDatenH.Fields(QBBDB).Value & "")
                End If
                rsDatenH.MoveNext()
                Q = Q + 1
            Loop
            ' rsDatenH is closed and cleared after each parameter so the same field can be
            ' reopened for the next mapping.
            rsDatenH.Close()

            rsDatenH = Nothing
        End If

        QbbBio = ""
        QBBSB_Bio = ""
        QBBDB_Bio = ""
        ' The biology meter gets its own array, so its total is summed apart from the plant total.
        ReDim QbbMwerte_Bio(BetrBl)

        rsBtAdo.MoveFirst()
        ' When this mapping is absent, QbbBio stays "" and the matching array stays all Nothing,
        ' so SumStromBio remains 0.
        rsBtAdo.Find("Parameterzuweisung = 'Stromverbrauch_kWh_Biologie'")
        If Not rsBtAdo.EOF Then
            QbbBio = rsBtAdo.Fields("Parameter").Value & ""
            QBBSB_Bio = rsBtAdo.Fields("KatID").Value & ""
            QBBDB_Bio = rsBtAdo.Fields("DBNr").Value & ""


            'Daten zuweisen
            rsDatenH = dbOpenRs(Cn, "SELECT * FROM " & QBBSB_Bio & " WHERE Datumwert >= '" & xVon_H & "' and Datumwert <= '" & xNach_H & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            Q = 0
            If Not rsDatenH.EOF Then
                rsDatenH.MoveFirst()
            End If
            Do Until rsDatenH.EOF = True
                If Sprache = "e" Then
                    QbbMwerte_Bio(Q) = Replace(rsDatenH.Fields(QBBDB_Bio).Value & "", ",", ".")
                Else
                    QbbMwerte_Bio(Q) = (rsDatenH.Fields(QBBDB_Bio).Value & "")
                End If

                rsDatenH.MoveNext()
                Q = Q + 1
            Loop
            rsDatenH.Close()

            rsDatenH = Nothing
        End If
        '________________________________________

        Wetter_Para = ""
        Wetter_Kat = ""
        Wetter_DBNr = ""
        ReDim Wetter_Werte(BetrBl)

        rsBtAdo.MoveFirst()
        ' Weather keys are stored as text without separator replacement. The evaluation compares
        ' them with "1" and "2", or tests them as a number below 3.
        rsBtAdo.Find("Parameterzuweisung = 'Wetterschlüssel'")
        If Not rsBtAdo.EOF Then
            Wetter_Para = rsBtAdo.Fields("Parameter").Value & ""
            Wetter_Kat = rsBtAdo.Fields("KatID").Value & ""
            Wetter_DBNr = rsBtAdo.Fields("DBNr").Value & ""


            'Daten zuweisen
            rsDatenH = dbOpenRs(Cn, "SELECT * FROM " & Wetter_Kat & " WHERE Datumwert >= '" & xVon_H & "' and Datumwert <= '" & xNach_H & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            Q = 0
            If Not rsDatenH.EOF Then
                rsDatenH.MoveFirst()
            End If
            Do Until rsDatenH.EOF = True
                Wetter_Werte(Q) = rsDatenH.Fields(Wetter_DBNr).Value & ""

                rsDatenH.MoveNext()
                Q = Q + 1
            Loop
            rsDatenH.Close()

            rsDatenH = Nothing
        End If

        ' KaMz1Par holds the parameter label here, but both evaluation passes reuse it as the
        ' current slot's flow text.
        KaMz1Par = ""
        KaMz1Par = ""
        KatID = ""
        DBNr = ""
        ReDim KaMz7MgWerte(BetrBl)
        ReDim KaMz1MgWerte(BetrBl)

        rsBtAdo.MoveFirst()
        rsBtAdo.Find("Parameterzuweisung = 'Tagesabwasserdurchfluss_m3/d'")
        If Not rsBtAdo.EOF Then
            KaMz1Par = rsBtAdo.Fields("Parameter").Value & ""
            KatID = rsBtAdo.Fields("KatID").Value & ""
            DBNr = rsBtAdo.Fields("DBNr").Value & ""
            'Daten zuweisen
            rsDatenH = dbOpenRs(Cn, "SELECT * FROM " & KatID & " WHERE Datumwert >= '" & xVon_H & "' and Datumwert <= '" & xNach_H & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            Q = 0
            If Not rsDatenH.EOF Then
                rsDatenH.MoveFirst()
            End If
            Do Until rsDatenH.EOF = True
                ' Each row's Datumwert decides N membership. Inside xVon_Q to xNach_Q the value
                ' goes into KaMz1MgWerte; outside it the slot is blanked. The full value always
                ' goes to KaMz7MgWerte, so both arrays keep the same slot positions. With N
                ' serials 110 to 120, a row dated 105 fills only KaMz7MgWerte.
                KaDatum_Q = CLng(rsDatenH.Fields("Datumwert").Value & "")
                ' The query already limits rows to the H period, so N days outside H never reach
                ' these arrays and are never counted.
                If (KaDatum_Q >= xVon_Q) And (KaDatum_Q <= xNach_Q) Then
                    If Sprache = "e" Then
                        KaMz1MgWerte(Q) = Replace(rsDatenH.Fields(DBNr).Value & "", ",", ".")
                    Else
                        KaMz1MgWerte(Q) = (rsDatenH.Fields(DBNr).Value & "")
                    End If

                Else
                    ' An empty string rather than Nothing is stored, so the N pass skips this slot
                    ' through its "" test.
                    KaMz1MgWerte(Q) = ""
                End If
                If Sprache = "e" Then
                    KaMz7MgWerte(Q) = Replace(rsDatenH.Fields(DBNr).Value & "", ",", ".")
                Else
                    KaMz7MgWerte(Q) = (rsDatenH.Fields(DBNr).Value & "")
                End If

                rsDatenH.MoveNext()
                Q = Q + 1
            Loop
            rsDatenH.Close()

            rsDatenH = Nothing
        End If

        DruZu_Para = ""
        DruZu_Kat = ""
        DruZu_DbNr = ""
        DruZu_Einheit = ""
        ReDim KaMz13Mg_Data(BetrBl)

        rsBtAdo.MoveFirst()
        ' Besides the table and column, this mapping supplies the unit text printed beside the two
        ' peak-inflow rows.
        rsBtAdo.Find("Parameterzuweisung = 'Abwasserzufluss_l/s'")
        If Not rsBtAdo.EOF Then
            DruZu_Para = rsBtAdo.Fields("Parameter").Value & ""
            DruZu_Kat = rsBtAdo.Fields("KatID").Value & ""
            DruZu_DbNr = rsBtAdo.Fields("DBNr").Value & ""
            DruZu_Einheit = rsBtAdo.Fields("eEinheit").Value & ""
            'Daten zuweisen
            rsDatenH = dbOpenRs(Cn, "SELECT * FROM " & DruZu_Kat & " WHERE Datumwert >= '" & xVon_H & "' and Datumwert <= '" & xNach_H & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            Q = 0
            If Not rsDatenH.EOF Then
                rsDatenH.MoveFirst()
            End If
            Do Until rsDatenH.EOF = True
                If Sprache = "e" Then
                    KaMz13Mg_Data(Q) = Replace(rsDatenH.Fields(DruZu_DbNr).Value & "", ",", ".")
                Else
                    KaMz13Mg_Data(Q) = (rsDatenH.Fields(DruZu_DbNr).Value & "")
                End If
                rsDatenH.MoveNext()
                Q = Q + 1
            Loop
            rsDatenH.Close()

            rsDatenH = Nothing
        End If

        FW_Para = ""
        FW_Kat = ""
        FW_DBNr = ""
        ReDim FW_Werte(BetrBl)

        rsBtAdo.MoveFirst()
        rsBtAdo.Find("Parameterzuweisung = 'Fremdwasserzufluss_l/s'")
        If Not rsBtAdo.EOF Then
            FW_Para = rsBtAdo.Fields("Parameter").Value & ""
            FW_Kat = rsBtAdo.Fields("KatID").Value & ""
            FW_DBNr = rsBtAdo.Fields("DBNr").Value & ""
            'Daten zuweisen
            rsDatenH = dbOpenRs(Cn, "SELECT * FROM " & FW_Kat & " WHERE Datumwert >= '" & xVon_H & "' and Datumwert <= '" & xNach_H & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            Q = 0
            If Not rsDatenH.EOF Then
                rsDatenH.MoveFirst()
            End If
            Do Until rsDatenH.EOF = True
                If Sprache = "e" Then
                    FW_Werte(Q) = Replace(rsDatenH.Fields(FW_DBNr).Value & "", ",", ".")
                Else
                    FW_Werte(Q) = (rsDatenH.Fields(FW_DBNr).Value & "")
                End If
                rsDatenH.MoveNext()
                Q = Q + 1
            Loop
            rsDatenH.Close()

            rsDatenH = Nothing
        End If

        ZuBSB_Para = ""
        ZuBSB_Kat = ""
        ZuBSB_DBNr = ""
        ReDim ZuBSB_Werte(BetrBl)

        rsBtAdo.MoveFirst()
        ' Inflow BSB uses the whole H period. It feeds the mean concentration and, when
        ' EWausFracht is "True", the per-day loads of the H pass.
        rsBtAdo.Find("Parameterzuweisung = 'Zulauf_BSB5'")
        If Not rsBtAdo.EOF Then
            ZuBSB_Para = rsBtAdo.Fields("Parameter").Value & ""
            ZuBSB_Kat = rsBtAdo.Fields("KatID").Value & ""
            ZuBSB_DBNr = rsBtAdo.Fields("DBNr").Value & ""
            'Daten zuweisen
            rsDatenH = dbOpenRs(Cn, "SELECT * FROM " & ZuBSB_Kat & " WHERE Datumwert >= '" & xVon_H & "' and Datumwert <= '" & xNach_H & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            Q = 0
            If Not rsDatenH.EOF Then
                rsDatenH.MoveFirst()
            End If
            Do Until rsDatenH.EOF = True
                If Sprache = "e" Then
                    ZuBSB_Werte(Q) = Replace(rsDatenH.Fields(ZuBSB_DBNr).Value & "", ",", ".")
                Else
                    ZuBSB_Werte(Q) = (rsDatenH.Fields(ZuBSB_DBNr).Value & "")
                End If
                rsDatenH.MoveNext()
                Q = Q + 1
            Loop
            rsDatenH.Close()

            rsDatenH = Nothing
        End If

        ZuCSB_Para = ""
        ZuCSB_Kat = ""
        ZuCSB_DBNr = ""
        ReDim ZuCSB_Werte(BetrBl)

        rsBtAdo.MoveFirst()
        rsBtAdo.Find("Parameterzuweisung = 'Zulauf_CSB'")
        If Not rsBtAdo.EOF Then
            ZuCSB_Para = rsBtAdo.Fields("Parameter").Value & ""
            ZuCSB_Kat = rsBtAdo.Fields("KatID").Value & ""
            ZuCSB_DBNr = rsBtAdo.Fields("DBNr").Value & ""
            'Daten zuweisen
            rsDatenH = dbOpenRs(Cn, "SELECT * FROM " & ZuCSB_Kat & " WHERE Datumwert >= '" & xVon_H & "' and Datumwert <= '" & xNach_H & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            Q = 0
            If Not rsDatenH.EOF Then
                rsDatenH.MoveFirst()
            End If
            Do Until rsDatenH.EOF = True
                If Sprache = "e" Then
                    ZuCSB_Werte(Q) = Replace(rsDatenH.Fields(ZuCSB_DBNr).Value & "", ",", ".")
                Else
                    ZuCSB_Werte(Q) = (rsDatenH.Fields(ZuCSB_DBNr).Value & "")
                End If
                rsDatenH.MoveNext()
                Q = Q + 1
            Loop
            rsDatenH.Close()

            rsDatenH = Nothing
        End If

        ZuNH4_Para = ""
        ZuNH4_Kat = ""
        ZuNH4_DBNr = ""
        ReDim ZuNH4_Werte(BetrBl)
        ReDim ZuNH4_WerteN(BetrBl)

        rsBtAdo.MoveFirst()
        ' Inflow NH4-N is split into an N copy and a full copy; the N pass averages the N copy,
        ' and the H pass leaves both untouched.
        rsBtAdo.Find("Parameterzuweisung = 'Zulauf_NH4-N'")
        If Not rsBtAdo.EOF Then
            ZuNH4_Para = rsBtAdo.Fields("Parameter").Value & ""
            ZuNH4_Kat = rsBtAdo.Fields("KatID").Value & ""
            ZuNH4_DBNr = rsBtAdo.Fields("DBNr").Value & ""
            'Daten zuweisen
            rsDatenH = dbOpenRs(Cn, "SELECT * FROM " & ZuNH4_Kat & " WHERE Datumwert >= '" & xVon_H & "' and Datumwert <= '" & xNach_H & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            Q = 0
            If Not rsDatenH.EOF Then
                rsDatenH.MoveFirst()
            End If
            Do Until rsDatenH.EOF = True
                KaDatum_Q = CLng(rsDatenH.Fields("Datumwert").Value & "")
                If (KaDatum_Q >= xVon_Q) And (KaDatum_Q <= xNach_Q) Then
                    If Sprache = "e" Then
                        ZuNH4_WerteN(Q) = Replace(rsDatenH.Fields(ZuNH4_DBNr).Value & "", ",", ".")
                    Else
                        ZuNH4_WerteN(Q) = (rsDatenH.Fields(ZuNH4_DBNr).Value & "")
                    End If
                Else
                    ZuNH4_WerteN(Q) = ""
                End If
                If Sprache = "e" Then
                    ZuNH4_Werte(Q) = Replace(rsDatenH.Fields(ZuNH4_DBNr).Value & "", ",", ".")
                Else
                    ZuNH4_Werte(Q) = (rsDatenH.Fields(ZuNH4_DBNr).Value & "")
                End If
                rsDatenH.MoveNext()
                Q = Q + 1
            Loop
            rsDatenH.Close()

            rsDatenH = Nothing
        End If

        ZuGesN_Para = ""
        ZuGesN_Kat = ""
        ZuGesN_DBNr = ""
        ReDim ZuGesN_Werte(BetrBl)
        ReDim ZuGesN_WerteN(BetrBl)

        rsBtAdo.MoveFirst()
        ' Inflow total nitrogen follows the same N split; its mean later multiplies the N mean
        ' flow SumZuN.
        rsBtAdo.Find("Parameterzuweisung = 'Zulauf_GesN_(TN)'")
        If Not rsBtAdo.EOF Then
            ZuGesN_Para = rsBtAdo.Fields("Parameter").Value & ""
            ZuGesN_Kat = rsBtAdo.Fields("KatID").Value & ""
            ZuGesN_DBNr = rsBtAdo.Fields("DBNr").Value & ""
            'Daten zuweisen
            rsDatenH = dbOpenRs(Cn, "SELECT * FROM " & ZuGesN_Kat & " WHERE Datumwert >= '" & xVon_H & "' and Datumwert <= '" & xNach_H & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            Q = 0
            If Not rsDatenH.EOF Then
                rsDatenH.MoveFirst()
            End If
            Do Until rsDatenH.EOF = True
                KaDatum_Q = CLng(rsDatenH.Fields("Datumwert").Value & "")
                If (KaDatum_Q >= xVon_Q) And (KaDatum_Q <= xNach_Q) Then
                    If Sprache = "e" Then
                        ZuGesN_WerteN(Q) = Replace(rsDatenH.Fields(ZuGesN_DBNr).Value & "", ",", ".")
                    Else
                        ZuGesN_WerteN(Q) = (rsDatenH.Fields(ZuGesN_DBNr).Value & "")
                    End If
                Else
                    ZuGesN_WerteN(Q) = ""
                End If
                If Sprache = "e" Then
                    ZuGesN_Werte(Q) = Replace(rsDatenH.Fields(ZuGesN_DBNr).Value & "", ",", ".")
                Else
                    ZuGesN_Werte(Q) = (rsDatenH.Fields(ZuGesN_DBNr).Value & "")
                End If
                rsDatenH.MoveNext()
                Q = Q + 1
            Loop
            rsDatenH.Close()

            rsDatenH = Nothing
        End If

        ZuP_Para = ""
        ZuP_Kat = ""
        ZuP_DBNr = ""
        ReDim ZuP_Werte(BetrBl)

        rsBtAdo.MoveFirst()
        rsBtAdo.Find("Parameterzuweisung = 'Zulauf_Pges'")
        If Not rsBtAdo.EOF Then
            ZuP_Para = rsBtAdo.Fields("Parameter").Value & ""
            ZuP_Kat = rsBtAdo.Fields("KatID").Value & ""
            ZuP_DBNr = rsBtAdo.Fields("DBNr").Value & ""
            'Daten zuweisen
            rsDatenH = dbOpenRs(Cn, "SELECT * FROM " & ZuP_Kat & " WHERE Datumwert >= '" & xVon_H & "' and Datumwert <= '" & xNach_H & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            Q = 0
            If Not rsDatenH.EOF Then
                rsDatenH.MoveFirst()
            End If
            Do Until rsDatenH.EOF = True
                If Sprache = "e" Then
                    ZuP_Werte(Q) = Replace(rsDatenH.Fields(ZuP_DBNr).Value & "", ",", ".")
                Else
                    ZuP_Werte(Q) = (rsDatenH.Fields(ZuP_DBNr).Value & "")
                End If
                rsDatenH.MoveNext()
                Q = Q + 1
            Loop
            rsDatenH.Close()

            rsDatenH = Nothing
        End If

        AbBSB_Para = ""
        AbBSB_Kat = ""
        AbBSB_DBNr = ""
        AbBSB_Grenz = ""
        ReDim AbBSB_Werte(BetrBl)

        rsBtAdo.MoveFirst()
        ' Outflow mappings also supply eGrenzwertMax. That limit is printed as the authority value
        ' and used to count exceedances; an empty limit turns the count off.
        rsBtAdo.Find("Parameterzuweisung = 'Ablauf_BSB5'")
        If Not rsBtAdo.EOF Then
            AbBSB_Para = rsBtAdo.Fields("Parameter").Value & ""
            AbBSB_Kat = rsBtAdo.Fields("KatID").Value & ""
            AbBSB_DBNr = rsBtAdo.Fields("DBNr").Value & ""
            AbBSB_Grenz = rsBtAdo.Fields("eGrenzwertMax").Value & ""
            'Daten zuweisen
            rsDatenH = dbOpenRs(Cn, "SELECT * FROM " & AbBSB_Kat & " WHERE Datumwert >= '" & xVon_H & "' and Datumwert <= '" & xNach_H & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            Q = 0
            If Not rsDatenH.EOF Then
                rsDatenH.MoveFirst()
            End If
            Do Until rsDatenH.EOF = True
                If Sprache = "e" Then
                    AbBSB_Werte(Q) = Replace(rsDatenH.Fields(AbBSB_DBNr).Value & "", ",", ".")
                Else
                    AbBSB_Werte(Q) = (rsDatenH.Fields(AbBSB_DBNr).Value & "")
                End If
                rsDatenH.MoveNext()
                Q = Q + 1
            Loop
            rsDatenH.Close()

            rsDatenH = Nothing
        End If

        AbCSB_Para = ""
        AbCSB_Kat = ""
        AbCSB_DBNr = ""
        AbCSB_Grenz = ""
        ReDim AbCSB_Werte(BetrBl)

        rsBtAdo.MoveFirst()
        rsBtAdo.Find("Parameterzuweisung = 'Ablauf_CSB'")
        If Not rsBtAdo.EOF Then
            AbCSB_Para = rsBtAdo.Fields("Parameter").Value & ""
            AbCSB_Kat = rsBtAdo.Fields("KatID").Value & ""
            AbCSB_DBNr = rsBtAdo.Fields("DBNr").Value & ""
            AbCSB_Grenz = rsBtAdo.Fields("eGrenzwertMax").Value & ""
            'Daten zuweisen
            rsDatenH = dbOpenRs(Cn, "SELECT * FROM " & AbCSB_Kat & " WHERE Datumwert >= '" & xVon_H & "' and Datumwert <= '" & xNach_H & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            Q = 0
            If Not rsDatenH.EOF Then
                rsDatenH.MoveFirst()
            End If
            Do Until rsDatenH.EOF = True
                If Sprache = "e" Then
                    AbCSB_Werte(Q) = Replace(rsDatenH.Fields(AbCSB_DBNr).Value & "", ",", ".")
                Else
                    AbCSB_Werte(Q) = (rsDatenH.Fields(AbCSB_DBNr).Value & "")
                End If
                rsDatenH.MoveNext()
                Q = Q + 1
            Loop
            rsDatenH.Close()

            rsDatenH = Nothing
        End If

        AbNH4_Para = ""
        AbNH4_Kat = ""
        AbNH4_DBNr = ""
        AbNH4_Grenz = ""
        ReDim AbNH4_Werte(BetrBl)
        ReDim AbNH4_WerteN(BetrBl)

        rsBtAdo.MoveFirst()
        ' The outflow nitrogen parameters NH4-N, NO3-N, NO2-N, Nges and GesN all use the N split,
        ' so their statistics cover only the N period.
        rsBtAdo.Find("Parameterzuweisung = 'Ablauf_NH4-N'")
        If Not rsBtAdo.EOF Then
            AbNH4_Para = rsBtAdo.Fields("Parameter").Value & ""
            AbNH4_Kat = rsBtAdo.Fields("KatID").Value & ""
            AbNH4_DBNr = rsBtAdo.Fields("DBNr").Value & ""
            AbNH4_Grenz = rsBtAdo.Fields("eGrenzwertMax").Value & ""
            'Daten zuweisen
            rsDatenH = dbOpenRs(Cn, "SELECT * FROM " & AbNH4_Kat & " WHERE Datumwert >= '" & xVon_H & "' and Datumwert <= '" & xNach_H & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            Q = 0
            If Not rsDatenH.EOF Then
                rsDatenH.MoveFirst()
            End If
            Do Until rsDatenH.EOF = True
                KaDatum_Q = CLng(rsDatenH.Fields("Datumwert").Value & "")
                If (KaDatum_Q >= xVon_Q) And (KaDatum_Q <= xNach_Q) Then
                    If Sprache = "e" Then
                        AbNH4_WerteN(Q) = Replace(rsDatenH.Fields(AbNH4_DBNr).Value & "", ",", ".")
                    Else
                        AbNH4_WerteN(Q) = (rsDatenH.Fields(AbNH4_DBNr).Value & "")
                    End If
                Else
                    AbNH4_WerteN(Q) = ""
                End If
                If Sprache = "e" Then
                    AbNH4_Werte(Q) = Replace(rsDatenH.Fields(AbNH4_DBNr).Value & "", ",", ".")
                Else
                    AbNH4_Werte(Q) = (rsDatenH.Fields(AbNH4_DBNr).Value & "")
                End If
                rsDatenH.MoveNext()
                Q = Q + 1
            Loop
            rsDatenH.Close()

            rsDatenH = Nothing
        End If

        AbNO3_Para = ""
        AbNO3_Kat = ""
        AbNO3_DBNr = ""
        AbNO3_Grenz = ""
        ReDim AbNO3_Werte(BetrBl)
        ReDim AbNO3_WerteN(BetrBl)

        rsBtAdo.MoveFirst()
        rsBtAdo.Find("Parameterzuweisung = 'Ablauf_NO3-N'")
        If Not rsBtAdo.EOF Then
            AbNO3_Para = rsBtAdo.Fields("Parameter").Value & ""
            AbNO3_Kat = rsBtAdo.Fields("KatID").Value & ""
            AbNO3_DBNr = rsBtAdo.Fields("DBNr").Value & ""
            AbNO3_Grenz = rsBtAdo.Fields("eGrenzwertMax").Value & ""
            'Daten zuweisen
            rsDatenH = dbOpenRs(Cn, "SELECT * FROM " & AbNO3_Kat & " WHERE Datumwert >= '" & xVon_H & "' and Datumwert <= '" & xNach_H & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            Q = 0
            If Not rsDatenH.EOF Then
                rsDatenH.MoveFirst()
            End If
            Do Until rsDatenH.EOF = True
                KaDatum_Q = CLng(rsDatenH.Fields("Datumwert").Value & "")
                If (KaDatum_Q >= xVon_Q) And (KaDatum_Q <= xNach_Q) Then
                    If Sprache = "e" Then
                        AbNO3_WerteN(Q) = Replace(rsDatenH.Fields(AbNO3_DBNr).Value & "", ",", ".")
                    Else
                        AbNO3_WerteN(Q) = (rsDatenH.Fields(AbNO3_DBNr).Value & "")
                    End If
                Else
                    AbNO3_WerteN(Q) = ""
                End If
                If Sprache = "e" Then
                    AbNO3_Werte(Q) = Replace(rsDatenH.Fields(AbNO3_DBNr).Value & "", ",", ".")
                Else
                    AbNO3_Werte(Q) = (rsDatenH.Fields(AbNO3_DBNr).Value & "")
                End If
                rsDatenH.MoveNext()
                Q = Q + 1
            Loop
            rsDatenH.Close()

            rsDatenH = Nothing
        End If

        AbNO2_Para = ""
        AbNO2_Kat = ""
        AbNO2_DBNr = ""
        AbNO2_Grenz = ""
        ReDim AbNO2_Werte(BetrBl)
        ReDim AbNO2_WerteN(BetrBl)

        rsBtAdo.MoveFirst()
        rsBtAdo.Find("Parameterzuweisung = 'Ablauf_NO2-N'")
        If Not rsBtAdo.EOF Then
            AbNO2_Para = rsBtAdo.Fields("Parameter").Value & ""
            AbNO2_Kat = rsBtAdo.Fields("KatID").Value & ""
            AbNO2_DBNr = rsBtAdo.Fields("DBNr").Value & ""
            AbNO2_Grenz = rsBtAdo.Fields("eGrenzwertMax").Value & ""
            'Daten zuweisen
            rsDatenH = dbOpenRs(Cn, "SELECT * FROM " & AbNO2_Kat & " WHERE Datumwert >= '" & xVon_H & "' and Datumwert <= '" & xNach_H & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            Q = 0
            If Not rsDatenH.EOF Then
                rsDatenH.MoveFirst()
            End If
            Do Until rsDatenH.EOF = True
                KaDatum_Q = CLng(rsDatenH.Fields("Datumwert").Value & "")
                If (KaDatum_Q >= xVon_Q) And (KaDatum_Q <= xNach_Q) Then
                    If Sprache = "e" Then
                        AbNO2_WerteN(Q) = Replace(rsDatenH.Fields(AbNO2_DBNr).Value & "", ",", ".")
                    Else
                        AbNO2_WerteN(Q) = (rsDatenH.Fields(AbNO2_DBNr).Value & "")
                    End If
                Else
                    AbNO2_WerteN(Q) = ""
                End If
                If Sprache = "e" Then
                    AbNO2_Werte(Q) = Replace(rsDatenH.Fields(AbNO2_DBNr).Value & "", ",", ".")
                Else
                    AbNO2_Werte(Q) = (rsDatenH.Fields(AbNO2_DBNr).Value & "")
                End If
                rsDatenH.MoveNext()
                Q = Q + 1
            Loop
            rsDatenH.Close()

            rsDatenH = Nothing
        End If

        AbNges_Para = ""
        AbNges_Kat = ""
        AbNges_DBNr = ""
        AbNges_Grenz = ""
        ReDim AbNges_Werte(BetrBl)
        ReDim AbNges_WerteN(BetrBl)

        rsBtAdo.MoveFirst()
        rsBtAdo.Find("Parameterzuweisung = 'Ablauf_Nges'")
        If Not rsBtAdo.EOF Then
            AbNges_Para = rsBtAdo.Fields("Parameter").Value & ""
            AbNges_Kat = rsBtAdo.Fields("KatID").Value & ""
            AbNges_DBNr = rsBtAdo.Fields("DBNr").Value & ""
            AbNges_Grenz = rsBtAdo.Fields("eGrenzwertMax").Value & ""
            'Daten zuweisen
            rsDatenH = dbOpenRs(Cn, "SELECT * FROM " & AbNges_Kat & " WHERE Datumwert >= '" & xVon_H & "' and Datumwert <= '" & xNach_H & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            Q = 0
            If Not rsDatenH.EOF Then
                rsDatenH.MoveFirst()
            End If
            Do Until rsDatenH.EOF = True
                KaDatum_Q = CLng(rsDatenH.Fields("Datumwert").Value & "")
                If (KaDatum_Q >= xVon_Q) And (KaDatum_Q <= xNach_Q) Then
                    If Sprache = "e" Then
                        AbNges_WerteN(Q) = Replace(rsDatenH.Fields(AbNges_DBNr).Value & "", ",", ".")
                    Else
                        AbNges_WerteN(Q) = (rsDatenH.Fields(AbNges_DBNr).Value & "")
                    End If
                Else
                    AbNges_WerteN(Q) = ""
                End If
                If Sprache = "e" Then
                    AbNges_Werte(Q) = Replace(rsDatenH.Fields(AbNges_DBNr).Value & "", ",", ".")
                Else
                    AbNges_Werte(Q) = (rsDatenH.Fields(AbNges_DBNr).Value & "")
                End If
                rsDatenH.MoveNext()
                Q = Q + 1
            Loop
            rsDatenH.Close()

            rsDatenH = Nothing
        End If

        AbGesN_Para = ""
        AbGesN_Kat = ""
        AbGesN_DBNr = ""
        AbGesN_Grenz = ""
        ReDim AbGesN_Werte(BetrBl)
        ReDim AbGesN_WerteN(BetrBl)

        rsBtAdo.MoveFirst()
        rsBtAdo.Find("Parameterzuweisung = 'Ablauf_GesN_(TN)'")
        If Not rsBtAdo.EOF Then
            AbGesN_Para = rsBtAdo.Fields("Parameter").Value & ""
            AbGesN_Kat = rsBtAdo.Fields("KatID").Value & ""
            AbGesN_DBNr = rsBtAdo.Fields("DBNr").Value & ""
            AbGesN_Grenz = rsBtAdo.Fields("eGrenzwertMax").Value & ""
            'Daten zuweisen
            rsDatenH = dbOpenRs(Cn, "SELECT * FROM " & AbGesN_Kat & " WHERE Datumwert >= '" & xVon_H & "' and Datumwert <= '" & xNach_H & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            Q = 0
            If Not rsDatenH.EOF Then
                rsDatenH.MoveFirst()
            End If
            Do Until rsDatenH.EOF = True
                KaDatum_Q = CLng(rsDatenH.Fields("Datumwert").Value & "")
                If (KaDatum_Q >= xVon_Q) And (KaDatum_Q <= xNach_Q) Then
                    If Sprache = "e" Then
                        AbGesN_WerteN(Q) = Replace(rsDatenH.Fields(AbGesN_DBNr).Value & "", ",", ".")
                    Else
                        AbGesN_WerteN(Q) = (rsDatenH.Fields(AbGesN_DBNr).Value & "")
                    End If
                Else
                    AbGesN_WerteN(Q) = ""
                End If
                If Sprache = "e" Then
                    AbGesN_Werte(Q) = Replace(rsDatenH.Fields(AbGesN_DBNr).Value & "", ",", ".")
                Else
                    AbGesN_Werte(Q) = (rsDatenH.Fields(AbGesN_DBNr).Value & "")
                End If
                rsDatenH.MoveNext()
                Q = Q + 1
            Loop
            rsDatenH.Close()

            rsDatenH = Nothing
        End If

        AbP_Para = ""
        AbP_Kat = ""
        AbP_DBNr = ""
        AbP_Grenz = ""
        ReDim AbP_Werte(BetrBl)

        rsBtAdo.MoveFirst()
        rsBtAdo.Find("Parameterzuweisung = 'Ablauf_Pges'")
        If Not rsBtAdo.EOF Then
            AbP_Para = rsBtAdo.Fields("Parameter").Value & ""
            AbP_Kat = rsBtAdo.Fields("KatID").Value & ""
            AbP_DBNr = rsBtAdo.Fields("DBNr").Value & ""
            AbP_Grenz = rsBtAdo.Fields("eGrenzwertMax").Value & ""
            'Daten zuweisen
            rsDatenH = dbOpenRs(Cn, "SELECT * FROM " & AbP_Kat & " WHERE Datumwert >= '" & xVon_H & "' and Datumwert <= '" & xNach_H & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            Q = 0
            If Not rsDatenH.EOF Then
                rsDatenH.MoveFirst()
            End If
            Do Until rsDatenH.EOF = True
                If Sprache = "e" Then
                    AbP_Werte(Q) = Replace(rsDatenH.Fields(AbP_DBNr).Value & "", ",", ".")
                Else
                    AbP_Werte(Q) = (rsDatenH.Fields(AbP_DBNr).Value & "")
                End If
                rsDatenH.MoveNext()
                Q = Q + 1
            Loop
            rsDatenH.Close()

            rsDatenH = Nothing
        End If

        ' The mapping recordset is released only after the last parameter has been looked up.
        rsBtAdo.Close()
        rsBtAdo = Nothing

        'Auswertungszeitraum N
        SumZuN = 0
        ' The N pass walks every slot of the H range but reads only the *_WerteN arrays, so slots
        ' outside N are blank and skipped.
        AnzZuN = 0
        AnzZuP = 0
        AnzZuGesN = 0
        UebAbP = 0
        UebAbNges = 0
        UebAbGesN = 0
        MaxAbP = 0
        MaxAbNges = 0
        MaxAbGesN = 0
        AnzZuNH4 = 0
        MaxAbNH4 = 0
        MaxAbNO3 = 0
        MaxAbNO2 = 0
        UebAbNH4 = 0
        UebAbNO3 = 0
        UebAbNO2 = 0
        AnzAbNH4 = 0
        AnzAbNO3 = 0
        AnzAbNO2 = 0
        For Tag = 0 To BetrBl
            ' With CheckBox12 ticked, only days keyed "1" or "2" count toward the N mean flow;
            ' otherwise every filled day counts.
            If frmBerichtW.CheckBox12.Checked Then
                If Wetter_Werte(Tag) = "1" Or Wetter_Werte(Tag) = "2" Then
                    KaMz1Par = KaMz1MgWerte(Tag)
                    If KaMz1Par <> "" Then
                        AnzZuN = AnzZuN + 1
                        ' CLng rounds the running total to a whole number at each step: days of
                        ' 1000.4, 1200.4 and 1100.4 give 1000, 2200 and 3300, not 3301.2.
                        SumZuN = CLng(SumZuN + CDbl(KaMz1Par))
                    End If
                End If
            Else
                KaMz1Par = KaMz1MgWerte(Tag)
                If KaMz1Par <> "" Then
                    AnzZuN = AnzZuN + 1
                    SumZuN = CLng(SumZuN + CDbl(KaMz1Par))
                End If
            End If

            ' Inflow nitrogen is only summed and counted here; the means are formed after both
            ' passes.
            ZuGesN_Para = ZuGesN_WerteN(Tag)
            If ZuGesN_Para <> "" Then
                If ZuGesN_Para <> "" Then
                    AnzZuGesN = AnzZuGesN + 1
                    MwZuGesN = MwZuGesN + CDbl(ZuGesN_Para)
                End If
            End If

            ZuNH4_Para = ZuNH4_WerteN(Tag)
            If ZuNH4_Para <> "" Then
                If ZuNH4_Para & "" <> "" Then
                    AnzZuNH4 = AnzZuNH4 + 1
                    MwZuNH4 = MwZuNH4 + CDbl(ZuNH4_Para)
                End If
            End If

            ' Each outflow value raises the count, may raise the maximum and adds to the sum. When
            ' a limit is set, it counts as an exceedance only if strictly above the limit: with
            ' limit 10, a value of 10 is not counted, but 10.1 is.
            AbNH4_Para = AbNH4_WerteN(Tag)
            If AbNH4_Para <> "" Then
                If AbNH4_Para & "" <> "" Then
                    AnzAbNH4 = AnzAbNH4 + 1
                    ' The maximum starts at 0, so with no values above 0 it prints as 0.
                    If CDbl(AbNH4_Para) > MaxAbNH4 Then MaxAbNH4 = CDbl(AbNH4_Para)
                    If AbNH4_Grenz <> "" Then
                        If CDbl(AbNH4_Para) > CDbl(AbNH4_Grenz) Then UebAbNH4 = UebAbNH4 + 1
                    End If
                    SumAbNH4 = SumAbNH4 + CDbl(AbNH4_Para)
                End If
            End If

            AbNO3_Para = AbNO3_WerteN(Tag)
            If AbNO3_Para <> "" Then
                If AbNO3_Para & "" <> "" Then
                    AnzAbNO3 = AnzAbNO3 + 1
                    If CDbl(AbNO3_Para) > MaxAbNO3 Then MaxAbNO3 = CDbl(AbNO3_Para)
                    If AbNO3_Grenz <> "" Then
                        If CDbl(AbNO3_Para) > CDbl(AbNO3_Grenz) Then UebAbNO3 = UebAbNO3 + 1
                    End If
                    SumAbNO3 = SumAbNO3 + CDbl(AbNO3_Para)
                End If
            End If

            AbNO2_Para = AbNO2_WerteN(Tag)
            If AbNO2_Para <> "" Then
                If AbNO2_Para & "" <> "" Then
                    AnzAbNO2 = AnzAbNO2 + 1
                    If CDbl(AbNO2_Para) > MaxAbNO2 Then MaxAbNO2 = CDbl(AbNO2_Para)
                    If AbNO2_Grenz <> "" Then
                        If CDbl(AbNO2_Para) > CDbl(AbNO2_Grenz) Then UebAbNO2 = UebAbNO2 + 1
                    End If
                    SumAbNO2 = SumAbNO2 + CDbl(AbNO2_Para)
                End If
            End If

            ' Nges and GesN are separate mappings with their own limits and are evaluated the same
            ' way.
            AbNges_Para = AbNges_WerteN(Tag)
            If AbNges_Para <> "" Then
                If AbNges_Para <> "" Then
                    AnzAbNges = AnzAbNges + 1
                    If CDbl(AbNges_Para) > MaxAbNges Then MaxAbNges = CDbl(AbNges_Para)
                    If AbNges_Grenz <> "" Then
                        If CDbl(AbNges_Para) > CDbl(AbNges_Grenz) Then UebAbNges = UebAbNges + 1
                    End If
                    SumAbNges = SumAbNges + CDbl(AbNges_Para)
                End If
            End If

            AbGesN_Para = AbGesN_WerteN(Tag)
            If AbGesN_Para <> "" Then
                If AbGesN_Para <> "" Then
                    AnzAbGesN = AnzAbGesN + 1
                    If CDbl(AbGesN_Para) > MaxAbGesN Then MaxAbGesN = CDbl(AbGesN_Para)
                    If AbGesN_Grenz <> "" Then
                        If CDbl(AbGesN_Para) > CDbl(AbGesN_Grenz) Then UebAbGesN = UebAbGesN + 1
                    End If
                    SumAbGesN = SumAbGesN + CDbl(AbGesN_Para)
                End If
            End If
        Next

        'Auswertungszeitraum H
        MaxZuTW = 0
        ' The H pass covers every slot for hydraulics, energy, daily loads and the H-period
        ' parameters BSB, CSB and P.
        MaxZu = 0
        MaxTagTW = 0
        MittelTW = 0
        AnzTWTage = 0
        SumRest = 0
        AnzTW = 0
        AnzZuBSB = 0
        AnzZuCSB = 0
        AnzRest = 0
        MwZuBSB = 0
        MaxAbBSB = 0
        MaxAbCSB = 0
        UebAbBSB = 0
        UebAbCSB = 0
        AnzAbBSB = 0
        AnzAbCSB = 0
        For Tag = 0 To BetrBl
            Wetter = Wetter_Werte(Tag)
            ' Only a numeric weather key below 3 marks a TW day. An empty or non-numeric key
            ' leaves the day out of all TW figures but not out of the all-day figures below.
            If IsNumeric(Wetter) Then
                If CLng(Wetter) < 3 Then
                    AnzTWTage = AnzTWTage + 1
                    DruZu_Para = KaMz13Mg_Data(Tag)
                    If DruZu_Para <> "" Then
                        ' MaxZuTW is an Integer, so the stored peak is rounded by CInt, while the
                        ' comparison still uses the unrounded value.
                        If CDbl(DruZu_Para) > MaxZuTW Then MaxZuTW = CInt(CDbl(DruZu_Para))
                    End If
                    KaMz1Par = KaMz7MgWerte(Tag)
                    If KaMz1Par <> "" Then
                        If CDbl(KaMz1Par) > MaxTagTW Then MaxTagTW = CDbl(KaMz1Par)
                    End If
                    KaMz1Par = KaMz7MgWerte(Tag)
                    ' The TW flow total is kept in JSM until it is extrapolated after the loop.
                    If KaMz1Par <> "" Then JSM = JSM + CDbl(KaMz1Par)
                End If
            End If

            ' The overall peak inflow ignores the weather key and keeps its decimals.
            DruZu_Para = KaMz13Mg_Data(Tag)
            If DruZu_Para <> "" Then
                If CDbl(DruZu_Para) > MaxZu Then MaxZu = CDbl(DruZu_Para)
            End If

            ' Both energy totals add every filled slot of the H period; blank slots add nothing.
            Qbb = QbbMwerte(Tag)
            If Qbb <> "" Then SumStrom = SumStrom + CDbl(Qbb)

            If QbbMwerte_Bio(Tag) <> "" Then SumStromBio = SumStromBio + CDbl(QbbMwerte_Bio(Tag))

            KaMz1Par = KaMz7MgWerte(Tag)
            ZuBSB_Para = ZuBSB_Werte(Tag)
            ' Daily loads are built only when EWausFracht is "True" and the slot has both flow and
            ' inflow BSB. Load = flow × concentration / 1000; for example, 2000 × 250 / 1000 =
            ' 500, which the report shows as kg/d.
            If EWAZG = "True" And KaMz1Par <> "" And ZuBSB_Para <> "" Then
                AnzFracht = AnzFracht + 1
                FrTagQ = CDbl(KaMz1Par)
                FrTagBSB = CDbl(ZuBSB_Para)
                FrTag = FrTagQ * FrTagBSB / 1000
                If FrTagMax < FrTag Then FrTagMax = FrTag
                ' Maximum, minimum and mean are re-rounded to whole numbers after every day, so
                ' the next comparison uses the rounded value.
                FrTagMax = CDbl(Format(FrTagMax, "###,##0"))
                ' FrTagMin starts at 0 and takes the first load as its seed; a running minimum of
                ' exactly 0 is replaced by the next day's load.
                If FrTagMin = 0 Then FrTagMin = FrTag
                If FrTag < FrTagMin Then FrTagMin = FrTag
                FrTagMin = CDbl(Format(FrTagMin, "###,##0"))
                FrTagSum = FrTagSum + FrTag
                ' The mean is recomputed from the running sum every day, so after the loop it
                ' covers all AnzFracht days.
                FrTagMittel = FrTagSum / AnzFracht
                FrTagMittel = CDbl(Format(FrTagMittel, "###,##0"))
            End If

            ' Every filled day adds to the total wastewater amount regardless of weather, and CLng
            ' rounds the total at each step as in the N pass.
            KaMz1Par = KaMz7MgWerte(Tag)
            If KaMz1Par <> "" Then
                AnzTagAlle = AnzTagAlle + 1
                SumTagAlle = CLng(SumTagAlle + CDbl(KaMz1Par))
            End If

            ' The H mean flow follows the same CheckBox12 rule as the N mean flow, so the two
            ' printed means stay comparable.
            If frmBerichtW.CheckBox12.Checked Then
                If Wetter_Werte(Tag) = "1" Or Wetter_Werte(Tag) = "2" Then
                    KaMz1Par = KaMz7MgWerte(Tag)
                    If KaMz1Par <> "" Then
                        AnzTW = AnzTW + 1
                        MittelTW = MittelTW + CDbl(KaMz1Par)
                    End If
                End If
            Else
                KaMz1Par = KaMz7MgWerte(Tag)
                If KaMz1Par <> "" Then
                    AnzTW = AnzTW + 1
                    MittelTW = MittelTW + CDbl(KaMz1Par)
                End If
            End If

            ' Inflow BSB, CSB and P are summed and counted over all filled H slots.
            ZuBSB_Para = ZuBSB_Werte(Tag)
            If ZuBSB_Para <> "" Then
                If ZuBSB_Para <> "" Then
                    AnzZuBSB = AnzZuBSB + 1
                    MwZuBSB = MwZuBSB + CDbl(ZuBSB_Para)
                End If
            End If

            ZuCSB_Para = ZuCSB_Werte(Tag)
            If ZuCSB_Para <> "" Then
                If ZuCSB_Para <> "" Then
                    AnzZuCSB = AnzZuCSB + 1
                    MwZuCSB = MwZuCSB + CDbl(ZuCSB_Para)
                End If
            End If

            ZuP_Para = ZuP_Werte(Tag)
            If ZuP_Para <> "" Then
                If ZuP_Para <> "" Then
                    AnzZuP = AnzZuP + 1
                    MwZuP = MwZuP + CDbl(ZuP_Para)
                End If
            End If

            ' Outflow BSB, CSB and P use the same count, maximum, exceedance and sum steps as the
            ' nitrogen values in the N pass.
            AbBSB_Para = AbBSB_Werte(Tag)
            If AbBSB_Para <> "" Then
                If AbBSB_Para <> "" Then
                    AnzAbBSB = AnzAbBSB + 1
                    If CDbl(AbBSB_Para) > MaxAbBSB Then MaxAbBSB = CDbl(AbBSB_Para)
                    If AbBSB_Grenz <> "" Then
                        If CDbl(AbBSB_Para) > CDbl(AbBSB_Grenz) Then UebAbBSB = UebAbBSB + 1
                    End If
                    SumAbBSB = SumAbBSB + CDbl(AbBSB_Para)
                End If
            End If

            AbCSB_Para = AbCSB_Werte(Tag)
            If AbCSB_Para <> "" Then
                If AbCSB_Para <> "" Then
                    AnzAbCSB = AnzAbCSB + 1
                    If CDbl(AbCSB_Para) > MaxAbCSB Then MaxAbCSB = CDbl(AbCSB_Para)
                    If AbCSB_Grenz <> "" Then
                        If CDbl(AbCSB_Para) > CDbl(AbCSB_Grenz) Then UebAbCSB = UebAbCSB + 1
                    End If
                    SumAbCSB = SumAbCSB + CDbl(AbCSB_Para)
                End If
            End If

            AbP_Para = AbP_Werte(Tag)
            If AbP_Para <> "" Then
                If AbP_Para <> "" Then
                    AnzAbP = AnzAbP + 1
                    If CDbl(AbP_Para) > MaxAbP Then MaxAbP = CDbl(AbP_Para)
                    If AbP_Grenz <> "" Then
                        If CDbl(AbP_Para) > CDbl(AbP_Grenz) Then UebAbP = UebAbP + 1
                    End If
                    SumAbP = SumAbP + CDbl(AbP_Para)
                End If
            End If
        Next

        ' The total H wastewater amount is printed without further rounding, since the sum was
        ' kept whole in the loop.
        AbwMenge = SumTagAlle
        ' Each mean is formed only when its count is not zero; otherwise the sum, which is then 0,
        ' stays as the printed result.
        If AnzTW <> 0 Then
            MittelTW = MittelTW / AnzTW
            MittelTW = CDbl(Format(MittelTW, "0"))
        End If
        If AnzZuN <> 0 Then
            ' Turns the N sum into the whole-number N mean flow: 3300 over 3 days gives 1100.
            SumZuN = CLng(SumZuN / AnzZuN)
            SumZuN = CLng(Format(SumZuN, "0"))
        End If
        If AnzTWTage <> 0 Then
            SWMenge = JSM
            SWMenge = CDbl(Format(SWMenge, "0"))
            ' The TW total is kept as SWMenge and extrapolated to the calendar year as the mean TW
            ' flow times AuswTage. For a total of 300000 over 300 TW days in a 365-day year, JSM
            ' becomes 1000 × 365 = 365000.
            JSM = JSM / AnzTWTage * AuswTage
            JSM = CDbl(Format(JSM, "0"))
        End If
        If AnzZuBSB <> 0 Then
            MwZuBSB = MwZuBSB / AnzZuBSB
            MwZuBSB = CDbl(Format(MwZuBSB, "###0"))
        End If
        ' Inflow loads use the H mean flow times the mean concentration divided by 1000, so 1000 ×
        ' 250 / 1000 gives 250.0. A mean of 0 simply gives a load of 0.
        FrZuBSB = MittelTW * MwZuBSB / 1000
        FrZuBSB = CDbl(Format(FrZuBSB, "###0.0"))
        If AnzZuCSB <> 0 Then
            MwZuCSB = MwZuCSB / AnzZuCSB
            MwZuCSB = CDbl(Format(MwZuCSB, "###0"))
        End If
        FrZuCSB = MittelTW * MwZuCSB / 1000
        FrZuCSB = CDbl(Format(FrZuCSB, "###0.0"))
        If AnzZuNH4 <> 0 Then
            MwZuNH4 = MwZuNH4 / AnzZuNH4
            MwZuNH4 = CDbl(Format(MwZuNH4, "###0.0"))
        End If
        FrZuNH4 = MittelTW * MwZuNH4 / 1000
        FrZuNH4 = CDbl(Format(FrZuNH4, "###0.0"))
        If AnzZuP <> 0 Then
            MwZuP = MwZuP / AnzZuP
            MwZuP = CDbl(Format(MwZuP, "###0.0"))
        End If
        FrZuP = MittelTW * MwZuP / 1000
        FrZuP = CDbl(Format(FrZuP, "###0.0"))
        If AnzZuGesN <> 0 Then
            MwZuGesN = MwZuGesN / AnzZuGesN
            MwZuGesN = CDbl(Format(MwZuGesN, "###0.0"))
        End If
        ' The total nitrogen load multiplies by SumZuN, the N mean flow, which matches the
        ' N-period concentrations.
        FrZuGesN = SumZuN * MwZuGesN / 1000
        FrZuGesN = CDbl(Format(FrZuGesN, "###0.0"))
        ' FrZuNinorg is FrZuNH4 times 1.7, rounded to one decimal, so 10.0 gives 17.0; it is the
        ' inflow base for the Nges degradation rate.
        FrZuNinorg = FrZuNH4 * 1.7
        FrZuNinorg = CDbl(Format(FrZuNinorg, "###0.0"))

        'Belastung in EW
        EWBelastung = 0
        ' EWBelastung is a load times 1000 divided by the per-EW value chosen through x_Ja. With
        ' EWausFracht "True" the load is the mean daily load; otherwise it is the inflow load from
        ' the mean flow. For example, 500 × 1000 / 60 gives 8333. A non-numeric per-EW value
        ' leaves 0.
        If EWAZG = "True" Then
            If x_Ja = "60" And IsNumeric(EW_BSB_usBV) Then
                ' CLng rounds the per-EW text to a whole number before dividing, so a stored
                ' fraction does not reach the division.
                EWBelastung = FrTagMittel * 1000 / CLng(EW_BSB_usBV)
                EWBelastung = CDbl(Format(EWBelastung, "###,##0"))
            ElseIf x_Ja = "120" And IsNumeric(EW_CSB_usBV) Then
                EWBelastung = FrTagMittel * 1000 / CLng(EW_CSB_usBV)
                EWBelastung = CDbl(Format(EWBelastung, "###,##0"))
            End If
        Else
            If x_Ja = "60" And IsNumeric(EW_BSB_usBV) Then
                EWBelastung = FrZuBSB * 1000 / CLng(EW_BSB_usBV)
                EWBelastung = CDbl(Format(EWBelastung, "###,##0"))
            ElseIf x_Ja = "120" And IsNumeric(EW_CSB_usBV) Then
                EWBelastung = FrZuCSB * 1000 / CLng(EW_CSB_usBV)
                EWBelastung = CDbl(Format(EWBelastung, "###,##0"))
            End If
        End If

        ' Outflow figures share one pattern. The mean is sum / count, the load is H mean flow ×
        ' mean / 1000, and the rate is (inflow load − outflow load) / inflow load × 100. With
        ' 250.0 in and 5.0 out the rate is 98.0; it stays 0 when the inflow load is 0.
        If AnzAbBSB <> 0 Then
            MwAbBSB = SumAbBSB / AnzAbBSB
            MwAbBSB = CDbl(Format(MwAbBSB, "###0"))
        End If
        FrAbBSB = MittelTW * MwAbBSB / 1000
        FrAbBSB = CDbl(Format(FrAbBSB, "###0.0"))
        If FrZuBSB > 0 Then
            AbbauBSB = (FrZuBSB - FrAbBSB) / FrZuBSB * 100
            AbbauBSB = CDbl(Format(AbbauBSB, "###0.0"))
        End If
        If AnzAbCSB <> 0 Then
            MwAbCSB = SumAbCSB / AnzAbCSB
            MwAbCSB = CDbl(Format(MwAbCSB, "###0"))
        End If
        FrAbCSB = MittelTW * MwAbCSB / 1000
        FrAbCSB = CDbl(Format(FrAbCSB, "###0.0"))
        If FrZuCSB > 0 Then
            AbbauCSB = (FrZuCSB - FrAbCSB) / FrZuCSB * 100
            AbbauCSB = CDbl(Format(AbbauCSB, "###0.0"))
        End If
        If AnzAbNH4 <> 0 Then
            MwAbNH4 = SumAbNH4 / AnzAbNH4
            MwAbNH4 = CDbl(Format(MwAbNH4, "###0.0"))
        End If
        FrAbNH4 = MittelTW * MwAbNH4 / 1000
        FrAbNH4 = CDbl(Format(FrAbNH4, "###0.00"))
        If FrZuNH4 > 0 Then
            AbbauNH4 = (FrZuNH4 - FrAbNH4) / FrZuNH4 * 100
            AbbauNH4 = CDbl(Format(AbbauNH4, "###0.0"))
        End If
        ' NO3-N and NO2-N means and loads keep two decimals, while the other outflow means keep
        ' one or none.
        If AnzAbNO3 <> 0 Then
            MwAbNO3 = SumAbNO3 / AnzAbNO3
            MwAbNO3 = CDbl(Format(MwAbNO3, "###0.00"))
        End If
        FrAbNO3 = MittelTW * MwAbNO3 / 1000
        FrAbNO3 = CDbl(Format(FrAbNO3, "###0.00"))
        If FrZuNO3 > 0 Then
            AbbauNO3 = (FrZuNO3 - FrAbNO3) / FrZuNO3 * 100
            AbbauNO3 = CDbl(Format(AbbauNO3, "###0.0"))
        End If
        If AnzAbNO2 <> 0 Then
            MwAbNO2 = SumAbNO2 / AnzAbNO2
            MwAbNO2 = CDbl(Format(MwAbNO2, "###0.00"))
        End If
        FrAbNO2 = MittelTW * MwAbNO2 / 1000
        FrAbNO2 = CDbl(Format(FrAbNO2, "###0.00"))
        If FrZuNO2 > 0 Then
            AbbauNO2 = (FrZuNO2 - FrAbNO2) / FrZuNO2 * 100
            AbbauNO2 = CDbl(Format(AbbauNO2, "###0.00"))
        End If
        If AnzAbP <> 0 Then
            MwAbP = SumAbP / AnzAbP
            MwAbP = CDbl(Format(MwAbP, "###0.0"))
        End If
        FrAbP = MittelTW * MwAbP / 1000
        ' The format "###0.0#" keeps one or two decimals: 0.456 becomes 0.46, and 0.5 stays 0.5.
        FrAbP = CDbl(Format(FrAbP, "###0.0#"))
        If FrZuP > 0 Then
            AbbauP = (FrZuP - FrAbP) / FrZuP * 100
            AbbauP = CDbl(Format(AbbauP, "###0.0"))
        End If
        If AnzAbNges <> 0 Then
            MwAbNges = SumAbNges / AnzAbNges
            MwAbNges = CDbl(Format(MwAbNges, "###0.0"))
        End If
        ' Both nitrogen outflow loads use the N mean flow SumZuN. The Nges rate is measured
        ' against FrZuNinorg and the GesN rate against FrZuGesN.
        FrAbNges = SumZuN * MwAbNges / 1000
        FrAbNges = CDbl(Format(FrAbNges, "###0.00"))
        If FrZuNinorg > 0 Then
            AbbauNges = (FrZuNinorg - FrAbNges) / FrZuNinorg * 100
            AbbauNges = CDbl(Format(AbbauNges, "###0.0"))
        End If
        If AnzAbGesN <> 0 Then
            MwAbGesN = SumAbGesN / AnzAbGesN
            MwAbGesN = CDbl(Format(MwAbGesN, "###0.0"))
        End If
        FrAbGesN = SumZuN * MwAbGesN / 1000
        FrAbGesN = CDbl(Format(FrAbGesN, "###0.00"))
        If FrZuGesN > 0 Then
            AbbauGesN = (FrZuGesN - FrAbGesN) / FrZuGesN * 100
            AbbauGesN = CDbl(Format(AbbauGesN, "###0.0"))
        End If

        'Stufen
        MwBSBGerundet = CDbl(Format(MwAbBSB, "0"))
        ' Each class compares the rounded outflow mean with four ascending bounds. Up to the first
        ' bound gives 1, each later band up to its bound gives 2 to 4, and above the fourth gives
        ' 5. With bounds 10, 15, 20 and 25, a mean of 17 gives 3 and a mean of 26 gives 5. A bound
        ' of "" makes CDbl throw.
        If MwBSBGerundet <= CDbl(SBSt_B1) Then
            StufeBSB = 1
        ElseIf MwBSBGerundet > CDbl(SBSt_B1) And MwBSBGerundet <= CDbl(SBSt_B2) Then
            StufeBSB = 2
        ElseIf MwBSBGerundet > CDbl(SBSt_B2) And MwBSBGerundet <= CDbl(SBSt_B3) Then
            StufeBSB = 3
        ElseIf MwBSBGerundet > CDbl(SBSt_B3) And MwBSBGerundet <= CDbl(SBSt_B4) Then
            StufeBSB = 4
        Else
            StufeBSB = 5
        End If
        MwCSBGerundet = CDbl(Format(MwAbCSB, "0"))
        If MwCSBGerundet <= CDbl(SBSt_C1) Then
            StufeCSB = 1
        ElseIf MwCSBGerundet > CDbl(SBSt_C1) And MwCSBGerundet <= CDbl(SBSt_C2) Then
            StufeCSB = 2
        ElseIf MwCSBGerundet > CDbl(SBSt_C2) And MwCSBGerundet <= CDbl(SBSt_C3) Then
            StufeCSB = 3
        ElseIf MwCSBGerundet > CDbl(SBSt_C3) And MwCSBGerundet <= CDbl(SBSt_C4) Then
            StufeCSB = 4
        Else
            StufeCSB = 5
        End If
        MwNH4Gerundet = CDbl(Format(MwAbNH4, "0"))
        If MwNH4Gerundet <= CDbl(SBSt_NH4N1) Then
            StufeNH4 = 1
        ElseIf MwNH4Gerundet > CDbl(SBSt_NH4N1) And MwNH4Gerundet <= CDbl(SBSt_NH4N2) Then
            StufeNH4 = 2
        ElseIf MwNH4Gerundet > CDbl(SBSt_NH4N2) And MwNH4Gerundet <= CDbl(SBSt_NH4N3) Then
            StufeNH4 = 3
        ElseIf MwNH4Gerundet > CDbl(SBSt_NH4N3) And MwNH4Gerundet <= CDbl(SBSt_NH4N4) Then
            StufeNH4 = 4
        Else
            StufeNH4 = 5
        End If
        ' P is rounded to one decimal before classing, the others to whole numbers. With a first
        ' bound of 1.0, a mean of 1.04 rounds to 1.0 and falls into class 1.
        MwPGerundet = CDbl(Format(MwAbP, "0.0"))
        If MwPGerundet <= CDbl(SBSt_Pges1) Then
            StufeP = 1
        ElseIf MwPGerundet > CDbl(SBSt_Pges1) And MwPGerundet <= CDbl(SBSt_Pges2) Then
            StufeP = 2
        ElseIf MwPGerundet > CDbl(SBSt_Pges2) And MwPGerundet <= CDbl(SBSt_Pges3) Then
            StufeP = 3
        ElseIf MwPGerundet > CDbl(SBSt_Pges3) And MwPGerundet <= CDbl(SBSt_Pges4) Then
            StufeP = 4
        Else
            StufeP = 5
        End If
        MwNgesGerundet = CDbl(Format(MwAbNges, "0"))
        If MwNgesGerundet <= CDbl(SBSt_Nges1) Then
            StufeNges = 1
        ElseIf MwNgesGerundet > CDbl(SBSt_Nges1) And MwNgesGerundet <= CDbl(SBSt_Nges2) Then
            StufeNges = 2
        ElseIf MwNgesGerundet > CDbl(SBSt_Nges2) And MwNgesGerundet <= CDbl(SBSt_Nges3) Then
            StufeNges = 3
        ElseIf MwNgesGerundet > CDbl(SBSt_Nges3) And MwNgesGerundet <= CDbl(SBSt_Nges4) Then
            StufeNges = 4
        Else
            StufeNges = 5
        End If

        'Druck
        With KHPE1
            ' The form options and zoom of the print object are set before any output is drawn.
            .C_FormShowInfo = False
            .C_FormShowMail = False
            .C_FormColor = Color.LightGray
            .C_FormColor1 = Color.Gray
            .C_FormZoom = 4
            ' The logo is placed 10 units inside the right margin and 10 units below the top
            ' margin, right-aligned by subtracting its own width from the usable paper width.
            If CBLogo.Checked Then
                .pPicture(PictureboxLOGO, CInt(.gPrinter.PaperX_zmm - .gPrinter.right_zmm - PictureboxLOGO.Width - 10.0F), .gPrinter.top_zmm + 10, PictureboxLOGO.Width, PictureboxLOGO.Height)
            End If

            ' The hydraulic grid is indexed column first, as TabHyd(column, row), with 4 columns
            ' (label, unit, limit, measured value) and 10 rows; row 0 is the header. The table
            ' loop below reads it in the same order.
            Dim TabHyd(4, 9) As String
            If Sprache = "e" Then
                .sSetFontEasy("Arial", 12, 1, 0, 0)
                ' Title lines are written at fixed heights of 100 to 300 units and the separator
                ' at 345, before any table is placed.
                .pTextOut("Plant: " & EW_Firme1 & "      County: " & LK1 & "      No: " & NBNr1, RandLinks, 100, KHPE.gTO.cTO_LEFT)
                .pTextOut("Evaluation of operating results    (DWA - Rating Comparison) ", RandLinks, 180, KHPE.gTO.cTO_LEFT)
                .sSetFontEasy("Arial", 9, 0, 0, 0)
                .pTextOut("Evaluation period (N)  -  N-compounds from " & Format(frmBerichtW.DTP_Nvon.Value, "dd.MM.yyyy") & " bis " & Format(frmBerichtW.DTP_Nbis.Value, "dd.MM.yyyy"), RandLinks, 260, KHPE.gTO.cTO_LEFT)
                .pTextOut("Evaluation period  (H)  -  Hydraulic loading from " & Format(frmBerichtW.DTP_Hvon.Value, "dd.MM.yyyy") & " bis " & Format(frmBerichtW.DTP_Hbis.Value, "dd.MM.yyyy"), RandLinks, 300, KHPE.gTO.cTO_LEFT)
                ' The separator runs from 100 units left of the margin to 100 units short of the
                ' paper width.
                .pLineX(0, 1, Color.Black, 345, RandLinks - 100, CInt(.gPrinter.PaperX_zmm - 100.0F))
                .sSetFontEasy("Arial", 11, 1, 1, 0)
                .pTextOut("Hydraulic load ", RandLinks, 375, KHPE.gTO.cTO_LEFT)
                TabHyd(0, 0) = ""
                TabHyd(1, 0) = ""
                TabHyd(2, 0) = "Limit"
                TabHyd(3, 0) = "Operating values"
                TabHyd(0, 1) = "Wastewater influent, the highest value at DW"
                ' The peak rows take their unit from the inflow mapping, while the daily rows use
                ' fixed m³ units.
                TabHyd(1, 1) = DruZu_Einheit.ToString
                TabHyd(2, 1) = Spitz1.ToString
                TabHyd(3, 1) = MaxZuTW.ToString
                TabHyd(0, 2) = "Wastewater influent, the highest value at DW+RW"
                TabHyd(1, 2) = DruZu_Einheit.ToString
                TabHyd(2, 2) = MischSpitzendurchfluss.ToString
                TabHyd(3, 2) = MaxZu.ToString
                TabHyd(0, 3) = "Wastewater influent, the highest value at DW"
                TabHyd(1, 3) = "m³/d"
                TabHyd(2, 3) = TWDurchflussMax.ToString
                TabHyd(3, 3) = MaxTagTW.ToString
                ' The row label changes with CheckBox12 because SumZuN and MittelTW then average
                ' TW days only.
                If frmBerichtW.CheckBox12.Checked Then
                    TabHyd(0, 4) = "Wastewater influent, Average of all the DW-days (N)"
                    TabHyd(1, 4) = "m³/d"
                    TabHyd(2, 4) = ""
                    TabHyd(3, 4) = SumZuN.ToString
                Else
                    TabHyd(0, 4) = "Wastewater influent, Average of all days (N)"
                    TabHyd(1, 4) = "m³/d"
                    TabHyd(2, 4) = ""
                    TabHyd(3, 4) = SumZuN.ToString
                End If
                If frmBerichtW.CheckBox12.Checked Then
                    TabHyd(0, 5) = "Wastewater influent, Average of all the DW-days (H)"
                    TabHyd(1, 5) = "m³/d"
                    TabHyd(2, 5) = ""
                    TabHyd(3, 5) = MittelTW.ToString
                Else
                    TabHyd(0, 5) = "Wastewater influent, Average of all days (H)"
                    TabHyd(1, 5) = "m³/d"
                    TabHyd(2, 5) = ""
                    TabHyd(3, 5) = MittelTW.ToString
                End If
                TabHyd(0, 6) = "Amount of waste water (all days) (H)"
                TabHyd(1, 6) = "m³"
                TabHyd(2, 6) = ""
                TabHyd(3, 6) = CStr(AbwMenge)
                TabHyd(0, 7) = "Amount of waste water (all DW-days) (H)"
                TabHyd(1, 7) = "m³"
                TabHyd(2, 7) = ""
                TabHyd(3, 7) = SWMenge.ToString
                TabHyd(0, 8) = "Annual amount of waste water (AAW)"
                TabHyd(1, 8) = "m³/a"
                TabHyd(2, 8) = AutoFl.ToString
                TabHyd(3, 8) = JSM.ToString
                ' With CheckBox12 ticked, the extraneous-water row prints dashes. Otherwise "n.
                ' def." is cleared, a non-numeric or negative share prints "-", and only a share
                ' of 0 or more is printed, in each case beside the limit SchRu3.
                If frmBerichtW.CheckBox12.Checked Then
                    TabHyd(0, 9) = "Extraneous water content (annual average)"
                    TabHyd(1, 9) = "&"
                    TabHyd(2, 9) = "-"
                    TabHyd(3, 9) = "-"
                Else
                    If Anteil = "n. def." Then Anteil = ""
                    If IsNumeric(Anteil) Then
                        If CDbl(Anteil) < 0 Then
                            TabHyd(0, 9) = "Extraneous water content (annual average)"
                            TabHyd(1, 9) = "%"
                            TabHyd(2, 9) = SchRu3
                            TabHyd(3, 9) = "-"
                        Else
                            TabHyd(0, 9) = "Extraneous water content (annual average)"
                            TabHyd(1, 9) = "%"
                            TabHyd(2, 9) = SchRu3
                            TabHyd(3, 9) = Anteil
                        End If
                    Else
                        TabHyd(0, 9) = "Extraneous water content (annual average)"
                        TabHyd(1, 9) = "%"
                        TabHyd(2, 9) = SchRu3 & ""
                        TabHyd(3, 9) = "-"
                    End If
                End If
            Else
                ' The German branch fills the same cells with the same values as the English one;
                ' only the texts differ.
                .sSetFontEasy("Arial", 12, 1, 0, 0)
                .pTextOut("Anlage: " & EW_Firme1 & "      Landkreis: " & LK1 & "      NB-Nr: " & NBNr1, RandLinks, 100, KHPE.gTO.cTO_LEFT)
                .pTextOut("Auswertung von Betriebsergebnissen    (DWA - Leistungsvergleich) ", RandLinks, 180, KHPE.gTO.cTO_LEFT)
                .sSetFontEasy("Arial", 9, 0, 0, 0)
                .pTextOut("Auswertungszeitraum (N)  -  N-Verbindungen vom " & Format(frmBerichtW.DTP_Nvon.Value, "dd.MM.yyyy") & " bis " & Format(frmBerichtW.DTP_Nbis.Value, "dd.MM.yyyy"), RandLinks, 260, KHPE.gTO.cTO_LEFT)
                .pTextOut("Auswertungszeitraum (H)  -  Hydraulische Belastung vom " & Format(frmBerichtW.DTP_Hvon.Value, "dd.MM.yyyy") & " bis " & Format(frmBerichtW.DTP_Hbis.Value, "dd.MM.yyyy"), RandLinks, 300, KHPE.gTO.cTO_LEFT)
                .pLineX(0, 1, Color.Black, 345, RandLinks - 100, CInt(.gPrinter.PaperX_zmm - 100.0F))
                .sSetFontEasy("Arial", 11, 1, 1, 0)
                .pTextOut("Hydraulische Belastung ", RandLinks, 375, KHPE.gTO.cTO_LEFT)
                TabHyd(0, 0) = ""
                TabHyd(1, 0) = ""
                TabHyd(2, 0) = "Grenzwert"
                TabHyd(3, 0) = "Messwert"
                TabHyd(0, 1) = "Abwasserdurchfluss, höchster Wert bei TW"
                TabHyd(1, 1) = DruZu_Einheit.ToString
                TabHyd(2, 1) = Spitz1.ToString
                TabHyd(3, 1) = MaxZuTW.ToString
                TabHyd(0, 2) = "Abwasserdurchfluss, höchster Wert aller Tage"
                TabHyd(1, 2) = DruZu_Einheit.ToString
                TabHyd(2, 2) = MischSpitzendurchfluss.ToString
                TabHyd(3, 2) = MaxZu.ToString
                TabHyd(0, 3) = "Tagesdurchfluss, höchster Wert aller TW-Tage"
                TabHyd(1, 3) = "m³/d"
                TabHyd(2, 3) = TWDurchflussMax.ToString
                TabHyd(3, 3) = MaxTagTW.ToString
                If frmBerichtW.CheckBox12.Checked Then
                    TabHyd(0, 4) = "Tagesdurchfluss, Mittelwert aller TW-Tage (N)"
                    TabHyd(1, 4) = "m³/d"
                    TabHyd(2, 4) = ""
                    TabHyd(3, 4) = SumZuN.ToString
                Else
                    TabHyd(0, 4) = "Tagesdurchfluss, Mittelwert aller Tage (N)"
                    TabHyd(1, 4) = "m³/d"
                    TabHyd(2, 4) = ""
                    TabHyd(3, 4) = SumZuN.ToString
                End If
                If frmBerichtW.CheckBox12.Checked Then
                    TabHyd(0, 5) = "Tagesdurchfluss, Mittelwert aller TW-Tage (H)"
                    TabHyd(1, 5) = "m³/d"
                    TabHyd(2, 5) = ""
                    TabHyd(3, 5) = MittelTW.ToString
                Else
                    TabHyd(0, 5) = "Tagesdurchfluss, Mittelwert aller Tage (H)"
                    TabHyd(1, 5) = "m³/d"
                    TabHyd(2, 5) = ""
                    TabHyd(3, 5) = MittelTW.ToString
                End If
                TabHyd(0, 6) = "Abwassermenge (alle Tage) (H)"
                TabHyd(1, 6) = "m³"
                TabHyd(2, 6) = ""
                TabHyd(3, 6) = CStr(AbwMenge)
                TabHyd(0, 7) = "Schmutzwassermenge (alle TW-Tage) (H)"
                TabHyd(1, 7) = "m³"
                TabHyd(2, 7) = ""
                TabHyd(3, 7) = SWMenge.ToString
                TabHyd(0, 8) = "Jahresschmutzwassermenge"
                TabHyd(1, 8) = "m³/a"
                TabHyd(2, 8) = AutoFl.ToString
                TabHyd(3, 8) = JSM.ToString
                If frmBerichtW.CheckBox12.Checked Then
                    TabHyd(0, 9) = "Fremdwasseranteil (Jahresmittel)"
                    TabHyd(1, 9) = "&"
                    TabHyd(2, 9) = "-"
                    TabHyd(3, 9) = "-"
                Else
                    If Anteil = "n. def." Then Anteil = ""
                    If IsNumeric(Anteil) Then
                        If CDbl(Anteil) < 0 Then
                            TabHyd(0, 9) = "Fremdwasseranteil (Jahresmittel)"
                            TabHyd(1, 9) = "%"
                            TabHyd(2, 9) = SchRu3
                            TabHyd(3, 9) = "-"
                        Else
                            TabHyd(0, 9) = "Fremdwasseranteil (Jahresmittel)"
                            TabHyd(1, 9) = "%"
                            TabHyd(2, 9) = SchRu3
                            TabHyd(3, 9) = Anteil
                        End If
                    Else
                        TabHyd(0, 9) = "Fremdwasseranteil (Jahresmittel)"
                        TabHyd(1, 9) = "%"
                        TabHyd(2, 9) = SchRu3 & ""
                        TabHyd(3, 9) = "-"
                    End If
                End If
            End If

            TblHyd = New Tables.Table
            ' The hydraulic row is split into 16 units of the width left after 400 units: label 8,
            ' unit 2, limit 3 and value 3. On a paper width of 2100, one unit is CInt(1700 / 16) =
            ' 106, so the row spans 1696.
            Spaltenbreite = CInt((.gPrinter.PaperX_zmm - 400) / 16)
            TblHyd.Width = .gPrinter.PaperSize
            TblHyd.Height = CInt(.gPrinter.PaperY_zmm / 2)
            TblHyd.X = RandLinks
            ' Each table starts at the print object's current text position, so it lands below the
            ' heading written just before it.
            TblHyd.Y = .gCurrentY_Text
            TblHyd.LinesColor(Color.Black)
            For ZHyd = 0 To 9
                RowHyd = New Tables.TableRow
                RowHyd.Height = 60
                RowHyd.Width = TblHyd.Width
                ' Row 0 is shaded both as a row and per cell, so the header band is grey across
                ' all columns.
                If ZHyd = 0 Then RowHyd.Backcolor = Color.Gainsboro
                For SHyd = 0 To 3
                    CellHyd = New Tables.TableCell
                    If SHyd = 0 Then
                        CellHyd.TextAligment = Tables.Table.gTableFormat.Left
                        CellHyd.Font.Size = 9
                        If ZHyd = 0 Then CellHyd.Backcolor = Color.Gainsboro
                        CellHyd.Width = Spaltenbreite * 8
                        CellHyd.VCenter = True
                    ElseIf SHyd = 1 Then
                        CellHyd.TextAligment = Tables.Table.gTableFormat.Center
                        CellHyd.Font.Size = 9
                        If ZHyd = 0 Then CellHyd.Backcolor = Color.Gainsboro
                        CellHyd.Width = Spaltenbreite * 2
                        CellHyd.VCenter = True
                    ElseIf SHyd = 2 Or SHyd = 3 Then
                        CellHyd.TextAligment = Tables.Table.gTableFormat.Center
                        CellHyd.Font.Size = 9
                        If ZHyd = 0 Then
                            CellHyd.Backcolor = Color.Gainsboro
                            CellHyd.Font.Size = 9
                            ' Only the limit and value header cells are set bold, through the
                            ' value 255.
                            CellHyd.Font.Bold = 255
                            CellHyd.Font.Color = Color.Black
                        End If
                        CellHyd.Width = Spaltenbreite * 3
                        CellHyd.VCenter = True
                    End If
                    ' Reads TabHyd(column, row), the same order in which the grid was filled.
                    CellHyd.Text = TabHyd(SHyd, ZHyd)
                    RowHyd.Add(CellHyd, False)
                Next
                TblHyd.Add(RowHyd, False)
            Next
            ' The table is drawn immediately so the next heading can be placed relative to its
            ' bottom.
            .pTableDraw(TblHyd)

            ' The inflow grid has 10 columns and 5 rows. Columns 5 to 7 stay empty, so BSB5, CSB,
            ' NH4-N, GesN and Pges sit in the same columns as in the outflow table, which uses the
            ' same widths.
            Dim TabZu(9, 4) As String
            If Sprache = "e" Then
                .sSetFontEasy("Arial", 11, 1, 1, 0)
                ' Each section heading is written 20 units below the bottom of the previous table.
                .pTextOut("Influent ", RandLinks, .gCurrentY_Table + 20, KHPE.gTO.cTO_LEFT)
                TabZu(0, 0) = "Organic, inorganic load"
                TabZu(1, 0) = ""
                TabZu(2, 0) = "BOD5"
                TabZu(3, 0) = "COD"
                TabZu(4, 0) = "NH4-N"
                TabZu(5, 0) = ""
                TabZu(6, 0) = ""
                TabZu(7, 0) = ""
                TabZu(8, 0) = "N-tot"
                TabZu(9, 0) = "P-tot"
                TabZu(0, 1) = "Number of measurements"
                TabZu(1, 1) = ""
                TabZu(2, 1) = AnzZuBSB.ToString
                TabZu(3, 1) = AnzZuCSB.ToString
                TabZu(4, 1) = AnzZuNH4.ToString
                TabZu(5, 1) = ""
                TabZu(6, 1) = ""
                TabZu(7, 1) = ""
                TabZu(8, 1) = AnzZuGesN.ToString
                TabZu(9, 1) = AnzZuP.ToString
                TabZu(0, 2) = "Average (of all measurements)"
                TabZu(1, 2) = "mg/l"
                TabZu(2, 2) = MwZuBSB.ToString
                TabZu(3, 2) = MwZuCSB.ToString
                TabZu(4, 2) = MwZuNH4.ToString
                TabZu(5, 2) = ""
                TabZu(6, 2) = ""
                TabZu(7, 2) = ""
                TabZu(8, 2) = MwZuGesN.ToString
                TabZu(9, 2) = MwZuP.ToString
                TabZu(0, 3) = "Average load"
                TabZu(1, 3) = "kg/d"
                TabZu(2, 3) = FrZuBSB.ToString
                TabZu(3, 3) = FrZuCSB.ToString
                TabZu(4, 3) = FrZuNH4.ToString
                TabZu(5, 3) = ""
                TabZu(6, 3) = ""
                TabZu(7, 3) = ""
                TabZu(8, 3) = FrZuGesN.ToString
                TabZu(9, 3) = FrZuP.ToString
                ' The EW suffix uses the same x_Ja test as EWBelastung, so the printed unit
                ' matches the divisor used.
                EWWertE = ""
                If x_Ja = "60" Then
                    EWWertE = EW_BSB_usBV
                ElseIf x_Ja = "120" Then
                    EWWertE = EW_CSB_usBV
                End If
                TabZu(0, 4) = "Plant capacity = " & EW_Firme2 & " (IH-" & EWWertE & ")"
                TabZu(1, 4) = ""
                ' The load label tells whether EWBelastung came from the mean of daily loads or
                ' from the mean-flow inflow load.
                If EWAZG = "True" Then
                    TabZu(2, 4) = "Load (from daily loads) =  " & EWBelastung & " (IH-" & EWWertE & ")"
                Else
                    TabZu(2, 4) = "Average load =  " & EWBelastung & " (IH-" & EWWertE & ")"
                End If
            Else
                .sSetFontEasy("Arial", 11, 1, 1, 0)
                .pTextOut("Zulauf ", RandLinks, .gCurrentY_Table + 20, KHPE.gTO.cTO_LEFT)
                TabZu(0, 0) = "organische, anorganische Belastung"
                TabZu(1, 0) = ""
                TabZu(2, 0) = "BSB5"
                TabZu(3, 0) = "CSB"
                TabZu(4, 0) = "NH4-N"
                TabZu(5, 0) = ""
                TabZu(6, 0) = ""
                TabZu(7, 0) = ""
                TabZu(8, 0) = "GesN"
                TabZu(9, 0) = "Pges"
                TabZu(0, 1) = "Anzahl der Messungen"
                TabZu(1, 1) = ""
                TabZu(2, 1) = AnzZuBSB.ToString
                TabZu(3, 1) = AnzZuCSB.ToString
                TabZu(4, 1) = AnzZuNH4.ToString
                TabZu(5, 1) = ""
                TabZu(6, 1) = ""
                TabZu(7, 1) = ""
                TabZu(8, 1) = AnzZuGesN.ToString
                TabZu(9, 1) = AnzZuP.ToString
                TabZu(0, 2) = "Mittelwert (aus allen Messungen)"
                TabZu(1, 2) = "mg/l"
                TabZu(2, 2) = MwZuBSB.ToString
                TabZu(3, 2) = MwZuCSB.ToString
                TabZu(4, 2) = MwZuNH4.ToString
                TabZu(5, 2) = ""
                TabZu(6, 2) = ""
                TabZu(7, 2) = ""
                TabZu(8, 2) = MwZuGesN.ToString
                TabZu(9, 2) = MwZuP.ToString
                TabZu(0, 3) = "Fracht im Mittel"
                TabZu(1, 3) = "kg/d"
                TabZu(2, 3) = FrZuBSB.ToString
                TabZu(3, 3) = FrZuCSB.ToString
                TabZu(4, 3) = FrZuNH4.ToString
                TabZu(5, 3) = ""
                TabZu(6, 3) = ""
                TabZu(7, 3) = ""
                TabZu(8, 3) = FrZuGesN.ToString
                TabZu(9, 3) = FrZuP.ToString
                EWWert = ""
                If x_Ja = "60" Then
                    EWWert = EW_BSB_usBV
                ElseIf x_Ja = "120" Then
                    EWWert = EW_CSB_usBV
                End If
                TabZu(0, 4) = "Ausbaugröße = " & EW_Firme2 & " EW" & EWWert
                TabZu(1, 4) = ""
                If EWAZG = "True" Then
                    TabZu(2, 4) = "Belastung (aus Tagesfrachten) =  " & EWBelastung & "  EW" & EWWert
                Else
                    TabZu(2, 4) = "Mittlere Belastung =  " & EWBelastung & "  EW" & EWWert
                End If
            End If
            ' Row 4 carries only the two summary texts in columns 0 and 2, so the remaining cells
            ' are cleared for both languages.
            TabZu(3, 4) = ""
            TabZu(4, 4) = ""
            TabZu(5, 4) = ""
            TabZu(6, 4) = ""
            TabZu(7, 4) = ""
            TabZu(8, 4) = ""
            TabZu(9, 4) = ""

            TblZu = New Tables.Table
            ' Inflow and outflow rows use 14 units: a 5-unit label and nine value columns of 1
            ' unit each.
            Spaltenbreite = CInt((.gPrinter.PaperX_zmm - 400) / 14)
            TblZu.Width = .gPrinter.PaperSize
            TblZu.Height = CInt(.gPrinter.PaperY_zmm / 2)
            TblZu.X = RandLinks
            TblZu.Y = .gCurrentY_Text
            TblZu.LinesColor(Color.Black)
            ' Only rows 0 to 3 pass through the grid loop; row 4 is built separately below as two
            ' wide cells.
            For ZZu = 0 To 3
                RowZu = New Tables.TableRow
                RowZu.Height = 60
                RowZu.Width = TblZu.Width
                If ZZu = 0 Then RowZu.Backcolor = Color.Gainsboro
                For SZu = 0 To 9
                    CellZu = New Tables.TableCell
                    If SZu = 0 Then
                        CellZu.TextAligment = Tables.Table.gTableFormat.Left
                        CellZu.Font.Size = 9
                        If ZZu = 0 Then
                            CellZu.Backcolor = Color.Gainsboro
                            CellZu.Font.Size = 9
                        End If
                        CellZu.Width = Spaltenbreite * 5
                        CellZu.VCenter = True
                    ElseIf SZu >= 1 And SZu <= 9 Then
                        CellZu.TextAligment = Tables.Table.gTableFormat.Center
                        CellZu.Font.Size = 9
                        If ZZu = 0 Then
                            CellZu.Backcolor = Color.Gainsboro
                            CellZu.Font.Size = 9
                            CellZu.Font.Bold = 255
                        End If
                        CellZu.Width = Spaltenbreite * 1
                        CellZu.VCenter = True
                    End If
                    CellZu.Text = TabZu(SZu, ZZu)
                    RowZu.Add(CellZu, False)
                Next
                TblZu.Add(RowZu, False)
            Next
            ' The summary row puts the capacity in a 6-unit cell and the load in an 8-unit cell,
            ' 14 units in all, the same width as the grid rows above.
            RowZu = New Tables.TableRow
            RowZu.Height = 60
            RowZu.Width = TblZu.Width
            CellZu = New Tables.TableCell
            CellZu.TextAligment = Tables.Table.gTableFormat.Left
            CellZu.Backcolor = Color.Gainsboro
            CellZu.Width = Spaltenbreite * 6
            CellZu.Font.Size = 9
            CellZu.VCenter = True
            CellZu.Text = TabZu(0, 4)
            RowZu.Add(CellZu, False)
            CellZu = New Tables.TableCell
            CellZu.TextAligment = Tables.Table.gTableFormat.Left
            CellZu.Backcolor = Color.Gainsboro
            CellZu.Width = Spaltenbreite * 8
            CellZu.Font.Size = 9
            CellZu.VCenter = True
            CellZu.Text = TabZu(2, 4)
            RowZu.Add(CellZu, False)
            TblZu.Add(RowZu, False)
            .pTableDraw(TblZu)

            ' TabAb has 10 columns and 11 rows: header, period marker, count, maximum, mean,
            ' limit, exceedances, load, degradation and the two class rows.
            Dim TabAb(9, 10) As String
            If Sprache = "e" Then
                .sSetFontEasy("Arial", 11, 1, 1, 0)
                .pTextOut("Outflow ", RandLinks, .gCurrentY_Table + 20, KHPE.gTO.cTO_LEFT)
                TabAb(0, 0) = ""
                TabAb(1, 0) = ""
                TabAb(2, 0) = "BOD5"
                TabAb(3, 0) = "COD"
                TabAb(4, 0) = "NH4-N"
                TabAb(5, 0) = "NO3-N"
                TabAb(6, 0) = "NO2-N"
                TabAb(7, 0) = "Ninorg."
                TabAb(8, 0) = "Ntot"
                TabAb(9, 0) = "Ptot"
                TabAb(0, 1) = "Auswertungszeitraum"
                TabAb(1, 1) = ""
                ' Row 1 marks the pass each column comes from: BSB5, CSB and P from the H pass,
                ' and the nitrogen columns from the N pass.
                TabAb(2, 1) = "H"
                TabAb(3, 1) = "H"
                TabAb(4, 1) = "N"
                TabAb(5, 1) = "N"
                TabAb(6, 1) = "N"
                TabAb(7, 1) = "N"
                TabAb(8, 1) = "N"
                TabAb(9, 1) = "H"
                TabAb(0, 2) = "Number of measurements"
                TabAb(1, 2) = ""
                TabAb(2, 2) = AnzAbBSB.ToString
                TabAb(3, 2) = AnzAbCSB.ToString
                TabAb(4, 2) = AnzAbNH4.ToString
                TabAb(5, 2) = AnzAbNO3.ToString
                TabAb(6, 2) = AnzAbNO2.ToString
                TabAb(7, 2) = AnzAbNges.ToString
                TabAb(8, 2) = AnzAbGesN.ToString
                TabAb(9, 2) = AnzAbP.ToString
                TabAb(0, 3) = "Höchster Value"
                TabAb(1, 3) = "mg/l"
                TabAb(2, 3) = MaxAbBSB.ToString
                TabAb(3, 3) = MaxAbCSB.ToString
                TabAb(4, 3) = MaxAbNH4.ToString
                TabAb(5, 3) = MaxAbNO3.ToString
                TabAb(6, 3) = MaxAbNO2.ToString
                TabAb(7, 3) = MaxAbNges.ToString
                TabAb(8, 3) = MaxAbGesN.ToString
                TabAb(9, 3) = MaxAbP.ToString
                TabAb(0, 4) = "Average"
                TabAb(1, 4) = "mg/l"
                TabAb(2, 4) = MwAbBSB.ToString
                TabAb(3, 4) = MwAbCSB.ToString
                TabAb(4, 4) = MwAbNH4.ToString
                TabAb(5, 4) = MwAbNO3.ToString
                TabAb(6, 4) = MwAbNO2.ToString
                TabAb(7, 4) = MwAbNges.ToString
                TabAb(8, 4) = MwAbGesN.ToString
                TabAb(9, 4) = MwAbP.ToString
                TabAb(0, 5) = "Authority value"
                TabAb(1, 5) = "mg/l"
                TabAb(2, 5) = AbBSB_Grenz.ToString
                TabAb(3, 5) = AbCSB_Grenz.ToString
                TabAb(4, 5) = AbNH4_Grenz.ToString
                TabAb(5, 5) = AbNO3_Grenz.ToString
                TabAb(6, 5) = AbNO2_Grenz.ToString
                TabAb(7, 5) = AbNges_Grenz.ToString
                TabAb(8, 5) = AbGesN_Grenz.ToString
                TabAb(9, 5) = AbP_Grenz.ToString
                TabAb(0, 6) = "Number of exceedances"
                TabAb(1, 6) = ""
                TabAb(2, 6) = UebAbBSB.ToString
                TabAb(3, 6) = UebAbCSB.ToString
                TabAb(4, 6) = UebAbNH4.ToString
                TabAb(5, 6) = UebAbNO3.ToString
                TabAb(6, 6) = UebAbNO2.ToString
                TabAb(7, 6) = UebAbNges.ToString
                TabAb(8, 6) = UebAbGesN.ToString
                TabAb(9, 6) = UebAbP.ToString
                TabAb(0, 7) = "Average load"
                TabAb(1, 7) = "kg/d"
                TabAb(2, 7) = FrAbBSB.ToString
                TabAb(3, 7) = FrAbCSB.ToString
                TabAb(4, 7) = FrAbNH4.ToString
                TabAb(5, 7) = FrAbNO3.ToString
                TabAb(6, 7) = FrAbNO2.ToString
                TabAb(7, 7) = FrAbNges.ToString
                TabAb(8, 7) = FrAbGesN.ToString
                TabAb(9, 7) = FrAbP.ToString
                TabAb(0, 8) = "degree of degradation"
                TabAb(1, 8) = "%"
                TabAb(2, 8) = AbbauBSB.ToString
                TabAb(3, 8) = AbbauCSB.ToString
                TabAb(4, 8) = AbbauNH4.ToString
                TabAb(5, 8) = ""
                TabAb(6, 8) = ""
                TabAb(7, 8) = AbbauNges.ToString
                TabAb(8, 8) = AbbauGesN.ToString
                TabAb(9, 8) = AbbauP.ToString
                TabAb(0, 9) = "Oxygen demand level"
                TabAb(1, 9) = ""
                ' Oxygen-demand classes go into the BSB5, CSB and NH4-N columns and nutrient
                ' classes into the Nges and P columns; other cells get "-" or stay empty.
                TabAb(2, 9) = StufeBSB.ToString
                TabAb(3, 9) = StufeCSB.ToString
                TabAb(4, 9) = StufeNH4.ToString
                TabAb(5, 9) = ""
                TabAb(6, 9) = ""
                TabAb(7, 9) = "-"
                TabAb(8, 9) = ""
                TabAb(9, 9) = "-"
                TabAb(0, 10) = "Nutrient loading level"
                TabAb(1, 10) = ""
                TabAb(2, 10) = "-"
                TabAb(3, 10) = "-"
                TabAb(4, 10) = "-"
                TabAb(5, 10) = ""
                TabAb(6, 10) = ""
                TabAb(7, 10) = StufeNges.ToString
                TabAb(8, 10) = ""
                TabAb(9, 10) = StufeP.ToString
            Else
                .sSetFontEasy("Arial", 11, 1, 1, 0)
                .pTextOut("Ablauf ", RandLinks, .gCurrentY_Table + 20, KHPE.gTO.cTO_LEFT)
                TabAb(0, 0) = ""
                TabAb(1, 0) = ""
                TabAb(2, 0) = "BSB5"
                TabAb(3, 0) = "CSB"
                TabAb(4, 0) = "NH4-N"
                TabAb(5, 0) = "NO3-N"
                TabAb(6, 0) = "NO2-N"
                TabAb(7, 0) = "Nges"
                TabAb(8, 0) = "GesN"
                TabAb(9, 0) = "Pges"
                TabAb(0, 1) = "Auswertungszeitraum"
                TabAb(1, 1) = ""
                TabAb(2, 1) = "H"
                TabAb(3, 1) = "H"
                TabAb(4, 1) = "N"
                TabAb(5, 1) = "N"
                TabAb(6, 1) = "N"
                TabAb(7, 1) = "N"
                TabAb(8, 1) = "N"
                TabAb(9, 1) = "H"
                TabAb(0, 2) = "Anzahl der Messungen"
                TabAb(1, 2) = ""
                TabAb(2, 2) = AnzAbBSB.ToString
                TabAb(3, 2) = AnzAbCSB.ToString
                TabAb(4, 2) = AnzAbNH4.ToString
                TabAb(5, 2) = AnzAbNO3.ToString
                TabAb(6, 2) = AnzAbNO2.ToString
                TabAb(7, 2) = AnzAbNges.ToString
                TabAb(8, 2) = AnzAbGesN.ToString
                TabAb(9, 2) = AnzAbP.ToString
                TabAb(0, 3) = "Höchster Messwert"
                TabAb(1, 3) = "mg/l"
                TabAb(2, 3) = MaxAbBSB.ToString
                TabAb(3, 3) = MaxAbCSB.ToString
                TabAb(4, 3) = MaxAbNH4.ToString
                TabAb(5, 3) = MaxAbNO3.ToString
                TabAb(6, 3) = MaxAbNO2.ToString
                TabAb(7, 3) = MaxAbNges.ToString
                TabAb(8, 3) = MaxAbGesN.ToString
                TabAb(9, 3) = MaxAbP.ToString
                TabAb(0, 4) = "Mittelwert"
                TabAb(1, 4) = "mg/l"
                TabAb(2, 4) = MwAbBSB.ToString
                TabAb(3, 4) = MwAbCSB.ToString
                TabAb(4, 4) = MwAbNH4.ToString
                TabAb(5, 4) = MwAbNO3.ToString
                TabAb(6, 4) = MwAbNO2.ToString
                TabAb(7, 4) = MwAbNges.ToString
                TabAb(8, 4) = MwAbGesN.ToString
                TabAb(9, 4) = MwAbP.ToString
                TabAb(0, 5) = "Bescheidswert"
                TabAb(1, 5) = "mg/l"
                TabAb(2, 5) = AbBSB_Grenz.ToString
                TabAb(3, 5) = AbCSB_Grenz.ToString
                TabAb(4, 5) = AbNH4_Grenz.ToString
                TabAb(5, 5) = AbNO3_Grenz.ToString
                TabAb(6, 5) = AbNO2_Grenz.ToString
                TabAb(7, 5) = AbNges_Grenz.ToString
                TabAb(8, 5) = AbGesN_Grenz.ToString
                TabAb(9, 5) = AbP_Grenz.ToString
                TabAb(0, 6) = "Anzahl der Überschreitungen"
                TabAb(1, 6) = ""
                TabAb(2, 6) = UebAbBSB.ToString
                TabAb(3, 6) = UebAbCSB.ToString
                TabAb(4, 6) = UebAbNH4.ToString
                TabAb(5, 6) = UebAbNO3.ToString
                TabAb(6, 6) = UebAbNO2.ToString
                TabAb(7, 6) = UebAbNges.ToString
                TabAb(8, 6) = UebAbGesN.ToString
                TabAb(9, 6) = UebAbP.ToString
                TabAb(0, 7) = "Fracht im Mittel"
                TabAb(1, 7) = "kg/d"
                TabAb(2, 7) = FrAbBSB.ToString
                TabAb(3, 7) = FrAbCSB.ToString
                TabAb(4, 7) = FrAbNH4.ToString
                TabAb(5, 7) = FrAbNO3.ToString
                TabAb(6, 7) = FrAbNO2.ToString
                TabAb(7, 7) = FrAbNges.ToString
                TabAb(8, 7) = FrAbGesN.ToString
                TabAb(9, 7) = FrAbP.ToString
                TabAb(0, 8) = "Abbaugrad"
                TabAb(1, 8) = "%"
                TabAb(2, 8) = AbbauBSB.ToString
                TabAb(3, 8) = AbbauCSB.ToString
                TabAb(4, 8) = AbbauNH4.ToString
                TabAb(5, 8) = ""
                TabAb(6, 8) = ""
                TabAb(7, 8) = AbbauNges.ToString
                TabAb(8, 8) = AbbauGesN.ToString
                TabAb(9, 8) = AbbauP.ToString
                TabAb(0, 9) = "Sauerstoffbedarfsstufe"
                TabAb(1, 9) = ""
                TabAb(2, 9) = StufeBSB.ToString
                TabAb(3, 9) = StufeCSB.ToString
                TabAb(4, 9) = StufeNH4.ToString
                TabAb(5, 9) = ""
                TabAb(6, 9) = ""
                TabAb(7, 9) = "-"
                TabAb(8, 9) = ""
                TabAb(9, 9) = "-"
                TabAb(0, 10) = "Nährstoffbelastungsstufe"
                TabAb(1, 10) = ""
                TabAb(2, 10) = "-"
                TabAb(3, 10) = "-"
                TabAb(4, 10) = "-"
                TabAb(5, 10) = ""
                TabAb(6, 10) = ""
                TabAb(7, 10) = StufeNges.ToString
                TabAb(8, 10) = ""
                TabAb(9, 10) = StufeP.ToString
            End If

            TblAb = New Tables.Table
            Spaltenbreite = CInt((.gPrinter.PaperX_zmm - 400) / 14)
            TblAb.Width = .gPrinter.PaperSize
            TblAb.Height = CInt(.gPrinter.PaperY_zmm / 2)
            TblAb.X = RandLinks
            TblAb.Y = .gCurrentY_Text
            TblAb.LinesColor(Color.Black)
            For ZAb = 0 To 10
                RowAb = New Tables.TableRow
                RowAb.Height = 60
                RowAb.Width = TblAb.Width
                If ZAb = 0 Then RowAb.Backcolor = Color.Gainsboro
                For SAb = 0 To 9
                    CellAb = New Tables.TableCell
                    If SAb = 0 Then
                        CellAb.TextAligment = Tables.Table.gTableFormat.Left
                        CellAb.Font.Size = 9
                        If ZAb = 0 Then
                            CellAb.Backcolor = Color.Gainsboro
                            CellAb.Font.Size = 9
                        End If
                        ' Row 1 is drawn 40 high with smaller fonts because it only carries the H
                        ' and N markers.
                        If ZAb = 1 Then
                            CellAb.Font.Size = 7
                            RowAb.Height = 40
                        End If
                        ' The two class rows are shaded and bold across every column, like the
                        ' header.
                        If ZAb = 9 Or ZAb = 10 Then
                            CellAb.Backcolor = Color.Gainsboro
                            CellAb.Font.Size = 9
                            CellAb.Font.Bold = 255
                        End If
                        CellAb.Width = Spaltenbreite * 5
                        CellAb.VCenter = True
                    ElseIf SAb >= 1 And SAb <= 9 Then
                        CellAb.TextAligment = Tables.Table.gTableFormat.Center
                        CellAb.Font.Size = 9
                        If ZAb = 0 Then
                            CellAb.Backcolor = Color.Gainsboro
                            CellAb.Font.Size = 9
                            CellAb.Font.Bold = 255
                        End If
                        If ZAb = 1 Then CellAb.Font.Size = 6
                        If ZAb = 9 Or ZAb = 10 Then
                            CellAb.Backcolor = Color.Gainsboro
                            CellAb.Font.Size = 9
                            CellAb.Font.Bold = 255
                        End If
                        CellAb.Width = Spaltenbreite * 1
                        CellAb.VCenter = True
                    End If
                    CellAb.Text = TabAb(SAb, ZAb)
                    RowAb.Add(CellAb, False)
                Next
                TblAb.Add(RowAb, False)
            Next
            .pTableDraw(TblAb)

            If Sprache = "e" Then
                ' The level picture sits 100 units below the outflow table, 4.5 units wide; the
                ' overall-level table starts 5 units in, just to its right.
                .pPicture(ePictureboxSBStufe, RandLinks, .gCurrentY_Table + 100, CInt(Spaltenbreite * 4.5), CInt(Spaltenbreite * 2.7))
            Else
                .pPicture(PictureboxSBStufe, RandLinks, .gCurrentY_Table + 100, CInt(Spaltenbreite * 4.5), CInt(Spaltenbreite * 2.7))
            End If
            .sSetFontEasy("Arial", 9, 1, 0, 0)
            .pTextOut("Gesamtstufen ", RandLinks + Spaltenbreite * 5, .gCurrentY_Table + 100, KHPE.gTO.cTO_LEFT)

            ' The overall oxygen level is the mean of three classes, and the nutrient level is the
            ' mean of two. Classes 2, 3 and 3 give 2.666…, printed as 2.7 unrounded and 3 rounded.
            SauerstoffStufe = (StufeBSB + StufeCSB + StufeNH4) / 3
            SauerstoffText = Format(SauerstoffStufe, "0.0")
            SauerstoffStufe = CDbl(Format(SauerstoffStufe, "0"))
            NaehrstoffStufe = (StufeP + StufeNges) / 2
            NaehrstoffText = Format(NaehrstoffStufe, "0.0")
            NaehrstoffStufe = CDbl(Format(NaehrstoffStufe, "0"))

            ' Only a 4 by 2 corner of TabStufe is drawn as a table; cells (0,3) and (0,4) are
            ' later reused to hold the two energy lines.
            Dim TabStufe(9, 10) As String
            If Sprache = "e" Then
                TabStufe(0, 0) = "Oxygen demand level"
                TabStufe(1, 0) = SauerstoffStufe.ToString
                TabStufe(2, 0) = "Nutrient loading level"
                TabStufe(3, 0) = NaehrstoffStufe.ToString
                TabStufe(0, 1) = "(Not rounded)"
                TabStufe(1, 1) = SauerstoffText
                TabStufe(2, 1) = "(Not rounded)"
                TabStufe(3, 1) = NaehrstoffText
            Else
                TabStufe(0, 0) = "Sauerstoffbedarfsstufe"
                TabStufe(1, 0) = SauerstoffStufe.ToString
                TabStufe(2, 0) = "Nährstoffbelastungsstufe"
                TabStufe(3, 0) = NaehrstoffStufe.ToString
                TabStufe(0, 1) = "(Nicht gerundet)"
                TabStufe(1, 1) = SauerstoffText
                TabStufe(2, 1) = "(Nicht gerundet)"
                TabStufe(3, 1) = NaehrstoffText
            End If

            TblStufe = New Tables.Table
            Spaltenbreite = CInt((.gPrinter.PaperX_zmm - 400) / 14)
            TblStufe.Width = .gPrinter.PaperSize
            TblStufe.Height = CInt(.gPrinter.PaperY_zmm / 2)
            ' The table starts 5 units right of the margin, beside the picture, and its cells span
            ' 3.5 + 1 + 3.5 + 1 units.
            TblStufe.X = RandLinks + Spaltenbreite * 5
            TblStufe.Y = .gCurrentY_Text + 10
            TblStufe.LinesColor(Color.Black)
            For ZSt = 0 To 1
                RowSt = New Tables.TableRow
                RowSt.Height = 60
                RowSt.Width = TblStufe.Width
                If ZSt = 0 Then RowSt.Backcolor = Color.Gainsboro
                For SSt = 0 To 3
                    CellSt = New Tables.TableCell
                    If SSt = 0 Or SSt = 2 Then
                        CellSt.TextAligment = Tables.Table.gTableFormat.Left
                        CellSt.Font.Size = 9
                        If ZSt = 0 Then
                            CellSt.Backcolor = Color.Gainsboro
                            CellSt.Font.Size = 9
                            CellSt.Font.Bold = 255
                        End If
                        CellSt.Width = CInt(Spaltenbreite * 3.5)
                        CellSt.VCenter = True
                    ElseIf SSt = 1 Or SSt = 3 Then
                        CellSt.TextAligment = Tables.Table.gTableFormat.Center
                        CellSt.Font.Size = 9
                        If ZSt = 0 Then
                            CellSt.Backcolor = Color.Gainsboro
                            CellSt.Font.Size = 9
                            CellSt.Font.Bold = 255
                        End If
                        CellSt.Width = Spaltenbreite * 1
                        CellSt.VCenter = True
                    End If
                    CellSt.Text = TabStufe(SSt, ZSt)
                    RowSt.Add(CellSt, False)
                Next
                TblStufe.Add(RowSt, False)
            Next
            .pTableDraw(TblStufe)

            If Sprache = "e" Then
                ' The energy lines are written 50 and 120 units below the overall-level table, in
                ' the same column.
                TabStufe(0, 3) = "Total energy consumption (power + own generation):    " & SumStrom.ToString & " kWh/period"
                ' QbbBio holds the parameter name of the biology mapping. It is "" when no
                ' biology mapping exists, and then a blank line is printed so the figure can
                ' be written in by hand.
                If QbbBio <> "" Then
                    TabStufe(0, 4) = "Power consumption of the biolog. level:              " & SumStromBio.ToString & " kWh/period"
                Else
                    TabStufe(0, 4) = "Power consumption of the biolog. level:   __________ kWh/period"
                End If
                .sSetFontEasy("Arial", 9, 0, 0, 0)
                .pTextOut(TabStufe(0, 3), RandLinks + Spaltenbreite * 5, .gCurrentY_Table + 50, KHPE.gTO.cTO_LEFT)
                .pTextOut(TabStufe(0, 4), RandLinks + Spaltenbreite * 5, .gCurrentY_Table + 120, KHPE.gTO.cTO_LEFT)
                .sSetFontEasy("Arial", 9, 0, 0, 0)
                ' The date and signature line and the footer are placed by distance from the
                ' bottom of the paper, not from the current position, so they stay at the foot of
                ' the page.
                .pTextOut("Level is set at:  " & Format(DateTime.Now, "dd.MM.yyyy") & "    signature: _____________________________  ", 150, CInt(.gPrinter.PaperY_zmm - 180), KHPE.gTO.cTO_LEFT)
                .sSetFontEasy("Arial", 5, 0, 0, 0)
                .pTextOut("(C)Rentetix DALTETEC Operating Log NG", 150, CInt(.gPrinter.PaperY_zmm - 60), KHPE.gTO.cTO_LEFT)
            Else
                TabStufe(0, 3) = "Gesamter Stromverbrauch (Netz + Eigenerz.):    " & SumStrom.ToString & " kWh/Zeitraum"
                If QbbBio <> "" Then
                    TabStufe(0, 4) = "Stromverbrauch der biolog. Stufe (incl. RLS):              " & SumStromBio.ToString & " kWh/Zeitraum"
                Else
                    TabStufe(0, 4) = "Stromverbrauch der biolog. Stufe (incl. RLS):   __________ kWh/Zeitraum"
                End If
                .sSetFontEasy("Arial", 9, 0, 0, 0)
                .pTextOut(TabStufe(0, 3), RandLinks + Spaltenbreite * 5, .gCurrentY_Table + 50, KHPE.gTO.cTO_LEFT)
                .pTextOut(TabStufe(0, 4), RandLinks + Spaltenbreite * 5, .gCurrentY_Table + 120, KHPE.gTO.cTO_LEFT)
                .sSetFontEasy("Arial", 9, 0, 0, 0)
                .pTextOut("Stufe festgelegt am:  " & Format(DateTime.Now, "dd.MM.yyyy") & "    Unterschrift: _____________________________  ", 150, CInt(.gPrinter.PaperY_zmm - 180), KHPE.gTO.cTO_LEFT)
                .sSetFontEasy("Arial", 5, 0, 0, 0)
                .pTextOut("(C)Rentetix DALTETEC Betriebstagebuch NG", 150, CInt(.gPrinter.PaperY_zmm - 60), KHPE.gTO.cTO_LEFT)
            End If
            ' The page and print job are ended before the form is shown and brought forward. The
            ' four tables are disposed only after all of them have been drawn.
            .C_EndPage()
            .C_EndPrint()
            .C_FormSetForeground()
            .C_FormShow()
            .C_FormSetForeground()
            TblHyd.Dispose()
            TblZu.Dispose()
            TblAb.Dispose()
            TblStufe.Dispose()
        End With

    End Sub
End Class
