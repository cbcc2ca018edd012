' Handles three parameter buttons on this form: renaming, deleting, and starting a move to another
' category. Each reads the selected parameter from CBParameter and its category from CBKategorien.
' It opens ADO recordsets on the shared connection Cn through dbOpenRsTBL into form-level
' recordset variables, and closes each one before moving to the next table. Rename and delete both
' finish by rebuilding the tree with TreeviewFüllen, re-expanding the old category with
' ExpandNodes and reloading categories with cbKategorienEinlesen, so the display matches the
' changed tables. Every message switches between English and German on Sprache.
#Region "importe"


Imports ADOX
Imports ADODB.CursorTypeEnum
Imports ADODB.LockTypeEnum
Imports ADODB.CursorLocationEnum
Imports ADODB.SearchDirectionEnum

#End Region


Partial Public Class frmErstellen
    Inherits System.Windows.Forms.Form

#Region "Felder"

#End Region

#Region "Subs"

    ''' <summary>
    ''' Renames the selected parameter in every table that stores its name: first its own row in
    ''' tblBt, then references to it in other tblBt rows, then tblJahr, tblWartung, tblFD and
    ''' tblÄnderungen. The new name must pass a character check, is cut to 50 characters and is
    ''' refused if tblBt already has it; a refused, empty or cancelled name ends the sub before any
    ''' table is written.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click

        ' Parameter umbenennen


        Dim Parameter_Alt As String
        Dim Kategorie_alt As String
        Dim Parameter_Neu As String
        Dim Flag As Boolean


        If CBParameter.Text = "" Then
            If Sprache = "e" Then
                MsgBox("Please select a parameter in the list!      ", MsgBoxStyle.Information, "No parameter selected.")
            Else
                MsgBox("Bitte wählen Sie einen Parameter in der Liste!      ", MsgBoxStyle.Information, "Keinen Parameter ausgewählt.")
            End If
        Else
            Parameter_Alt = CBParameter.Text

            If Sprache = "e" Then
                Parameter_Neu = InputBox("Please enter a new parameter name " & vbCrLf & " ", "Rename parameter", CBParameter.Text)

            Else
                Parameter_Neu = InputBox("Geben Sie bitte einen neuen Parameternamen ein " & vbCrLf & " ", "Parameter umbenennen", CBParameter.Text)
            End If


            If Sprache = "e" Then
                ' Rejects double quote, semicolon, apostrophe, colon, square brackets and braces.
                ' The new name is later placed unescaped inside a quoted Find criterion, so an
                ' apostrophe would end that string early. Blanking the name lets the empty check
                ' below end the sub.
                Flag = InStr(Parameter_Neu, Chr(34)) > 0 Or InStr(Parameter_Neu, ";") > 0 Or InStr(Parameter_Neu, "'") > 0 Or InStr(Parameter_Neu, ":") > 0 Or InStr(Parameter_Neu, "[") > 0 Or InStr(Parameter_Neu, "]") > 0 Or InStr(Parameter_Neu, "{") > 0 Or InStr(Parameter_Neu, "}") > 0
                If Flag Then
                    MsgBox("The following invalid characters are included in the text. This can not be used:   " & Chr(13) & Chr(34) & "  ;  '  :  [  ]  {  }", 0, "Operating Log NG")
                    Parameter_Neu = ""
                End If
            Else
                Flag = InStr(Parameter_Neu, Chr(34)) > 0 Or InStr(Parameter_Neu, ";") > 0 Or InStr(Parameter_Neu, "'") > 0 Or InStr(Parameter_Neu, ":") > 0 Or InStr(Parameter_Neu, "[") > 0 Or InStr(Parameter_Neu, "]") > 0 Or InStr(Parameter_Neu, "{") > 0 Or InStr(Parameter_Neu, "}") > 0
                If Flag Then
                    MsgBox("Folgende ungültige Zeichen sind im Text enthalten. Diese können nicht verwendet werden:   " & Chr(13) & Chr(34) & "  ;  '  :  [  ]  {  }")
                    Parameter_Neu = ""
                End If
            End If


            ' InputBox returns an empty string on Cancel, so Cancel, an empty entry and a rejected
            ' name all stop here.
            If Parameter_Neu = "" Then
                Exit Sub
            End If
            ' Example: a 60-character entry keeps only its first 50 characters, and the duplicate
            ' check below uses the shortened name.
            If Len(Parameter_Neu) > 50 Then
                Parameter_Neu = Microsoft.VisualBasic.Left(Parameter_Neu, 50)
            End If
            ' Captured now so the same category can be expanded again after the tree is refilled
            ' at the end.
            Kategorie_alt = CBKategorien.Text

            rsBtAdo = dbOpenRsTBL(Cn, "tblBt", adOpenDynamic, adLockOptimistic, adUseClient)
            rsBtAdo.MoveFirst()
            ' Find searches forward from the current row, hence the MoveFirst before it; ending on
            ' EOF means no row already carries the new name.
            rsBtAdo.Find("Parameter = '" & Parameter_Neu & "' ")
            If Not rsBtAdo.EOF = True Then
                ' kein vergeben, weil Parameter schon vorhanden ist
                If Sprache = "e" Then
                    MsgBox("Please enter the parameters for a different name.  ", MsgBoxStyle.Information, "Parameter already exists")
                Else
                    MsgBox("Vergeben Sie bitte für den Parameter einen anderen Namen.  ", MsgBoxStyle.Information, "Parameter schon vorhanden")
                End If
                rsBtAdo.Close()
                rsBtAdo = Nothing
            Else

                ' Walks from the start to the row whose Parameter exactly equals the old name,
                ' then overwrites it. Appending an empty string turns a Null field into an empty
                ' string so the comparison does not fail.
                rsBtAdo.MoveFirst()
                ' Funktioniert hier nicht mit der dbfunktion
                Do While Not rsBtAdo.EOF
                    If Parameter_Alt = rsBtAdo.Fields("Parameter").Value & "" Then Exit Do
                    rsBtAdo.MoveNext()
                Loop

                rsBtAdo.Fields("Parameter").Value = Parameter_Neu
                rsBtAdo.Update()


                ' Second full pass over tblBt replaces the old name wherever another row refers to
                ' it in eFormel, eFormelToParameter, eFormelToParameter2 to 4 or
                ' WirkungsgradParameter. Only whole-field exact matches are replaced; the name
                ' inside longer formula text is left alone.
                rsBtAdo.MoveFirst()
                While Not rsBtAdo.EOF

                    If Parameter_Alt = rsBtAdo.Fields("eFormel").Value & "" Then
                        rsBtAdo.Fields("eFormel").Value = Parameter_Neu
                        rsBtAdo.Update()
                    End If
                    If Parameter_Alt = rsBtAdo.Fields("eFormelToParameter").Value & "" Then
                        rsBtAdo.Fields("eFormelToParameter").Value = Parameter_Neu
                        rsBtAdo.Update()
                    End If
                    'neu in die angabe 3 und 4
                    If Parameter_Alt = rsBtAdo.Fields("eFormelToParameter2").Value & "" Then
                        rsBtAdo.Fields("eFormelToParameter2").Value = Parameter_Neu
                        rsBtAdo.Update()
                    End If

                    If Parameter_Alt = rsBtAdo.Fields("eFormelToParameter3").Value & "" Then
                        rsBtAdo.Fields("eFormelToParameter3").Value = Parameter_Neu
                        rsBtAdo.Update()
                    End If
                    If Parameter_Alt = rsBtAdo.Fields("eFormelToParameter4").Value & "" Then
                        rsBtAdo.Fields("eFormelToParameter4").Value = Parameter_Neu
                        rsBtAdo.Update()
                    End If

                    If Parameter_Alt = rsBtAdo.Fields("WirkungsgradParameter").Value & "" Then
                        rsBtAdo.Fields("WirkungsgradParameter").Value = Parameter_Neu
                        rsBtAdo.Update()
                    End If

                    rsBtAdo.MoveNext()
                End While
                rsBtAdo.Close()
                rsBtAdo = Nothing

                ' In tblJahr, Find with apostrophes doubled only tests whether any row holds the
                ' old name. If one does, the cursor returns to the start and every row is scanned,
                ' renaming each exact match; Update runs on each row visited.
                rsJahrspeichernAdo = dbOpenRsTBL(Cn, "tblJahr", adOpenDynamic, adLockOptimistic, adUseClient)
                If Not rsJahrspeichernAdo.EOF = True Then rsJahrspeichernAdo.MoveFirst()

                If Not rsJahrspeichernAdo.EOF = True Then rsJahrspeichernAdo.Find("Parameter = '" & Replace(Parameter_Alt, "'", "''") & "' ")
                If Not rsJahrspeichernAdo.EOF = True Then
                    rsJahrspeichernAdo.MoveFirst()

                    While Not rsJahrspeichernAdo.EOF
                        If rsJahrspeichernAdo.Fields("Parameter").Value & "" = Parameter_Alt Then
                            rsJahrspeichernAdo.Fields("Parameter").Value = Parameter_Neu
                        End If
                        rsJahrspeichernAdo.Update()
                        rsJahrspeichernAdo.MoveNext()
                    End While

                End If
                rsJahrspeichernAdo.Close()
                rsJahrspeichernAdo = Nothing


                ' Same find-then-scan pattern for tblWartung on its Parameter column.
                rsWartungAdo = dbOpenRsTBL(Cn, "tblWartung", adOpenDynamic, adLockOptimistic, adUseClient)
                If Not rsWartungAdo.EOF = True Then rsWartungAdo.MoveFirst()

                If Not rsWartungAdo.EOF = True Then rsWartungAdo.Find("Parameter = '" & Replace(Parameter_Alt, "'", "''") & "' ")
                If Not rsWartungAdo.EOF = True Then
                    rsWartungAdo.MoveFirst()

                    While Not rsWartungAdo.EOF
                        If rsWartungAdo.Fields("Parameter").Value & "" = Parameter_Alt Then
                            rsWartungAdo.Fields("Parameter").Value = Parameter_Neu
                        End If
                        rsWartungAdo.Update()
                        rsWartungAdo.MoveNext()
                    End While

                End If
                rsWartungAdo.Close()
                rsWartungAdo = Nothing


                ' Same pattern for tblFD, where the name is stored in FDParameter.
                rsFDAdo = dbOpenRsTBL(Cn, "tblFD", adOpenDynamic, adLockOptimistic, adUseClient)
                If Not rsFDAdo.EOF = True Then rsFDAdo.MoveFirst()

                If Not rsFDAdo.EOF = True Then rsFDAdo.Find("FDParameter = '" & Replace(Parameter_Alt, "'", "''") & "' ")
                If Not rsFDAdo.EOF = True Then
                    rsFDAdo.MoveFirst()

                    While Not rsFDAdo.EOF
                        If rsFDAdo.Fields("FDParameter").Value & "" = Parameter_Alt Then
                            rsFDAdo.Fields("FDParameter").Value = Parameter_Neu
                        End If
                        rsFDAdo.Update()
                        rsFDAdo.MoveNext()
                    End While

                End If
                rsFDAdo.Close()
                rsFDAdo = Nothing

                ' Same pattern for tblÄnderungen, where the name is stored in cParameter.
                rsDatenAdo = dbOpenRsTBL(Cn, "tblÄnderungen", adOpenDynamic, adLockOptimistic, adUseClient)

                If Not rsDatenAdo.EOF = True Then rsDatenAdo.MoveFirst()

                If Not rsDatenAdo.EOF = True Then rsDatenAdo.Find("cParameter = '" & Replace(Parameter_Alt, "'", "''") & "'")

                If Not rsDatenAdo.EOF = True Then
                    rsDatenAdo.MoveFirst()

                    While Not rsDatenAdo.EOF

                        If rsDatenAdo.Fields("cParameter").Value & "" = Parameter_Alt Then
                            rsDatenAdo.Fields("cParameter").Value = Parameter_Neu
                        End If
                        rsDatenAdo.Update()
                        rsDatenAdo.MoveNext()
                    End While

                End If

                rsDatenAdo.Close()
                rsDatenAdo = Nothing
                ' Refreshed only after all tables are written, so the tree shows the new name
                ' under the category captured earlier.
                TreeviewFüllen()
                ExpandNodes(Kategorie_alt, Me.TreeView1.Nodes)

                cbKategorienEinlesen()

                ' Re-selects the renamed parameter if the reloaded combo box has any items.
                If CBParameter.Items.Count > 0 Then CBParameter.Text = Parameter_Neu
            End If
        End If
    End Sub


    ''' <summary>
    ''' Deletes the selected parameter after a Yes/No confirmation. It drops the parameter's column,
    ''' named by its DBNr, from the category table. It then deletes matching rows in tblWartung,
    ''' tblFD and tblBt, and drops the table with the same DBNr through CnTB.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Parameter aus Datenbank  löschen

        Dim catDBC = New Catalog
        ' Stays active for the whole sub, so any step that raises an error is skipped and the
        ' remaining steps still run.
        On Error Resume Next

        If CBParameter.Text = "" Then
            If Sprache = "e" Then
                MsgBox("No selected parameters" & vbNewLine & "Please select a parameter from the list.", _
                MsgBoxStyle.Information, "Note")
            Else
                MsgBox("Kein Parameter markiert" & vbNewLine & "Bitte wählen Sie einen Parameter aus der Liste.", _
                MsgBoxStyle.Information, "Hinweis")
            End If
            Exit Sub
        End If

        Dim lParameterAlt As String
        Dim lKategorie As String
        Dim lDatenBankNr As String
        Dim lAntwort As String
        Dim lParameterNameStr As String

        lParameterAlt = CBParameter.Text
        lKategorie = CBKategorien.Text
        ' An empty tblBt ends the sub before the user is asked anything.
        rsBtAdo = dbOpenRsTBL(Cn, "tblBt", adOpenDynamic, adLockOptimistic, adUseClient)

        If rsBtAdo.EOF Then
            Exit Sub
        End If

        rsBtAdo.MoveFirst()

        ' Finds the parameter row only to read its DBNr, which names both the column and the data
        ' table removed later.
        rsBtAdo.Find("Parameter = '" & Replace(lParameterAlt, "'", "''") & "'")
        lDatenBankNr = rsBtAdo.Fields("DBNr").Value & ""

        If Sprache = "e" Then
            lAntwort = MsgBox("Delete parameter '" & lParameterAlt & "'and also delete its data?'", _
                              MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.Question Or MsgBoxStyle.YesNo, _
                              "Delete parameter")
        Else
            lAntwort = MsgBox("Soll der Parameter '" & lParameterAlt & "' und auch dessen Daten gelöscht werden?", _
                              MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.Question Or MsgBoxStyle.YesNo, _
                              "Parameter löschen.")
        End If

        rsBtAdo.Close()
        rsBtAdo = Nothing

        ' No is the default button because of DefaultButton2, so pressing Enter leaves everything
        ' unchanged.
        If lAntwort = MsgBoxResult.No Then Exit Sub

        Dim TBL1 As Table
        Dim lKatID As String

        ' getKatID turns the category text into the table name looked up in the ADOX catalog,
        ' which reaches the database through Cn.
        lKatID = getKatID(lKategorie)
        catDBC.ActiveConnection = Cn
        TBL1 = catDBC.Tables(lKatID)

        ' Removes the parameter's DBNr column from that category table's schema.
        TBL1.Columns.Delete(lDatenBankNr)

        TBL1 = Nothing
        catDBC = Nothing

        ' Scans tblWartung and deletes each row whose Parameter matches the old name; both sides
        ' pass through LCase, so differences in letter case still match. MoveNext follows each
        ' Delete to continue past the removed row.
        rsWartungAdo = dbOpenRsTBL(Cn, "tblWartung", adOpenDynamic, adLockOptimistic, adUseClient)

        If Not rsWartungAdo.EOF = True Then
            If Not rsWartungAdo.EOF = True Then rsWartungAdo.MoveFirst()

            Do While Not rsWartungAdo.EOF
                lParameterNameStr = rsWartungAdo.Fields("Parameter").Value & ""
                If LCase(lParameterNameStr) = LCase(lParameterAlt) Then
                    rsWartungAdo.Delete()
                End If
                rsWartungAdo.MoveNext()
            Loop
        End If

        ' Same case-insensitive delete scan for tblFD on FDParameter.
        rsFDAdo = dbOpenRsTBL(Cn, "tblFD", adOpenDynamic, adLockOptimistic, adUseClient)

        If Not rsFDAdo.EOF = True Then
            If Not rsFDAdo.EOF = True Then rsFDAdo.MoveFirst()

            Do While Not rsFDAdo.EOF

                lParameterNameStr = rsFDAdo.Fields("FDParameter").Value & ""

                If LCase(lParameterNameStr) = LCase(lParameterAlt) Then
                    rsFDAdo.Delete()
                End If
                rsFDAdo.MoveNext()
            Loop
        End If
        ' The parameter's own tblBt row is deleted last, after the rows in the other tables.
        rsBtAdo = dbOpenRsTBL(Cn, "tblBt", adOpenDynamic, adLockOptimistic, adUseClient)
        rsBtAdo.MoveFirst()

        If Not rsBtAdo.EOF = True Then
            Do While Not rsBtAdo.EOF
                lParameterNameStr = rsBtAdo.Fields("Parameter").Value & ""
                If LCase(lParameterNameStr) = LCase(lParameterAlt) Then
                    rsBtAdo.Delete()
                End If
                rsBtAdo.MoveNext()
            Loop
        End If

        ' The DBNr data table is dropped through the separate connection CnTB; square brackets let
        ' the name work as a table identifier.
        CnTB.Execute("DROP TABLE [" & lDatenBankNr & "]")
        rsBtAdo.Close()
        rsBtAdo = Nothing
        rsFDAdo.Close()
        rsFDAdo = Nothing

        rsWartungAdo.Close()
        rsWartungAdo = Nothing

        ' The tree is rebuilt and the category re-expanded; the selection is then cleared because
        ' the parameter no longer exists.
        TreeviewFüllen()

        ExpandNodes(lKategorie, Me.TreeView1.Nodes)

        cbKategorienEinlesen()

        If CBParameter.Items.Count > 0 Then CBParameter.Text = ""
        ' Expands the category again after the combo box has been reloaded and cleared.
        ExpandNodes(lKategorie, Me.TreeView1.Nodes)

    End Sub

    ''' <summary>
    ''' Begins moving the selected parameter to another category. It stores the parameter and
    ''' category names in the form-level Parameter_Alt and Kategorie_alt and asks the user to click
    ''' the target category in the tree. No data is changed in this sub.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click

        If CBParameter.Text = "" Then
            If Sprache = "e" Then
                MsgBox("No selected parameters" & vbNewLine & "Please select a parameter from the list.", _
                    MsgBoxStyle.Information, "Note")
            Else
                MsgBox("Kein Parameter ausgewählt" & vbNewLine & "Bitte wählen Sie einen Parameter aus der Liste.", _
                    MsgBoxStyle.Information, "Hinweis")
            End If
            Exit Sub
        End If
        Parameter_Alt = CBParameter.Text
        Kategorie_alt = CBKategorien.Text

        If Sprache = "e" Then
            MsgBox("Please click on the left in the parameter tree" & vbNewLine & _
                "on the category, of this parameter is to be moved.", MsgBoxStyle.Information, "Parameter in eine andere Kategorie verschieben")
        Else
            MsgBox("Klicken Sie links im Parameterbaum auf die Kategorie," & vbNewLine & _
                   "in welche der Parameter verschoben werden soll.", MsgBoxStyle.Information, "Parameter in eine andere Kategorie verschieben")
        End If
        ' Leaves the form in move mode; the stored names stay set until other code reads or
        ' replaces them.
        ParameterVerschiebenFlag = True
    End Sub

#End Region

End Class
