Partial Public Class frmErstellen
    Inherits System.Windows.Forms.Form

#Region "Formel"

    ''' <summary>
    ''' Shows the input fields and the help text for the calculation chosen in ComboBox5. The
    ''' branches depend only on SelectedIndex, so inserting or reordering ComboBox5 items changes
    ''' which layout each entry gets. Parameter fields in order: P1 TextBox19, P2 TextBox15, P3
    ''' TextBox17, P4 TextBox43, P5 TextBox8, P6 TextBox9.
    ''' </summary>
    Sub FormelnEinstellen()

        ' Alles unsichtbar setzen:
        Label20.Visible = False
        ' Every field and label the branches use is hidden first, so no field from an earlier
        ' choice stays visible. The label texts are not reset and keep whatever the last branch
        ' wrote.
        TextBox19.Visible = False
        Label21.Visible = False
        TextBox15.Visible = False
        ' P2 is made read-only on every call. Only the Wenn-Dann branch with a "(Wert)" criterion
        ' makes it editable, so an editable P2 never carries over to another calculation.
        TextBox15.ReadOnly = True
        Label22.Visible = False
        TextBox17.Visible = False
        Label23.Visible = False
        TextBox43.Visible = False
        Label25.Visible = False
        TextBox8.Visible = False
        Label26.Visible = False
        TextBox9.Visible = False
        Label31.Visible = False
        cBWennDann.Visible = False
        Label139.Visible = False
        ListBox2.Visible = False
        TextBox42.Visible = False
        Label29.Visible = False
        Label30.Visible = False
        Button10.Visible = False
        TextBox9.Visible = False
        Label140.Visible = False
        Label141.Visible = False
        txFormelSonst.Visible = False
        ' Clearing the help text here means an index with no branch below shows an empty InfoBox.
        InfoBox.Text = ""

        ' The month-result picker is shown again only for index 22.
        cbMonatsergebnisBer.Visible = False

        ' nur noch das im Fkt-Feld ausgewählte sichtbar machen:

        If ComboBox5.Text = "" Then
            ' An empty selection leaves every field hidden and the help text empty.
            Exit Sub
        End If

        ' P1 is shown for every chosen calculation. The branches below only add fields, or hide P1
        ' again where it is not used.
        Label20.Visible = True
        ' For index 0, which has no branch below, P1 is the only field shown, together with
        ' whatever label text was set last.
        TextBox19.Visible = True

        ' Only the sludge-loading calculations (indices 9, 10 and 11) let the user type into the
        ' P3 field. Their P3 is a tank volume in m³. For every other index the field is read-only.
        If ComboBox5.SelectedIndex = 10 Or ComboBox5.SelectedIndex = 9 Or ComboBox5.SelectedIndex = 11 Then
            ' An editable P3 takes a typed tank volume. A read-only P3 opens the parameter picker
            ' ComboBox6 when clicked, through ParameterFeld_MouseUp.
            TextBox17.ReadOnly = False
        Else
            ' For Wenn-Dann (index 23) this makes the 'Dann' field a picked parameter, and picking
            ' it also adds a placeholder to ListBox2.
            TextBox17.ReadOnly = True
        End If

        ' Index 1 multiplies the cell value by a factor; by the formula shown, a value of 12 with
        ' factor 1.5 gives 18.
        If ComboBox5.SelectedIndex = 1 Then
            ' Multiplikation
            If Sprache = "e" Then
                ' The help text is chosen by Sprache: "e" gives English and any other value
                ' German, here and in the branches below.
                InfoBox.Text = "Formula:" & vbCrLf _
                             & "cell value * factor" & vbCrLf _
                             & vbCrLf _
                             & "In the result, the factor is calculated"
            Else
                InfoBox.Text = "Formel:" & vbCrLf _
                             & "Zellenwert * Faktor" & vbCrLf _
                             & vbCrLf _
                             & "In das Ergebnis wird der Faktor eingerechnet"
            End If
            ' Multiplication by a factor is the only calculation here that needs no P1 field.
            Label20.Visible = False
            ' P1 was shown above for every calculation and is hidden again here.
            TextBox19.Visible = False


        ElseIf ComboBox5.SelectedIndex = 2 Or ComboBox5.SelectedIndex = 3 Then
            ' Differenz Zähler - Summe
            If Sprache = "e" Then
                ' Indices 2 and 3 share one layout, and P1 must be a parameter of type counter. By
                ' the formula shown, readings of 1500 yesterday and 1620 today give a daily
                ' difference of 120.
                Label20.Text = "Parameter (Typ=Counter -> TAB 'Generally')"
                InfoBox.Text = "Formula:" & vbCrLf _
                             & "CounterNew - CounterOld" & vbCrLf _
                             & vbCrLf _
                             & "The daily difference is calculated from the count." & vbCrLf _
                             & "Down Counter: The count is not incremented, but count down." & vbCrLf _
                             & "Application: Container capacity empties."
            Else
                Label20.Text = "Parameter (Typ=Zähler -> TAB 'Allgemein')"
                InfoBox.Text = "Formel:" & vbCrLf _
                             & "ZählerNeu - ZählerAlt" & vbCrLf _
                             & vbCrLf _
                             & "Die Tagesdifferenz wird aus dem Zählerstand ermittelt." & vbCrLf _
                             & "Rückwärtszähler: Der Zählerstand wird nicht hochgezählt, sondern rückwärts gezählt." & vbCrLf _
                             & "Anwendung: Behälterinhalt der sich leert."
            End If

        ElseIf ComboBox5.SelectedIndex = 16 Then
            ' Zählerstand erzeugen
            If Sprache = "e" Then
                ' Index 16 builds a counter reading by adding each value to the last reading; 1500
                ' plus a value of 40 gives 1540.
                Label20.Text = "Parameter"
                InfoBox.Text = "Formula:" & vbCrLf _
                             & "Parameter + counter old" & vbCrLf _
                             & vbCrLf _
                             & "From the values, a count is generated, which is always increased by the value."
            Else
                Label20.Text = "Parameter"
                InfoBox.Text = "Formel:" & vbCrLf _
                             & "Parameter + Zählerstand alt" & vbCrLf _
                             & vbCrLf _
                             & "Aus den Werten wird ein Zählerstand erzeugt, der immer um den Wert erhöht wird."
            End If


        ElseIf ComboBox5.SelectedIndex = 4 Then
            ' Zeitsumme
            Label20.Text = "Parameter"
            ' Up to six parameters are added. P2 to P6 are labelled optional.
            Label21.Visible = True
            ' Index 4 shows all six parameter fields, with P2 to P6 marked as optional. For
            ' example, 2 + 3 + 0.5 with the other fields left empty gives 5.5.
            Label21.Text = "+ Parameter 2  (optional)"
            TextBox15.Visible = True
            Label22.Visible = True
            Label22.Text = "+ Parameter 3  (optional)"
            TextBox17.Visible = True
            Label23.Visible = True
            Label23.Text = "+ Parameter 4  (optional)"
            TextBox43.Visible = True
            Label25.Visible = True
            Label25.Text = "+ Parameter 5  (optional)"
            TextBox8.Visible = True
            Label26.Visible = True
            Label26.Text = "+ Parameter 6  (optional)"
            TextBox9.Visible = True

            If Sprache = "e" Then
                ' The formula line is the same in both languages; only the function sentence is
                ' translated.
                InfoBox.Text = "Formula:" & vbCrLf _
                             & "P1 + P2 + P3 + P4 +P5 + P6    (P=Parameter)" & vbCrLf _
                             & vbCrLf _
                             & "Function: All parameters are added"
            Else
                InfoBox.Text = "Formel:" & vbCrLf _
                             & "P1 + P2 + P3 + P4 +P5 + P6    (P=Parameter)" & vbCrLf _
                             & vbCrLf _
                             & "Funktion: Alle Parameter werden addiert"
            End If

        ElseIf ComboBox5.SelectedIndex = 20 Then
            ' Monatssumme NEU
            Label20.Text = "Parameter"

            ' Example: P1 values summing to 300 from 10 entries in a 30-day month give (300 / 10)
            ' * 30 = 900.
            If Sprache = "e" Then
                InfoBox.Text = "Formula:" & vbCrLf _
                                & "(P1/ number_P1) * days of the month" & vbCrLf _
                                & vbCrLf _
                                & "Function: Single values are extrapolated to monthly total"
            Else
                ' Only the German text adds that the result is entered on the last day of the
                ' month.
                InfoBox.Text = "Formel:" & vbCrLf _
                                & "(P1/ Anzahl(P1)) * Monatstage" & vbCrLf _
                                & vbCrLf _
                                & "Funktion: Einzelwerte werden zur Monatssumme hochgerechnet." & vbCrLf _
                                & "Das Ergebnis wird am letzten Monatstag eingetragen."
            End If
        ElseIf ComboBox5.SelectedIndex = 14 Then
            ' Subtraktion
            Label20.Text = "Parameter"
            ' Index 14 shows P1 to P3 with minus labels; 100 - 30 - 20 gives 50.
            Label21.Visible = True
            Label21.Text = "- Parameter 2  (optional)"
            TextBox15.Visible = True
            Label22.Visible = True
            Label22.Text = "- Parameter 3  (optional)"
            TextBox17.Visible = True
            ' TextBox43 is already hidden by the reset at the top, so this line changes nothing.
            TextBox43.Visible = False

            If Sprache = "e" Then
                InfoBox.Text = "Formel:" & vbCrLf _
                                & "   P1 - P2 - P3    (P=Parameter)" & vbCrLf _
                                & vbCrLf _
                                & "Function: Parameters are divided"
            Else
                InfoBox.Text = "Formel:" & vbCrLf _
                             & "   P1 - P2 - P3    (P=Parameter)" & vbCrLf _
                             & vbCrLf _
                             & "Funktion: Parameter werden dividiert"

            End If

        ElseIf ComboBox5.SelectedIndex = 15 Then
            ' Summe + -
            Label20.Text = "Parameter"
            ' Index 15 adds P2 and subtracts P3; 10 + 5 - 3 gives 12.
            Label21.Visible = True
            Label21.Text = "+ Parameter 2  (optional)"
            TextBox15.Visible = True
            Label22.Visible = True
            Label22.Text = "- Parameter 3  (optional)"
            TextBox17.Visible = True

            If Sprache = "e" Then
                InfoBox.Text = "Formula:" & vbCrLf _
                                & "   P1 + P2 - P3     (P=Parameter)"
            Else
                InfoBox.Text = "Formel:" & vbCrLf _
                             & "   P1 + P2 - P3     (P=Parameter)"
            End If

        ElseIf ComboBox5.SelectedIndex = 18 Then
            ' Teilen
            Label20.Text = "Parameter"
            ' Index 18 shows only P1 and P2, and P2 is not marked optional; 10 / 4 gives 2.5.
            Label21.Visible = True
            Label21.Text = "/ Parameter 2"
            TextBox15.Visible = True

            If Sprache = "e" Then
                InfoBox.Text = "Formula:" & vbCrLf _
                                & "   P1 / P2     (P=Parameter)"
            Else
                InfoBox.Text = "Formel:" & vbCrLf _
                             & "   P1 / P2     (P=Parameter)"
            End If

        ElseIf ComboBox5.SelectedIndex = 19 Then
            ' Zeit * 24
            Label20.Text = "Parameter 'Uhrzeit' im Format hh:mm (09:30)"
            ' Index 19 shows P1 and P2. Following the help text's 25-hour example, a P2 of 50 over
            ' 25 hours gives (50 / 25) * 24 = 48.
            Label21.Visible = True
            Label21.Text = "Parameter2, der zum 24h-Wert umgerechnet werden soll"
            TextBox15.Visible = True
            ' Label22 is hidden and TextBox17 stays hidden from the reset, so only P1 and P2 are
            ' shown.
            Label22.Visible = False
            If Sprache = "e" Then
                InfoBox.Text = "Formula:" & vbCrLf _
                                & "   (P2 / P1) * 24     (P=Parameter)" & vbCrLf _
                                & vbCrLf _
                                & "Function: If the time of the last input to the current time," & vbCrLf _
                                & "for example, 25h then from the 24h value is calculated"
            Else
                InfoBox.Text = "Formel:" & vbCrLf _
                             & "   (P2 / P1) * 24     (P=Parameter)" & vbCrLf _
                             & vbCrLf _
                             & "Funktion: Beträgt die Zeit der letzten Eingabe" & vbCrLf _
                             & "bis zum aktuellen Zeitpunkt z.B. 25h dann wird daraus der 24h Wert errechnet"
            End If

        ElseIf ComboBox5.SelectedIndex = 12 Then
            ' Differenz
            If Sprache = "e" Then
                ' Index 12 compares an influent value P1 with an effluent value P2; 400 and 20
                ' give ((400 - 20) / 400) * 100 = 95 %.
                Label20.Text = "Parameter (influent)"
                Label21.Visible = True
                Label21.Text = "Parameter2 (Ablaufwert)"
                TextBox15.Visible = True
                Label22.Visible = False
                InfoBox.Text = "Formula:" & vbCrLf _
                                & "((P1 - P2) / P1) * 100   [%]   (P=Parameter)" & vbCrLf _
                                & vbCrLf _
                                & "Function: ratio of e.g. Expiration value to the feed value in %"
            Else
                Label20.Text = "Parameter (Zulaufwert)"
                Label21.Visible = True
                Label21.Text = "Parameter2 (Ablaufwert)"
                TextBox15.Visible = True
                Label22.Visible = False
                InfoBox.Text = "Formel:" & vbCrLf _
                             & "((P1 - P2) / P1) * 100   [%]   (P=Parameter)" & vbCrLf _
                             & vbCrLf _
                             & "Funktion: Verhältnis vom z.B. Ablaufwert zum Zulaufwert in %"
            End If

        ElseIf ComboBox5.SelectedIndex = 7 Then
            ' Schlammvolumen
            If Sprache = "e" Then
                ' Index 7 shows three fields, and P1 may be left blank. P1 1, P2 300 ml/l and P3 3
                ' g/l give (1 * 300) / 3 = 100 ml/g.
                Label20.Text = "P1   Factor (dilution) or leave blank"
                Label21.Visible = True
                Label21.Text = "P2   sludge volume [ml/l]"
                TextBox15.Visible = True
                Label22.Visible = True
                Label22.Text = "P3   DM content [g/l]"
                TextBox17.Visible = True
                InfoBox.Text = "Formula:" & vbCrLf _
                                & "   (P1 * P2) / P3   [ml/g]  (P=Parameter)"
            Else
                Label20.Text = "P1   Faktor (Verdünnung) oder leerlassen"
                Label21.Visible = True
                Label21.Text = "P2   Schlammvolumen [ml/l]"
                TextBox15.Visible = True
                Label22.Visible = True
                Label22.Text = "P3   TS-Gehalt [g/l]"
                TextBox17.Visible = True
                InfoBox.Text = "Formel:" & vbCrLf _
                             & "   (P1 * P2) / P3   [ml/g]  (P=Parameter)"
            End If

        ElseIf ComboBox5.SelectedIndex = 5 Then
            ' CSB-Fracht
            If Sprache = "e" Then
                ' Index 5: 1000 m³/d and 400 mg/l give (1000 * 400) / 1000 = 400 kg/d. Dividing by
                ' 1000 turns grams into kilograms.
                Label20.Text = "P1  (amount of water m³/d)"
                Label21.Visible = True
                Label21.Text = "P2  (e.g. COD mg/l)"
                TextBox15.Visible = True
                InfoBox.Text = "Formula:" & vbCrLf _
                                & "(P1 * P2) / 1000   [kg/d]   (P=Parameter)"
            Else
                Label20.Text = "P1  (Wassermenge m³/d)"
                Label21.Visible = True
                Label21.Text = "P2  (z.B. CSB mg/l)"
                TextBox15.Visible = True
                InfoBox.Text = "Formel:" & vbCrLf _
                             & "(P1 * P2) / 1000   [kg/d]   (P=Parameter)"
            End If

        ElseIf ComboBox5.SelectedIndex = 6 Then
            ' Angeschlossene Einwohner
            If Sprache = "e" Then
                ' Index 6 divides the daily load by a per-inhabitant value; 1000 m³/d, 60 mg/l and
                ' a P3 of 60 give 1000 inhabitants.
                Label20.Text = "P1  (amount of water m³/d)"
                Label21.Visible = True
                Label21.Text = "P2  (e.g. BOD5 mg/l)"
                TextBox15.Visible = True
                Label22.Visible = True
                Label22.Text = "P3  (inhabitants)  e.g. (60 in BOD5 respectively 120 in COD)"
                TextBox17.Visible = True
                InfoBox.Text = "Formula:" & vbCrLf _
                                & "(P1 * P2) / P3    [inhabitants]   (P=Parameter)"
            Else
                Label20.Text = "P1  (Wassermenge m³/d)"
                Label21.Visible = True
                Label21.Text = "P2  (z.B. BSB5 mg/l)"
                TextBox15.Visible = True
                Label22.Visible = True
                Label22.Text = "P3   (EW-Wert)  z.B. (60 bei BSB5  bzw. 120 bei CSB)"
                TextBox17.Visible = True
                InfoBox.Text = "Formel:" & vbCrLf _
                             & "(P1 * P2) / P3    [EW]   (P=Parameter)"
            End If

        ElseIf ComboBox5.SelectedIndex = 8 Then
            ' Schlammalter-Faktor
            If Sprache = "e" Then
                ' Index 8: P1 3 and P2 9 give 3 / (9 - 3) = 0.5. Equal values in P1 and P2 make
                ' the denominator zero.
                Label20.Text = "P1  (e.g. DM areation tank)"
                Label21.Visible = True
                Label21.Text = "P2  (e.g. DM return sludge)"
                TextBox15.Visible = True

                InfoBox.Text = "Formula:" & vbCrLf _
                                & "P1 / (P2 - P1)    (P=Parameter)"
            Else
                Label20.Text = "P1  (z.B. TS Belebung)"
                Label21.Visible = True
                Label21.Text = "P2  (z.B. TS Rücklaufschlamm)"
                TextBox15.Visible = True

                InfoBox.Text = "Formel:" & vbCrLf _
                             & "P1 / (P2 - P1)    (P=Parameter)"
            End If

        ElseIf ComboBox5.SelectedIndex = 17 Then
            ' Multiplikation
            Label20.Text = "P1"
            Label21.Visible = True
            Label21.Text = "* P2"
            TextBox15.Visible = True

            If Sprache = "e" Then
                InfoBox.Text = "Formula:" & vbCrLf _
                                & "   P1 * P2    (P=Parameter)"
            Else
                InfoBox.Text = "Formel:" & vbCrLf _
                                & "   P1 * P2    (P=Parameter)"
            End If

        ElseIf ComboBox5.SelectedIndex = 13 Then
            ' Reinigungsleistung
            If Sprache = "e" Then
                ' Index 13: P1 95 and P2 5 give (100 * 95) / (95 + 5) = 95.
                Label20.Text = "P1   (e.g. freight effluent)"
                Label21.Visible = True
                Label21.Text = "P2   (e.g. freight influent)"
                TextBox15.Visible = True
                InfoBox.Text = "Formula:" & vbCrLf _
                                & "(100 * P1) / (P1 + P2)    (P=Parameter)"
            Else
                Label20.Text = "P1   (z.B. Zulauffracht)"
                Label21.Visible = True
                Label21.Text = "P2   (z.B. Ablauffracht)"
                TextBox15.Visible = True
                InfoBox.Text = "Formel:" & vbCrLf _
                                & "(100 * P1) / (P1 + P2)    (P=Parameter)"
            End If

        ElseIf ComboBox5.SelectedIndex = 9 Then
            ' Beckenbelastung (Bsp.: BOD5-Fracht/BB-Volumen)
            If Sprache = "e" Then
                ' Index 9 is one of the three calculations with an editable P3. 1000 m³/d, 200
                ' mg/l and 1000 m³ give 200 kg/d / 1000 = 0.2.
                Label20.Text = "P1   (amount of water)  [m³/d]"
                Label21.Visible = True
                Label21.Text = "P2   (e.g. BOD5) [mg/l]"
                TextBox15.Visible = True
                Label22.Visible = True
                Label22.Text = "P3   (volume clarifier) [m³]"
                TextBox17.Visible = True
                InfoBox.Text = "Formula:" & vbCrLf _
                                & "((P1 * P2) / 1000) / P3   [kg/(m³/d)]  (P=Parameter)"
            Else
                Label20.Text = "P1   (Zulaufmenge)  [m³/d]"
                Label21.Visible = True
                Label21.Text = "P2   (z.B. BSB5) [mg/l]"
                TextBox15.Visible = True
                Label22.Visible = True
                Label22.Text = "P3   (Beckenvolumen) [m³]"
                TextBox17.Visible = True
                InfoBox.Text = "Formel:" & vbCrLf _
                             & "((P1 * P2) / 1000) / P3   [kg/(m³/d)]  (P=Parameter)"
            End If

        ElseIf ComboBox5.SelectedIndex = 10 Then
            ' Schlammalter (TS-Masse im BB / täglich abgezogene TS-Masse)
            If Sprache = "e" Then
                ' Index 10 shows P1 to P4, with P3 editable. P1 3, P2 8, P3 1000 and P4 25 give (3
                ' * 1000) / (8 * 25) = 15 days.
                Label20.Text = "P1   (DM aeration tank)  [kgTS/m³]"
                Label21.Visible = True
                Label21.Text = "P2   (DM Excess sludge)  [kgTS/m³]"
                TextBox15.Visible = True
                Label22.Visible = True
                Label22.Text = "P3   (volume clarifier) [m³]"
                Label23.Visible = True
                Label23.Text = "P4   (daily Flow rate Excess sludge)  [m³/d]"
                TextBox43.Visible = True
                ' P3 and P4 are both shown, so all four inputs of the formula are visible.
                TextBox17.Visible = True
                InfoBox.Text = "Formula:" & vbCrLf _
                                & "(P1 * P3) / (P2 * P4)   [d]  (P=Parameter)"
            Else
                Label20.Text = "P1   (TS im BB)  [kgTS/m³]"
                Label21.Visible = True
                Label21.Text = "P2   (TS im ÜSS)  [kgTS/m³]"
                TextBox15.Visible = True
                Label22.Visible = True
                Label22.Text = "P3   (Beckenvolumen) [m³]"
                Label23.Visible = True
                Label23.Text = "P4   (tägl. Durchflussmenge des ÜSS)  [m³/d]"
                TextBox43.Visible = True
                TextBox17.Visible = True
                InfoBox.Text = "Formel:" & vbCrLf _
                             & "(P1 * P3) / (P2 * P4)   [d]  (P=Parameter)"
            End If

        ElseIf ComboBox5.SelectedIndex = 11 Then
            ' Spez. Schlammbelastung (5-Tage: BOD-Fracht/BB-TS-Masse)
            If Sprache = "e" Then
                ' Index 11 uses the same first three inputs as index 9, then divides by P4; 0.2
                ' divided by a P4 of 3 gives about 0.067.
                Label20.Text = "P1   (amount of water) [m³/d]"
                Label21.Visible = True
                Label21.Text = "P2   (e.g. BOD5) [mg/l]"
                TextBox15.Visible = True
                Label22.Visible = True
                Label22.Text = "P3   (volume clarifier)  [m³]"
                Label23.Visible = True
                Label23.Text = "P4   (DM aeration tank)  [kgTS/m³]"
                TextBox43.Visible = True
                TextBox17.Visible = True
                InfoBox.Text = "Formula:" & vbCrLf _
                                & "(((P1 * P2) / 1000) / P3) / P4    [kg/kgTS*d]   (P=Parameter)"
            Else
                Label20.Text = "P1   (Zulaufmenge) [m³/d]"
                Label21.Visible = True
                Label21.Text = "P2   (z.B. BSB5) [mg/l]"
                TextBox15.Visible = True
                Label22.Visible = True
                Label22.Text = "P3   (Beckenvolumen)  [m³]"
                Label23.Visible = True
                Label23.Text = "P4   (TS im BB)  [kgTS/m³]"
                TextBox43.Visible = True
                TextBox17.Visible = True
                InfoBox.Text = "Formel:" & vbCrLf _
                             & "(((P1 * P2) / 1000) / P3) / P4    [kg/kgTS*d]   (P=Parameter)"
            End If

        ElseIf ComboBox5.SelectedIndex = 21 Then
            ' Frei Formel

            If Sprache = "e" Then
                ' TextBox12 is set to "1" in both languages, as the Wenn-Dann branch also does.
                TextBox12.Text = "1"
                Label20.Text = "Used parameter in the formula"

                ' The own formula shows the placeholder list, the formula field and its clear
                ' button. Picking P1 adds a placeholder line, and a double-click on a line inserts
                ' its letter into TextBox42.
                Label29.Visible = True
                Label30.Visible = True
                Label30.Text = "formula field: "
                Button10.Visible = True
                Label29.Text = "Double-click on an entry insert the string into the formula field"
                TextBox42.Visible = True
                ListBox2.Visible = True

                InfoBox.Text = "Own Formula:" & vbCrLf _
                                & "z.B. ((a+b)*3,6)/1000   (a;b;c;d... are placeholders for parameters)"

            Else
                TextBox12.Text = "1"
                ' Only the English branch writes Label29's text, so here it keeps its current
                ' text.
                Label20.Text = "Parameter in der Formel verwenden"

                Label29.Visible = True
                Label30.Visible = True
                Label30.Text = "Formelfeld: "
                Button10.Visible = True
                TextBox42.Visible = True
                ListBox2.Visible = True

                InfoBox.Text = "Beliebige Formel:" & vbCrLf _
                                & "z.B. ((a+b)*3,6)/1000   (a;b;c;d... sind Platzhalter für einen Parameter)"
            End If

        ElseIf ComboBox5.SelectedIndex = 22 Then
            ' Berechnung aus den Monatswerten des Parameters - Einzelwert (Erg. am 1.Tg.)
            Label20.Text = "Parameter, dessen Monatswert ermittelt werden soll"

            ' For index 22, Label21 is shown but TextBox15 stays hidden. Sum, minimum, mean or
            ' maximum is chosen in cbMonatsergebnisBer.
            Label21.Text = "Monatswert"
            Label21.Visible = True

            cbMonatsergebnisBer.Visible = True

            InfoBox.Text = "Formel:" & vbCrLf _
                & "Berechnet aus allen Monatswerten des Parameters" & vbCrLf _
                & "Summe, Minwert, Mittelwert oder Maxwert,  und fügt das Ergebnis in eine eigene Spalte ein." & vbCrLf _
                & "Das Ergebnis wird am letzten Monatstag eingetragen."




        ElseIf ComboBox5.SelectedIndex = 23 Then
            ' Wenn, Dann, Sonst
            TextBox12.Text = "1"
            ' This branch reads cBWennDann's current selection when it runs. A changed criterion
            ' only changes the P2 field once this method runs again.
            Label20.Text = "Wenn...    Parameter (P1)"

            ' Wenn-Dann shows P1, the criterion box, P2, the 'Dann' field P3 and the two formula
            ' fields.
            Label29.Visible = True
            Label31.Visible = True
            cBWennDann.Visible = True
            Label21.Visible = True
            TextBox15.Visible = True

            ' Item 5 of cBWennDann is the "empty" criterion. It is matched by position, not by
            ' text, so reordering that list changes which item hides the P2 field. This check also
            ' runs before the "(Wert)" test below.
            If cBWennDann.SelectedIndex = 5 Then    ' Wert = leer
                ' With the "empty" criterion there is nothing to compare with, so both the P2
                ' label and the P2 field are hidden.
                Label21.Visible = False
                TextBox15.Visible = False
            ElseIf Microsoft.VisualBasic.Right(cBWennDann.Text, 6) = "(Wert)" Then
                Label21.Visible = True
                TextBox15.Visible = True
                TextBox15.ReadOnly = False
                Label21.Text = "wie...    (Wert)"
            Else
                ' Other criteria compare with a second parameter, so P2 stays read-only and opens
                ' ComboBox6 when clicked.
                Label21.Visible = True
                TextBox15.ReadOnly = True
                Label21.Text = "als...    Parameter (P2)"
            End If
            Label22.Visible = True
            Label22.Text = "Dann...    "
            Label139.Visible = True
            ' P3 is read-only for this index, so clicking it picks the 'Dann' parameter and adds
            ' that parameter's placeholder to ListBox2.
            TextBox17.Visible = True

            Label30.Visible = True
            Label30.Text = "Formelfeld 'Dann': "
            Button10.Visible = True
            TextBox42.Visible = True
            ' txFormelSonst holds the 'Sonst' formula, next to TextBox42 for 'Dann'.
            txFormelSonst.Visible = True

            ListBox2.Visible = True

            ' Label26, otherwise the P6 label, is reused as the 'Sonst' caption; its field
            ' TextBox9 stays hidden.
            Label26.Visible = True
            Label26.Text = "Sonst..."
            Label140.Visible = True
            Label141.Visible = True
            Label141.Text = "Formelfeld 'Sonst': "

            InfoBox.Text = "--  Wenn, Dann, Sonst - Funktion  --" & vbCrLf _
                & "Berechnet die Formel anhand der angegebenen Kriterien (<, <=, =, >, >=, leer, < Wert, <= Wert, = Wert, > Wert, >= Wert)" & vbCrLf _
                & "Bei Kriterium mit (...Wert) muss ein Wert (Zahl) eingeben werden,  bzw. bei Kriterium ohne (...Wert) muss ein Parameter im 'Wie/Als'-Feld ausgewählt werden." & vbCrLf _
                & "Im 'Dann Feld' wird ein Platzhalter (a, b, c, d usw.) erstellt." & vbCrLf _
                & "In den gelben Formelfelden können Sie mit den erstellten Platzhaltern eine Formel erstellen, nur einen Wert eingeben oder das Formelfeld leer lassen."


        End If
    End Sub
