' Handles events on the report form. It saves the chosen annual report and the splitter position
' as user settings. It stores a number the user types in two places, a tblJahr row and a tblKA
' row, and shows it in Grid3. It edits Grid5 cells through TextEditBoxGrid5: a double-click or
' Enter attaches and opens the editor, and a mouse press in the grid closes and detaches it.
Option Explicit On
Imports ppsNet
Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
Imports System.Runtime


Partial Public Class frmBericht
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the selected report text under the key AktuJB. When nothing is selected, SelectedItem
    ''' is Nothing, so it is turned into an empty string before saving.
    ''' </summary>
    Private Sub ListBoxJahr_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ListBoxJahr.MouseUp
        Dim NeuJB As String = ListBoxJahr.SelectedItem
        If NeuJB = vbNullString Then
            NeuJB = ""
        End If
        ' For these three DSF values, Grid1 scrolls back so that column 1 is the leftmost visible
        ' column. The Cols.Count check makes sure Cols(1) exists.
        If (frmMain.DSF = "JB12" Or frmMain.DSF = "JB12KA" Or frmMain.DSF = "Jahresbericht_ZF") And Grid1.Cols.Count > 1 Then
            Grid1.LeftCol = Grid1.Cols(1)
        End If

        SaveSetting(AppName:="DALTETECBtNet", Section:="frmBericht", Key:="AktuJB", Setting:=NeuJB)


    End Sub
    ''' <summary>
    ''' Saves the splitter position every time the mouse is released on SplitContainer2.
    ''' </summary>
    Private Sub SplitContainer2_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SplitContainer2.MouseUp
        SaveSetting("DALTETECBtNet", "frmBericht", "SplitterDistanceJB", SplitContainer2.SplitterDistance)
    End Sub


    ''' <summary>
    ''' Asks for a number for the year AktuJahr, with Grid3 cell (2,3) as the default. It writes the
    ''' number to the tblJahr row that matches the year, the selected report and the parameter. It
    ''' then shows the number in Grid3 and stores it in the tblKA row whose Grunddaten is RealeEW.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Dim Txt As String
        If Sprache = "e" Then
            Txt = InputBox("Please enter the 'real connected inhabitants' (NIH)" & vbCrLf & _
                           "from the year " & AktuJahr, , Grid3.Cells(2, 3).Value)
        Else
            Txt = InputBox("Bitte tragen Sie für das eingestellte Jahr " & AktuJahr & " die " & vbCrLf & _
                           "'angeschlossenen realen Einwohner (EZ)'  ein.", , Grid3.Cells(2, 3).Value)
        End If

        ' InputBox gives back an empty string when the user cancels. So a cancel and an empty
        ' entry both end here without writing anything.
        If String.IsNullOrEmpty(Txt.ToString) = True Then 'leere Eingabe oder Abbr. nichts tun!
            Exit Sub
        Else
            ' Only numeric text goes on to the database. Input such as "12a" shows a message and
            ' stops.
            If Not IsNumeric(Txt) Then
                If Sprache = "e" Then
                    MsgBox("Please enter only numbers.", MsgBoxStyle.Information, "Note")
                Else
                    MsgBox("Bitte nur Zahlen eingeben.", MsgBoxStyle.Information, "Hinweis")
                End If
                Exit Sub
            Else
                Dim mPar As String = "jjjBemerkungen"
                ' Single quotes in the selected report name are doubled so the name stays inside
                ' its SQL string literal. AktuJahr and mPar are put into the query unchanged.
                rsDatenAdo2 = dbOpenRs(Cn, "SELECT * FROM tblJahr WHERE jJahr = '" & AktuJahr & _
                                           "' and jBericht = '" & Replace(CStr(ListBoxJahr.SelectedItem), "'", "''") & _
                                           "' and Parameter = '" & mPar & "' ORDER BY jJahr", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)


                ' Only the first matching row is updated. If no row matches, nothing is inserted,
                ' but Grid3 and tblKA are still updated below.
                If Not rsDatenAdo2.EOF Then
                    rsDatenAdo2.Fields("jT4_AngeschlosseneEW").Value = Txt & ""
                    rsDatenAdo2.Update()
                End If
                rsDatenAdo2.Close()
                rsDatenAdo2 = Nothing

                'Grid schon vor dem open aktualisieren 
                Grid3.Cells(2, 3).Value = Txt

                ' Values computed from this number are not recalculated here. They change only
                ' after the report is loaded again.
                If Sprache = "e" Then
                    MsgBox("To update the dependent calculations please load the annual report new.", MsgBoxStyle.Information, "Note")
                Else
                    MsgBox("Zum Aktualisieren davon abhängiger Berechnungen laden Sie bitte den Jahresbericht neu.", MsgBoxStyle.Information, "Hinweis")
                End If


                'Benötigte Daten in Katj aktualisieren
                rsKAAdo = dbOpenRsTBL(Cn, "tblKA", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
                ' MoveFirst is called only on a non-empty recordset. Find with a skip of 0 then
                ' searches forward from the first row.
                If Not rsKAAdo.EOF Then
                    rsKAAdo.MoveFirst()
                End If
                rsKAAdo.Find("Grunddaten = 'RealeEW' ", 0, ADODB.SearchDirectionEnum.adSearchForward)
                ' If Find finds no match, the cursor stays at EOF, so this check stops the update.
                If Not rsKAAdo.EOF Then
                    rsKAAdo.Fields("GdWerte").Value = Txt
                    rsKAAdo.Update()
                End If
                rsKAAdo.Close()
                rsKAAdo = Nothing


            End If

        End If
    End Sub
    ''' <summary>
    ''' FocusCell.X is the column and FocusCell.Y is the row. The editor fills the cell and starts
    ''' with the cell's current text.
    ''' </summary>
    Private Sub Grid5_CellDoubleClick(ByVal sender As Object, ByVal e As dalneVia.CellClickEventArgs) Handles Grid5.CellDoubleClick
        Dim Focuszelle As Point = Grid5.FocusCell
        Dim SpaltIndex As Integer = Focuszelle.X : Dim ZeilIndex As Integer = Focuszelle.Y

        Grid5.ControlEditInfo.Control = TextEditBoxGrid5
        TextEditBoxGrid5.Dock = DockStyle.Fill

        Grid5.BeginEdit()

        TextEditBoxGrid5.Text = Grid5.Cells(Focuszelle).Text

        ' If the cell is empty in column 1 on row 2, 4, 6, 8, 10 or 12, the editor is filled with
        ' the text of the row just above it. Example: double-clicking an empty (1,4) while (1,3)
        ' holds "500" makes the editor show "500". If the row above is also empty, the editor
        ' stays empty.
        If Grid5.Cells(Focuszelle).Text = "" And SpaltIndex = 1 And ZeilIndex = 2 Then
            Dim ZellStr As String
            ZellStr = Grid5.Cells(1, 1).Text
            If Not ZellStr = "" Then
                TextEditBoxGrid5.Text = ZellStr
            End If
        ElseIf Grid5.Cells(Focuszelle).Text = "" And SpaltIndex = 1 And ZeilIndex = 4 Then
            Dim ZellStr As String
            ZellStr = Grid5.Cells(1, 3).Text
            If Not ZellStr = "" Then
                TextEditBoxGrid5.Text = ZellStr
            End If
        ElseIf Grid5.Cells(Focuszelle).Text = "" And SpaltIndex = 1 And ZeilIndex = 6 Then
            Dim ZellStr As String
            ZellStr = Grid5.Cells(1, 5).Text
            If Not ZellStr = "" Then
                TextEditBoxGrid5.Text = ZellStr
            End If
        ElseIf Grid5.Cells(Focuszelle).Text = "" And SpaltIndex = 1 And ZeilIndex = 8 Then
            Dim ZellStr As String
            ZellStr = Grid5.Cells(1, 7).Text
            If Not ZellStr = "" Then
                TextEditBoxGrid5.Text = ZellStr
            End If
        ElseIf Grid5.Cells(Focuszelle).Text = "" And SpaltIndex = 1 And ZeilIndex = 10 Then
            Dim ZellStr As String
            ZellStr = Grid5.Cells(1, 9).Text
            If Not ZellStr = "" Then
                TextEditBoxGrid5.Text = ZellStr
            End If
        ElseIf Grid5.Cells(Focuszelle).Text = "" And SpaltIndex = 1 And ZeilIndex = 12 Then
            Dim ZellStr As String
            ZellStr = Grid5.Cells(1, 11).Text
            If Not ZellStr = "" Then
                TextEditBoxGrid5.Text = ZellStr
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any mouse press in the grid ends editing, detaches the editor and clears its text. The next
    ''' double-click or Enter then starts with a new value.
    ''' </summary>
    Private Sub Grid5_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Grid5.MouseDown
        Grid5.EndEdit()                 'die Editieansicht beenden.
        Grid5.ControlEditInfo.Control = Nothing
        TextEditBoxGrid5.Text = ""
    End Sub

    ''' <summary>
    ''' Every key press loads the editor with the focused cell, using the same
    ''' copy-from-the-row-above rule as a double-click. Unlike the double-click, it reads the cell's
    ''' Value, not its Text.
    ''' </summary>
    Private Sub Grid5_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Grid5.KeyDown
        Dim Focuszelle As Point = Grid5.FocusCell

        Focuszelle = Grid5.FocusCell
        Dim SpaltIndex As Integer = Focuszelle.X : Dim ZeilIndex As Integer = Focuszelle.Y
        TextEditBoxGrid5.Text = Grid5(Focuszelle).Value

        If Grid5.Cells(Focuszelle).Text = "" And SpaltIndex = 1 And ZeilIndex = 2 Then
            Dim ZellStr As String
            ZellStr = Grid5.Cells(1, 1).Text
            If Not ZellStr = "" Then
                TextEditBoxGrid5.Text = ZellStr
            End If
        ElseIf Grid5.Cells(Focuszelle).Text = "" And SpaltIndex = 1 And ZeilIndex = 4 Then
            Dim ZellStr As String
            ZellStr = Grid5.Cells(1, 3).Text
            If Not ZellStr = "" Then
                TextEditBoxGrid5.Text = ZellStr
            End If
        ElseIf Grid5.Cells(Focuszelle).Text = "" And SpaltIndex = 1 And ZeilIndex = 6 Then
            Dim ZellStr As String
            ZellStr = Grid5.Cells(1, 5).Text
            If Not ZellStr = "" Then
                TextEditBoxGrid5.Text = ZellStr
            End If
        ElseIf Grid5.Cells(Focuszelle).Text = "" And SpaltIndex = 1 And ZeilIndex = 8 Then
            Dim ZellStr As String
            ZellStr = Grid5.Cells(1, 7).Text
            If Not ZellStr = "" Then
                TextEditBoxGrid5.Text = ZellStr
            End If
        ElseIf Grid5.Cells(Focuszelle).Text = "" And SpaltIndex = 1 And ZeilIndex = 10 Then
            Dim ZellStr As String
            ZellStr = Grid5.Cells(1, 9).Text
            If Not ZellStr = "" Then
                TextEditBoxGrid5.Text = ZellStr
            End If
        ElseIf Grid5.Cells(Focuszelle).Text = "" And SpaltIndex = 1 And ZeilIndex = 12 Then
            Dim ZellStr As String
            ZellStr = Grid5.Cells(1, 11).Text
            If Not ZellStr = "" Then
                TextEditBoxGrid5.Text = ZellStr
            End If
        End If
        ' Only Enter attaches the editor and opens editing. Other keys just refresh the editor's
        ' text.
        If e.KeyCode = Keys.Enter Then
            Grid5.ControlEditInfo.Control = TextEditBoxGrid5
            TextEditBoxGrid5.Dock = DockStyle.Fill
            Grid5.BeginEdit()
        End If
    End Sub
End Class
