' Moves a parameter, stored as a column in a per-category data table, into another category's
' table through ADO recordsets and an ADOX catalog, and handles the form's tree view, search box
' and numeric input events. A left click on a node sets TV1selFullPath, loads the node's data and
' formulas, and autosaves when CheckBox2 is checked. If ParameterVerschiebenFlag is set, the click
' then calls Parameterverschieben with the clicked node as the target. The move keeps a fixed
' order: it creates the target column, copies the values, repoints the tblbt and tblFD rows, drops
' the old column, and then rebuilds the tree. State is shared through form-level fields such as
' Cn, Sprache, Parameter_Alt, Kategorie_alt and TV1selFullPath.
Partial Public Class frmErstellen
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Moves the parameter named in Parameter_Alt out of Kategorie_alt into the category at the
    ''' root of TV1selFullPath, after the user confirms. Every check below exits without touching
    ''' the database.
    ''' </summary>
    Sub Parameterverschieben()
        Dim connection As ADOX.Catalog
        Dim NewCol As New ADOX.Column
        Dim StrDatumWert As String
        Dim StrKatID_Neu As String
        Dim StrKatID_Alt As String
        Dim FehlerFlag As Boolean
        Dim DBNr As String

        ' The flag is cleared first, so one request triggers at most one move attempt, even when a
        ' check below exits early.
        ParameterVerschiebenFlag = False
        Dim tbl As ADOX.Table
        Dim mySplit As Array
        Dim newKat As String
        Dim newNode As String

        newKat = ""
        newNode = ""

        ' Only the first path segment is used as the category. For example, "A\B" gives newKat
        ' "A", so clicking a child node targets its root category.
        mySplit = Split(TV1selFullPath, "\")

        ' These branches guard the index reads, so a top-level node path with a single segment
        ' yields just the category.
        If mySplit.Length = 0 Then
            newKat = ""
            newNode = ""
        ElseIf mySplit.Length = 1 Then
            newKat = mySplit(0)
            newNode = ""
        Else
            newKat = mySplit(0)
            newNode = mySplit(1)
        End If

        ' With nothing remembered from the earlier selection, there is no parameter to move.
        If Parameter_Alt = "" And Kategorie_alt = "" Then
            Exit Sub
        End If


        ' Clicking the parameter's own category, or any node beneath it, gives the same root
        ' segment, so nothing is moved.
        If Kategorie_alt = newKat Then
            Exit Sub
        End If

        If newKat <> "" Then


            ' Sprache "e" selects the English prompt, otherwise German; answering No leaves
            ' everything unchanged.
            If Sprache = "e" Then
                If MsgBox("Shift parameter to another category" & vbCrLf _
                          & vbCrLf & "Parameter = " & Parameter_Alt _
                          & vbCrLf & "Old Category = " & Kategorie_alt _
                          & vbCrLf & "__________________________________________________" _
                          & vbCrLf & "Moving into the new category" _
                          & vbCrLf & newKat & vbCrLf, _
                          vbQuestion + vbYesNo) = vbNo Then
                    Exit Sub
                End If
            Else

                If MsgBox("Parameter in eine andere Kategorie verschieben" & vbCrLf _
                          & vbCrLf & "Parameter = " & Parameter_Alt _
                          & vbCrLf & "Alte Kategorie = " & Kategorie_alt _
                          & vbCrLf & "__________________________________________________" _
                          & vbCrLf & "Verschieben in die neue Kategorie" _
                          & vbCrLf & newKat & vbCrLf, _
                          vbQuestion + vbYesNo) = vbNo Then
                    Exit Sub
                End If
            End If


            ' The category's KatID is looked up by name in tblKAT; single quotes are doubled so
            ' names containing an apostrophe still match. The KatID is later used directly as the
            ' table name of that category's data.
            rsKatAdo = dbOpenRsTBL(Cn, "tblKAT", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            If rsKatAdo.EOF = False Then
                rsKatAdo.MoveFirst()
            End If

            rsKatAdo.Find("KategorieName = '" & Replace(newKat, "'", "''") & "' ",
                              0, ADODB.SearchDirectionEnum.adSearchForward)

            ' An unknown category name ends the move before anything is written.
            If rsKatAdo.EOF = True Then
                rsKatAdo.Close()
                rsKatAdo = Nothing
                Exit Sub
            End If
            StrKatID_Neu = rsKatAdo.Fields("KatID").Value & ""
            rsKatAdo.Close()
            rsKatAdo = Nothing

            ' tblbt holds the parameter's current KatID and its DBNr, which is the column name the
            ' values live under in the category table.
            rsBtAdo = dbOpenRs(Cn, "SELECT * FROM tblbt ORDER BY ParKatSort", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            rsBtAdo.MoveFirst()

            'Die alte Kategrien ID ermiteln und in StrKatID_Alt speichern
            rsBtAdo.Find("Parameter = '" & Replace(Parameter_Alt, "'", "''") & "' ",
                               0, ADODB.SearchDirectionEnum.adSearchForward)

            ' A parameter missing from tblbt also ends the move with no changes.
            If rsBtAdo.EOF = True Then
                rsBtAdo.Close()
                rsBtAdo = Nothing
                Exit Sub
            End If
            StrKatID_Alt = rsBtAdo.Fields("KatID").Value & ""
            DBNr = rsBtAdo.Fields("DBNr").Value & ""
            rsBtAdo.Close()
            rsBtAdo = Nothing

            'In die neue Kategorie verschieben
            FehlerFlag = dbFieldExists(StrKatID_Neu, DBNr, Cn)
            'Den neuen Feldparameter in der neuen Kategorie in TblFD anlegen, wenn noch nicht angelegt (FehlerFlag = False)
            If FehlerFlag = False Then
                ' The column is created only when dbFieldExists reports it absent, so a target
                ' table that already has the column is reused and its existing values are kept.
                tbl = Nothing
                connection = Nothing
                connection = New ADOX.CatalogClass
                connection.ActiveConnection = Cn
                NewCol = CreateObject("ADOX.Column")

                With NewCol

                    ' ParentCatalog is set before the provider-specific "Jet OLEDB:Allow Zero
                    ' Length" property is touched, because ADOX only exposes provider properties
                    ' once the column is bound to a catalog.
                    .ParentCatalog = connection
                    .Name = DBNr
                    .Type = 202 'DataTypeEnum.adVarWChar
                    ' The new column is a variable-length Unicode text column of 150 characters;
                    ' allowing zero length lets the copy below write "" values without error.
                    .DefinedSize = 150
                    .Properties("Jet OLEDB:Allow Zero Length").Value = True


                End With

                'Neues Feld in Tabelle einfügen(Werden nachher alle leer)
                connection.Tables(StrKatID_Neu).Columns.Append(NewCol, ADOX.DataTypeEnum.adVarWChar, 0)
                connection = Nothing
                NewCol = Nothing
                tbl = Nothing
                connection = Nothing
            End If

            ' The target table stays open as an updatable client-side recordset for the whole copy
            ' loop, so each source row can be matched or appended.
            rsFDAdo = dbOpenRsTBL(Cn, StrKatID_Neu, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)


            ' The expression '' & [col] > '' turns Null into '', so both Null and empty values are
            ' skipped. Only rows that actually hold a value are copied, ordered by Datumwert.
            rsDatenAdo = dbOpenRs(Cn, "SELECT Datumwert, Datum, [" & DBNr & "] FROM " & StrKatID_Alt & " where '' & [" & DBNr & "] > '' order by Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            StrDatumWert = ""

            Do While rsDatenAdo.EOF = False
                StrDatumWert = rsDatenAdo.Fields("Datumwert").Value & ""

                'DatumWert suchen Recordset Dynaset (Geht nur mit Dynaset)
                If rsFDAdo.EOF = False Then
                    rsFDAdo.MoveFirst()
                End If

                rsFDAdo.Find("Datumwert = '" & StrDatumWert & "' ",
                                   0, ADODB.SearchDirectionEnum.adSearchForward)

                ' Rows are matched on Datumwert. With no match, a row with the date key, the date
                ' and the value is appended; with a match, only this column is overwritten,
                ' keeping the other parameters' values in that row. For example, if the source has
                ' D1="5" and D2="7" and the target has only D1, then D1 gets "5" and a D2 row is
                ' added.
                If rsFDAdo.EOF = True Then

                    rsFDAdo.AddNew()
                    rsFDAdo.Fields("Datumwert").Value = rsDatenAdo.Fields("Datumwert").Value & ""
                    rsFDAdo.Fields("Datum").Value = rsDatenAdo.Fields("Datum").Value & ""
                    rsFDAdo.Fields(DBNr).Value = rsDatenAdo.Fields(DBNr).Value & ""

                    rsFDAdo.Update()
                Else
                    rsFDAdo.Fields(DBNr).Value = rsDatenAdo.Fields(DBNr).Value & ""

                    rsFDAdo.Update()
                End If
                rsDatenAdo.MoveNext()
            Loop

            rsDatenAdo.Close()
            rsDatenAdo = Nothing


            rsFDAdo.Close()
            rsFDAdo = Nothing

            ' Only after the values are copied is the tblbt row repointed to the new category name
            ' and KatID, so lookups now resolve to the new table.
            rsBtAdo = dbOpenRs(Cn, "SELECT * FROM tblbt ORDER BY ParKatSort", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            rsBtAdo.MoveFirst()

            rsBtAdo.Find("Parameter = '" & Replace(Parameter_Alt, "'", "''") & "' ",
                               0, ADODB.SearchDirectionEnum.adSearchForward)

            If rsBtAdo.EOF = False Then
                rsBtAdo.Fields("Kategorien").Value = newKat
                rsBtAdo.Fields("KatID").Value = StrKatID_Neu
                rsBtAdo.Update()
            End If

            rsBtAdo.Close()
            rsBtAdo = Nothing

            ' tblFD rows reference the parameter by name and carry their own category text, so
            ' they are updated separately.
            rsBtAdo = dbOpenRs(Cn, "SELECT * FROM tblFD", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            If rsBtAdo.EOF = False Then
                rsBtAdo.MoveFirst()
            End If

            ' Find is repeated from the row after each match, so every tblFD row with this
            ' parameter gets the new category.
            rsBtAdo.Find("FDParameter = '" & Replace(Parameter_Alt, "'", "''") & "' ",
                             0, ADODB.SearchDirectionEnum.adSearchForward)

            ' The loop ends when a Find runs past the last row and leaves the recordset at EOF.
            Do While rsBtAdo.EOF = False
                rsBtAdo.Fields("FDKategorie").Value = newKat
                rsBtAdo.Update()
                rsBtAdo.Find("FDParameter = '" & Replace(Parameter_Alt, "'", "''") & "' ",
                             1, ADODB.SearchDirectionEnum.adSearchForward)
            Loop


            rsBtAdo.Close()
            rsBtAdo = Nothing
            'Spalte löschen
            connection = New ADOX.CatalogClass
            ' The old column is dropped last, after its values exist in the target table and all
            ' references point there; dropping it earlier would lose the data.
            connection.ActiveConnection = Cn
            tbl = connection.Tables(StrKatID_Alt)
            tbl.Columns.Delete(DBNr.ToString)
            connection = Nothing
            tbl = Nothing

            ' The tree and category list are rebuilt so the parameter appears under its new
            ' category.
            TreeviewFüllen()
            KatListefüllen()
            TV1MussParKatSortFlag = 1
            ' After collapsing, only the two affected root nodes are expanded, so the user sees
            ' both the source and the target.
            TreeView1.CollapseAll()
            ExpandNodes(newKat, TreeView1.Nodes)
            ExpandNodes(Kategorie_alt, TreeView1.Nodes)
        End If
    End Sub

    ''' <summary>
    ''' Clearing the box raises TextChanged, which collapses the tree.
    ''' </summary>
    Private Sub TextBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox1.MouseUp
        TextBox1.Text = ""
    End Sub

    ''' <summary>
    ''' Each edit collapses the tree and searches again; an empty box leaves the tree collapsed with
    ''' no search.
    ''' </summary>
    Private Sub c_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        TreeView1.CollapseAll()
        If TextBox1.Text = "" Then
        Else
            findnode(TextBox1.Text, TreeView1.Nodes)
        End If
    End Sub
    ''' <summary>
    ''' Committing a parameter before a category is chosen shows a warning and empties the parameter
    ''' box.
    ''' </summary>
    Private Sub CBParameter_SelectionChangeCommitted(ByVal sender As System.Object, _
     ByVal e As System.EventArgs) Handles CBParameter.SelectionChangeCommitted
        If CBKategorien.Text = "" Then
            If Sprache = "e" Then
                MsgBox("Please select a category first", MsgBoxStyle.OkOnly, "Operating Log NG")
            Else
                MsgBox("Bitte wählen Sie zuerst eine Kategorie aus")
            End If
            CBParameter.Text = ""
            Exit Sub
        End If

    End Sub

    Private Sub TreeView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeView1.DoubleClick

    End Sub

    ''' <summary>
    ''' Keyboard navigation has the same effect as a click: the current node is expanded, its path
    ''' recorded, its data and formulas loaded, and it is autosaved when CheckBox2 is checked.
    ''' </summary>
    Private Sub TreeView1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TreeView1.KeyUp
        Label1.Visible = True
        TreeView1.SelectedNode.Expand()
        TV1selFullPath = TreeView1.SelectedNode.FullPath()
        frmErstellenDatenLaden()
        FormelnEinstellen()
        If CheckBox2.Checked = True Then
            InDatenbankSpeichern()
        End If
    End Sub

    Private Sub TreeView1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TreeView1.MouseUp
        ' This first save runs before TV1selFullPath and the selection change for this click.
        If CheckBox2.Checked = True Then
            InDatenbankSpeichern()
        End If

        Label1.Visible = True

        ' Only the left button hit-tests the click point. Other buttons, or a click on empty space
        ' where GetNodeAt returns Nothing, keep the previous selection and path but still reload.
        If e.Button = MouseButtons.Left Then
            Dim n As TreeNode = TreeView1.GetNodeAt(e.X, e.Y)
            If Not n Is Nothing Then
                TreeView1.SelectedNode = n
                TV1selFullPath = n.FullPath()
            End If
        End If
        frmErstellenDatenLaden()
        FormelnEinstellen()
        If CheckBox2.Checked = True Then
            InDatenbankSpeichern()
        End If

        ' In move mode the click just made selects the target, and Parameterverschieben reads the
        ' TV1selFullPath set above.
        If ParameterVerschiebenFlag = True Then
            Parameterverschieben()
        End If
    End Sub

    ''' <summary>
    ''' Toggles between expanding and collapsing every node; hiding the tree meanwhile avoids a
    ''' redraw per node. The handler then resets the form and selects the first root node, so at
    ''' least one root node must exist.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        TreeView1.Visible = False
        If AufklappenFlag = False Then
            TreeView1.ExpandAll()
            AufklappenFlag = True
        Else
            TreeView1.CollapseAll()
            AufklappenFlag = False
        End If
        TreeView1.Visible = True
        FormCleaner()
        Label1.Text = ""
        TreeView1.Select()
        TreeView1.SelectedNode = TreeView1.Nodes.Item(0)
        TreeView1.TopNode = TreeView1.Nodes.Item(0)
    End Sub

    ''' <summary>
    ''' Only the given collection is scanned, not its children; the move passes the root nodes, so
    ''' it matches category names exactly and case-sensitively.
    ''' </summary>
    Private Sub ExpandNodes(ByVal TextdesKnoten As String, ByVal TreeNodeColl As TreeNodeCollection)
        Dim TreeNodechild As System.Windows.Forms.TreeNode

        For Each TreeNodechild In TreeNodeColl
            If TreeNodechild.Text = TextdesKnoten Then
                TreeNodechild.Expand()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Walks the tree depth-first and selects every match in turn, so the last match in that order
    ''' stays selected. With TV1SuchKriteriumFlag = 1 the whole text must match, ignoring case;
    ''' otherwise a prefix is enough, so "tem" finds "Temperatur" only in prefix mode.
    ''' </summary>
    Sub findnode(ByVal SearchText As String, ByVal Nodes As TreeNodeCollection)
        Dim Treetext As Integer
        Dim Suchtext As Integer
        Dim Node As TreeNode

        For Each Node In Nodes
            Suchtext = Len(SearchText)
            Treetext = Len(Node.Text)
            If TV1SuchKriteriumFlag = 1 Then
                If Strings.Left(LCase(Node.Text), Suchtext) = LCase(SearchText) And Suchtext = Treetext Then
                    TreeView1.SelectedNode = Node
                End If
            Else
                If Strings.Left(LCase(Node.Text), Suchtext) = LCase(SearchText) Then
                    TreeView1.SelectedNode = Node
                End If
            End If
            findnode(SearchText, Node.Nodes)
        Next
    End Sub

    ''' <summary>
    ''' Builds a fixed sample tree of 3 top nodes with 2 children each and 4 grandchildren per
    ''' child, 33 nodes in all; each node's key equals its text, which extends the parent's text.
    ''' </summary>
    Sub gettreeview1(ByVal tv As TreeView)
        For i As Integer = 1 To 3
            Dim txt As String = "TopNode " & i
            Dim parent As TreeNode = tv.Nodes.Add(txt, txt)
            For j As Integer = 1 To 2
                Dim ntxt As String = parent.Text & " / SubNode " & j
                Dim node As TreeNode = parent.Nodes.Add(ntxt, ntxt)
                For k As Integer = 1 To 4
                    Dim text As String = node.Text & " /SubNode " & k
                    Dim nnode As TreeNode = node.Nodes.Add(text, text)
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' A non-empty, non-numeric entry is rejected with a warning and cleared, unless ComboBox3 has
    ''' index 2 selected, in which case any text is accepted.
    ''' </summary>
    Private Sub TextBox2_Leave(sender As Object, e As EventArgs) Handles TextBox2.Leave
        If TextBox2.Text = "" Then Exit Sub

        Trim(TextBox2.Text)
        If IsNumeric(TextBox2.Text) = False And ComboBox3.SelectedIndex <> 2 Then
            If Sprache = "e" Then
                MsgBox("Please enter only numbers or leave the box blank! ", MsgBoxStyle.Exclamation, "Error!")
            Else
                MsgBox("Bitte nur Zahlen eingeben oder Eingabefeld leer lassen! ", MsgBoxStyle.Exclamation, "Eingabefehler!")
            End If
            TextBox2.Text = ""
            Exit Sub
        Else

            Exit Sub

        End If
    End Sub

    ''' <summary>
    ''' The same rule as TextBox2 applies: non-numeric text is cleared unless ComboBox3 index 2 is
    ''' selected.
    ''' </summary>
    Private Sub TextBox3_Leave(sender As Object, e As EventArgs) Handles TextBox3.Leave
        If TextBox3.Text = "" Then Exit Sub

        Trim(TextBox3.Text)
        If IsNumeric(TextBox3.Text) = False And ComboBox3.SelectedIndex <> 2 Then
            If Sprache = "e" Then
                MsgBox("Please enter only numbers or leave the box blank! ", MsgBoxStyle.Exclamation, "Error!")
            Else
                MsgBox("Bitte nur Zahlen eingeben oder Eingabefeld leer lassen! ", MsgBoxStyle.Exclamation, "Eingabefehler!")
            End If
            TextBox3.Text = ""
            Exit Sub
        Else

            Exit Sub

        End If
    End Sub

    ''' <summary>
    ''' The same numeric rule as TextBox2 applies, with the same ComboBox3 exception.
    ''' </summary>
    Private Sub TextBox4_Leave(sender As Object, e As EventArgs) Handles TextBox4.Leave
        If TextBox4.Text = "" Then Exit Sub

        Trim(TextBox4.Text)
        If IsNumeric(TextBox4.Text) = False And ComboBox3.SelectedIndex <> 2 Then
            If Sprache = "e" Then
                MsgBox("Please enter only numbers or leave the box blank! ", MsgBoxStyle.Exclamation, "Error!")
            Else
                MsgBox("Bitte nur Zahlen eingeben oder Eingabefeld leer lassen! ", MsgBoxStyle.Exclamation, "Eingabefehler!")
            End If
            TextBox4.Text = ""
            Exit Sub
        Else

            Exit Sub

        End If
    End Sub

    ''' <summary>
    ''' The same numeric rule as TextBox2 applies, with the same ComboBox3 exception.
    ''' </summary>
    Private Sub TextBox5_Leave(sender As Object, e As EventArgs) Handles TextBox5.Leave
        If TextBox5.Text = "" Then Exit Sub

        Trim(TextBox5.Text)
        If IsNumeric(TextBox5.Text) = False And ComboBox3.SelectedIndex <> 2 Then
            If Sprache = "e" Then
                MsgBox("Please enter only numbers or leave the box blank! ", MsgBoxStyle.Exclamation, "Error!")
            Else
                MsgBox("Bitte nur Zahlen eingeben oder Eingabefeld leer lassen! ", MsgBoxStyle.Exclamation, "Eingabefehler!")
            End If
            TextBox5.Text = ""
            Exit Sub
        Else

            Exit Sub

        End If
    End Sub

    ''' <summary>
    ''' The same numeric rule as TextBox2 applies, with the same ComboBox3 exception.
    ''' </summary>
    Private Sub TextBox6_Leave(sender As Object, e As EventArgs) Handles TextBox6.Leave
        If TextBox6.Text = "" Then Exit Sub

        Trim(TextBox6.Text)
        If IsNumeric(TextBox6.Text) = False And ComboBox3.SelectedIndex <> 2 Then
            If Sprache = "e" Then
                MsgBox("Please enter only numbers or leave the box blank! ", MsgBoxStyle.Exclamation, "Error!")
            Else
                MsgBox("Bitte nur Zahlen eingeben oder Eingabefeld leer lassen! ", MsgBoxStyle.Exclamation, "Eingabefehler!")
            End If
            TextBox6.Text = ""
            Exit Sub
        Else

            Exit Sub

        End If
    End Sub

    ''' <summary>
    ''' The same numeric rule as TextBox2 applies, with the same ComboBox3 exception.
    ''' </summary>
    Private Sub TextBox7_Leave(sender As Object, e As EventArgs) Handles TextBox7.Leave
        If TextBox7.Text = "" Then Exit Sub

        Trim(TextBox7.Text)
        If IsNumeric(TextBox7.Text) = False And ComboBox3.SelectedIndex <> 2 Then
            If Sprache = "e" Then
                MsgBox("Please enter only numbers or leave the box blank! ", MsgBoxStyle.Exclamation, "Error!")
            Else
                MsgBox("Bitte nur Zahlen eingeben oder Eingabefeld leer lassen! ", MsgBoxStyle.Exclamation, "Eingabefehler!")
            End If
            TextBox7.Text = ""
            Exit Sub
        Else

            Exit Sub

        End If
    End Sub

    ''' <summary>
    ''' The button saves explicitly, whether or not autosave through CheckBox2 is on.
    ''' </summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10_Speichern.Click
        InDatenbankSpeichern()
    End Sub

End Class