#End Region

    ''' <summary>
    ''' Clicking the group box hides ComboBox6, so it does not stay open over other controls.
    ''' </summary>
    Private Sub GroupBox3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox3.Click
        ' Verdecken der Combobox (Tabellenfeld-Auswahl) in der Datenebene
        ComboBox6.Visible = False
    End Sub

    ''' <summary>
    ''' Clears the calculation of the current column and saves the result to the database.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Funktion/Formel Löschen

        If Label1.Text = "" Then
            ' An empty Label1 means no column is loaded, so there is nothing to clear.
            Exit Sub
        End If

        If Sprache = "e" Then
            ' Answering No stops here; Yes continues to the reset and the save.
            If MsgBoxResult.No = MsgBox("Clear formula settings?", MsgBoxStyle.YesNo + _
                                            MsgBoxStyle.Question, "Clear function- or formula") Then
                Exit Sub
            End If
        Else
            If MsgBoxResult.No = MsgBox("Formeleinstellungen löschen ?", MsgBoxStyle.YesNo + _
                                            MsgBoxStyle.Question, "Funktion- bzw. Formel löschen") Then
                Exit Sub
            End If
        End If

        ' The calculation index is reset before the fields are emptied and saved, so the stored
        ' state has no calculation and no parameters.
        ComboBox5.SelectedIndex = 0
        ' Setting index 0 above runs FormelnEinstellen through ComboBox5_SelectedIndexChanged when
        ' the index actually changes. TextBox14 then goes back to "1".
        TextBox14.Text = "1"

        ' All six parameter fields and the formula field are emptied, so the save stores none of
        ' their old values.
        TextBox19.Text = ""
        TextBox15.Text = ""
        TextBox17.Text = ""
        TextBox43.Text = ""
        TextBox8.Text = ""
        TextBox9.Text = ""
        TextBox42.Text = ""
        ' The placeholder list is cleared together with the formula field, so no placeholder
        ' remains for a formula that no longer exists.
        ListBox2.Items.Clear()

        ' Saving happens only after the user has confirmed with Yes.
        InDatenbankSpeichern()
    End Sub

    ''' <summary>
    ''' Whenever the mouse enters this page, ComboBox6 is hidden.
    ''' </summary>
    Private Sub TabPage7_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabPage7.MouseEnter
        ' Combobox6 muss verdeckt werden, da es darunter erscheint
        ComboBox6.Visible = False
    End Sub

    ''' <summary>
    ''' Formula field and placeholder list are cleared together, so ListBox2 never keeps entries for
    ''' a formula that has been removed.
    ''' </summary>
    Private Sub Button10_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        ' Formelfeld löschen:
        ListBox2.Items.Clear()
        ' After clearing, the next picked placeholder starts again at "a", because the letter
        ' follows the line count of ListBox2.
        TextBox42.Text = ""
    End Sub

End Class
