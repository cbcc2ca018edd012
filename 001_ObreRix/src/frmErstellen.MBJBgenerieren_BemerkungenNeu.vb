' Part of the frmErstellen form: it fills the report layout table tblFD from the parameter table
' tblBt, makes sure the remark parameters and their category exist, and handles several controls
' on the setup pages. MBJBgenerieren reads tblBt in ParKatSort order and appends one tblFD row per
' selected parameter for each of four layouts. It picks Bemerkungen1–3 by name, so remark rows
' added by ParameterBemerkungenNeu reach tblFD only when MBJBgenerieren runs after them. The
' connection Cn and the recordsets rsBtAdo, rsFDAdo, rsKatAdo and rsDatenAdo are declared outside
' these methods, and each method opens and closes the ones it uses. Texts shown to the user depend
' on Sprache, where "e" selects English and any other value selects German.
Imports System.IO
Imports ADODB

Partial Public Class frmErstellen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Makes four passes over the same tblBt recordset, one per layout (Monatsbericht,
    ''' Monatsbericht_2, Monatsbericht_3, Jahresbericht). Each pass has its own selection column and
    ''' writes matching rows with a fixed FDBericht, FDDruckseite and FDVorlagenName.
    ''' </summary>
    Public Sub MBJBgenerieren()


        'Monatsbericht, Monatsbericht_2, Monatsbericht_3, Jahresbericht in der Parameterdatenbank (FormatDatenbank) abspeichern

        Dim Index As Integer = 0
        Try
            If Sprache = "e" Then
                ToolStripStatusLabel3.Text = "Please wait ... while database is checked."
            Else
                ToolStripStatusLabel3.Text = "Bitte warten:  ...Datenbank wird überprüft."
            End If

            ' Rows are appended without looking at what tblFD already holds, so each call adds a
            ' full set again. Any error ends the whole run with a message, and rows already
            ' written by Update stay.
            rsBtAdo = dbOpenRs(Cn, "SELECT * FROM tblBt order by ParKatSort", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
            rsFDAdo = dbOpenRs(Cn, "SELECT * FROM tblFD", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
            ' Either table may be empty, so MoveFirst is only called when the cursor is not
            ' already at EOF.
            If Not rsBtAdo.EOF Then rsBtAdo.MoveFirst()
            If Not rsFDAdo.EOF Then rsFDAdo.MoveFirst()
            'Monatsbericht anlegen wenn ck1
            While Not rsBtAdo.EOF

                ' Appending "" turns a Null field into an empty string, so a Null flag counts as
                ' not selected. The Bemerkungen1 row is taken for the first monthly layout
                ' whatever its ck1 value.
                If rsBtAdo.Fields("ck1").Value & "" = "1" Or rsBtAdo.Fields("Parameter").Value & "" = "Bemerkungen1" Then
                    ' The jump to N1 also skips the Index increment, so ParameterKopieren rows
                    ' never get or use up an index number.
                    If rsBtAdo.Fields("Parameter").Value & "" = "ParameterKopieren" Then
                        GoTo N1
                    Else
                        rsFDAdo.AddNew()
                        ' FDIndex is the row's position in the pass, formatted to four digits.
                        ' Example: rows A (ck1=1), B (ck1=0), ParameterKopieren, C (ck1=1) give A
                        ' "0000" and C "0002".
                        rsFDAdo.Fields("FDIndex").Value = Format(Index, "0000")
                        rsFDAdo.Fields("FDParameter").Value = rsBtAdo.Fields("Parameter").Value & ""
                        rsFDAdo.Fields("FDKategorie").Value = rsBtAdo.Fields("Kategorien").Value & ""
                        rsFDAdo.Fields("FDDBNr").Value = rsBtAdo.Fields("DBNr").Value & ""
                        rsFDAdo.Fields("FDBericht").Value = "M"
                        rsFDAdo.Fields("FDDruckseite").Value = "Aut."

                        rsFDAdo.Fields("FDVorlagenName").Value = "Monatsbericht"
                        rsFDAdo.Update()
                    End If
                End If
                ' Counts every tblBt row that is not ParameterKopieren, selected or not. The
                ' numbers therefore have gaps, and a parameter gets the same FDIndex in each of
                ' the four layouts.
                Index = Index + 1
N1:
                rsBtAdo.MoveNext()
            End While

            ' Each layout numbers from "0000" again. MoveFirst rewinds the cursor left at EOF by
            ' the previous pass. BOF and EOF are both true only for an empty recordset, where
            ' MoveFirst would raise an error.
            Index = 0
            If Not (rsBtAdo.BOF And rsBtAdo.EOF) Then rsBtAdo.MoveFirst()
            If Not (rsFDAdo.BOF And rsFDAdo.EOF) Then rsFDAdo.MoveFirst()
            'Monatsbericht_2 anlegen wenn ck15
            While Not rsBtAdo.EOF

                ' The second monthly layout selects rows by ck15 or by the name Bemerkungen2.
                If rsBtAdo.Fields("ck15").Value & "" = "1" Or rsBtAdo.Fields("Parameter").Value & "" = "Bemerkungen2" Then
                    If rsBtAdo.Fields("Parameter").Value & "" = "ParameterKopieren" Then
                        GoTo N2
                    Else
                        rsFDAdo.AddNew()
                        rsFDAdo.Fields("FDIndex").Value = Format(Index, "0000")
                        rsFDAdo.Fields("FDParameter").Value = rsBtAdo.Fields("Parameter").Value & ""
                        rsFDAdo.Fields("FDKategorie").Value = rsBtAdo.Fields("Kategorien").Value & ""
                        rsFDAdo.Fields("FDDBNr").Value = rsBtAdo.Fields("DBNr").Value & ""
                        rsFDAdo.Fields("FDBericht").Value = "M"
                        rsFDAdo.Fields("FDDruckseite").Value = "Aut."
                        rsFDAdo.Fields("FDVorlagenName").Value = "Monatsbericht_2"
                        rsFDAdo.Update()
                    End If
                End If
                Index = Index + 1
N2:
                rsBtAdo.MoveNext()
            End While

            Index = 0
            If Not (rsBtAdo.BOF And rsBtAdo.EOF) Then rsBtAdo.MoveFirst()
            If Not (rsFDAdo.BOF And rsFDAdo.EOF) Then rsFDAdo.MoveFirst()
            'Monatsbericht_3 anlegen wenn ck10
            While Not rsBtAdo.EOF

                ' The third monthly layout selects rows by ck10 or by the name Bemerkungen3.
                If rsBtAdo.Fields("ck10").Value & "" = "1" Or rsBtAdo.Fields("Parameter").Value & "" = "Bemerkungen3" Then
                    If rsBtAdo.Fields("Parameter").Value & "" = "ParameterKopieren" Then
                        GoTo N3
                    Else
                        rsFDAdo.AddNew()
                        rsFDAdo.Fields("FDIndex").Value = Format(Index, "0000")
                        rsFDAdo.Fields("FDParameter").Value = rsBtAdo.Fields("Parameter").Value & ""
                        rsFDAdo.Fields("FDKategorie").Value = rsBtAdo.Fields("Kategorien").Value & ""
                        rsFDAdo.Fields("FDDBNr").Value = rsBtAdo.Fields("DBNr").Value & ""
                        rsFDAdo.Fields("FDBericht").Value = "M"
                        rsFDAdo.Fields("FDDruckseite").Value = "Aut."
                        rsFDAdo.Fields("FDVorlagenName").Value = "Monatsbericht_3"
                        rsFDAdo.Update()
                    End If
                End If
                Index = Index + 1
N3:
                rsBtAdo.MoveNext()
            End While

            Index = 0
            If Not (rsBtAdo.BOF And rsBtAdo.EOF) Then rsBtAdo.MoveFirst()
            If Not (rsFDAdo.BOF And rsFDAdo.EOF) Then rsFDAdo.MoveFirst()
            'Jahresbericht anlegen wenn ck2
            While Not rsBtAdo.EOF

                ' The yearly layout uses ck2 only, with no remark name fallback, and marks its
                ' rows with FDBericht "J".
                If rsBtAdo.Fields("ck2").Value & "" = "1" Then
                    If rsBtAdo.Fields("Parameter").Value & "" = "ParameterKopieren" Then
                        GoTo N4
                    Else
                        rsFDAdo.AddNew()
                        rsFDAdo.Fields("FDIndex").Value = Format(Index, "0000")
                        rsFDAdo.Fields("FDParameter").Value = rsBtAdo.Fields("Parameter").Value & ""
                        rsFDAdo.Fields("FDKategorie").Value = rsBtAdo.Fields("Kategorien").Value & ""
                        rsFDAdo.Fields("FDDBNr").Value = rsBtAdo.Fields("DBNr").Value & ""
                        rsFDAdo.Fields("FDBericht").Value = "J"
                        rsFDAdo.Fields("FDDruckseite").Value = "Aut."
                        rsFDAdo.Fields("FDVorlagenName").Value = "Jahresbericht"
                        rsFDAdo.Update()
                    End If
                End If
                Index = Index + 1
N4:
                rsBtAdo.MoveNext()
            End While


            ' On the normal path nothing is pending, so a plain Close is enough. The Catch block
            ' goes through RsSchliessen instead.
            rsFDAdo.Close()
            rsFDAdo = Nothing
            rsBtAdo.Close()
            rsBtAdo = Nothing
        Catch ex As Exception
            ' The error may have come between AddNew and Update. RsSchliessen drops that
            ' half-built row before closing.
            RsSchliessen(rsFDAdo)
            rsFDAdo = Nothing
            RsSchliessen(rsBtAdo)
            rsBtAdo = Nothing
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Skips a recordset that is Nothing or already closed. It cancels a pending AddNew or edit
    ''' first, because ADO raises an error when Close is called during an edit in immediate update
    ''' mode.
    ''' </summary>
    Private Sub RsSchliessen(ByVal rs As ADODB.Recordset)
        If rs Is Nothing Then Exit Sub
        If rs.State <> ObjectStateEnum.adStateClosed Then
            If rs.EditMode <> EditModeEnum.adEditNone Then rs.CancelUpdate()
            rs.Close()
        End If
    End Sub
    ''' <summary>
    ''' Ensures tblKat holds a category named "Bemerkungen", so repeated calls add it only once.
    ''' Both the normal end after Update and any error run into the Fehler label, which closes the
    ''' recordset.
    ''' </summary>
    Public Sub KategorieBemerkungenNeu()

        '*************************************************************
        'Bemerkungen in die Kategorietabelle aufnehmen
        '**************************************************************


        On Error GoTo Fehler



        Dim Kategorie As String = "Bemerkungen"


        rsKatAdo = dbOpenRsTBL(Cn, "tblKat", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        If Not rsKatAdo.EOF Then rsKatAdo.MoveFirst()

        ' Find searches forward from the current record, hence the MoveFirst above. When nothing
        ' matches, the cursor is left at EOF, which the next test uses as "not found".
        rsKatAdo.Find("KategorieName = '" & Kategorie & "' ")

        If rsKatAdo.EOF Then
            rsKatAdo.AddNew()
            rsKatAdo.Fields("KategorieName").Value = Kategorie
            ' There is no Exit Sub after Update, so control falls into Fehler, which serves as the
            ' normal cleanup as well.
            rsKatAdo.Update()
        Else
            rsKatAdo.Close()
            rsKatAdo = Nothing
            Exit Sub
        End If
Fehler:
        rsKatAdo.Close()
        rsKatAdo = Nothing
    End Sub
    ''' <summary>
    ''' Adds up to three remark parameters to tblBt, named by language ("Comments1–3" with category
    ''' "Comments", or "Bemerkungen1–3" with category "Bemerkungen"). A name that already exists is
    ''' left untouched.
    ''' </summary>
    Public Sub ParameterBemerkungenNeu()

        '******************************************
        'Bemerkungen1 - 3 in tblBt aufnehmen
        '******************************************

        On Error GoTo Fehler

        Dim i As Integer
        Dim Bemerkung As String
        Dim SortFeld As String
        Dim Kategorie As String
        Dim ParameterNameRS As String = ""
        For i = 1 To 3
            ' Each pass reopens tblBt, so the recordset from the previous pass is closed first.
            ' The recordset from the last pass is closed at Fehler.
            If i > 1 Then rsDatenAdo.Close()
            If Sprache = "e" Then
                If i = 1 Then
                    ParameterNameRS = "Comments1"
                Else
                    If i = 2 Then
                        ParameterNameRS = "Comments2"
                    Else
                        If i = 3 Then
                            ParameterNameRS = "Comments3"
                        End If
                    End If
                End If

                ' Open recordsets.

                rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM tblBt ORDER BY ParKatSort", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

                ' If recordset is not empty, find a match.
                If Not rsDatenAdo.EOF Then rsDatenAdo.MoveFirst()

                ' A match means the parameter already exists. GoTo N2 goes straight to Next i, and
                ' the still-open recordset is closed at the start of the next pass or at Fehler.
                rsDatenAdo.Find("Parameter = '" & ParameterNameRS & "' ")

                ' If no match is found, add a record.
                If Not rsDatenAdo.EOF Then
                    GoTo N2
                Else
                    Bemerkung = "Comments"
                End If
                ' Example: for i = 3, Val(403) gives 403, stored as the string "403". The three
                ' remark rows take ParKatSort 401–403 and sort after parameters with lower keys.
                SortFeld = Val(400 + i)
                rsDatenAdo.AddNew()
                rsDatenAdo.Fields("Parameter").Value = ParameterNameRS
                rsDatenAdo.Fields("ParKatSort").Value = SortFeld
                rsDatenAdo.Fields("Kategorien").Value = Bemerkung
                ' New remark rows get width "2000" for all three monthly layouts and eTyp "2".
                rsDatenAdo.Fields("eMonatSpaltenBreite").Value = "2000"
                rsDatenAdo.Fields("eMonatSpaltenBreite2").Value = "2000"
                rsDatenAdo.Fields("eMonatSpaltenBreite3").Value = "2000"
                rsDatenAdo.Fields("eTyp").Value = "2"
                rsDatenAdo.Update()
            Else

                If i = 1 Then
                    ParameterNameRS = "Bemerkungen1"
                Else
                    If i = 2 Then
                        ParameterNameRS = "Bemerkungen2"
                    Else
                        If i = 3 Then
                            ParameterNameRS = "Bemerkungen3"
                        End If
                    End If
                End If

                ' Open recordsets.

                rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM tblBt ORDER BY ParKatSort", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

                ' If recordset is not empty, find a match.
                If Not rsDatenAdo.EOF Then rsDatenAdo.MoveFirst()

                rsDatenAdo.Find("Parameter = '" & ParameterNameRS & "' ")

                ' If no match is found, add a record.
                If Not rsDatenAdo.EOF Then
                    GoTo N2
                Else
                    ' Only these German names match the name fallback in MBJBgenerieren. Rows
                    ' named Comments1–3 reach tblFD only through their ck flags.
                    Bemerkung = "Bemerkungen"
                End If
                SortFeld = Val(400 + i)
                rsDatenAdo.AddNew()
                rsDatenAdo.Fields("Parameter").Value = ParameterNameRS
                rsDatenAdo.Fields("ParKatSort").Value = SortFeld
                rsDatenAdo.Fields("Kategorien").Value = Bemerkung
                rsDatenAdo.Fields("eMonatSpaltenBreite").Value = "2000"
                rsDatenAdo.Fields("eMonatSpaltenBreite2").Value = "2000"
                rsDatenAdo.Fields("eMonatSpaltenBreite3").Value = "2000"
                rsDatenAdo.Fields("eTyp").Value = "2"
                rsDatenAdo.Update()
            End If
