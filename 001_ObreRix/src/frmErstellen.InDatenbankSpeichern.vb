' Writes the settings shown on the creation form for one selected parameter back into that
' parameter's row of table tblBt, using an ADO recordset. InDatenbankSpeichern first checks the
' selection and finds the row. It then turns the two formula combo boxes into stored names,
' rewrites decimal points as commas, assigns each field and saves everything with one Update call
' at the end. It relies on shared state: the connection Cn, the recordset rsBtAdo, the language
' flag Sprache and ParameterVariable, which EigeneFormelSpeichern fills. The two mouse handlers
' only change the save button's caption while it is pressed.
Imports ObreRix.Mathematik
Imports ObreRix.Datenbank
Imports ObreRix.Allgemein
Imports ObreRix.Formatierungen
Imports System.Windows.Forms.LinkLabel
Imports System.Data.OleDb

Partial Public Class frmErstellen
    Inherits System.Windows.Forms.Form

#Region " In Datenbank speichern "

    ''' <summary>
    ''' Returns without touching the database in these cases: Label1 is empty, no tree node is
    ''' selected, the selected node is a root node, or its text is empty. If no row matches the
    ''' parameter name, it shows a message before returning.
    ''' </summary>
    Public Sub InDatenbankSpeichern()
        'Variablen'
        Dim ParameterZuweisung As String = ""
        Dim FilterFormel As String = ""
        Dim Formel As String = ""
        Dim Zeile As Integer
        Dim Kat, Param As String


        ' An empty Label1 ends the method before any query runs.
        If Label1.Text = "" Then
            Exit Sub
        End If

        Try
            ' When nothing is selected, SelectedNode is Nothing, so reading Index throws; the
            ' Catch turns that into a silent exit.
            Zeile = TreeView1.SelectedNode.Index
        Catch
            Exit Sub
        End Try

        'Wenn Zeile leer, Sub verlassen
        If TreeView1.SelectedNode.Parent Is Nothing Then Exit Sub

        'Wenn Parameter = leer, Sub verlassen
        Kat = TreeView1.SelectedNode.Parent.Text
        ' Only child nodes reach this point, and their text is the key used to look up the row.
        Param = TreeView1.SelectedNode.Text
        If Param = "" Then Exit Sub

        'Parameterzuweisung
        ParameterZuweisung = ComboBox4.Text

        'Wenn Grenzwerte vorhanden, dann
        If TextBox3.Text <> "" Or TextBox4.Text <> "" Or TextBox5.Text <> "" Then
            ' CheckBox5, which is saved below as CK9, is forced on whenever any of the three limit
            ' boxes holds text. For example, an empty minimum with a maximum of 8 still sets CK9
            ' to "1", and three empty boxes clear it.
            CheckBox5.Checked = True
        Else
            CheckBox5.Checked = False
        End If

        'Formel'
        If ComboBox5.SelectedIndex = 0 Then Formel = ""
        ' Combo positions map to the formula names stored verbatim in eFormel. Position 0, or -1
        ' when nothing is selected, leaves Formel empty. Later branches compare against some of
        ' these exact strings, so the spelling of a name here and in those checks must stay the
        ' same.
        If ComboBox5.SelectedIndex = 1 Then Formel = "Faktor anwenden"
        If ComboBox5.SelectedIndex = 2 Then Formel = "Tagesdifferenz"
        If ComboBox5.SelectedIndex = 3 Then Formel = "Tagesdifferenz (Rückwärtszähler)"
        If ComboBox5.SelectedIndex = 4 Then Formel = "Summe"
        If ComboBox5.SelectedIndex = 5 Then Formel = "Fracht"
        If ComboBox5.SelectedIndex = 6 Then Formel = "EW"
        If ComboBox5.SelectedIndex = 7 Then Formel = "Schlammindex"
        If ComboBox5.SelectedIndex = 8 Then Formel = "Rücklaufverhältnis"
        If ComboBox5.SelectedIndex = 9 Then Formel = "Raumbelastung"
        If ComboBox5.SelectedIndex = 10 Then Formel = "Schlammalter"
        If ComboBox5.SelectedIndex = 11 Then Formel = "Schlammbelastung"
        If ComboBox5.SelectedIndex = 12 Then Formel = "Abbauleistung"
        If ComboBox5.SelectedIndex = 13 Then Formel = "Prozentanteil"
        If ComboBox5.SelectedIndex = 14 Then Formel = "Differenz"
        If ComboBox5.SelectedIndex = 15 Then Formel = "Sum_Diff"
        If ComboBox5.SelectedIndex = 16 Then Formel = "Zählerstand erzeugen"
        If ComboBox5.SelectedIndex = 17 Then Formel = "Multiplikation"
        If ComboBox5.SelectedIndex = 18 Then Formel = "Diffision"
        If ComboBox5.SelectedIndex = 19 Then Formel = "24h-Wert ermitteln"
        If ComboBox5.SelectedIndex = 20 Then Formel = "Monatssumme aus Einzelwerten"
        If ComboBox5.SelectedIndex = 21 Then Formel = "Eigene Formel"
        If ComboBox5.SelectedIndex = 22 Then Formel = "Monatsergebnis" 'Monatsergebnis für Abwasserbehandlungsanlage'
        If ComboBox5.SelectedIndex = 23 Then Formel = "Wenn-Dann"

        'Filterformel'
        If ComboBox14.SelectedIndex = 0 Then FilterFormel = ""
        ' Works the same way for the filter formula saved in TBFilter; position 0 or no selection
        ' stores an empty string.
        If ComboBox14.SelectedIndex = 1 Then FilterFormel = "Summe"
        If ComboBox14.SelectedIndex = 2 Then FilterFormel = "Min"
        If ComboBox14.SelectedIndex = 3 Then FilterFormel = "Mittelwert"
        If ComboBox14.SelectedIndex = 4 Then FilterFormel = "Max"
        If ComboBox14.SelectedIndex = 5 Then FilterFormel = "GleitwertMin"
        If ComboBox14.SelectedIndex = 6 Then FilterFormel = "GleitwertMax"

        '(1.)Feldnamen ermitteln und zum Speichern vorbereiten - RS-ADO Methode'
        rsBtAdo = dbOpenRs(Cn, "SELECT * FROM tblBt where Parameter = '" & Replace(Param, "'", "''") & "'", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

        ' The query above doubles every single quote in the name, so Zn'1 is searched as 'Zn''1'.
        ' The recordset is client-side and optimistic, so field assignments stay pending until
        ' Update. EOF right after opening means no row has this name.
        If rsBtAdo.EOF = True Then
            If Sprache = "e" Then
                MsgBox("Parameter was not found", , "Operating Log NG")
            Else
                ' The German message is shown without a caption, unlike the English one.
                MsgBox("Parameter wurde nicht gefunden", )
            End If
            Exit Sub
        End If


        'Punkte zu Komma!
        TextBox2.Text = Replace(TextBox2.Text, ".", ",")
        ' The controls themselves are rewritten, so the user also sees the change: "12.5" becomes
        ' "12,5" both in the box and in the text saved below.
        TextBox3.Text = Replace(TextBox3.Text, ".", ",")
        TextBox4.Text = Replace(TextBox4.Text, ".", ",")
        TextBox5.Text = Replace(TextBox5.Text, ".", ",")
        TextBox6.Text = Replace(TextBox6.Text, ".", ",")
        TextBox7.Text = Replace(TextBox7.Text, ".", ",")
        TextBox14.Text = Replace(TextBox14.Text, ".", ",")
        TextBox42.Text = Replace(TextBox42.Text, ".", ",")

        'Speichern
        If CheckBox1.Checked = True Then
            ' Every check-box flag in this method is stored as the string "1" or "0", not as a
            ' Boolean.
            rsBtAdo.Fields("CK40").Value = "1"
        Else
            rsBtAdo.Fields("CK40").Value = "0"
        End If
        rsBtAdo.Fields("eStandardWert").Value = TextBox2.Text
        rsBtAdo.Fields("eGrenzwertMin").Value = TextBox3.Text
        rsBtAdo.Fields("eGrenzwertMax").Value = TextBox4.Text
        rsBtAdo.Fields("eGrenzwertMaxTW").Value = TextBox5.Text
        rsBtAdo.Fields("eWertebereichMin").Value = TextBox6.Text
        rsBtAdo.Fields("eWertebereichMax").Value = TextBox7.Text
        rsBtAdo.Fields("eEinheit").Value = ComboBox10.Text
        ' Decimal places and automatic marking are taken from the up-down controls and stored as
        ' text.
        rsBtAdo.Fields("eKommaStellen").Value = CStr(UpDownNKS.Value)
        rsBtAdo.Fields("eMarkierung").Value = CStr(UpDownAutoMark.Value)
        rsBtAdo.Fields("ParameterZuweisung").Value = ParameterZuweisung


        ' The assignment overrides the type: "Uhrzeit" stores 3 and "Methylenblau" or
        ' "Bemerkungen" store 2. Any other value stores ComboBox3's SelectedIndex as it is, so the
        ' stored number follows that combo's item order.
        If ParameterZuweisung = "Uhrzeit" Then
            rsBtAdo.Fields("eTyp").Value = "3"
            'Typ 3 = Uhrzeitbereich'
        ElseIf ParameterZuweisung = "Methylenblau" Or ParameterZuweisung = "Bemerkungen" Then
            rsBtAdo.Fields("eTyp").Value = "2"
            'Typ 2 = Texteingabe'
        Else
            rsBtAdo.Fields("eTyp").Value = ComboBox3.SelectedIndex
            'Typ 1 = Zahleneingabe'
        End If

        ' Notes are stored as RTF markup, not plain text.
        rsBtAdo.Fields("Notizen").Value = RichTextBox1.Rtf

        rsBtAdo.Fields("eFormel").Value = Formel
        rsBtAdo.Fields("eFormelFaktor").Value = TextBox14.Text
        rsBtAdo.Fields("eFormelToParameter").Value = TextBox19.Text

        ' The second formula operand comes from a different control when the monthly-result
        ' formula is chosen.
        If Formel = "Monatsergebnis" 'Monatsergebnis für Abwasserbehandlungsanlage'
            rsBtAdo.Fields("eFormelToParameter2").Value = cbMonatsergebnisBer.Text
        Else
            rsBtAdo.Fields("eFormelToParameter2").Value = TextBox15.Text
        End If

        ' For these four formulas, TextBox17 goes into BBVolumen and eFormelToParameter3 keeps its
        ' old value. For every other formula the reverse happens and BBVolumen is left as it was.
        If Formel = "Schlammalter" Or Formel = "Raumbelastung" Or Formel = "Schlammbelastung" Or Formel = "EW" Then
            rsBtAdo.Fields("BBVolumen").Value = TextBox17.Text
        Else
            rsBtAdo.Fields("eFormelToParameter3").Value = TextBox17.Text
        End If
        rsBtAdo.Fields("eFormelToParameter4").Value = TextBox43.Text
        rsBtAdo.Fields("eFormelToParameter5").Value = TextBox8.Text
        rsBtAdo.Fields("eFormelToParameter6").Value = TextBox9.Text

        rsBtAdo.Fields("TBFilter").Value = FilterFormel


        ' For both formulas, the factor written from TextBox14 above is replaced by "1".
        ' EigeneFormelSpeichern must run before ParameterVariable is read. Resetting the variable
        ' afterwards stops the next save from reusing it, and appending "" turns Nothing into an
        ' empty string.
        If Formel = "Eigene Formel" Or Formel = "Wenn-Dann" Then
            rsBtAdo.Fields("eFormelFaktor").Value = "1"
            rsBtAdo.Fields("eEigeneFormel").Value = TextBox42.Text


            'in Datenbank speichern...
            EigeneFormelSpeichern()
            rsBtAdo.Fields("eEigeneFormelVar").Value = ParameterVariable & ""
            ParameterVariable = ""
        End If

        ' The columns LabdüsNr and LabdüsDimNr hold the condition and the alternative formula of
        ' the Wenn-Dann formula.
        If Formel = "Wenn-Dann" Then
            rsBtAdo.Fields("LabdüsNr").Value = cBWennDann.Text & ""
            rsBtAdo.Fields("LabdüsDimNr").Value = txFormelSonst.Text & ""
        End If

        ' The CK flags below copy one check box each; the column numbers do not follow the order
        ' of the controls.
        If CheckBox3.Checked = True Then
            rsBtAdo.Fields("CK4").Value = "1"      'Dezimalstellen angleichen'
        Else
            rsBtAdo.Fields("CK4").Value = "0"
        End If

        If CheckBox4.Checked = True Then
            rsBtAdo.Fields("CK3").Value = "1"      'Grafikausgabe'
        Else
            rsBtAdo.Fields("CK3").Value = "0"
        End If

        If CheckBox5.Checked = True Then
            rsBtAdo.Fields("CK9").Value = "1"      'Grenzwerte anzeigen'
        Else
            rsBtAdo.Fields("CK9").Value = "0"
        End If

        If CheckBox6.Checked = True Then
            rsBtAdo.Fields("CK18").Value = "1"      'Tagesausgabe löschen'
        Else
            rsBtAdo.Fields("CK18").Value = "0"
        End If

        If cbMWAuswertung.Checked = True Then
            rsBtAdo.Fields("CK19").Value = "1"      'Tageswertausgabe'
        Else
            rsBtAdo.Fields("CK19").Value = "0"
        End If

        If CheckBox8.Checked = True Then
            rsBtAdo.Fields("CK13").Value = "1"      'Schreibeinschränkung'
        Else
            rsBtAdo.Fields("CK13").Value = "0"
        End If

        If CheckBox9.Checked = True Then
            rsBtAdo.Fields("CK14").Value = "1"      'Bemerkungstext erzeugen'
        Else
            rsBtAdo.Fields("CK14").Value = "0"
        End If

        If cbTWAuswertung.Checked = True Then
            rsBtAdo.Fields("CK12").Value = "1"      'Tageswertausgabe'
        Else
            rsBtAdo.Fields("CK12").Value = "0"
        End If

        If CheckBox15.Checked = True Then
            rsBtAdo.Fields("CK28").Value = "1"      'Tabellenüberschrift'
        Else
            rsBtAdo.Fields("CK28").Value = "0"
        End If

        If CheckBox14.Checked = True Then
            rsBtAdo.Fields("CK36").Value = "1"      'Tabellenüberschrift'
        Else
            rsBtAdo.Fields("CK36").Value = "0"
        End If

        If CheckBox13.Checked = True Then
            rsBtAdo.Fields("CK26").Value = "1"      'Verwenden'
        Else
            rsBtAdo.Fields("CK26").Value = "0"
        End If

        If CheckBox12.Checked = True Then
            rsBtAdo.Fields("CK27").Value = "1"      'Fixwert'
        Else
            rsBtAdo.Fields("CK27").Value = "0"
        End If

        If CheckBox19.Checked = True Then
            rsBtAdo.Fields("CK23").Value = "1"      'Tit anzeigen'
        Else
            rsBtAdo.Fields("CK23").Value = "0"
        End If

        If CheckBox18.Checked = True Then
            rsBtAdo.Fields("CK24").Value = "1"      '24h-Wert anzeigen'
        Else
            rsBtAdo.Fields("CK24").Value = "0"
        End If

        If CheckBox17.Checked = True Then
            rsBtAdo.Fields("CK22").Value = "1"      'TW anzeigen'
        Else
            rsBtAdo.Fields("CK22").Value = "0"
        End If

        If CheckBox16.Checked = True Then
            rsBtAdo.Fields("CK25").Value = "1"      'MW anzeigen'
        Else
            rsBtAdo.Fields("CK25").Value = "0"
        End If

        ' Both branches store the combo's text, so an empty combo clears the field.
        If ComboBox7.Text <> "" Then
            rsBtAdo.Fields("WirkungsgradParameter").Value = ComboBox7.Text
        Else
            rsBtAdo.Fields("WirkungsgradParameter").Value = ""
        End If

        ' The next check boxes follow the same "1"/"0" pattern.
        If CheckBox20.Checked = True Then
            rsBtAdo.Fields("CK30").Value = "1"
        Else
            rsBtAdo.Fields("CK30").Value = "0"
        End If

        If CheckBox21.Checked = True Then
            rsBtAdo.Fields("CK37").Value = "1"
        Else
            rsBtAdo.Fields("CK37").Value = "0"
        End If

        If CheckBox23.Checked = True Then
            rsBtAdo.Fields("CK29").Value = "1"
        Else
            rsBtAdo.Fields("CK29").Value = "0"
        End If

        If CheckBox22.Checked = True Then
            rsBtAdo.Fields("CK31").Value = "1"
        Else
            rsBtAdo.Fields("CK31").Value = "0"
        End If

        If CheckBox27.Checked = True Then
            rsBtAdo.Fields("CK33").Value = "1"
        Else
            rsBtAdo.Fields("CK33").Value = "0"
        End If

        If CheckBox26.Checked = True Then
            rsBtAdo.Fields("CK34").Value = "1"
        Else
            rsBtAdo.Fields("CK34").Value = "0"
        End If

        If CheckBox25.Checked = True Then
            rsBtAdo.Fields("CK32").Value = "1"
        Else
            rsBtAdo.Fields("CK32").Value = "0"
        End If

        If CheckBox24.Checked = True Then
            rsBtAdo.Fields("CK35").Value = "1"
        Else
            rsBtAdo.Fields("CK35").Value = "0"
        End If

        If CheckBox11.Checked = True Then
            rsBtAdo.Fields("CK20").Value = "1"
        Else
            rsBtAdo.Fields("CK20").Value = "0"
        End If

        If CheckBox10.Checked = True Then
            rsBtAdo.Fields("CK21").Value = "1"
        Else
            rsBtAdo.Fields("CK21").Value = "0"
        End If


        ' This single call writes all assignments above. There is no Try here, so an error during
        ' any assignment propagates to the caller before Update runs.
        rsBtAdo.Update()



    End Sub

    ''' <summary>
    ''' Shows the "saved" caption only while the button is held and only when a parameter name is
    ''' entered.
    ''' </summary>
    Private Sub Button10_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button10_Speichern.MouseDown
        If Sprache = "e" Then
            If CBParameter.Text <> "" Then
                Button10_Speichern.Text = "Logged"
            End If
        Else
            If CBParameter.Text <> "" Then
                Button10_Speichern.Text = "Gespeichert"
            End If
        End If
    End Sub


    ''' <summary>
    ''' Restores the default caption on release, whether or not anything was saved.
    ''' </summary>
    Private Sub Button10_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button10_Speichern.MouseUp
        If Sprache = "e" Then
            Button10_Speichern.Text = "Save settings"
        Else
            Button10_Speichern.Text = "Einstellungen speichern"
        End If
    End Sub

#End Region


End Class
