' Part of the frmErstellen form that fills its controls and reorders its lists and trees. The
' paste routine reads the tblBt row whose Parameter is "ParameterKopieren" and writes its values
' into the edit controls; it writes nothing back to the database. cbKategorienEinlesen fills
' CBParameter with the parameters of the selected category, ordered by ParKatSort. The tree
' buttons move the selected node among its siblings and set TV1MussParKatSortFlag.
' ParkKatSortNeuSchreiben only does its work while that flag is 1. The methods share the
' form-level recordsets rsBtAdo and rsKatAdo on connection Cn, so each method opens them and
' should close them again before another method reuses them.
Imports ADODB
Imports System.runtime.InteropServices

Partial Public Class frmErstellen
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Loads the settings saved in the "ParameterKopieren" row into the controls of the parameter
    ''' currently shown. It stops with no change if the user answers No, if Label1 is empty, or if
    ''' that row is missing.
    ''' </summary>
    Public Sub ParameterEinstellungenKopierte_Einfügen() 'Intern_Data, ParameterKopieren
        Dim Abfrage As String
        Dim I03 As String
        Dim Rc As Boolean

        Dim Inhalt As String

        ' Sprache = "e" picks the English prompt; any other value gets the German one. Rc is true
        ' only for a No answer, which ends the method before anything is touched.
        If Sprache = "e" Then
            Rc = (MsgBoxResult.No = MsgBox("To apply the copied parameter settings on these parameters?" & vbCrLf & vbCrLf & "Watch Out! All settings of this parameter will be overwritten with the new settings!", MsgBoxStyle.Question + MsgBoxStyle.YesNo))
            If Rc = True Then
                Exit Sub
            End If
        Else
            Rc = (MsgBoxResult.No = MsgBox("Möchten Sie die kopierten Parametereinstellungen auf diesen Parameter anwenden ? " & vbCrLf & vbCrLf & "Achtung !     Alle Einstellungen dieses Parameters werden mit den neuen Einstellungen überschrieben !", MsgBoxStyle.Question + MsgBoxStyle.YesNo))
            If Rc = True Then
                Exit Sub
            End If
        End If

        ' An empty Label1 is treated as "no parameter loaded", so there is nothing to paste onto.
        Rc = (Label1.Text = "")
        If Rc = True Then
            Exit Sub
        End If

        I03 = "Intern_Data"
        Abfrage = "ParameterKopieren"

        FormCleaner()

        ' Opens the whole tblBt table client-side so that Find can search it in memory for the
        ' copy row.
        rsBtAdo = dbOpenRsTBL(Cn, "tblBt", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)


        rsBtAdo.MoveFirst()
        ' Find starts at the current row, so MoveFirst is needed first to search the whole table.
        ' When no row matches, the cursor ends at EOF and the method closes the recordset and
        ' returns.
        rsBtAdo.Find("Parameter = '" & Abfrage & "' ", , SearchDirectionEnum.adSearchForward)
        Rc = rsBtAdo.EOF

        If Rc = True Then
            rsBtAdo.Close()
            rsBtAdo = Nothing
            Exit Sub
        End If

        Inhalt = "0"


        ' Each CKnn field is read as text, and only the exact string "1" ticks its checkbox. Null,
        ' "0" or any other value leaves the box unticked. Appending "" turns a Null field into an
        ' empty string before the comparison.
        Inhalt = rsBtAdo.Fields("CK40").Value & ""
        Rc = (Inhalt = "1")
        If Rc = True Then
            Me.CheckBox1.Checked = True
        Else
            Me.CheckBox1.Checked = False
        End If

        Me.TextBox2.Text = ""
        Me.TextBox2.Text = rsBtAdo.Fields("eStandardWert").Value & ""
        Me.TextBox3.Text = ""
        Me.TextBox3.Text = rsBtAdo.Fields("eGrenzwertMin").Value & ""
        Me.TextBox4.Text = ""
        Me.TextBox4.Text = rsBtAdo.Fields("eGrenzwertMax").Value & ""


        Me.TextBox5.Text = ""
        Me.TextBox5.Text = rsBtAdo.Fields("eGrenzwertMaxTW").Value & ""

        Me.TextBox6.Text = ""
        Me.TextBox6.Text = rsBtAdo.Fields("eWertebereichMin").Value & ""
        Me.TextBox7.Text = ""
        Me.TextBox7.Text = rsBtAdo.Fields("eWertebereichMax").Value & ""

        Rc = (rsBtAdo.Fields("eEinheit").Value & "" = "")
        If Rc = True Then
            Me.ComboBox10.Text = ""
        Else
            Me.ComboBox10.Text = rsBtAdo.Fields("eEinheit").Value & ""
        End If
        ' Both empty and non-numeric values fall back to 1 decimal place. For example "abc" gives
        ' 1 and "3" gives 3. A numeric value must lie within UpDownNKS's Minimum and Maximum,
        ' because NumericUpDown rejects values outside that range.
        Rc = (rsBtAdo.Fields("eKommaStellen").Value & "" = "") Or (IsNumeric(rsBtAdo.Fields("eKommaStellen").Value & "") = False)
        If Rc = True Then
            Me.UpDownNKS.Value = 1
        Else
            Me.UpDownNKS.Value = CInt(rsBtAdo.Fields("eKommaStellen").Value)
        End If
        ' Uses the same rule as the decimal places, but the fallback for the marking value is 0
        ' instead of 1.
        Rc = (rsBtAdo.Fields("eMarkierung").Value & "" = "") Or (IsNumeric(rsBtAdo.Fields("eMarkierung").Value & "") = False)
        If Rc = True Then
            Me.UpDownAutoMark.Value = 0
        Else
            Me.UpDownAutoMark.Value = CInt(rsBtAdo.Fields("eMarkierung").Value)
        End If

        ' An empty eTyp selects the first entry. Otherwise the stored value is used directly as
        ' the list index, so it must be a valid index into ComboBox3's items.
        Rc = (rsBtAdo.Fields("eTyp").Value & "" = "")
        If Rc = True Then
            Me.ComboBox3.SelectedIndex = 0
        Else
            Me.ComboBox3.SelectedIndex = rsBtAdo.Fields("eTyp").Value
        End If

        Me.RichTextBox1.Rtf = ""
        Me.RichTextBox1.Rtf = rsBtAdo.Fields("Notizen").Value & ""

        ' These combo and text boxes have no counterpart in the copy row, so they are blanked
        ' instead of keeping values from the previous parameter.
        Me.ComboBox4.Text = ""
        Me.ComboBox5.Text = ""

        Me.TextBox14.Text = ""
        Me.TextBox19.Text = ""
        Me.TextBox15.Text = ""
        Me.TextBox17.Text = ""
        Me.TextBox43.Text = ""
        Me.TextBox8.Text = ""
        Me.TextBox9.Text = ""
        Me.TextBox42.Text = ""

        Dim tbvonName As String
        tbvonName = ""
        ' ListBox2 is emptied, and the paste adds no entries back to it.
        Me.ListBox2.Items.Clear()

        Me.ComboBox14.Text = ""
        Me.ComboBox14.Text = rsBtAdo.Fields("TBFilter").Value & ""

        Inhalt = "0"
        Inhalt = rsBtAdo.Fields("CK3").Value & ""
        Rc = (Inhalt = "1")
        If Rc = True Then
            Me.CheckBox4.Checked = True
        Else
            Me.CheckBox4.Checked = False
        End If

        Inhalt = "0"
        Inhalt = rsBtAdo.Fields("CK9").Value & ""
        Rc = (Inhalt = "1")
        If Rc = True Then
            Me.CheckBox5.Checked = True
        Else
            Me.CheckBox5.Checked = False
        End If

        Inhalt = "0"
        Inhalt = rsBtAdo.Fields("CK18").Value & ""
        Rc = (Inhalt = "1")
        If Rc = True Then
            Me.CheckBox6.Checked = True
        Else
            Me.CheckBox6.Checked = False
        End If

        Inhalt = "0"
        Inhalt = rsBtAdo.Fields("CK19").Value & ""
        Rc = (Inhalt = "1")
        If Rc = True Then
            Me.cbMWAuswertung.Checked = True
        Else
            Me.cbMWAuswertung.Checked = False
        End If


        Inhalt = "0"
        Inhalt = rsBtAdo.Fields("CK13").Value & ""
        Rc = (Inhalt = "1")
        If Rc = True Then
            Me.CheckBox8.Checked = True
        Else
            Me.CheckBox8.Checked = False
        End If


        Inhalt = "0"
        Inhalt = rsBtAdo.Fields("CK14").Value & ""
        Rc = (Inhalt = "1")
        If Rc = True Then
            Me.CheckBox9.Checked = True
        Else
            Me.CheckBox9.Checked = False
        End If

        Inhalt = "0"
        Inhalt = rsBtAdo.Fields("CK12").Value & ""
        Rc = (Inhalt = "1")
        If Rc = True Then
            Me.cbTWAuswertung.Checked = True
        Else
            Me.cbTWAuswertung.Checked = False
        End If

        Inhalt = "0"
        Inhalt = rsBtAdo.Fields("CK4").Value & ""
        Rc = (Inhalt = "1")
        If Rc = True Then
            Me.CheckBox3.Checked = True
        Else
            Me.CheckBox3.Checked = False
        End If

        Inhalt = "0"
        Inhalt = rsBtAdo.Fields("CK28").Value & ""
        Rc = (Inhalt = "1")
        If Rc = True Then
            Me.CheckBox15.Checked = True
        Else
            Me.CheckBox15.Checked = False
        End If
        Inhalt = "0"
        Inhalt = rsBtAdo.Fields("CK36").Value & ""
        Rc = (Inhalt = "1")
        If Rc = True Then
            Me.CheckBox14.Checked = True
        Else
            Me.CheckBox14.Checked = False
        End If
        Inhalt = "0"
        Inhalt = rsBtAdo.Fields("CK26").Value & ""
        Rc = (Inhalt = "1")
        If Rc = True Then
            Me.CheckBox13.Checked = True
        Else
            Me.CheckBox13.Checked = False
        End If
        Inhalt = "0"
        Inhalt = rsBtAdo.Fields("CK27").Value & ""
        Rc = (Inhalt = "1")
        If Rc = True Then
            Me.CheckBox12.Checked = True
        Else
            Me.CheckBox12.Checked = False
        End If

        Inhalt = "0"
        Inhalt = rsBtAdo.Fields("CK23").Value & ""
        Rc = (Inhalt = "1")
        If Rc = True Then
            Me.CheckBox19.Checked = True
        Else
            Me.CheckBox19.Checked = False
        End If
        Inhalt = "0"
        Inhalt = rsBtAdo.Fields("CK24").Value & ""
        Rc = (Inhalt = "1")
        If Rc = True Then
            Me.CheckBox18.Checked = True
        Else
            Me.CheckBox18.Checked = False
        End If
        Inhalt = "0"
        Inhalt = rsBtAdo.Fields("CK22").Value & ""
        Rc = (Inhalt = "1")
        If Rc = True Then
            Me.CheckBox17.Checked = True
        Else
            Me.CheckBox17.Checked = False
        End If
        Inhalt = "0"
        Inhalt = rsBtAdo.Fields("CK25").Value & ""
        Rc = (Inhalt = "1")
        If Rc = True Then
            Me.CheckBox16.Checked = True
        Else
            Me.CheckBox16.Checked = False
        End If

        Inhalt = "0"
        Me.ComboBox7.Text = ""
        ' This first assignment is provisional. The block after CK35 decides the final text and
        ' visibility of ComboBox7.
        Me.ComboBox7.Text = rsBtAdo.Fields("WirkungsgradParameter").Value & ""

        Inhalt = rsBtAdo.Fields("CK30").Value & ""
        Rc = (Inhalt = "1")
        If Rc = True Then
            Me.CheckBox20.Checked = True
        Else
            Me.CheckBox20.Checked = False
        End If
        Inhalt = "0"
        Inhalt = rsBtAdo.Fields("CK37").Value & ""
        Rc = (Inhalt = "1")
        If Rc = True Then
            Me.CheckBox21.Checked = True
        Else
            Me.CheckBox21.Checked = False
        End If
        Inhalt = "0"
        Inhalt = rsBtAdo.Fields("CK29").Value & ""
        Rc = (Inhalt = "1")
        If Rc = True Then
            Me.CheckBox23.Checked = True
        Else
            Me.CheckBox23.Checked = False
        End If
        Inhalt = "0"
        Inhalt = rsBtAdo.Fields("CK31").Value & ""
        Rc = (Inhalt = "1")
        If Rc = True Then
            Me.CheckBox22.Checked = True
        Else
            Me.CheckBox22.Checked = False
        End If
        Inhalt = "0"
        Inhalt = rsBtAdo.Fields("CK33").Value & ""
        Rc = (Inhalt = "1")
        If Rc = True Then
            Me.CheckBox27.Checked = True
        Else
            Me.CheckBox27.Checked = False
        End If
        Inhalt = "0"
        Inhalt = rsBtAdo.Fields("CK34").Value & ""
        Rc = (Inhalt = "1")
        If Rc = True Then
            Me.CheckBox26.Checked = True
        Else
            Me.CheckBox26.Checked = False
        End If
        Inhalt = "0"
        Inhalt = rsBtAdo.Fields("CK32").Value & ""
        Rc = (Inhalt = "1")
        If Rc = True Then
            Me.CheckBox25.Checked = True
        Else
            Me.CheckBox25.Checked = False
        End If
        Inhalt = "0"
        Inhalt = rsBtAdo.Fields("CK35").Value & ""
        Rc = (Inhalt = "1")
        If Rc = True Then
            Me.CheckBox24.Checked = True
        Else
            Me.CheckBox24.Checked = False
        End If

        Inhalt = "0"
        ' Only CheckBox16 or CheckBox24 ticked shows ComboBox7 and its label with the stored
        ' WirkungsgradParameter. Otherwise both are hidden and the text is cleared. This is why
        ' the check runs only after both checkboxes have been set.
        Rc = (Me.CheckBox16.Checked = True) Or (Me.CheckBox24.Checked = True)
        If Rc = True Then
            Me.Label42.Visible = True
            Me.ComboBox7.Visible = True
            Me.ComboBox7.Text = rsBtAdo.Fields("WirkungsgradParameter").Value & ""
        Else
            Me.Label42.Visible = False
            Me.ComboBox7.Visible = False
            Me.ComboBox7.Text = ""
        End If

        Inhalt = rsBtAdo.Fields("CK20").Value & ""
        Rc = (Inhalt = "1")
        If Rc = True Then
            Me.CheckBox11.Checked = True
        Else
            Me.CheckBox11.Checked = False
        End If
        Inhalt = "0"
        Inhalt = rsBtAdo.Fields("CK21").Value & ""
        Rc = (Inhalt = "1")
        If Rc = True Then
            Me.CheckBox10.Checked = True
        Else
            Me.CheckBox10.Checked = False
        End If

        Inhalt = "0"


        Button25.Enabled = False

        ' Releases the shared recordset so that later methods can open rsBtAdo again.
        rsBtAdo.Close()
        rsBtAdo = Nothing

        ' The confirmation asks the user to check the pasted values, because nothing has been
        ' saved yet.
        Rc = (Sprache = "e")

        If Rc = True Then
            MsgBox("Copied parameter settings have been added." & vbCrLf & "Please check the settings.", MsgBoxStyle.Information)
        Else
            MsgBox("Kopierte Parametereinstellungen wurden eingefügt. " & vbCrLf & "Bitte kontrollieren Sie die Einstellungen.", MsgBoxStyle.Information)
        End If

    End Sub

    ''' <summary>
    ''' Moves the selected item one place up in the list and keeps it selected. With index 2 the
    ''' item is removed and reinserted at 1, and the selection follows it to 1. Index 0 (already at
    ''' the top) and -1 (nothing selected) change nothing.
    ''' </summary>
    Private Sub lb_MovePrev(ByVal sender As ListBox)
        With sender
            Dim iIndex As Integer = .SelectedIndex
            If iIndex > 0 Then
                Dim objItem = .SelectedItem
                .Items.RemoveAt(iIndex)
                .Items.Insert(iIndex - 1, objItem)
                .SelectedIndex = iIndex - 1
            End If
        End With
    End Sub

    ''' <summary>
    ''' Runs the ParKatSort pass over TreeView1, but only when a tree move has set
    ''' TV1MussParKatSortFlag to 1. The two counters are reset to 0 on every call, even when the
    ''' flag is not set.
    ''' </summary>
    Public Sub ParkKatSortNeuSchreiben()

        TV1Zähler = 0
        TV1KATZähler = 0

        If TV1MussParKatSortFlag = 1 Then

            Try

                ' MoveFirst on an empty recordset raises an error. Any error in this block is
                ' caught and shown to the user.
                rsBtAdo = dbOpenRs(Cn, "SELECT  Parameter, ParKatSort FROM tblbt order by Parameter", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                ' The recordsets are opened in a fixed order: parameters sorted by name first,
                ' then categories by KatSort. Both are left open and positioned for CallRecursive,
                ' which reads them through the shared fields rsBtAdo and rsKatAdo.
                rsBtAdo.MoveFirst()


                rsKatAdo = dbOpenRs(Cn, "SELECT * FROM tblKAT order by KatSort asc", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)


                ' An empty category table is allowed; MoveFirst is only called when at least one
                ' row exists.
                If rsKatAdo.EOF <> True Then
                    rsKatAdo.MoveFirst()
                End If

                ' CallRecursive must run while both recordsets are still open, which is why they
                ' are closed only after it returns.
                CallRecursive(TreeView1)

                rsKatAdo.Close()
                rsKatAdo = Nothing
                rsBtAdo.Close()
                rsBtAdo = Nothing

            Catch ex As Exception
                ' Cleanup on error goes through RsSchliessen, because either recordset may not
                ' have been opened when the error occurred. Each field is then set to Nothing so
                ' that it is not reused.
                RsSchliessen(rsKatAdo)
                rsKatAdo = Nothing
                RsSchliessen(rsBtAdo)
                rsBtAdo = Nothing
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Every change of the selected category rebuilds the parameter list.
    ''' </summary>
    Private Sub CBKategorien_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBKategorien.SelectedIndexChanged
        Call cbKategorienEinlesen()
    End Sub

    ''' <summary>
    ''' Fills CBParameter with the parameters of the selected category, ordered by ParKatSort.
    ''' Single quotes in the category text are doubled so that the SQL string literal stays intact.
    ''' </summary>
    Public Sub cbKategorienEinlesen()
        Dim Rc As Boolean

        Me.CBParameter.Items.Clear()

        ' ordnen und aufbau nach ParKatSort
        rsBtAdo = dbOpenRs(Cn, "SELECT * FROM tblbt where Kategorien LIKE '" & Replace(Me.CBKategorien.Text, "'", "''") & "' order by ParKatSort", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

        ' When rows exist, a blank entry is added first and then one entry per parameter.
        Rc = rsBtAdo.EOF() = False
        If Rc = True Then
            Me.CBParameter.Items.Clear()
            Me.CBParameter.Items.Add("")
            rsBtAdo.MoveFirst()

            Do While rsBtAdo.EOF() = False
                Me.CBParameter.Items.Add(rsBtAdo.Fields("Parameter").Value & "")
                rsBtAdo.MoveNext()
            Loop

            rsBtAdo.Close()
            rsBtAdo = Nothing

        End If


        ' A non-empty list always holds the blank entry plus at least one parameter. Index 1
        ' therefore selects the first parameter in ParKatSort order. With no matching rows the
        ' list stays empty and nothing is selected.
        Rc = Me.CBParameter.Items.Count > 0
        If Rc = True Then
            Me.CBParameter.SelectedIndex = 1
        End If

    End Sub


    ''' <summary>
    ''' Swaps a node with its parent (Up) or its first child (Down) by rebuilding their child
    ''' collections. Up needs a parent and Down needs a first child; otherwise a message is shown.
    ''' Only the first child is carried along, and the cleared collections drop any other children.
    ''' </summary>
    Public Sub MoveNode(ByVal nodeToBeMoved As TreeNode, ByVal direction As Directions)
        Dim tNodeParent As TreeNode
        Dim tNextParent As TreeNode
        Dim tNext As TreeNode

        tNodeParent = nodeToBeMoved.Parent
        If tNodeParent Is Nothing AndAlso direction = Directions.Up Then
            MsgBox("Node cannot be moved up!")
            Exit Sub
        End If

        tNextParent = nodeToBeMoved.FirstNode
        If tNextParent Is Nothing AndAlso direction = Directions.Down Then
            MsgBox("Node cannot be moved down!")
            Exit Sub
        End If

        ' tNext is the grandchild that the Down case reattaches beneath the moved node.
        If tNextParent IsNot Nothing Then tNext = tNextParent.FirstNode
        nodeToBeMoved.Nodes.Clear()
        If direction = Directions.Up Then
            tNodeParent.Nodes.Clear()
            nodeToBeMoved.Nodes.Add(tNodeParent)
            If tNextParent IsNot Nothing Then tNodeParent.Nodes.Add(tNextParent)
        Else
            tNextParent.Nodes.Clear()
            tNextParent.Nodes.Add(nodeToBeMoved)
            nodeToBeMoved.Nodes.Add(tNext)
        End If
    End Sub

    ''' <summary>
    ''' Moves the selected node up, then sets the flag so that ParkKatSortNeuSchreiben rewrites the
    ''' ParKatSort values the next time it runs.
    ''' </summary>
    Private Sub Button18_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click
        MoveNodeUp(Me.TreeView1)
        TV1MussParKatSortFlag = 1    ' Array, mit ParKatSort neu belegen 
    End Sub

    ''' <summary>
    ''' Same as the up button, but moves the selected node down.
    ''' </summary>
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        MoveNodeDown(Me.TreeView1)
        TV1MussParKatSortFlag = 1    ' Array, mit ParKatSort neu belegen 

    End Sub
    ''' <summary>
    ''' Moves the selected node one place earlier among its siblings. For siblings A, B, C with C
    ''' selected: aboveNode is B at index 1, C is removed, and C is inserted at index 1, giving A,
    ''' C, B. B keeps its index because it came before C.
    ''' </summary>
    Private Sub MoveNodeUp(ByVal tv As TreeView)
        With tv
            Dim currentNode As TreeNode = .SelectedNode
            If currentNode IsNot Nothing Then
                Dim aboveNode As TreeNode = currentNode.PrevNode
                If aboveNode IsNot Nothing Then
                    tv.Nodes.Remove(currentNode)
                    If aboveNode.Parent IsNot Nothing Then
                        ' The node goes back into the parent's collection, or into the root
                        ' collection for top-level nodes. Its level is the same as before the
                        ' move.
                        aboveNode.Parent.Nodes.Insert(aboveNode.Index, currentNode)
                    Else
                        .Nodes.Insert(aboveNode.Index, currentNode)
                    End If
                    ' Reselecting and focusing keeps the moved node highlighted, so repeated
                    ' clicks keep moving the same node.
                    .SelectedNode = currentNode
                    .Focus()
                Else
                    .Focus()
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Moves the selected node one place later by pulling the next sibling in front of it. For A,
    ''' B, C with A selected: B is removed, leaving A, C, and B is inserted at A's index 0, giving
    ''' B, A, C. A stays selected.
    ''' </summary>
    Private Sub MoveNodeDown(ByVal tv As TreeView)
        With tv
            Dim currentNode As TreeNode = .SelectedNode
            If currentNode IsNot Nothing Then
                Dim belowNode As TreeNode = currentNode.NextNode
                If belowNode IsNot Nothing Then
                    .Nodes.Remove(belowNode)
                    If currentNode.Parent IsNot Nothing Then
                        currentNode.Parent.Nodes.Insert(currentNode.Index, belowNode)
                    Else
                        .Nodes.Insert(currentNode.Index, belowNode)
                    End If
                    .SelectedNode = currentNode
                    .Focus()
                Else
                    ' For the last node among its siblings the order is unchanged, and only focus
                    ' returns to the tree.
                    .Focus()
                End If
            End If
        End With
    End Sub


End Class
