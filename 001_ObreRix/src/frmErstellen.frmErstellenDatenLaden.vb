' Fills the parameter editing form with the stored settings of one parameter from table tblBt. The
' selected tree path in TV1selFullPath is split into a category and a parameter name, and the row
' whose Parameter column matches that name is looked up through the shared connection Cn in the
' form-level recordset rsBtAdo. Its columns are then copied into text boxes, combo boxes, up-down
' controls, the notes box, a list box and many check boxes. Category and parameter combos are
' blanked first and refilled only once a matching row has been loaded, so a failed lookup leaves
' them empty.
Imports Microsoft.VisualBasic.PowerPacks
Imports ADODB
Imports System.Drawing.Printing
Imports System.Enum
Imports System.Drawing.Image


Partial Public Class frmErstellen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Entry point for loading; it keeps no result of its own, and its only output is the state of
    ''' the form's controls plus the reopened rsBtAdo, which stays positioned on the found row after
    ''' the method returns.
    ''' </summary>
    Public Sub frmErstellenDatenLaden()
        Dim bParameter As String
        Dim sLblString As String = ""
        Dim BeZu As String = ""
        Dim Ver As String = ""
        Dim iLoop As Short
        Dim iLoop2 As Integer
        Dim var As String
        Dim gv As String
        Dim sTblString As String = ""
        ' Both selection combos are blanked and FormCleaner runs before any loading, so an early
        ' exit further down leaves the form in this cleared state.
        CBKategorien.Text = ""
        CBParameter.Text = ""
        FormCleaner()
        Dim pad As Array

        Dim hnull As String = ""
        Dim uhnull As String = ""
        ' The first path segment is taken as the category and the second as the parameter name;
        ' deeper segments are ignored, e.g. "Klärwerk\CSB\Tag" gives hnull "Klärwerk" and uhnull
        ' "CSB".
        pad = Strings.Split(TV1selFullPath, "\")

        If pad.Length = 0 Then
            uhnull = ""
            hnull = ""
        Else
            If pad.Length = 1 Then
                hnull = pad(0)
                uhnull = ""
            Else
                hnull = pad(0)
                uhnull = pad(1)
            End If
        End If
        ' An empty parameter name means only a category node is selected, so nothing is read from
        ' the database.
        If uhnull = "" Then

        Else
            Label1.Text = uhnull
            ' The whole table is reopened with a client-side cursor on every call, replacing
            ' whatever rsBtAdo held before.
            rsBtAdo = dbOpenRsTBL(Cn, "tblBt", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            'Auf ersten Datensatz zu springen
            rsBtAdo.MoveFirst()
            ' Find searches forward from the current row, which is why MoveFirst comes first;
            ' single quotes in the name are doubled so a name such as O'Brien stays a valid
            ' criteria string.
            rsBtAdo.Find("Parameter = '" & uhnull.Replace("'", "''") & "' ", , 1)
            ' No matching parameter: the method leaves with the cleared form and without restoring
            ' the category and parameter combos.
            If rsBtAdo.EOF Then Exit Sub
            'Methoden und Eigenschaften auf die Objekte des gefundenen Datensatzes anwenden
            var = "0"

            ' Each flag column counts as set only when its text is exactly "1"; a null field
            ' becomes "" through the concatenation with "" and, like "0" or any other value,
            ' leaves the box unchecked.
            var = rsBtAdo.Fields("CK40").Value & ""
            If var = "1" Then
                CheckBox1.Checked = True
            Else : CheckBox1.Checked = False
            End If
            TextBox2.Text = ""
            TextBox2.Text = rsBtAdo.Fields("eStandardWert").Value & ""
            TextBox3.Text = ""
            TextBox3.Text = rsBtAdo.Fields("eGrenzwertMin").Value & ""
            TextBox4.Text = ""
            TextBox4.Text = rsBtAdo.Fields("eGrenzwertMax").Value & ""
            TextBox5.Text = ""
            TextBox5.Text = rsBtAdo.Fields("eGrenzwertMaxTW").Value & ""
            TextBox6.Text = ""
            TextBox6.Text = rsBtAdo.Fields("eWertebereichMin").Value & ""
            TextBox7.Text = ""
            TextBox7.Text = rsBtAdo.Fields("eWertebereichMax").Value & ""

            If (rsBtAdo.Fields("eEinheit").Value & "") = "" Then
                ComboBox10.Text = ""
            Else
                ComboBox10.Text = rsBtAdo.Fields("eEinheit").Value
            End If
            ' Decimal places fall back to 1 when the column is empty or not numeric; a numeric
            ' value is rounded by CInt and must lie within the up-down control's Minimum and
            ' Maximum, which NumericUpDown enforces.
            If (rsBtAdo.Fields("eKommaStellen").Value & "") = "" Or Not IsNumeric(rsBtAdo.Fields("eKommaStellen").Value & "") Then
                UpDownNKS.Value = 1
            Else
                UpDownNKS.Value = CInt(rsBtAdo.Fields("eKommaStellen").Value)
            End If
            ' The auto-mark value follows the same pattern as the decimal places, but falls back
            ' to 0.
            If (rsBtAdo.Fields("eMarkierung").Value & "") = "" Or Not IsNumeric(rsBtAdo.Fields("eMarkierung").Value & "") Then
                UpDownAutoMark.Value = 0
            Else
                UpDownAutoMark.Value = CInt(rsBtAdo.Fields("eMarkierung").Value)
            End If

            ' The type column holds the combo index directly, so a stored value of 2 selects the
            ' third entry; an empty column selects the first entry.
            If (rsBtAdo.Fields("eTyp").Value & "") = "" Then
                ComboBox3.SelectedIndex = 0
            Else
                ComboBox3.SelectedIndex = CInt(rsBtAdo.Fields("eTyp").Value)
            End If
            cBWennDann.Text = rsBtAdo.Fields("LabdüsNr").Value & "" 'Wenn Dann Zeichen ändern
            txFormelSonst.Text = rsBtAdo.Fields("LabdüsDimNr").Value & "" 'Wenn Dann Zeichen sonst ändern
            RichTextBox1.Rtf = ""
            RichTextBox1.Rtf = rsBtAdo.Fields("Notizen").Value & ""

            BeZu = ""

            BeZu = rsBtAdo.Fields("ParameterZuweisung").Value & ""
            ComboBox4.Text = BeZu
            Ver = ""
            Ver = rsBtAdo.Fields("eFormel").Value & ""

            ' Maps the stored formula name to its position in ComboBox5, so the order of these
            ' branches must match the order of the combo's items, e.g. "Summe" selects index 4. An
            ' empty name selects index 0, and a name not listed here leaves the current selection
            ' unchanged.
            If Ver = "" Then
                ComboBox5.SelectedIndex = 0
            ElseIf Ver = "Faktor anwenden" Then
                ComboBox5.SelectedIndex = 1
            ElseIf Ver = "Tagesdifferenz" Then
                ComboBox5.SelectedIndex = 2
            ElseIf Ver = "Tagesdifferenz (Rückwärtszähler)" Then
                ComboBox5.SelectedIndex = 3
            ElseIf Ver = "Summe" Then
                ComboBox5.SelectedIndex = 4
            ElseIf Ver = "Fracht" Then
                ComboBox5.SelectedIndex = 5
            ElseIf Ver = "EW" Then
                ComboBox5.SelectedIndex = 6
            ElseIf Ver = "Schlammindex" Then
                ComboBox5.SelectedIndex = 7
            ElseIf Ver = "Rücklaufverhältnis" Then
                ComboBox5.SelectedIndex = 8
            ElseIf Ver = "Raumbelastung" Then
                ComboBox5.SelectedIndex = 9
            ElseIf Ver = "Schlammalter" Then
                ComboBox5.SelectedIndex = 10
            ElseIf Ver = "Schlammbelastung" Then
                ComboBox5.SelectedIndex = 11
            ElseIf Ver = "Abbauleistung" Then
                ComboBox5.SelectedIndex = 12
            ElseIf Ver = "Prozentanteil" Then
                ComboBox5.SelectedIndex = 13
            ElseIf Ver = "Differenz" Then
                ComboBox5.SelectedIndex = 14
            ElseIf Ver = "Sum_Diff" Then
                ComboBox5.SelectedIndex = 15
            ElseIf Ver = "Zählerstand erzeugen" Then
                ComboBox5.SelectedIndex = 16
            ElseIf Ver = "Multiplikation" Then
                ComboBox5.SelectedIndex = 17
            ElseIf Ver = "Diffision" Then
                ComboBox5.SelectedIndex = 18
            ElseIf Ver = "24h-Wert ermitteln" Then
                ComboBox5.SelectedIndex = 19
            ElseIf Ver = "Monatssumme aus Einzelwerten" Then
                ComboBox5.SelectedIndex = 20
            ElseIf Ver = "Eigene Formel" Then
                ComboBox5.SelectedIndex = 21
            ElseIf Ver = "Monatsergebnis" Then
                ComboBox5.SelectedIndex = 22
                ' For a monthly result, eFormelToParameter2 holds the calculation method, with
                ' "Mittelwert" as the default when it is empty. The same column is also copied
                ' into TextBox15 further down.
                If (rsBtAdo.Fields("eFormelToParameter2").Value & "") = "" Then
                    cbMonatsergebnisBer.Text = "Mittelwert"
                Else
                    cbMonatsergebnisBer.Text = rsBtAdo.Fields("eFormelToParameter2").Value & ""
                End If

            ElseIf Ver = "Wenn-Dann" Then
                ComboBox5.SelectedIndex = 23
            End If

            TextBox14.Text = ""
            TextBox14.Text = rsBtAdo.Fields("eFormelFaktor").Value & ""

            'Variablen einsmöglichten
            TextBox19.Text = ""
            TextBox19.Text = rsBtAdo.Fields("eFormelToParameter").Value & ""
            TextBox15.Text = ""
            TextBox15.Text = rsBtAdo.Fields("eFormelToParameter2").Value & ""
            TextBox17.Text = ""
            ' For indices 6, 9, 10 and 11 (EW, Raumbelastung, Schlammalter, Schlammbelastung) this
            ' box shows the BBVolumen column; for every other formula it shows
            ' eFormelToParameter3.
            If ComboBox5.SelectedIndex = 10 Or ComboBox5.SelectedIndex = 9 Or ComboBox5.SelectedIndex = 11 Or ComboBox5.SelectedIndex = 6 Then
                TextBox17.Text = rsBtAdo.Fields("BBVolumen").Value & ""
            Else
                TextBox17.Text = rsBtAdo.Fields("eFormelToParameter3").Value & ""
            End If

            TextBox43.Text = ""
            TextBox43.Text = rsBtAdo.Fields("eFormelToParameter4").Value & ""
            TextBox8.Text = ""
            TextBox8.Text = rsBtAdo.Fields("eFormelToParameter5").Value & ""
            TextBox9.Text = ""
            TextBox9.Text = rsBtAdo.Fields("eFormelToParameter6").Value & ""

            TextBox42.Text = ""
            TextBox42.Text = rsBtAdo.Fields("eEigeneFormel").Value & ""
            var = ""
            var = rsBtAdo.Fields("eEigeneFormelVar").Value & ""
            ' The variables of a custom formula are stored as one semicolon-separated string, e.g.
            ' "Q;CSB" gives two list entries, and a trailing semicolon adds an empty entry. The
            ' list is cleared only when the string is non-empty, so an empty column keeps whatever
            ' ListBox2 already held.
            If var <> "" Then
                ListBox2.Items.Clear()
                Dim array As System.Array
                array = Split(var, ";")
                For iLoop = 0 To array.Length - 1
                    ListBox2.Items.Add(array(iLoop))
                Next
            End If

            sLblString = ""
            sLblString = rsBtAdo.Fields("TBFilter").Value & ""

            ' TBFilter is mapped by name onto ComboBox14's item order, with empty as index 0; an
            ' unknown name leaves the selection as it was.
            If sLblString = "" Then
                ComboBox14.SelectedIndex = 0
            ElseIf sLblString = "Summe" Then
                ComboBox14.SelectedIndex = 1
            ElseIf sLblString = "Min" Then
                ComboBox14.SelectedIndex = 2
            ElseIf sLblString = "Mittelwert" Then
                ComboBox14.SelectedIndex = 3
            ElseIf sLblString = "Max" Then
                ComboBox14.SelectedIndex = 4
            ElseIf sLblString = "GleitwertMin" Then
                ComboBox14.SelectedIndex = 5
            ElseIf sLblString = "GleitwertMax" Then
                ComboBox14.SelectedIndex = 6
            End If

            ' The flag columns are not read in numeric order; each CK column is tied to a specific
            ' check box, so changing the pairs changes which setting appears where.
            var = "0"
            var = rsBtAdo.Fields("CK3").Value & ""
            If var = "1" Then
                CheckBox4.Checked = True
            Else : CheckBox4.Checked = False
            End If
            var = "0"
            var = rsBtAdo.Fields("CK9").Value & ""
            If var = "1" Then
                CheckBox5.Checked = True
            Else : CheckBox5.Checked = False
            End If
            var = "0"
            var = rsBtAdo.Fields("CK18").Value & ""
            If var = "1" Then
                CheckBox6.Checked = True
            Else : CheckBox6.Checked = False
            End If
            var = "0"
            var = rsBtAdo.Fields("CK19").Value & ""
            If var = "1" Then
                cbMWAuswertung.Checked = True
            Else : cbMWAuswertung.Checked = False
            End If
            var = "0"
            var = rsBtAdo.Fields("CK13").Value & ""
            If var = "1" Then
                CheckBox8.Checked = True
            Else : CheckBox8.Checked = False
            End If
            var = "0"
            var = rsBtAdo.Fields("CK14").Value & ""
            If var = "1" Then
                CheckBox9.Checked = True
            Else : CheckBox9.Checked = False
            End If
            var = "0"
            var = rsBtAdo.Fields("CK12").Value & ""
            If var = "1" Then
                cbTWAuswertung.Checked = True
            Else : cbTWAuswertung.Checked = False
            End If
            var = "0"
            var = rsBtAdo.Fields("CK4").Value & ""
            If var = "1" Then
                CheckBox3.Checked = True
            Else : CheckBox3.Checked = False
            End If
            var = "0"
            var = rsBtAdo.Fields("CK28").Value & ""
            If var = "1" Then
                CheckBox15.Checked = True
            Else : CheckBox15.Checked = False
            End If
            var = "0"
            var = rsBtAdo.Fields("CK36").Value & ""
            If var = "1" Then
                CheckBox14.Checked = True
            Else : CheckBox14.Checked = False
            End If
            var = "0"
            var = rsBtAdo.Fields("CK26").Value & ""
            If var = "1" Then
                CheckBox13.Checked = True
            Else : CheckBox13.Checked = False
            End If
            var = "0"
            var = rsBtAdo.Fields("CK27").Value & ""
            If var = "1" Then
                CheckBox12.Checked = True
            Else : CheckBox12.Checked = False
            End If
            var = "0"
            var = rsBtAdo.Fields("CK23").Value & ""
            If var = "1" Then
                CheckBox19.Checked = True
            Else : CheckBox19.Checked = False
            End If
            var = "0"
            var = rsBtAdo.Fields("CK24").Value & ""
            If var = "1" Then
                CheckBox18.Checked = True
            Else : CheckBox18.Checked = False
            End If
            var = "0"
            var = rsBtAdo.Fields("CK22").Value & ""
            If var = "1" Then
                CheckBox17.Checked = True
            Else : CheckBox17.Checked = False
            End If
            var = "0"
            var = rsBtAdo.Fields("CK25").Value & ""
            If var = "1" Then
                CheckBox16.Checked = True
            Else : CheckBox16.Checked = False
            End If
            var = "0"
            ComboBox7.Text = ""
            ' ComboBox7 is filled here, but its final text and visibility are decided after CK25
            ' and CK35 have been loaded.
            ComboBox7.Text = rsBtAdo.Fields("WirkungsgradParameter").Value & ""
            var = rsBtAdo.Fields("CK30").Value & ""
            If var = "1" Then
                CheckBox20.Checked = True
            Else : CheckBox20.Checked = False
            End If
            var = "0"
            var = rsBtAdo.Fields("CK37").Value & ""
            If var = "1" Then
                CheckBox21.Checked = True
            Else : CheckBox21.Checked = False
            End If
            var = "0"
            var = rsBtAdo.Fields("CK29").Value & ""
            If var = "1" Then
                CheckBox23.Checked = True
            Else : CheckBox23.Checked = False
            End If
            var = "0"
            var = rsBtAdo.Fields("CK31").Value & ""
            If var = "1" Then
                CheckBox22.Checked = True
            Else : CheckBox22.Checked = False
            End If
            var = "0"
            var = rsBtAdo.Fields("CK33").Value & ""
            If var = "1" Then
                CheckBox27.Checked = True
            Else
                CheckBox27.Checked = False
            End If
            var = "0"
            var = rsBtAdo.Fields("CK34").Value & ""
            If var = "1" Then
                CheckBox26.Checked = True
            Else
                CheckBox26.Checked = False
            End If
            var = "0"
            var = rsBtAdo.Fields("CK32").Value & ""
            If var = "1" Then
                CheckBox25.Checked = True
            Else
                CheckBox25.Checked = False
            End If
            var = "0"
            var = rsBtAdo.Fields("CK35").Value & ""
            If var = "1" Then
                CheckBox24.Checked = True
            Else
                CheckBox24.Checked = False
            End If

            var = "0"
            ' The efficiency parameter and its label are shown only when CheckBox16 (CK25) or
            ' CheckBox24 (CK35) is checked; otherwise the combo is hidden and its text cleared, so
            ' a stored value is not displayed.
            If CheckBox16.Checked Or CheckBox24.Checked Then
                Label42.Visible = True
                ComboBox7.Visible = True
                ComboBox7.Text = rsBtAdo.Fields("WirkungsgradParameter").Value & ""
            Else
                Label42.Visible = False
                ComboBox7.Visible = False
                ComboBox7.Text = ""
            End If
            ' CK20 and CK21 are loaded after the visibility check, which depends only on
            ' CheckBox16 and CheckBox24.
            var = rsBtAdo.Fields("CK20").Value & ""
            If var = "1" Then
                CheckBox11.Checked = True
            Else : CheckBox11.Checked = False
            End If
            var = "0"
            var = rsBtAdo.Fields("CK21").Value & ""
            If var = "1" Then
                CheckBox10.Checked = True
            Else : CheckBox10.Checked = False
            End If
            var = "0"

            ' The category and parameter combos are restored from the path only here, after every
            ' field has been loaded successfully.
            CBKategorien.Text = hnull
            CBParameter.Text = uhnull
        End If
    End Sub
End Class
