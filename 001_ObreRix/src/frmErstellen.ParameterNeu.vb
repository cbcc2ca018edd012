' Creates a new parameter in the category chosen in CBKategorien, starting from a name the user
' types into an input box. The name must pass a character check, the category must hold fewer than
' 60 rows, and the name must not already appear anywhere in tblBt. The parameter is then inserted
' into tblBt, and the database-assigned DBNr is read back. That DBNr names two things: a new text
' column in the category's table on Cn, and a new value table on CnTB. Both depend on DBNr, so the
' tblBt insert must come first; the class-level rsBtAdo recordset is reused for each query, and
' every message follows Sprache.
Imports ADODB
Partial Public Class frmErstellen
    Inherits System.Windows.Forms.Form

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Dim iCount As Integer
        Dim sDBnr As String
        Dim d As Integer

        Dim Gewaehlt As String
        Dim katID2 As String

        Dim cat As ADOX.Catalog

        Dim col As ADOX.Column = New ADOX.Column

        Dim tbl As ADOX.Table
        Dim ParaKatSort As String = ""
        Dim Para As String

        ' From here on, any failing step jumps to errbehandlung, and steps that already ran stay
        ' in place: a tblBt row inserted before a failed column append is kept.
        On Error GoTo errbehandlung
        FormCleaner()

        If CBKategorien.Text = "" Then
            If Sprache = "e" Then
                MsgBox("Please first select a category!", MsgBoxStyle.Information, "Note")
            Else
                MsgBox("Wählen Sie bitte zuerst eine Kategorie aus!", MsgBoxStyle.Information, "Hinweis")
            End If

            Exit Sub
        End If
        Dim count As Integer = 0
        ' Clears any error number left from earlier code, so the handler's number checks only see
        ' errors raised by this procedure.
        Err.Number = 0
        If Sprache = "e" Then
            Para = InputBox("Selected category:  " & CBKategorien.Text & vbCrLf & "____________________________________" & vbCrLf & vbCrLf & "Please enter a new name for the Paramter. " & vbCrLf & "(e.g. temperature) ", "Create new parameter in category" & CBKategorien.Text)
        Else
            Para = InputBox("Gewählte Kategorie:  " & CBKategorien.Text & vbCrLf & "____________________________________" & vbCrLf & vbCrLf & "Geben Sie bitte den neuen Paramternamen ein. " & vbCrLf & "(z.B. Temperatur Zulauf) ", "Neuen Parameter anlegen in Kategorie " & CBKategorien.Text)
        End If


        ' Either branch blanks Para when the name contains " ; ' : [ ] { }. The Para = "" test
        ' below then exits, which also covers a cancelled or empty input box.
        If Sprache = "e" Then
            If InStr(Para, """") > 0 Or InStr(Para, ";") > 0 Or InStr(Para, "'") > 0 Or InStr(Para, ":") > 0 Or InStr(Para, "[") > 0 Or InStr(Para, "]") > 0 Or InStr(Para, "{") > 0 Or InStr(Para, "}") > 0 Then
                MsgBox("The Following invalid characters are included in the text. This can not be used:  " & vbCr & """" & "  ;  '  :  [  ]  {  }", MsgBoxStyle.OkOnly, "Operating Log NG")
                Para = ""
            End If
        Else
            If InStr(Para, """") > 0 Or InStr(Para, ";") > 0 Or InStr(Para, "'") > 0 Or InStr(Para, ":") > 0 Or InStr(Para, "[") > 0 Or InStr(Para, "]") > 0 Or InStr(Para, "{") > 0 Or InStr(Para, "}") > 0 Then
                MsgBox("Folgende ungültige Zeichen sind im Text enthalten. Diese können nicht verwendet werden:   " & vbCr & """" & "  ;  '  :  [  ]  {  }")
                Para = ""
            End If

        End If

        If Para = "" Then
            Exit Sub

        End If

        ' Counts only the rows of the chosen category, with single quotes in the category text
        ' doubled. Moving to the last row and back before reading RecordCount makes the count
        ' cover every row.
        rsBtAdo = dbOpenRs(Cn, "SELECT * FROM tblBt where Kategorien LIKE '" & Replace(CBKategorien.Text, "'", "''") & "' ORDER BY ParKatSort", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        If rsBtAdo.EOF = False Then
            rsBtAdo.MoveLast()
            rsBtAdo.MoveFirst()
            iCount = rsBtAdo.RecordCount
            ' This aborts once 60 rows already exist, so a category holds at most 60 parameters.
            If iCount >= 60 Then
                If Sprache = "e" Then
                    MsgBox("The maximum capacity of 60 parameters for this category is reached." & vbCrLf & "No more parameters (columns) are created." & vbCrLf & "Need more parameters, then you must create a different/new category." & vbCrLf & vbCrLf & "The process will be aborted", MsgBoxStyle.Critical, "Maximum number of columns in the category reached!")
                Else
                    MsgBox("Die maximale Kapazität von insgesamt 60 Parameter für diese Kategorie ist erreicht." & vbCrLf & "Es können keine weiteren Parameter (Spalten) angelegt werden." & vbCrLf & "Benötigen Sie mehr Parameter, dann müssen Sie diese in einer anderen/neuen Kategorie anlegen." & vbCrLf & vbCrLf & "Der Vorgang wird nun abgebrochen.", MsgBoxStyle.Critical, "Maximale Anzahl Spalten in der Kategorie erreicht!")
                End If
                rsBtAdo.Close()
                Exit Sub
            End If
            rsBtAdo.Close()
            rsBtAdo = Nothing
            iCount = 0

        Else
            rsBtAdo.Close()
        End If

        ' Reopens tblBt without a filter. The duplicate-name check then spans all categories, and
        ' this recordset also receives the new row and the renumbering below.
        rsBtAdo = dbOpenRs(Cn, "SELECT * FROM tblBt ORDER BY ParKatSort", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

        If rsBtAdo.EOF = False Then
            rsBtAdo.MoveLast()
            rsBtAdo.MoveFirst()
        End If
        iCount = rsBtAdo.RecordCount


        ' Find is skipped on an empty table, where EOF is already true. Otherwise Find leaves the
        ' cursor at EOF only when no row has this name, so a false EOF means the name is taken.
        If iCount > 0 Then rsBtAdo.Find("Parameter = '" & Para & "' ")

        If rsBtAdo.EOF = False Then
            If Sprache = "e" Then
                MsgBox("Please enter a different name for the new parameter. ", MsgBoxStyle.Information, "Parameter already exists")
            Else
                MsgBox("Bitte geben Sie einen anderen Namen für den neuen Parameter ein.  ", MsgBoxStyle.Information, "Parameter schon vorhanden")
            End If


            rsBtAdo.Close()
            Exit Sub
        End If

        Gewaehlt = CBKategorien.Text

        ' The returned value is also used as the table name in cat.Tables, so it picks which
        ' category table gets the new column.
        katID2 = getKatID(Gewaehlt)

        ' ParaKatSort starts as "" and nothing assigns it before this test, so the new row is
        ' always written with sort key "900".
        If ParaKatSort = "" Then
            ParaKatSort = "900"
        End If

        rsBtAdo.AddNew()



        rsBtAdo.Fields("Parameter").Value = Para
        rsBtAdo.Fields("ParKatSort").Value = ParaKatSort
        rsBtAdo.Fields("Kategorien").Value = CBKategorien.Text
        rsBtAdo.Fields("KatID").Value = katID2
        ' The type its settings show for it: "Zahl" (ComboBox3 index 0), which the loggers' writes read.
        rsBtAdo.Fields("eTyp").Value = "0"

        rsBtAdo.Update()

        ' Rewrites ParKatSort for the first iCount-1 rows in the recordset's current order. For
        ' example, with iCount 5, d runs 1 to 4 and writes "111" to "114". Rows of category
        ' "ParameterKopieren" get "999" instead, so they sort after the "900" default.
        rsBtAdo.MoveFirst()

        For d = 1 To iCount - 1
            If rsBtAdo.Fields("Kategorien").Value = "ParameterKopieren" Then
                rsBtAdo.Fields("ParKatSort").Value = "999"
            Else
                rsBtAdo.Fields("ParKatSort").Value = CStr(d + 110)
            End If

            rsBtAdo.Update()
            rsBtAdo.MoveNext()
        Next

        rsBtAdo.Close()
        rsBtAdo = Nothing

        ' DBNr is never written by this procedure, so the row is found again by name on a fresh
        ' recordset to read the value the database gave it.
        rsBtAdo = dbOpenRs(Cn, "SELECT * FROM tblBt ORDER BY ParKatSort", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

        rsBtAdo.MoveFirst()
        rsBtAdo.Find("Parameter = '" & Para & "' ")
        If rsBtAdo.EOF = False Then
            ' Appending "" turns a Null DBNr into an empty string instead of raising an error.
            sDBnr = rsBtAdo.Fields("DBNr").Value & ""
        Else
            If Sprache = "e" Then
                MsgBox("Parameter was not created.  ", MsgBoxStyle.Information, "Error")
            Else
                MsgBox("Parameter wurde nicht angelegt.  ", MsgBoxStyle.Information, "Fehler")
            End If

            Exit Sub
        End If
        rsBtAdo.Close()
        rsBtAdo = Nothing


        ' This catalog works on Cn, the connection holding tblBt and the category tables.
        cat = New ADOX.Catalog
        cat.ActiveConnection = Cn

        ' Type 202 is adVarWChar, so the column is a text column of up to 150 characters named
        ' after the DBNr. Allowing zero length lets empty strings be stored in it.
        col = CreateObject("ADOX.Column")
        With col
            .ParentCatalog = cat
            .Name = sDBnr
            .Type = 202
            .DefinedSize = 150
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With


        cat.Tables(katID2.ToString).Columns.Append(col)
        tbl = Nothing

        cat = Nothing

        ' Rebuilds the tree and category list so the new parameter shows at once. It then expands
        ' the chosen category and selects the new name in CBParameter when that list has entries.
        TreeviewFüllen()

        ExpandNodes(Gewaehlt, TreeView1.Nodes)
        cbKategorienEinlesen()

        If CBParameter.Items.Count > 0 Then
            CBParameter.Text = Para
        End If

        ' Neue Tabelle für den Parameter anlegen
        cat = New ADOX.Catalog
        cat.ActiveConnection = CnTB

        tbl = New ADOX.Table With {
            .Name = sDBnr,
            .ParentCatalog = cat
        }


        ' ID is an auto-incrementing integer, so inserts into this table need not supply a key.
        tbl.Columns.Append("ID", ADOX.DataTypeEnum.adInteger)
        With tbl.Columns("ID")
            .Properties("Description").Value = "ID Autowert"
            .Properties("Autoincrement").Value = True
        End With


        ' The date and time fields and Wert are all variable-length text columns that accept empty
        ' strings and Null. Their sizes are 25, 5, 25 and 50 characters, and the DBNr column is 6
        ' characters.
        tbl.Columns.Append("dblDatumUhrzeit", ADOX.DataTypeEnum.adVarWChar, 25)
        With tbl.Columns("dblDatumUhrzeit")
            .Properties("Description").Value = "dblDatumUhrzeit"
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
            .Properties("Nullable").Value = True
        End With

        tbl.Columns.Append("DatumWert", ADOX.DataTypeEnum.adVarWChar, 5)
        With tbl.Columns("DatumWert")
            .Properties("Description").Value = "DatumWert long"
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
            .Properties("Nullable").Value = True
        End With


        tbl.Columns.Append("DatumZeit", ADOX.DataTypeEnum.adVarWChar, 25)
        With tbl.Columns("DatumZeit")
            .Properties("Description").Value = "DatumUhrzeit double"
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
            .Properties("Nullable").Value = True
        End With

        tbl.Columns.Append("DBNr", ADOX.DataTypeEnum.adVarWChar, 6)
        With tbl.Columns("DBNr")
            .Properties("Description").Value = "DBNr Parameter"
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
            .Properties("Nullable").Value = True
        End With

        tbl.Columns.Append("Wert", ADOX.DataTypeEnum.adVarWChar, 50)
        With tbl.Columns("Wert")
            .Properties("Description").Value = "Wert"
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
            .Properties("Nullable").Value = True
        End With

        ' If appending the table fails, the error goes to the handler below.
        On Error GoTo errbehandlung
        ' Until this call the table exists only as an in-memory ADOX definition; appending it is
        ' what creates it in the database on CnTB.
        cat.Tables.Append(tbl)

        tbl = Nothing

        ' Clearing ActiveConnection before releasing the catalog detaches it from CnTB. The
        ' connection itself stays open for the rest of the program.
        cat.ActiveConnection = Nothing

        cat = Nothing

        ' Stops the normal path here so that success does not fall into the error handler.
        Exit Sub


' Handles the error numbers 3191, 3211 and 3022 separately; any other number is shown with its
' description. For 3211 the program is ended outright with End, after On Error Resume Next. Error
' 3022 is reported as a name that already exists, and every branch then leaves the procedure.
errbehandlung:

        If Sprache = "e" Then
            If Err.Number = 3191 Then
                MsgBox("Database error number.:" & Err.Number & vbCrLf & "Database-" & Err.Description & " (frmErstellen)" & vbCrLf & vbCrLf & "Please consult GARRAVAN", vbOKOnly, "Hinweis")
            ElseIf Err.Number = 3211 Then
                MsgBox("Please restart the program" & vbCrLf & "The operating log will now closed." & vbCrLf, MsgBoxStyle.Information, "Note")
                On Error Resume Next
                End
            ElseIf Err.Number = 3022 Then
                MsgBox("Please enter a different name for the new parameter.  ", MsgBoxStyle.Information, "Parameter already exists")
                Exit Sub
            Else
                MsgBox("Database error number.:" & Err.Number & vbCrLf & "Database-" & Err.Description & " (frmErstellen)", vbOKOnly, "Note")
            End If
        Else
            If Err.Number = 3191 Then
                MsgBox("Datenbankfehler Nr.: " & Err.Number & vbCrLf & "Datenbank-" & Err.Description & " (frmErstellen)" & vbCrLf & vbCrLf & "Setzen Sie sich bitte mit DALTETEC Datentechnik in Verbindung.", vbOKOnly, "Hinweis")
            ElseIf Err.Number = 3211 Then
                MsgBox("Es ist ein Programmneustart erfoderlich" & vbCrLf & "Das Betriebstagebuch wird nun beendet. " & vbCrLf, MsgBoxStyle.Information, "Hinweis")
                On Error Resume Next
                End
            ElseIf Err.Number = 3022 Then
                MsgBox("Geben Sie bitte dem neuen Parameter einen anderen Namen.  ", MsgBoxStyle.Information, "Parameter schon vorhanden")
                Exit Sub
            Else
                MsgBox("Datenbankfehler Nr.: " & Err.Number & vbCrLf & "Datenbank-" & Err.Description & " (frmErstellen)", vbOKOnly, "Hinweis")
            End If
        End If

    End Sub

End Class
