' Keeps a fault log in table tblStörbuchNeu and shows it in GridStörung. StörungLaden clears and
' rebuilds the grid from a query, and the filter, save, edit and delete handlers all rerun it
' after they change a filter or the table. StörID holds the fault time as an OLE Automation date
' stored as text with a comma decimal separator; it sets the sort order and the year filter.
' IDAuto sits in a hidden grid column and selects the single row to delete. Editing deletes the
' selected row and copies its values back into the input fields, so a later save inserts it again
' as a new row.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Drawing
Imports ADOX
Imports System.Text

Partial Public Class frmModule
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the grid from scratch on every call, so changing any filter always reloads the
    ''' whole matching set. Row 0 is the fixed header row, and data rows start at 1. Cells are
    ''' addressed as (column, row).
    ''' </summary>
    Public Sub StörungLaden()
        frmMain.DSF = "WakaStoerungen"
        Dim Spalte, PRN As Integer
        Dim Maßnahme, Bearbeiter, ID, sql, LDate As String
        Dim Störung, WakaParameter, StörungStrg As String
        StörungStrg = ""
        GridStörung.Cols.Clear()
        GridStörung.Rows.Clear()
        GridStörung.SelectionType = dalneVia.eSelectionType.Row
        GridStörung.SelectionMode = dalneVia.eSelectionMode.One
        ' Seven columns. Column 5 receives IDAuto and column 6 the StörID text; both are later set
        ' to width 0, so they stay hidden but can still be read by the edit and delete methods.
        GridStörung.AddCols(7)
        ' Creates the header row plus one empty row. The loop fills the empty row and then always
        ' appends another, so one blank row is left at the end and removed after the loop.
        GridStörung.AddRows(2)
        GridStörung.Rows(0).Fixed = True
        Dim StörungD As Date
        Dim SQLVon, SQLBis, StörungVon, StörungBis, SQLVon1, SQLBis1, StörungVon1, StörungBis1 As String

        If Sprache = "e" Then
            GridStörung.Cells(0, 0).Value = "Parameter"
            GridStörung.Cells(1, 0).Value = "Date time"
            GridStörung.Cells(2, 0).Value = "Disturbance"
            GridStörung.Cells(3, 0).Value = "Step"
            GridStörung.Cells(4, 0).Value = "Monteur"
            GridStörung.Cells(5, 0).Value = "ID"
            GridStörung.Cells(6, 0).Value = "LngDate"
        Else
            GridStörung.Cells(0, 0).Value = "Parameter"
            GridStörung.Cells(1, 0).Value = "Datum, Uhrzeit"
            GridStörung.Cells(2, 0).Value = "Störung "
            GridStörung.Cells(3, 0).Value = "Maßnahme"
            GridStörung.Cells(4, 0).Value = "Monteur"
            GridStörung.Cells(5, 0).Value = "ID"
            GridStörung.Cells(6, 0).Value = "LngDate"
        End If

        GridStörung.Rows(0).StringAlignHorz = dalneVia.eContentAlign.Near
        GridStörung.Rows(0).Font = New Font("Microsoft Sans Serif", 9, FontStyle.Bold)
        GridStörung.Rows(0).BackColorFixed = Color.Gray
        GridStörung.Rows(0).ForeColorFixed = Color.White
        GridStörung.Rows(0).Height = 25

        GridStörung.Cols(0).Width = 200
        GridStörung.Cols(1).Width = 150
        GridStörung.Cols(2).Width = 200
        GridStörung.Cols(3).Width = 330
        GridStörung.Cols(4).Width = 100
        GridStörung.Cols(5).Width = 0
        GridStörung.Cols(6).Width = 0

        GridStörung.Cols(0).StringAlignHorz = dalneVia.eContentAlign.Near
        GridStörung.Cols(1).StringAlignHorz = dalneVia.eContentAlign.Center
        GridStörung.Cols(2).StringAlignHorz = dalneVia.eContentAlign.Near
        GridStörung.Cols(3).StringAlignHorz = dalneVia.eContentAlign.Near
        GridStörung.Cols(4).StringAlignHorz = dalneVia.eContentAlign.Near
        GridStörung.Cols(5).StringAlignHorz = dalneVia.eContentAlign.Near

        GridStörung.Cols(0).CellBorderList.Add(New dalneVia.GridCellBorder(dalneVia.eCellBorderSide.Bottom, Color.Gray, 3, dalneVia.eDashStyle.Solid))


        ' Restores the year-filter checkbox from the INI file, with "False" as the default text.
        ' Setting Checked here only raises CheckedChanged, whose handler is empty, so nothing is
        ' written back; the value is saved only in the MouseUp handler.
        INI.iniR("My.Settings", "WakaStoerungJahresfilter", CStr(False), sb, sb.Capacity, INIDatei)
        MyBool = CBool(sb.ToString)
        CheckBox5.Checked = MyBool

        INI.iniR("My.Settings", "WakacbStörungMitArbeitsAnwDrucken", CStr(False), sb, sb.Capacity, INIDatei)
        MyBool = CBool(sb.ToString)
        cbStörungMitArbeitsAnwDrucken.Checked = MyBool

        ' Doubling single quotes keeps the search text inside the SQL string literals of the LIKE
        ' clauses below.
        StörungStrg = Replace(TextBox12.Text, "'", "''")
        ' With no search text, the query depends on the parameter combo and the year checkbox,
        ' giving four cases. With search text, the combo is ignored and the text is matched in
        ' four columns.
        If TextBox12.Text = "" Then
            If ComboStörParameter.Text = "" And CheckBox5.Checked = False Then
                rsWakaAdo = dbOpenRs(Cn, "SELECT * FROM tblStörbuchNeu ORDER by StörID desc", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            ElseIf ComboStörParameter.Text = "" And CheckBox5.Checked = True Then

                ' Year bounds as OLE Automation day numbers. For a picker date in 2023, "1.1.2023"
                ' becomes 44927 and "1.1.2024" becomes 45292. These are compared as text with
                ' StörID, which orders correctly only while both have the same number of integer
                ' digits.
                StörungD = CDate("1.1." & Format(Me.DTPStörung.Value, ("yyyy")))
                SQLVon = StörungD.ToString
                StörungD = CDate("1.1." & CStr(CLng(Format(Me.DTPStörung.Value, ("yyyy"))) + 1))
                SQLBis = StörungD.ToString
                StörungD = CDate(SQLVon)
                SQLVon = CStr(StörungD.ToOADate)
                StörungD = CDate(SQLBis)
                SQLBis = CStr(StörungD.ToOADate)

                rsWakaAdo = dbOpenRs(Cn, "SELECT * FROM tblStörbuchNeu WHERE  StörID >= '" & SQLVon & "' and StörID <= '" & SQLBis & "' ORDER by StörID desc ", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            ElseIf ComboStörParameter.Text <> "" And CheckBox5.Checked = False Then
                rsWakaAdo = dbOpenRs(Cn, "SELECT * FROM tblStörbuchNeu WHERE Parameter = '" & Replace(ComboStörParameter.Text, "'", "''") & "'  ORDER by StörID desc ", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            ElseIf ComboStörParameter.Text <> "" And CheckBox5.Checked = True Then
                StörungD = CDate("1.1." & Format(Me.DTPStörung.Value, ("yyyy")))
                SQLVon = StörungD.ToString
                StörungD = CDate("1.1." & CStr(CLng(Format(Me.DTPStörung.Value, ("yyyy"))) + 1))
                SQLBis = StörungD.ToString
                StörungD = CDate(SQLVon)
                SQLVon = CStr(StörungD.ToOADate)
                StörungD = CDate(SQLBis)
                SQLBis = CStr(StörungD.ToOADate)

                rsWakaAdo = dbOpenRs(Cn, "SELECT * FROM tblStörbuchNeu WHERE Parameter = '" & Replace(ComboStörParameter.Text, "'", "''") & "' and  StörID >= '" & SQLVon & "' and StörID <= '" & SQLBis & "' ORDER by StörID desc ", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            End If
        Else
            'Filter angegeben
            If CheckBox5.Checked = False Then
                rsWakaAdo = dbOpenRs(Cn, "SELECT * FROM tblStörbuchNeu WHERE (Parameter LIKE '%" & StörungStrg & "%' or Störung LIKE '%" & StörungStrg & "%'  or Maßnahmen LIKE '%" & StörungStrg & "%' or Bearbeiter LIKE '%" & StörungStrg & "%') ORDER by StörID desc ", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            Else
                StörungD = CDate("1.1." & Format(Me.DTPStörung.Value, ("yyyy")))
                SQLVon = StörungD.ToString
                StörungD = CDate("1.1." & CStr(CLng(Format(Me.DTPStörung.Value, ("yyyy"))) + 1))
                SQLBis = StörungD.ToString
                StörungD = CDate(SQLVon)
                SQLVon = CStr(StörungD.ToOADate)
                StörungD = CDate(SQLBis)
                SQLBis = CStr(StörungD.ToOADate)
                rsWakaAdo = dbOpenRs(Cn, "SELECT * FROM tblStörbuchNeu WHERE StörID >= '" & SQLVon & "' and StörID <= '" & SQLBis & "' and (Parameter LIKE '%" & StörungStrg & "%' or Störung LIKE '%" & StörungStrg & "%'  or Maßnahmen LIKE '%" & StörungStrg & "%' or Bearbeiter LIKE '%" & StörungStrg & "%') ORDER by StörID desc ", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            End If
        End If

        PRN = 1

        ' The loop can run without records: for an empty result the grid keeps only the header and
        ' the blank row, and the blank row is removed below.
        If (rsWakaAdo.EOF = False) Then rsWakaAdo.MoveFirst()

        Do While rsWakaAdo.EOF = False

            WakaParameter = rsWakaAdo.Fields("Parameter").Value & ""
            ID = rsWakaAdo.Fields("StörID").Value & ""
            ' The variable names do not match the columns they hold: LDate receives the Störung
            ' text and Störung receives IDAuto. Each value goes to the grid column that its field
            ' name suggests.
            LDate = rsWakaAdo.Fields("Störung").Value & ""
            Maßnahme = rsWakaAdo.Fields("Maßnahmen").Value & ""
            Bearbeiter = rsWakaAdo.Fields("Bearbeiter").Value & ""
            Störung = rsWakaAdo.Fields("IDAuto").Value & ""

            If Sprache = "e" Then
                ' StörID is stored with a comma as decimal separator. The text is adjusted to the
                ' separator used for the chosen language before CDbl parses it with the current
                ' culture.
                ID = Replace(ID, ",", ".")
            Else
                ID = Replace(ID, ".", ",")
            End If

            ' Formatting and re-parsing cuts the time to whole minutes. The text puts the year
            ' first, so any current culture reads it back the same way.
            Dim datum As Date = CDate(Format(Date.FromOADate(CDbl(ID)), "yyyy-MM-dd HH:mm"))

            GridStörung.Rows(PRN).StringAlignHorz = dalneVia.eContentAlign.Near
            GridStörung.Rows(PRN).Font = New Font("Microsoft Sans Serif", 9, FontStyle.Regular)
            GridStörung.Cells(0, PRN).Value = WakaParameter
            ' "yyy" prints the full year. For example, 45000.5 is shown as "15.03.2023  12:00".
            ' StörungBearbeiten later reads this text back with CDate.
            GridStörung.Cells(1, PRN).Value = Format(datum, "dd.MM.yyy  HH:mm")
            GridStörung.Cells(2, PRN).Value = LDate
            GridStörung.Cells(3, PRN).Value = Maßnahme
            GridStörung.Cells(4, PRN).Value = Bearbeiter
            GridStörung.Cells(5, PRN).Value = Störung
            GridStörung.Cells(6, PRN).Value = ID
            ' Lets a row grow taller for long fault or measure texts.
            GridStörung.Rows(PRN).AutoHeight = dalneVia.eHeightType.AutoHeight
            PRN = PRN + 1
            rsWakaAdo.MoveNext()
            GridStörung.AddRows(1)
        Loop

        rsWakaAdo.Close()
        rsWakaAdo = Nothing

        ' Drops the trailing blank row. When the query returned nothing, only the header remains,
        ' which is why the buttons below test Rows.Count < 2.
        GridStörung.Rows.Remove(GridStörung.Rows(GridStörung.Rows.Count - 1))

        ' Columns 0, 1 and 4 are fitted to their content. Switching AutoWidth on and then off
        ' again keeps the fitted width as a fixed width, and 2 pixels are added as padding.
        For Spalte = 0 To 5
            If Spalte = 0 Or Spalte = 1 Or Spalte = 4 Then
                GridStörung.Cols(Spalte).AutoWidth = dalneVia.eWidthType.AutoWidth
                GridStörung.Cols(Spalte).AutoWidth = dalneVia.eWidthType.None
                GridStörung.Cols(Spalte).Width = GridStörung.Cols(Spalte).Width + 2
            End If
        Next

    End Sub

    ''' <summary>
    ''' Choosing a parameter starts a fresh entry: it clears the search text and the input fields,
    ''' then reloads the list for that parameter.
    ''' </summary>
    Private Sub ComboStörParameter_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboStörParameter.SelectedIndexChanged
        Me.TextBox12.Clear()
        Me.txtStörungsbeschreibung.Clear()
        Me.RichTextBox5.Clear()
        Call Me.StörungLaden()
    End Sub

    Private Sub Button33_Click(sender As System.Object, e As System.EventArgs) Handles Button33.Click
        Me.TextBox12.Text = ""
        Call Me.StörungLaden()
    End Sub

    Private Sub CheckBox5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox5.CheckedChanged

    End Sub

    ''' <summary>
    ''' The setting is persisted here rather than in CheckedChanged, so restoring the box in
    ''' StörungLaden does not write the INI file.
    ''' </summary>
    Private Sub CheckBox5_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles CheckBox5.MouseUp
        If CheckBox5.Checked = True Then
            Call INI.iniW("My.Settings", "WakaStoerungJahresfilter", CStr(True), INIDatei)
        Else
            Call INI.iniW("My.Settings", "WakaStoerungJahresfilter", CStr(False), INIDatei)
        End If
        Call Me.StörungLaden()
    End Sub

    Private Sub DTPStörung_ValueChanged(sender As System.Object, e As System.EventArgs) Handles DTPStörung.ValueChanged
        Call Me.StörungLaden()
    End Sub

    Private Sub TextBox8_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Reloads after every key release, so the list follows the search text as it is typed.
    ''' </summary>
    Private Sub TextBox12_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox12.KeyUp
        Call Me.StörungLaden()
    End Sub

    ''' <summary>
    ''' Inserts a new fault row from the input fields, using the picker's date and time as StörID.
    ''' Nothing is written if no parameter is given.
    ''' </summary>
    Public Sub StörungSpeichern()
        Dim ID As Double
        Dim StörungD, Parameter, Maßnahme, Bearbeiter, Titel As String

        Parameter = Me.ComboStörParameter.Text
        ' Seven decimals of a day resolve to about one hundredth of a second. With Option Strict
        ' Off, the formatted text is converted back to Double using the current culture.
        ID = Format(Me.DTPStörung.Value.ToOADate, "0.0000000")
        Titel = Me.txtStörungsbeschreibung.Text
        Maßnahme = Me.RichTextBox5.Text
        Bearbeiter = Me.TextBox7.Text

        If Parameter = "" Then
            If Sprache = "e" Then
                MessageBox.Show("It was not specified a machine or parameter !")
            Else
                MessageBox.Show("Es wurde kein Parameter / Maschine angegeben !")
            End If
            Exit Sub
        End If
        rsWakaAdo = dbOpenRs(Cn, "SELECT * FROM tblStörbuchNeu", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        rsWakaAdo.AddNew()
        rsWakaAdo.Fields("Parameter").Value = Parameter
        ' Forces a comma as decimal separator whichever culture produced the text. For example,
        ' 45000.5 is stored as "45000,5", the form StörungLaden expects.
        rsWakaAdo.Fields("StörID").Value = Replace(ID.ToString, ".", ",")
        rsWakaAdo.Fields("Störung").Value = Titel
        rsWakaAdo.Fields("Maßnahmen").Value = Maßnahme
        rsWakaAdo.Fields("Bearbeiter").Value = Bearbeiter
        rsWakaAdo.Update()

        ' The parameter is left in the combo so that several faults can be entered for the same
        ' machine in a row.
        Me.txtStörungsbeschreibung.Text = ""
        Me.RichTextBox5.Text = ""
        Me.TextBox7.Text = ""

        Call Me.StörungLaden()
    End Sub

    Private Sub Button34_Click(sender As System.Object, e As System.EventArgs) Handles Button34.Click
        Call Me.StörungSpeichern()
    End Sub

    ''' <summary>
    ''' Resets the search through Button33's handler, which also reloads the list, and then clears
    ''' the parameter and the input fields.
    ''' </summary>
    Private Sub Button32_Click(sender As System.Object, e As System.EventArgs) Handles Button32.Click
        Call Me.Button33_Click(Nothing, Nothing)
        Me.ComboStörParameter.Text = ""
        Me.txtStörungsbeschreibung.Text = ""
        Me.RichTextBox5.Clear()
    End Sub

    ''' <summary>
    ''' Prepares a follow-up entry for the focused row: it copies that row's parameter and fault
    ''' title into the input fields and focuses the measure box.
    ''' </summary>
    Public Sub StörungMaßnahmeLaden()
        Dim ID, Bearbeiter, Parameter As String
        Dim Titel As String
        Dim Maßnahme As String
        Dim DTPStörung As String

        Dim Row As Integer
        ' FocusCell.Y is the grid row. The Button29 handler calls this only when at least one data
        ' row exists.
        Row = Me.GridStörung.FocusCell.Y

        Parameter = Me.GridStörung.Cells(0, Row).Value
        DTPStörung = Me.GridStörung.Cells(1, Row).Value
        Titel = Me.GridStörung.Cells(2, Row).Value
        Maßnahme = Me.GridStörung.Cells(3, Row).Value
        Bearbeiter = Me.GridStörung.Cells(4, Row).Value
        ID = Me.GridStörung.Cells(5, Row).Value

        Me.ComboStörParameter.Text = Parameter
        Me.txtStörungsbeschreibung.Text = Titel
        Me.RichTextBox5.Select()
    End Sub

    Private Sub Button29_Click(sender As System.Object, e As System.EventArgs) Handles Button29.Click
        If Me.GridStörung.Rows.Count < 2 Then
            Exit Sub
        End If
        Call Me.StörungMaßnahmeLaden()
    End Sub

    ''' <summary>
    ''' Edits by removing the focused row from the table and putting its values back into the input
    ''' fields. The changed entry only returns to the table when StörungSpeichern inserts it again.
    ''' </summary>
    Public Sub StörungBearbeiten()
        Dim DTPStörung, Titel, Maßnahme, Bearbeiter, ID, Parameter As String
        Dim Row As Integer
        If Me.GridStörung.Rows.Count < 2 Then
            Exit Sub
        End If

        Row = Me.GridStörung.FocusCell.Y

        Parameter = Me.GridStörung.Cells(0, Row).Value
        DTPStörung = Me.GridStörung.Cells(1, Row).Value
        Titel = Me.GridStörung.Cells(2, Row).Value
        Maßnahme = Me.GridStörung.Cells(3, Row).Value
        Bearbeiter = Me.GridStörung.Cells(4, Row).Value
        ID = Me.GridStörung.Cells(5, Row).Value

        ' Val turns the hidden IDAuto text into a number, and IDAuto picks the record. All
        ' matching rows are deleted.
        rsFDAdo = dbOpenRs(Cn, "SELECT * from tblStörbuchNeu WHERE IDAuto = " & Val(ID) & " ", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

        If rsFDAdo.EOF = False Then rsFDAdo.MoveFirst()
        Do While rsFDAdo.EOF = False

            rsFDAdo.Delete(ADODB.AffectEnum.adAffectCurrent)
            rsFDAdo.MoveNext()
        Loop

        rsFDAdo.Close()
        rsFDAdo = Nothing

        ' The list is reloaded before the fields are filled. The parameter is set first because a
        ' change of the combo's selected index runs a handler that clears the other input fields.
        Call Me.StörungLaden()

        Me.ComboStörParameter.Text = Parameter
        ' Parses the "dd.MM.yyyy  HH:mm" text shown in the grid, so seconds are lost. Changing the
        ' picker also raises ValueChanged, which reloads the list again.
        Me.DTPStörung.Value = CDate(DTPStörung)
        Me.txtStörungsbeschreibung.Text = Titel
        Me.TextBox7.Text = Bearbeiter
        Me.RichTextBox5.Text = Maßnahme
        Me.RichTextBox5.Select()

    End Sub

    Private Sub Button31_Click(sender As System.Object, e As System.EventArgs) Handles Button31.Click
        Call Me.StörungBearbeiten()
    End Sub

    ''' <summary>
    ''' Deletes the focused row after a Yes/No confirmation that shows its parameter and date.
    ''' Answering No leaves the table unchanged.
    ''' </summary>
    Public Sub StörungLöschen()
        Dim ID, Bearbeiter, Parameter As String
        Dim Titel, DTPStörung As String
        Dim Maßnahme As String


        Dim Row As Integer
        Row = Me.GridStörung.FocusCell.Y

        Parameter = Me.GridStörung.Cells(0, Row).Value
        DTPStörung = Me.GridStörung.Cells(1, Row).Value
        Titel = Me.GridStörung.Cells(2, Row).Value
        Maßnahme = Me.GridStörung.Cells(3, Row).Value
        Bearbeiter = Me.GridStörung.Cells(4, Row).Value
        ID = Me.GridStörung.Cells(5, Row).Value

        If Sprache = "e" Then
            If (MsgBox("Parameter: " & Parameter & vbCrLf & "Date: " & DTPStörung & vbCrLf & vbCrLf & "Delete from the list ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Delete disturbance ?") = vbNo) Then Exit Sub
        Else
            If (MsgBox("Parameter: " & Parameter & vbCrLf & "Vom: " & DTPStörung & vbCrLf & vbCrLf & "aus der Liste löschen ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Störung löschen ?") = vbNo) Then Exit Sub
        End If

        ' Like StörungBearbeiten, this selects by the hidden IDAuto value. Every fetched record is
        ' deleted before the list is reloaded.
        rsFDAdo = dbOpenRs(Cn, "SELECT * from tblStörbuchNeu WHERE IDAuto = " & Val(ID) & " ", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

        If rsFDAdo.EOF = False Then rsFDAdo.MoveFirst()
        Do While rsFDAdo.EOF = False

            rsFDAdo.Delete(ADODB.AffectEnum.adAffectCurrent)
            rsFDAdo.MoveNext()
        Loop

        rsFDAdo.Close()
        rsFDAdo = Nothing

        Call Me.StörungLaden()

    End Sub

    Private Sub Button30_Click(sender As System.Object, e As System.EventArgs) Handles Button30.Click
        If Me.GridStörung.Rows.Count < 2 Then
            Exit Sub
        End If

        Call Me.StörungLöschen()
    End Sub

    ''' <summary>
    ''' Copies the row's parameter into the combo. If this changes the selected index, that handler
    ''' clears the fields and reloads the list.
    ''' </summary>
    Private Sub GridStörung_CellDoubleClick(sender As Object, e As dalneVia.CellClickEventArgs) Handles GridStörung.CellDoubleClick
        Dim Row As Integer
        Row = Me.GridStörung.FocusCell.Y
        Dim txtParameter As String = Me.GridStörung.Cells(0, Row).Value
        Me.ComboStörParameter.Text = txtParameter
    End Sub

    ''' <summary>
    ''' Sets the shared frmMain.DSF value. StörungLaden sets it to "WakaStoerungen" each time it
    ''' runs.
    ''' </summary>
    Private Sub CheckBox3_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CheckBox3.MouseUp
        If Me.CheckBox3.Checked = True Then
            frmMain.DSF = "WakaListe"
        Else
            frmMain.DSF = "WakaParameter"
        End If
    End Sub

    ''' <summary>
    ''' Picks the double-clicked row's first cell as the selection in ComboBox6 and then calls
    ''' GemachteWartungen.
    ''' </summary>
    Private Sub GridWaka2_CellDoubleClick(sender As Object, e As dalneVia.CellClickEventArgs) Handles GridWaka2.CellDoubleClick
        Dim Row As Integer
        Row = Me.GridWaka2.FocusCell.Y
        Dim txtParameter As String = Me.GridWaka2.Cells(0, Row).Value
        Me.ComboBox6.Text = txtParameter
        Call Me.GemachteWartungen()
    End Sub

    ''' <summary>
    ''' AufklappenFlag remembers the last action, so each click alternates between expanding and
    ''' collapsing the tree. Selecting Nodes(0) needs at least one root node.
    ''' </summary>
    Private Sub Button35_Click(sender As System.Object, e As System.EventArgs) Handles Button35.Click
        If AufklappenFlag = False Then
            Me.TreeView1.ExpandAll()
            AufklappenFlag = True
        Else
            Me.TreeView1.CollapseAll()
            AufklappenFlag = False
        End If
        Me.TreeView1.Select()
        Me.TreeView1.SelectedNode = Me.TreeView1.Nodes(0)
    End Sub

    Private Sub RadioButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbStörung.Click
        ToolStripStatusLabel1.Text = ""

        ModuleAufraeumen()
        WakaLaden()

        ' Setting SelectedIndex does not raise the tab control's Click event, so the handler is
        ' called directly to load the chosen tab.
        TabControl2.SelectedIndex = 2
        TabControl2_Click(Nothing, Nothing)

        PanelWaka.Visible = True
        PanelWaka.Dock = DockStyle.Fill

    End Sub

    Private Sub RBWasserWerk_Click(sender As System.Object, e As System.EventArgs) Handles RBWasserWerk.Click
        ToolStripStatusLabel1.Text = ""

        ModuleAufraeumen()

        TabControl4.SelectedIndex = 0

        PanelWWerk.Visible = True
        PanelWWerk.Dock = DockStyle.Fill
        ' Here the tab handler runs after the panel is already shown and docked, the reverse of
        ' the order in the fault-log handler above.
        TabControl4_Click(Nothing, Nothing)
    End Sub


    ''' <summary>
    ''' This runs while a column is being dragged, before the new width takes effect, so the
    ''' resized column's new width is taken from the event arguments. The list needs at least seven columns.
    ''' </summary>
    Private Sub lvBrunnen_ColumnWidthChanging(sender As System.Object, e As System.Windows.Forms.ColumnWidthChangingEventArgs) Handles lvBrunnen.ColumnWidthChanging
        Call INI.iniW("My.Settings", "lvBrunnenSp0", CStr(lvBrunnen.Columns(0).Width), INIDatei)
        Call INI.iniW("My.Settings", "lvBrunnenSp1", CStr(lvBrunnen.Columns(1).Width), INIDatei)
        Call INI.iniW("My.Settings", "lvBrunnenSp2", CStr(lvBrunnen.Columns(2).Width), INIDatei)
        Call INI.iniW("My.Settings", "lvBrunnenSp3", CStr(lvBrunnen.Columns(3).Width), INIDatei)
        Call INI.iniW("My.Settings", "lvBrunnenSp4", CStr(lvBrunnen.Columns(4).Width), INIDatei)
        Call INI.iniW("My.Settings", "lvBrunnenSp5", CStr(lvBrunnen.Columns(5).Width), INIDatei)
        Call INI.iniW("My.Settings", "lvBrunnenSp6", CStr(lvBrunnen.Columns(6).Width), INIDatei)
        ' Only indexes 0 to 6 have INI keys. For any other column, the seven values written above
        ' stay as they are.
        If e.ColumnIndex >= 0 AndAlso e.ColumnIndex <= 6 Then Call INI.iniW("My.Settings", "lvBrunnenSp" & e.ColumnIndex, CStr(e.NewWidth), INIDatei)
    End Sub
End Class
