' The DWA survey sheets 1, 2, 3.1 and 3.2 that frmPE.btnDruckenStarten_Click.vb's dispatch calls, from their
' callers: frmBerichtW's survey-sheet settings (year udDTPWeitere, cbEH123BSB, the Nges choice RadioButton6-8,
' the heating-value factors, fossil power, co-digestion, the Excel template of INI DWABetrieb) and
' frmPE's pictures pb31A-C/pb32A-D/PB_DwnPfeil with cbEH3_LinieEinzeichnen; on the pattern of LV_Neu_Drucken
' (day values of the parameters that tblBt assigns to a role, plant data from tblKA, tables through KHPE).
Imports Dorsatix.KHPE50.Tables

Partial Public Class frmPE

    Sub EHB123_Drucken()
        EHB123_Bogen(False)
    End Sub

    Sub EHB123Frachten_Drucken()
        EHB123_Bogen(True)
    End Sub

    ' The sheet's rows (label, value) go into a new book from the DWA Excel template, below its last used row.
    Sub EHB123_DWABetrieb()
        INI.iniR("My.Settings", "DWABetrieb", "", sb, sb.Capacity, INIDatei)
        If sb.ToString = "" Or sb.ToString = "False" Then
            MsgBox("Bitte wählen Sie in den Einstellungen zu den Erhebungsbögen die DWA Betrieb Excel Importdatei aus.", MsgBoxStyle.Exclamation, "Betriebstagebuch NG")
            Exit Sub
        End If
        Dim xl As Object = CreateObject("Excel.Application")
        xl.Workbooks.Add(sb.ToString)
        Dim r As Integer = 1
        Do While xl.Cells(r, 1).Value IsNot Nothing
            r = r + 1
        Loop
        For Each z In EHB123_Werte(True)
            xl.Cells(r, 1).Value = z(0)
            xl.Cells(r, 2).Value = z(1)
            r = r + 1
        Next
        xl.Visible = True
    End Sub

    ' Day values (DatumWert -> value) in the survey year of the parameter that tblBt assigns to the role.
    Private Function EHB_Tage(Rolle As String) As Dictionary(Of Long, Double)
        Dim d As New Dictionary(Of Long, Double)
        Dim Von = CLng(New Date(frmBerichtW.udDTPWeitere.Value, 1, 1).ToOADate), Bis = CLng(New Date(frmBerichtW.udDTPWeitere.Value, 12, 31).ToOADate)
        Dim rs = dbOpenRsTBL(Cn, "tblBt", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        If rs.EOF = False Then rs.MoveFirst()
        rs.Find("Parameterzuweisung = '" & Rolle & "'")
        If rs.EOF Then rs.Close() : Return d
        Dim KatID = rs.Fields("KatID").Value & "", DBNr = rs.Fields("DBNr").Value & ""
        rs.Close()
        rs = dbOpenRsTBL(Cn, KatID, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        Do While rs.EOF = False
            Dim Tag = Val(rs.Fields("DatumWert").Value & ""), Wert = Replace(rs.Fields(DBNr).Value & "", ".", ",")
            If Tag >= Von And Tag <= Bis And IsNumeric(Wert) Then d(CLng(Tag)) = CDbl(Wert)
            rs.MoveNext()
        Loop
        rs.Close()
        Return d
    End Function

    ' Yearly mean concentration: plain over the days with a value, or load-weighted (sum c*Qd / sum Qd) over the
    ' days that have a daily flow too.
    Private Shared Function EHB_Mittel(c As Dictionary(Of Long, Double), Qd As Dictionary(Of Long, Double), Frachten As Boolean) As Double
        Dim s As Double = 0, n As Double = 0
        For Each kv In c
            Dim g As Double = 1
            If Frachten AndAlso Not Qd.TryGetValue(kv.Key, g) Then Continue For
            s = s + kv.Value * g : n = n + g
        Next
        Return If(n = 0, 0, s / n)
    End Function

    Private EHB_EW As Double ' the plant's load in EW (COD-based) of the last EHB123_Werte

    ' The rows (label, value) of the survey sheet that frmMain.DSF names, in the plain or load-weighted means.
    Private Function EHB123_Werte(Frachten As Boolean) As List(Of String())
        Dim e = (Sprache = "e")
        Dim z As New List(Of String())
        Dim Qd = EHB_Tage("Tagesabwasserdurchfluss_m3/d")
        Dim Jahresmenge = Qd.Values.Sum()
        ' EW from the mean influent COD load at 120 g CSB per EW and day.
        Dim CSBZu = EHB_Tage("Zulauf_CSB")
        Dim FrachtCSB = EHB_Mittel(CSBZu, Qd, Frachten) * If(Qd.Count = 0, 0, Jahresmenge / Qd.Count) / 1000
        Dim EW = FrachtCSB * 1000 / 120
        EHB_EW = EW
        Dim EWZeile = {If(e, "Connected load from COD (120 g/(PE·d)) [PE]", "Belastung aus CSB-Fracht (120 g/(EW·d)) [EW]"), Format(EW, "0")}
        Dim Para As New List(Of String()) From {New String() {"CSB", "Zulauf_CSB", "Ablauf_CSB"}}
        ' Nges effluent: direct measurement (RadioButton6), Nanorg + 2 mg/l Norg (RadioButton7) or Nanorg (RadioButton8).
        Para.Add(New String() {"Nges", "Zulauf_GesN_(TN)", If(frmBerichtW.RadioButton6.Checked, "Ablauf_GesN_(TN)", "Ablauf_Nges")})
        Para.Add(New String() {"Pges", "Zulauf_Pges", "Ablauf_Pges"})
        If frmBerichtW.cbEH123BSB.Checked Then
            Para.Add(New String() {"BSB5", "Zulauf_BSB5", "Ablauf_BSB5"})
            Para.Add(New String() {"NH4-N", "Zulauf_NH4-N", "Ablauf_NH4-N"})
        End If

        Select Case frmMain.DSF
            Case "Weitere_EHB1"
                z.Add({If(e, "Annual wastewater volume [m³/a]", "Jahresabwassermenge [m³/a]"), Format(Jahresmenge, "0")})
                z.Add({If(e, "Mean daily flow [m³/d]", "Mittlerer Tageszufluss [m³/d]"), Format(If(Qd.Count = 0, 0, Jahresmenge / Qd.Count), "0")})
                z.Add(EWZeile)
                For Each p In Para
                    Dim c = EHB_Tage(p(1))
                    z.Add({If(e, "Influent ", "Zulauf ") & p(0) & " [mg/l]", Format(EHB_Mittel(c, Qd, Frachten), "0.0")})
                    z.Add({If(e, "Influent ", "Zulauf ") & p(0) & If(e, " load [kg/d]", " Fracht [kg/d]"), Format(EHB_Mittel(c, Qd, Frachten) * If(Qd.Count = 0, 0, Jahresmenge / Qd.Count) / 1000, "0.0")})
                Next
            Case "Weitere_EHB2"
                For Each p In Para
                    Dim Zu = EHB_Mittel(EHB_Tage(p(1)), Qd, Frachten), Ab = EHB_Mittel(EHB_Tage(p(2)), Qd, Frachten)
                    If p(0) = "Nges" And frmBerichtW.RadioButton7.Checked Then Ab = Ab + 2
                    z.Add({If(e, "Effluent ", "Ablauf ") & p(0) & " [mg/l]", Format(Ab, "0.0")})
                    z.Add({If(e, "Removal ", "Abbaugrad ") & p(0) & " [%]", Format(If(Zu = 0, 0, (Zu - Ab) / Zu * 100), "0.0")})
                Next
            Case Else
                Dim Strom = EHB_Tage("Stromverbrauch_kWh").Values.Sum(), Eigen = EHB_Tage("Eigenstromerzeugung_kWh").Values.Sum()
                ' Power from fossil fuels counts as own generation only where the plant generates it that way.
                If frmBerichtW.cbStromFossilJaNein.Checked = False Then Eigen = Eigen - EHB_Tage("Stromerzeugung_kWh_aus_fossiler_Energie").Values.Sum()
                ' The plant's load, by which the specific figures and the size class of the picture below go.
                z.Add(EWZeile)
                z.Add({If(e, "Power consumption [kWh/a]", "Stromverbrauch [kWh/a]"), Format(Strom, "0")})
                z.Add({If(e, "Specific power consumption [kWh/(PE·a)]", "Spezifischer Stromverbrauch [kWh/(EW·a)]"), Format(If(EW = 0, 0, Strom / EW), "0.0")})
                z.Add({If(e, "Own power generation [kWh/a]", "Eigenstromerzeugung [kWh/a]"), Format(Eigen, "0")})
                z.Add({If(e, "Degree of own power supply [%]", "Eigenversorgungsgrad Strom [%]"), Format(If(Strom = 0, 0, Eigen / Strom * 100), "0.0")})
                If frmMain.DSF = "Weitere_EHB32" Then
                    Dim Gas = EHB_Tage("Erdgasverbrauch_m3_Heizung").Values.Sum() * Val(Replace(frmBerichtW.tbEH3GasHeizwertFaktor.Text, ",", "."))
                    Dim Oel = (EHB_Tage("Heizölverbrauch_kg_Heizung").Values.Sum() + EHB_Tage("Dieselverbrauch_kg_BHKW").Values.Sum()) * Val(Replace(frmBerichtW.tbEH3ÖlHeizwertFaktor.Text, ",", "."))
                    z.Add({If(e, "Digester gas [m³/a]", "Faulgasanfall [m³/a]"), Format(EHB_Tage("Gasanfall_m3_Gesamt").Values.Sum(), "0")})
                    z.Add({If(e, "Fossil energy (gas, oil, diesel) [kWh/a]", "Fossile Energie (Erdgas, Heizöl, Diesel) [kWh/a]"), Format(Gas + Oel, "0")})
                    z.Add({If(e, "Co-digestion", "Co-Vergärung"), If(frmBerichtW.cbCoVergaerung.Checked, If(e, "yes", "ja"), If(e, "no", "nein"))})
                End If
        End Select
        Return z
    End Function

    ' One survey sheet: heading, plant, the rows as a table; sheets 3.1/3.2 add the size-class picture with the
    ' arrow (and line) at the plant's value.
    Private Sub EHB123_Bogen(Frachten As Boolean)
        Dim Name = "", NBNr = ""
        rsKAAdo = dbOpenRsTBL(Cn, "tblKA", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'KläranlagenName' ")
        If rsKAAdo.EOF = False Then Name = rsKAAdo.Fields("GdWerte").Value & ""
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'NBNr' ")
        If rsKAAdo.EOF = False Then NBNr = rsKAAdo.Fields("GdWerte").Value & ""
        rsKAAdo.Close()
        Dim Werte = EHB123_Werte(Frachten)
        Dim RandLinks As Integer = CInt(TextBox2.Text) * 10 + 100
        With KHPE1
            .C_FormShowInfo = False
            .C_FormShowMail = False
            .C_FormColor = Color.LightGray
            .C_FormColor1 = Color.Gray
            .C_FormZoom = 4
            .sSetFontEasy("Arial", 14, 1, 0, 0)
            .pTextOut(Label4.Text & "  -  " & frmBerichtW.udDTPWeitere.Value, RandLinks, CInt(TextBox1.Text) * 10 + 100)
            .sSetFontEasy("Arial", 10, 0, 0, 0)
            .pTextOut(If(Sprache = "e", "Plant: ", "Anlage: ") & Name & "      NB-Nr: " & NBNr, RandLinks, .gCurrentY_Text + 40)
            .pTextOut(If(Frachten, If(Sprache = "e", "Load-weighted means", "Frachtgewichtete Mittelwerte"), If(Sprache = "e", "Arithmetic means", "Arithmetische Mittelwerte")), RandLinks, .gCurrentY_Text + 20)
            Dim Tab As New Table
            Tab.X = RandLinks
            Tab.Y = .gCurrentY_Text + 60
            Tab.Width = 1500
            Tab.LinesColor(Color.Black)
            For Each w In Werte
                Dim row As New TableRow
                row.Height = 60
                For j = 0 To 1
                    Dim cell As New TableCell
                    cell.Width = If(j = 0, 1100, 400)
                    cell.Font.Size = SG9
                    cell.VCenter = True
                    cell.TextAligment = If(j = 0, Table.gTableFormat.Left, Table.gTableFormat.Right)
                    If j = 0 Then cell.Backcolor = Color.Gainsboro
                    cell.Text = w(j)
                    row.Add(cell)
                Next
                Tab.Add(row)
            Next
            .pTableDraw(Tab)
            If frmMain.DSF = "Weitere_EHB31" Or frmMain.DSF = "Weitere_EHB32" Then
                ' The picture of the plant's size class (by the EW row of sheet 1's reckoning, COD-based), the arrow
                ' above it at the specific power consumption (3.1, scale 0-100 kWh/(EW·a)) or the degree of own
                ' power supply (3.2, 0-100 %).
                Dim EW = EHB_EW
                Dim Bilder = If(frmMain.DSF = "Weitere_EHB31", {pb31A, pb31B, pb31C}, {pb32A, pb32B, pb32C, pb32D})
                Dim GK = If(EW <= 1000, 0, If(EW <= 10000, 1, If(EW <= 100000, 2, 3)))
                Dim Bild = Bilder(Math.Min(GK, Bilder.Length - 1))
                Dim Wert = Val(Replace(Werte(If(frmMain.DSF = "Weitere_EHB31", 2, 4))(1), ",", "."))
                Dim x = RandLinks + CInt(1500 * Math.Min(Math.Max(Wert, 0), 100) / 100)
                Dim y = .gCurrentY_Table + 150
                .pPicture(PB_DwnPfeil, x - 30, y, 60, 80)
                .pPicture(Bild, RandLinks, y + 90, 1500, 600)
                If cbEH3_LinieEinzeichnen.Checked Then .pLineY(0, 3, Color.Red, x, y + 90, y + 690)
            End If
            .sSetFontEasy("Arial", 9, 0, 0, 0)
            .pTextOut(If(Sprache = "e", "Date:  ", "Datum:  ") & Format(Date.Now, "dd.MM.yyyy") & If(Sprache = "e", "    Signature: ", "    Unterschrift: ") & "_____________________________", 150, .gPrinter.PaperY_zmm - 180)
            .sSetFontEasy("Arial", 5, 0, 0, 0)
            .pTextOut(If(Sprache = "e", "(C)Rentetix DALTETEC Operating Log NG", "(C)Rentetix DALTETEC Betriebstagebuch NG"), 150, .gPrinter.PaperY_zmm - 60)
            .C_EndPage()
            .C_EndPrint()
            .C_FormSetForeground()
            .C_FormShow()
            .C_FormSetForeground()
        End With
    End Sub
End Class
