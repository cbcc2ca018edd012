' Handles in-cell editing of Grid5 and writes entered values and dates to tblJahr rows keyed by
' current year, report name and parameter. The steps run in a fixed order: Enter in Grid5_KeyUp
' attaches TextEditBoxGrid5 as the cell editor, and Enter in the editor's KeyDown writes the text
' to the cell and the database, then moves focus right. The write handler looks up parameter names
' in tblBt by their Parameterzuweisung value. RichTextBox1 saves its remarks as RTF in a tblJahr
' row of its own. Button11 shows hints for the focused row of Grid3.
Option Strict Off
Option Explicit On

Imports ADODB
Imports dalneVia

Partial Public Class frmBericht
	Inherits System.Windows.Forms.Form
	

    ''' <summary>
    ''' Only Enter saves anything. Row 0 of Grid5 holds the header of each column, and column 0
    ''' holds the label of each row. The header picks the parameter. The first three letters of the
    ''' label pick the field family, and its last character picks the field number.
    ''' </summary>
    Private Sub TextEditBoxGrid5_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextEditBoxGrid5.KeyDown
		Dim a As String
		Dim b As String
		Dim C As String
		Dim d As String
		Dim f As String
		Dim g As String
		Dim h2 As String
        Dim Zeile As Integer
        Dim SpaltenZelle As Integer
        Dim Zelleninhalt As String
        Dim Parameter As String
        Dim Spalte As String
        Dim BerichtsTabelle As String
        Dim CurrentMonat As Integer
        Dim FocusZelle As System.Drawing.Point

        ' X of the focus cell is the column and Y is the row.
        FocusZelle = Grid5.FocusCell
        SpaltenZelle = FocusZelle.X
        Zeile = FocusZelle.Y
        h2 = ""
		Dim h1 As String
		h1 = ""
		Dim h3 As String
		h3 = ""
		' Left and Right end the edit only when the editor is empty, so in non-empty text they
		' still move the caret. Up and Down always end it. Clearing ControlEditInfo.Control means
		' the next Enter in Grid5_KeyUp must attach the editor again.
		If (e.KeyCode = System.Windows.Forms.Keys.Right Or e.KeyCode = System.Windows.Forms.Keys.Left) And TextEditBoxGrid5.Text = "" Then
			Grid5.EndEdit()
			Grid5.ControlEditInfo.Control = Nothing
		End If
		If e.KeyCode = System.Windows.Forms.Keys.Up Or e.KeyCode = System.Windows.Forms.Keys.Down Then
			Grid5.EndEdit()
			Grid5.ControlEditInfo.Control = Nothing
        End If
        If e.KeyCode = Keys.Enter Then

            ' Stops the Enter keypress from going on to the editor after it has been handled here.
            e.SuppressKeyPress = True
            ' Column 1 is the date column. A trailing dot is cut first, so "12.05.2021." becomes
            ' "12.05.2021" before the IsDate check. Text that is not a date causes a beep and is
            ' cleared, so an empty value is then written to the cell and saved.
            If SpaltenZelle = 1 Then
                ' bei Datum die Punkte am Zeilenende nicht speichern
                Try
                    If TextEditBoxGrid5.Text.EndsWith(".") Then
                        TextEditBoxGrid5.Text = Strings.Left(TextEditBoxGrid5.Text, Len(TextEditBoxGrid5.Text) - 1)
                    End If
                Catch ex As Exception
                End Try
                If IsDate(TextEditBoxGrid5.Text) Then
                    TextEditBoxGrid5.Text = Format(CDate(TextEditBoxGrid5.Text), "dd.MM.yyy")
                Else
                    Beep()
                    TextEditBoxGrid5.Text = ""
                End If
            End If
            ' The grid cell is updated before any database work. The date branch below reads its
            ' date back from this column 1 cell.
            Grid5.Cells(SpaltenZelle, Zeile).Value = TextEditBoxGrid5.Text

            ' Update
            rsBtAdo = dbOpenRsTBL(Cn, "tblBt", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            a = ""
            With rsBtAdo
                .MoveFirst()
                .Find("Parameterzuweisung = 'Ablauf_BSB5' ")
                If Not .EOF Then
                    a = .Fields("Parameter").Value & ""
                End If
            End With

            b = ""
            With rsBtAdo
                .MoveFirst()
                .Find("Parameterzuweisung = 'Ablauf_CSB' ")
                If Not .EOF Then
                    b = .Fields("Parameter").Value & ""
                End If
            End With

            C = ""
            With rsBtAdo
                .MoveFirst()
                .Find("Parameterzuweisung = 'Ablauf_Pges' ")
                If Not .EOF Then
                    C = .Fields("Parameter").Value & ""
                End If
            End With

            d = ""
            With rsBtAdo
                .MoveFirst()
                .Find("Parameterzuweisung = 'Ablauf_NH4-N' ")
                If Not .EOF Then
                    d = .Fields("Parameter").Value & ""
                End If
            End With

            f = ""
            With rsBtAdo
                .MoveFirst()
                .Find("Parameterzuweisung = 'Ablauf_NO3-N' ")
                If Not .EOF Then
                    f = .Fields("Parameter").Value & ""
                End If
            End With

            g = ""
            With rsBtAdo
                .MoveFirst()
                .Find("Parameterzuweisung = 'Ablauf_NO2-N' ")
                If Not .EOF Then
                    g = .Fields("Parameter").Value & ""
                End If
            End With

            rsBtAdo.Close()
            rsBtAdo = Nothing

            h1 = ""

            ' h1 is the header of the edited column and Spalte is the label of the edited row.
            h1 = Grid5.Cells(SpaltenZelle, 0).Value
            Spalte = Grid5.Cells(0, Zeile).Value

            ' Maps the column header to the configured parameter name, so a header "CSB" makes h2
            ' the value found for Ablauf_CSB. A header that matches none of these, and is not
            ' "Datum", leaves h2 as "".
            If h1 = "BSB5" Then
                h2 = a
            ElseIf h1 = "CSB" Then
                h2 = b
            ElseIf h1 = "Pges" Then
                h2 = C
            ElseIf h1 = "NH4-N" Then
                h2 = d
            ElseIf h1 = "NO3-N" Then
                h2 = f
            ElseIf h1 = "NO2-N" Then
                h2 = g
            End If

            ' Every row written by the Enter handler carries this fixed value in jBericht.
            BerichtsTabelle = "zzAQSBericht"

            '-----
            If h1 = "Datum" Then
                For CurrentMonat = 1 To 6
                    If CurrentMonat = 1 Then
                        h2 = a
                    ElseIf CurrentMonat = 2 Then
                        h2 = b
                    ElseIf CurrentMonat = 3 Then
                        h2 = C
                    ElseIf CurrentMonat = 4 Then
                        h2 = d
                    ElseIf CurrentMonat = 5 Then
                        h2 = f
                    ElseIf CurrentMonat = 6 Then
                        h2 = g
                    End If

                    If h2 <> "" Then
                    ' Selects the single row for this year, report and parameter. Single quotes in
                    ' h2 are doubled so that a parameter name with an apostrophe stays inside the
                    ' SQL literal.
                    rsDatenAdo2 = dbOpenRs(Cn, "SELECT * FROM tblJahr WHERE jJahr = '" & AktuJahr & "'" & " and jBericht = '" & BerichtsTabelle & "'" & " and Parameter = '" & Replace(h2, "'", "''") & "' ORDER BY jJahr", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

                    If Not rsDatenAdo2.EOF Then

                        ' A label starting with "DIN" or "Cer" writes jAQS_DIN<n>_Datum, and one
                        ' starting with "Eig" or "Sel" writes jAQS_Eigen<n>_Datum, where n is the
                        ' label's last character. For example, "DIN 3" targets jAQS_DIN3_Datum.
                        ' Any other prefix writes nothing, but the recordset is still closed.
                        If Strings.Left(Spalte, 3) = "DIN" Or Strings.Left(Spalte, 3) = "Cer" Then

                            'Date speichern
                            Parameter = Strings.Right(Spalte, 1) ' letztes Zeichen
                            Zelleninhalt = Grid5.Cells(1, Zeile).Value

                            rsDatenAdo2.Fields("jAQS_DIN" & Parameter & "_Datum").Value = Zelleninhalt & ""
                            rsDatenAdo2.Update()
                        ElseIf Strings.Left(Spalte, 3) = "Eig" Or Strings.Left(Spalte, 3) = "Sel" Then

                            'Date speichern
                            Parameter = Strings.Right(Spalte, 1) ' letztes Zeichen
                            Zelleninhalt = Grid5.Cells(1, Zeile).Value

                            rsDatenAdo2.Fields("jAQS_Eigen" & Parameter & "_Datum").Value = Zelleninhalt & ""
                            rsDatenAdo2.Update()
                        End If
                        rsDatenAdo2.Close()
                        rsDatenAdo2 = Nothing

                    Else ' Sätze Hinzufügen
                        If Strings.Left(Spalte, 3) = "DIN" Or Strings.Left(Spalte, 3) = "Cer" Then

                            'Date speichern
                            Parameter = Strings.Right(Spalte, 1) ' letztes Zeichen
                            Zelleninhalt = Grid5.Cells(1, Zeile).Value

                            rsDatenAdo2.AddNew()
                            rsDatenAdo2.Fields("jJahr").Value = AktuJahr & ""
                            rsDatenAdo2.Fields("Parameter").Value = h2 & ""
                            rsDatenAdo2.Fields("jAQS_DIN" & Parameter & "_Datum").Value = Zelleninhalt & ""
                            rsDatenAdo2.Fields("jBericht").Value = BerichtsTabelle & ""
                            rsDatenAdo2.Update()

                        ElseIf Strings.Left(Spalte, 3) = "Eig" Or Strings.Left(Spalte, 3) = "Sel" Then

                            'Date speichern
                            Parameter = Strings.Right(Spalte, 1) ' letztes Zeichen
                            Zelleninhalt = Grid5.Cells(1, Zeile).Value

                            rsDatenAdo2.AddNew()
                            rsDatenAdo2.Fields("jJahr").Value = AktuJahr & ""
                            rsDatenAdo2.Fields("Parameter").Value = h2 & ""
                            rsDatenAdo2.Fields("jAQS_Eigen" & Parameter & "_Datum").Value = Zelleninhalt & ""
                            rsDatenAdo2.Fields("jBericht").Value = BerichtsTabelle & ""
                            rsDatenAdo2.Update()
                        End If
                        rsDatenAdo2.Close()
                        rsDatenAdo2 = Nothing
                    End If
                    End If
                Next CurrentMonat

                ' für alle Messwerte
            Else

                ' A measurement cell touches only the one parameter named by its column header.
                ' When h2 is "", the query looks for Parameter = ''.
                rsDatenAdo2 = dbOpenRs(Cn, "SELECT * FROM tblJahr WHERE jJahr = '" & AktuJahr & "'" & " and jBericht = '" & BerichtsTabelle & "'" & " and Parameter = '" & Replace(h2, "'", "''") & "' ORDER BY jJahr", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

                If Not rsDatenAdo2.EOF Then

                    ' Same prefix rule as the date branch, but the field has no _Datum suffix, so
                    ' "Eig 2" writes jAQS_Eigen2. The value comes straight from the editor text,
                    ' not from the grid cell.
                    If Strings.Left(Spalte, 3) = "DIN" Or Strings.Left(Spalte, 3) = "Cer" Then

                        'Wert speichern
                        Parameter = Strings.Right(Spalte, 1) ' letztes Zeichen
                        Zelleninhalt = TextEditBoxGrid5.Text

                        rsDatenAdo2.Fields("jAQS_DIN" & Parameter).Value = Zelleninhalt & ""
                        rsDatenAdo2.Update()

                    ElseIf Strings.Left(Spalte, 3) = "Eig" Or Strings.Left(Spalte, 3) = "Sel" Then

                        'Wert speichern
                        Parameter = Strings.Right(Spalte, 1) ' letztes Zeichen
                        Zelleninhalt = TextEditBoxGrid5.Text

                        rsDatenAdo2.Fields("jAQS_Eigen" & Parameter).Value = Zelleninhalt & ""
                        rsDatenAdo2.Update()

                    End If
                Else  ' Sätze Hinzufügen
                    ' Inserts the missing row with year, parameter and report, plus the value in
                    ' the numbered field.
                    If Strings.Left(Spalte, 3) = "DIN" Or Strings.Left(Spalte, 3) = "Cer" Then

                        Parameter = Strings.Right(Spalte, 1) ' letztes Zeichen
                        'Wert speichern
                        Zelleninhalt = TextEditBoxGrid5.Text


                        rsDatenAdo2.AddNew()
                        rsDatenAdo2.Fields("jJahr").Value = AktuJahr & ""
                        rsDatenAdo2.Fields("Parameter").Value = h2 & ""

                        rsDatenAdo2.Fields("jAQS_DIN" & Parameter).Value = Zelleninhalt & ""
                        rsDatenAdo2.Fields("jBericht").Value = BerichtsTabelle & ""
                        rsDatenAdo2.Update()

                    ElseIf Strings.Left(Spalte, 3) = "Eig" Or Strings.Left(Spalte, 3) = "Sel" Then

                        Parameter = Strings.Right(Spalte, 1) ' letztes Zeichen
                        'Wert speichern
                        Zelleninhalt = TextEditBoxGrid5.Text


                        rsDatenAdo2.AddNew()
                        rsDatenAdo2.Fields("jJahr").Value = AktuJahr & ""
                        rsDatenAdo2.Fields("Parameter").Value = h2 & ""

                        rsDatenAdo2.Fields("jAQS_Eigen" & Parameter).Value = Zelleninhalt & ""
                        rsDatenAdo2.Fields("jBericht").Value = BerichtsTabelle & ""
                        rsDatenAdo2.Update()

                    End If
                End If
                ' Closed on both the update path and the insert path.
                rsDatenAdo2.Close()
                rsDatenAdo2 = Nothing
            End If

            ' Clearing the editor leaves it empty for the next edit. Grid5_KeyUp refills it from
            ' the cell anyway.
            TextEditBoxGrid5.Text = ""

            ' Moves focus one column right unless the edit was in the last column. For example,
            ' with 8 columns an edit in column 7 keeps focus there. The old cell is deselected
            ' first so that only the new one shows as selected.
            If SpaltenZelle < (Grid5.Cols.Count - 1) Then
                Grid5.Cells(FocusZelle).Selected = False

                SpaltenZelle = SpaltenZelle + 1

                Grid5.FocusCell = New System.Drawing.Point(SpaltenZelle, Zeile)
            End If
        End If
    End Sub
	
	
	
	''' <summary>
	''' Enter on Grid5 opens the custom editor on the focused cell. The cell text is copied in after
	''' BeginEdit, so the editor starts with the current content that the KeyDown handler later
	''' writes back.
	''' </summary>
	Private Sub Grid5_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Grid5.KeyUp
        Dim SpaltenZelle As Integer
        Dim Zeile As Integer
        Dim FocusZelle As System.Drawing.Point
        FocusZelle = Grid5.FocusCell
        SpaltenZelle = FocusZelle.X
        Zeile = FocusZelle.Y

        If e.KeyCode = Keys.Enter Then
            'Sets the system-defined editing Control object to the custom editing control.
            Grid5.ControlEditInfo.Control = TextEditBoxGrid5
            'Sets the custom editing control to fill the grid cell.
            TextEditBoxGrid5.Dock = DockStyle.Fill
            'Starts the editing process.
            Grid5.BeginEdit()
            TextEditBoxGrid5.Text = Grid5.Cells(FocusZelle).Text
        End If

    End Sub

    ''' <summary>
    ''' Saves the remarks each time RichTextBox1 validates. They are stored as RTF, which keeps the
    ''' formatting, in the tblJahr row for the current year whose jBericht is the selected
    ''' ListBoxJahr item and whose Parameter is "jjjBemerkungen". e.Cancel is never set, so leaving
    ''' the box is never blocked.
    ''' </summary>
    Private Sub RichTextBox1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles RichTextBox1.Validating
        Dim a As String
        a = "jjjBemerkungen"

        ' The selected report name has its quotes doubled for the SQL literal, while the fixed
        ' parameter name needs no escaping.
        rsDatenAdo2 = dbOpenRs(Cn, "SELECT * FROM tblJahr WHERE jJahr = '" & AktuJahr & "'" & " and jBericht = '" & Replace(CStr(ListBoxJahr.SelectedItem), "'", "''") & "'" & " and Parameter = '" & a & "' ORDER BY jJahr", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

        ' If the remarks row exists, only jBemerkungen is overwritten. Otherwise a new row is
        ' added with its key fields, so later saves update that row.
        If Not rsDatenAdo2.EOF Then
            'Die Bemerkungen schreiben 
            rsDatenAdo2.Fields("jBemerkungen").Value = RichTextBox1.Rtf
            rsDatenAdo2.Update()
        Else
            'Die Bemerkungen schreiben 
            rsDatenAdo2.AddNew()
            rsDatenAdo2.Fields("jJahr").Value = AktuJahr & ""
            rsDatenAdo2.Fields("Parameter").Value = a & ""
            rsDatenAdo2.Fields("jBericht").Value = ListBoxJahr.SelectedItem & ""
            rsDatenAdo2.Fields("jBemerkungen").Value = RichTextBox1.Rtf
            rsDatenAdo2.Update()
        End If
        rsDatenAdo2.Close()
        rsDatenAdo2 = Nothing

    End Sub
    
    
    
    ''' <summary>
    ''' Shows a hint for the focused row of Grid3, not Grid5. First it checks that tblBt maps
    ''' Wetterschlüssel and Tagesabwasserdurchfluss_m3/d. If either is missing and
    ''' Nur12MonateVersion_Flag is False, an error is shown and the method ends without a hint. When
    ''' the flag is True, missing mappings are accepted.
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button11.Click
        Dim Zeile As Integer
        Dim SpaltenZelle As Integer
        Dim FocusZelle As System.Drawing.Point
        FocusZelle = Grid3.FocusCell
        SpaltenZelle = FocusZelle.X
        Zeile = FocusZelle.Y


        Dim a As String
        Dim b As String

        Dim Wetter_schlüssel As String
        Dim Tagesabwasser As String


        ' Check ob vorhanden, wird eh beim Check des Drucks geprüft
        rsBtAdo2 = dbOpenRsTBL(Cn, "tblBt", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

        With rsBtAdo2
            .MoveFirst()
            .Find("Parameterzuweisung = 'Wetterschlüssel' ")
            If Not .EOF Then
                Wetter_schlüssel = .Fields("Parameter").Value & ""
            ElseIf Not Nur12MonateVersion_Flag Then
                ' Sprache = "e" selects the English message text; any other value shows the German
                ' text.
                If Sprache = "e" Then
                    MsgBox("It lacks the mapping for the weather-key " & vbCrLf & "Please create these for the parameter in the module 'Settings'.", MsgBoxStyle.Critical, "Error")
                Else
                    MsgBox("Es fehlt die Zuordnung für den Wetterschlüssel  " & vbCrLf & "Bitte erstellen Sie diese für den Parameter im Modul 'Einstellungen'.", MsgBoxStyle.Critical, "Fehler")
                End If
                ' The recordset is closed before the early exit so it is not left open.
                .Close()
                Exit Sub
            End If
        End With

        Tagesabwasser = ""
        With rsBtAdo2
            .MoveFirst()
            .Find("Parameterzuweisung = 'Tagesabwasserdurchfluss_m3/d' ")
            If Not .EOF Then
                Tagesabwasser = .Fields("Parameter").Value & ""
            ElseIf Not Nur12MonateVersion_Flag Then
                If Sprache = "e" Then
                    MsgBox("It lacks the mapping for the Daily wastewater flow " & vbCrLf & "Please create these for the parameter in the module 'Settings'.", MsgBoxStyle.Critical, "Error")
                Else
                    MsgBox("Es fehlt die Zuordnung für den Tagesabwasserdurchfluss [m3/d]  " & vbCrLf & "Bitte erstellen Sie diese für den Parameter im Modul 'Einstellungen'.", MsgBoxStyle.Critical, "Fehler")
                End If
                .Close()
                Exit Sub
            End If
        End With

        'BSB5
        rsBtAdo2.Close()
        ' tblBt is opened again, and the two Find calls below each start from the first row.
        rsBtAdo2 = dbOpenRsTBL(Cn, "tblBt", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

        a = ""
        With rsBtAdo2
            .MoveFirst()
            .Find("Parameterzuweisung = 'Ablauf_BSB5' ")
            If Not .EOF Then
                a = .Fields("Parameter").Value & ""
            End If
        End With

        b = ""
        With rsBtAdo2
            .MoveFirst()
            .Find("Parameterzuweisung = 'Ablauf_CSB' ")
            If Not .EOF Then
                b = .Fields("Parameter").Value & ""
            End If
        End With

        rsBtAdo2.Close()
        rsBtAdo2 = Nothing

        ' Each hint depends only on the row number. Row 0 is the header and shows nothing. VB Case
        ' blocks do not fall through, so the empty Case 3 shows nothing rather than the row 4
        ' text. Rows 5 to 9, and any row without a Case, also show nothing.
        Select Case Zeile
            Case 0 'Kopf
            'nicht ändern

            Case 1
                If Sprache = "e" Then
                    MsgBox("It might columns in the Annual Report missing." & vbCrLf & "- The sum of the DW-day wastewater flow [m3/d]" & vbCrLf & "- The Weather-key number of DW-days" & vbCrLf & "- Data in the monthly report", MsgBoxStyle.Information, "Annual amount of wastewater")
                Else
                    MsgBox("Eventuell fehlen:   (Spalten im Jahresbericht)" & vbCrLf & "- Die Summe des TW-Tagesabwasserdurchfluss [m3/d]" & vbCrLf & "- Der Wetterschlüssel Anzahl TW-Tage" & vbCrLf & "- Daten im Monatsbericht", MsgBoxStyle.Information, "Jahresschmutzwassermenge")
                End If

            Case 2
                If Sprache = "e" Then
                    MsgBox("Enter value in the module 'Settings, options, sewage plant, Rated sizes', 'Rated Size of treatment plant' .", MsgBoxStyle.Information, "Ausbaugröße")
                Else
                    MsgBox("Tragen Sie im Modul 'Einstellungen, Optionen, Kläranlage, Bemessungsgrößen'  den Wert ein.", MsgBoxStyle.Information, "Ausbaugröße")
                End If

            Case 3
            Case 4
                If Sprache = "e" Then
                    MsgBox("It might columns in the Annual Report missing." & vbCrLf & "- The sum of the wastewater flow [m3/d], DW and RW" & vbCrLf & "- The Weather-key number of DW-days" & vbCrLf & "- Average Influent BOD5 / COD, DW and RW" & vbCrLf & "- Settings of the calculation procedure in the module" & vbCrLf & "  ...settings, options, sewage plant, calculation method" & vbCrLf & "- Data in the monthly report", MsgBoxStyle.Information, "BOD5 / COD load")
                Else
                    MsgBox("Eventuell fehlen:   (Spalten im Jahresbericht)" & vbCrLf & "- Die Summe des Tagesabwasserdurchfluss [m3/d], TW und RW" & vbCrLf & "- Der Wetterschlüssel Anzahl TW-Tage" & vbCrLf & "- Zulauf BSB5/CSB Mittelwert, TW und RW" & vbCrLf & "- Einstellungen des Berechnungsverfahrens im Modul" & vbCrLf & "  ...Einstellungen, Optionen, Kläranlage, Berechnungsverfahren" & vbCrLf & "- Daten im Monatsbericht", MsgBoxStyle.Information, "BSB5/CSB Belastung")
                End If

            ' These rows are listed but show no hint.
            Case 5, 6, 7, 8, 9


            ' The row 12 hint is always in German, whatever Sprache holds.
            Case 12

                MsgBox("Wird hier kein Wert angezeigt dann fehlt im Jahresbericht" & vbCrLf & "die Spalte 'Min' bei Tagesabwasserdurchfluss [m3/d]" & vbCrLf & vbCrLf & "Lösung:" & vbCrLf & "Im Modul Einstellungen, TAB Berichte, Bereich Jahresbericht" & vbCrLf & "den Haken bei 'Min-Wert' aktivieren.", MsgBoxStyle.Information, "Mittlere minimale Zulaufmenge")
        End Select

    End Sub

End Class