N2:
        Next i
' Reached both after the loop ends and on an error, and closes whichever recordset was opened
' last.
Fehler:
        rsDatenAdo.Close()
        rsDatenAdo = Nothing
    End Sub
    ''' <summary>
    ''' Returns the KatID of the first tblKat row whose name matches, or "" when that KatID is Null.
    ''' Single quotes are doubled so an apostrophe in the name does not break the SQL. Because the
    ''' match uses LIKE, wildcard characters in Kategorie act as patterns. A matching row must
    ''' exist: at EOF, reading the field raises an ADO error that passes to the caller.
    ''' </summary>
    Public Function getKatID(ByVal Kategorie As String) As String

        Dim str1 As String = Nothing
        Dim rs As ADODB.Recordset = dbOpenRs(Cn, "SELECT KategorieName, KatID FROM tblKat WHERE KategorieName LIKE '" & Replace(Kategorie & "", "'", "''") & "' ", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

        str1 = rs.Fields("KatID").Value & ""

        rs.Close()
        rs = Nothing

        Return str1

    End Function

    Private Sub ComboBox4_MouseClick( _
            ByVal sender As Object, _
            ByVal e As System.Windows.Forms.MouseEventArgs) _
            Handles ComboBox4.MouseClick

        ' Keeps the assignment shown at the moment of the click, before the user picks another
        ' entry from the list.
        AlteZuweisung = ComboBox4.Text

    End Sub

    Private Sub ComboBox4_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox4.MouseEnter
        ' The help text stays in InfoBox until TabPage6_MouseMove clears it.
        If Sprache = "e" Then
            InfoBox.Text = "Important parameters, which requires the program to various calculations, must be labeled." & vbCrLf & "These are, for example, the weather key, etc. " & vbCrLf & "Therefore please, choose the assignment from the list for these parameters"
        Else
            InfoBox.Text = "Wichtige Parameter, die das Programm zu diversen Berechnungen benötigt, müssen gekennzeichnet werden." & vbCrLf & "Das sind z.B. die Zulaufmenge, der Wetterschlüssel usw. " & vbCrLf & "Wählen Sie deshalb für diese Parameter die passende Zuordnung aus der Liste aus."
        End If
    End Sub
    Private Sub TabPage6_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabPage6.MouseLeave
        ' With CheckBox2 checked, settings are saved each time the pointer leaves the tab page,
        ' not through a button.
        If CheckBox2.Checked = True Then
            InDatenbankSpeichern()
        End If
    End Sub

    Private Sub TabPage6_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TabPage6.MouseMove
        ' Moving over the bare page clears help text left by controls such as ComboBox4.
        InfoBox.Text = ""
    End Sub


    Private Sub CheckBox16_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CheckBox16.MouseUp
        ' Label42 and ComboBox7 are shown while at least one of CheckBox16 and CheckBox24 is
        ' checked. CheckBox24_MouseUp repeats this rule and must be kept the same. Only mouse
        ' releases run these handlers, so a keyboard toggle does not change the visibility.
        If CheckBox16.Checked = True Or CheckBox24.Checked = True Then
            Label42.Visible = True
            ComboBox7.Visible = True
        Else
            Label42.Visible = False
            ComboBox7.Visible = False
        End If
    End Sub

    Private Sub CheckBox24_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CheckBox24.MouseUp
        If CheckBox16.Checked = True Or CheckBox24.Checked = True Then
            Label42.Visible = True
            ComboBox7.Visible = True
        Else
            Label42.Visible = False
            ComboBox7.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Lets the user pick the database file and puts it in txtPfadZurDB only after its folder
    ''' passes a write test.
    ''' </summary>
    Private Sub Button13_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        ' Open common dialog control dialog box.

        Dim r As Boolean = False
        Dim Pfad As String = ""
        With OpenFileDialog1
            If Sprache = "e" Then
                ' Set filters to database files and all files.
                .Filter = "OD Database (Database.mdb)|*.mdb|All files (*.*)|*.*"
                ' Set filter index to the database file filter.
                .FilterIndex = 1
                ' Set initial directory to current directory.
                .InitialDirectory = My.Application.Info.DirectoryPath
                ' Set dialog box title.
                .Title = "Path to the Operating log database"
            Else
                ' Set filters to database files and all files.
                .Filter = "BTB Datenbank (Datenbank.mdb)|*.mdb|Alle Dateien (*.*)|*.*"
                ' Set filter index to the database file filter.
                .FilterIndex = 1
                ' Set initial directory to current directory.
                .InitialDirectory = My.Application.Info.DirectoryPath
                ' Set dialog box title.
                .Title = "Pfad zur Betriebstagebuch Datenbank"
            End If
            ' Set path in text box if user clicked OK button.
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                Pfad = (.FileName)
            End If
        End With
        ' Cancel leaves Pfad empty, so the text box and everything else stay as they were.
        If Pfad = "" Then Exit Sub


        If Pfad <> "" Then
            ' CanWrite is tried on a fixed file name inside the database folder. The message that
            ' follows is German whatever Sprache holds.
            Dim TempFile As String = Path.GetDirectoryName(Pfad) & "\temp6234.txt"
            r = CanWrite(TempFile)
            If r = False Then
                MsgBox("Der Datenbankordner ist schreibgeschützt (Benutzerrechte) !" & vbCrLf & "Der Betrieb des Betriebstagebuchs ist somit nicht möglich." & vbCrLf & vbCrLf & "Lösung:" & vbCrLf & "Der Betriebstagebuchordner, und der Ordner in dem die Datenbank " & vbCrLf & "gespeichert ist, müssen Schreib- und Leserechte haben." & vbCrLf & "Ändern Sie die Benutzerrechte für diese(n) Ordner!", MsgBoxStyle.Critical, "Datenzugriff ist gesperrt!")

                ' Clearing Pfad keeps the earlier txtPfadZurDB value in place.
                Pfad = ""
            End If
        End If
        If Pfad <> "" Then txtPfadZurDB.Text = Pfad
    End Sub

    ''' <summary>
    ''' Asks for a name for a new operating log and adds its cleaned form to ComboBox8 as a new
    ''' entry.
    ''' </summary>
    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        Dim DBName As String
        Dim Bezeichnung As String
        If Sprache = "e" Then
            Bezeichnung = InputBox("Enter a short name for the operating log:  ", "Create a new Operating log", "")
        Else
            Bezeichnung = InputBox("Geben Sie hier einen Namen für das Betriebstagebuch ein:  ", "Neues Betriebstagebuch anlegen ", "")
        End If

        ' InputBox also returns "" when Cancel is pressed, so Cancel and an empty name end the
        ' same way.
        If Bezeichnung = "" Then
            Exit Sub
        ElseIf Bezeichnung = ComboBox8.Text OrElse ComboBox8.Items.Contains(Bezeichnung) OrElse ComboBox8.Items.Contains(CleanFilename(Bezeichnung, "_")) Then
            If Sprache = "e" Then
                MsgBox("This name already exists.", MsgBoxStyle.Exclamation, "Operating Log")
            Else
                MsgBox("Dieser Name ist schon vorhanden.", MsgBoxStyle.Exclamation)
            End If

        Else
            ' ComboBox8 stores the cleaned name. The license number and database path are emptied,
            ' and the license field is enabled and focused so the user fills them in for the new
            ' entry.
            DBName = CleanFilename(Bezeichnung, "_")
            txtLizenzNr.Enabled = True
            txtLizenzNr.Text = ""
            txtPfadZurDB.Text = ""
            ComboBox8.Items.Add(DBName)
            ComboBox8.SelectedItem = DBName
            txtLizenzNr.Focus()
            Exit Sub
        End If


    End Sub
End Class
