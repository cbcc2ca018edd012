' Manages the maintenance parameters of a form: ListView1 offers parameters, ListView2 holds the
' chosen ones, and every item in both keeps its number, text and DBNr in columns 0, 1 and 2.
' Selecting an entry in ListView2 loads the tblBt row with that DBNr into the interval text boxes,
' three RTF boxes and the media list. Button10 writes them back and rebuilds the tblWartungSetup
' rows that record the ListView2 order. The recordsets rsBtAdo and rsWakaAdo, the connection Cn,
' Sprache and VorgabeLöschenFlag are shared module state, and each handler opens and closes its
' recordset itself. Option Strict Off is relied on for the Object operands of & and for the
' untyped Clone results.
Option Strict Off
Option Explicit On

Imports System.IO

Partial Public Class frmModule
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies every selected ListView1 entry into ListView2 unless ListView2 already holds an entry
    ''' with the same DBNr, so each DBNr appears at most once in the list.
    ''' </summary>
    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        Dim ListSub As String
        Dim DoppelFlag As Boolean = False

        Dim ParameterNr As String
        Dim ParameterDBNr As String
        Dim ParameterText As String

        Dim ParameterCount As Integer

        If ListView1.SelectedIndices.Count = 0 Then Exit Sub

        ' Hiding ListView2 while items are added avoids repainting it for every entry; it is shown
        ' again after the loop.
        ListView2.Visible = False
        For ListIndex = 0 To ListView1.Items.Count - 1
            DoppelFlag = False
            If ListView1.Items(ListIndex).Selected Then  'Prüfen ob der Eintrag markiert ist

                ParameterNr = ListView1.Items.Item(ListIndex).Text
                ParameterText = ListView1.Items.Item(ListIndex).SubItems(1).Text
                ParameterDBNr = ListView1.Items.Item(ListIndex).SubItems(2).Text

                'Doppelte DBNr aus der Medienübergabeliste aussondern
                For ParameterCount = 0 To ListView2.Items.Count - 1
                    ' Column 2 holds the DBNr, so duplicates are detected by DBNr alone, even if
                    ' number or text differ.
                    ListSub = ListView2.Items.Item(ParameterCount).SubItems(2).Text
                    If ListSub = ParameterDBNr Then
                        DoppelFlag = True
                        Exit For
                    End If
                Next

                If DoppelFlag = False Then
                    ' Listeneintrag anhängen 
                    lvwAddItem(ListView2, ParameterNr, ParameterText, ParameterDBNr)
                    ' Copied entries are tinted in the source list; entries skipped as duplicates
                    ' keep their colour.
                    ListView1.Items.Item(ListIndex).BackColor = Color.LightCyan
                End If

            End If
        Next
        ListView2.Visible = True
    End Sub

    ''' <summary>
    ''' Removes a ListView2 entry after confirmation and deletes the tblWartungSetup row whose
    ''' WakaListeDBNr matches its DBNr; the tblBt data of the parameter is not touched.
    ''' </summary>
    Private Sub Button11_Click(sender As System.Object, e As System.EventArgs) Handles Button11.Click
        Dim ListIdx As Integer
        Dim ParArt As String
        Dim ParDBNr As String
        Dim ParText As String

        Try
            If ListView2.SelectedIndices.Count = 0 Then Exit Sub

            ' DefaultButton2 makes No the default answer, so pressing Enter cancels the deletion.
            If MsgBoxResult.No = MsgBox("Achtung!!" & vbCrLf & "Parameter aus der Wartungskartei löschen ?" & vbCrLf & vbCrLf & _
                                             "Hinweis: Eingetragene Stammdaten bleiben erhalten und können wiederhergestellt werden." & vbCrLf & _
                                             "Alte Wartungsaufzeichnungen des Parameters bleiben erhalten.", MsgBoxStyle.Critical + MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Parameter löschen") Then Exit Sub

            If ListView2.Items.Count > 0 Then
                ListView2.Visible = False
                For ListIdx = 0 To ListView2.Items.Count - 1
                    If ListView2.Items(ListIdx).Selected Then
                        ParArt = ListView2.Items(ListIdx).Text
                        ParText = ListView2.Items(ListIdx).SubItems(1).Text
                        ParDBNr = ListView2.Items(ListIdx).SubItems(2).Text

                        ' The whole table is opened with a client cursor and the row is located
                        ' with Find instead of a filtered query.
                        rsWakaAdo = dbOpenRs(Cn, "SELECT * FROM tblWartungSetup", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
                        If Not rsWakaAdo.EOF Then
                            rsWakaAdo.MoveFirst()
                            rsWakaAdo.Find("WakaListeDBNr = '" & ParDBNr & "' ")
                            ' Find leaves the cursor at EOF when no row matches, in which case
                            ' only the list entry is removed.
                            If Not rsWakaAdo.EOF Then
                                rsWakaAdo.Delete(ADODB.AffectEnum.adAffectCurrent)
                                rsWakaAdo.Update()
                            End If
                        End If
                        rsWakaAdo.Close()
                        rsWakaAdo = Nothing

                        ' Listeneintrag löschen
                        ListView2.Items.Item(ListIdx).Remove()
                        ' Only the first selected entry is handled per click; leaving the loop
                        ' also stops it before it reads indexes that shifted when the item was
                        ' removed.
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception
            ' On any error the message is shown and the recordset is closed only if it is still
            ' open, then the code falls through to restore the list below.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Fehler")
            If Not rsWakaAdo Is Nothing Then
                If rsWakaAdo.State = ADODB.ObjectStateEnum.adStateOpen Then rsWakaAdo.Close()
                rsWakaAdo = Nothing
            End If
        End Try

        ' Clearing the selection and showing the list run on every path except the early exits
        ' before the list was hidden.
        ListView2.SelectedItems.Clear()
        ListView2.Visible = True

    End Sub

    ''' <summary>
    ''' Moves the selected ListView2 entries up by one position.
    ''' </summary>
    Private Sub Button8_Click(sender As System.Object, e As System.EventArgs) Handles Button8.Click
        MoveSelectedLVWItems(ListView2, False)
    End Sub

    ''' <summary>
    ''' Moves the selected ListView2 entries down by one position.
    ''' </summary>
    Private Sub Button9_Click(sender As System.Object, e As System.EventArgs) Handles Button9.Click
        MoveSelectedLVWItems(ListView2, True)
    End Sub

    ''' <summary>
    ''' Shifts all selected items of LVW by one row by swapping each with its neighbour; nothing
    ''' moves if the extreme selected item already sits at the top (up) or bottom (down).
    ''' </summary>
    Sub MoveSelectedLVWItems(ByVal LVW As ListView, Optional ByVal Down As Boolean = False)
        Dim ListIdx As Integer
        Dim SelIdx As Integer
        If LVW.SelectedItems.Count > 0 Then
            ' Diese Eigenschaft auf "None" setzen, damit die 
            ' Listeneinträge behalten, wo wir sie platzieren
            LVW.Sorting = System.Windows.Forms.SortOrder.None

            If Down Then
                ' Immer links beginnen, denn beim Verschieben nach 
                ' unten muss eventuell gecheckt werden, ob die 
                ' markierten Einträge schon bis zum Ende der LVW
                ' nach unten verschoben wurden. 
                If LVW.SelectedItems(LVW.SelectedItems.Count - 1).Index < (LVW.Items.Count - 1) Then
                    ' Going from the lowest selected item upwards keeps a moved item from being
                    ' pushed again. Example: A,B,C,D with B and C selected: C swaps with D giving
                    ' A,B,D,C, then B swaps with D giving A,D,B,C.
                    For ListIdx = (LVW.SelectedItems.Count - 1) To 0 Step -1
                        ' The neighbour is read before its slot is overwritten; a clone of the
                        ' selected item is written because the selected item still occupies its
                        ' own slot at that moment.
                        Dim x As ListViewItem = LVW.Items(LVW.SelectedItems(ListIdx).Index + 1)
                        SelIdx = LVW.Items(LVW.SelectedItems(ListIdx).Index).Index
                        LVW.Items(SelIdx + 1) = LVW.SelectedItems(ListIdx).Clone
                        LVW.Items(SelIdx) = x
                        ' The clone is selected so the moved block stays selected for the next
                        ' click.
                        LVW.Items(SelIdx + 1).Selected = True
                    Next
                End If
            Else
                ' Moving up mirrors the down branch, starting with the topmost selected item so
                ' each item moves into the slot just vacated above it.
                If LVW.SelectedItems(0).Index > 0 Then
                    For ListIdx = 0 To LVW.SelectedItems.Count - 1
                        Dim X As ListViewItem = LVW.Items(LVW.SelectedItems(ListIdx).Index - 1)
                        SelIdx = LVW.Items(LVW.SelectedItems(ListIdx).Index).Index
                        LVW.Items(SelIdx - 1) = LVW.SelectedItems(ListIdx).Clone
                        LVW.Items(SelIdx) = X
                        LVW.Items(SelIdx - 1).Selected = True
                    Next
                End If
            End If
            ' Focus returns to the list so the selection stays visibly highlighted.
            LVW.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Loads the tblBt data of the entry selected in ListView2 into the edit controls and rebuilds
    ''' the media list from the star-separated path string in WakaMedien.
    ''' </summary>
    Public Sub WakaEinstellungenLaden()

        Dim strRecord() As String
        Dim strRecordStr As String
        Dim pic As Image

        Dim strText As String = ""
        Dim strStr As String = ""
        Dim strPath As String = ""
        Dim strExtension As String = ""

        Dim blnFileExist As Boolean = False

        Dim index As Integer = 0
        Dim FileNotFoundCounter As Integer = 0
        Dim strFehlendeDateien As String = ""
        Dim ParameterDbnr As String = ""

        ListView2.Visible = False
        ' With several entries selected, the last selected one in list order wins, because later
        ' matches overwrite Label10 and ParameterDbnr.
        For ListIndex = 0 To ListView2.Items.Count - 1
            If ListView2.Items(ListIndex).Selected Then                          'Prüfen ob der Eintrag markiert ist
                Label10.Text = ListView2.Items.Item(ListIndex).SubItems(1).Text
                ParameterDbnr = ListView2.Items.Item(ListIndex).SubItems(2).Text
            End If
        Next
        ListView2.Visible = True

        ' With no selection nothing is loaded and the controls keep their previous contents.
        If ListView2.SelectedIndices.Count = 0 Then Exit Sub

        rsBtAdo = dbOpenRs(Cn, "SELECT * FROM tblBt", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        rsBtAdo.MoveFirst()
        rsBtAdo.Find("DBNr = '" & ParameterDbnr & "' ")

        ' Appending an empty string turns a Null field value into an empty text.
        TextBox10.Text = rsBtAdo.Fields("Waka1").Value & ""
        TextBox13.Text = rsBtAdo.Fields("Waka1Tage").Value & ""
        TextBox16.Text = rsBtAdo.Fields("Waka1Bh").Value & ""
        TextBox21.Text = rsBtAdo.Fields("Waka2").Value & ""
        TextBox20.Text = rsBtAdo.Fields("Waka2Tage").Value & ""
        TextBox18.Text = rsBtAdo.Fields("Waka2Bh").Value & ""
        TextBox24.Text = rsBtAdo.Fields("Waka3").Value & ""
        TextBox23.Text = rsBtAdo.Fields("Waka3Tage").Value & ""
        TextBox22.Text = rsBtAdo.Fields("Waka3Bh").Value & ""
        RichTextBox2.Rtf = rsBtAdo.Fields("WakaMemo").Value & ""
        RichTextBox1.Rtf = rsBtAdo.Fields("WakaWartungsarbeiten").Value & ""
        RichTextBox3.Rtf = rsBtAdo.Fields("Anschrift").Value & ""

        ' Trim removes surrounding whitespace from the stored RTF strings, after which they are
        ' assigned again.
        RichTextBox2.Rtf = RichTextBox2.Rtf.Trim()
        RichTextBox1.Rtf = RichTextBox1.Rtf.Trim()
        RichTextBox3.Rtf = RichTextBox3.Rtf.Trim()

        ListView2.Select()

        ' The image list and media list are cleared together so that image index i belongs to the
        ' i-th media item.
        ListviewMedien.Items.Clear()
        ImageListMedien.Images.Clear()
        ListviewMedien.SmallImageList = ImageListMedien
        ImageListMedien.ImageSize = New System.Drawing.Size(24, 24)

        Try
            ' WakaMedien is read in its own Try; if reading it fails, the user is told to update
            ' the database and loading stops, while Finally still closes the recordset.
            strStr = rsBtAdo.Fields("WakaMedien").Value & ""
        Catch ex As System.Exception
            MsgBox("Ein Fehler in der Datenbank wurde festgestellt !" & vbCrLf & vbCrLf & "Fehlerbehebung: " & vbCrLf & _
                   "Öffnen Sie die 'Einstellungen' > 'Datenbank Service'" & vbCrLf & _
                   "Klicken Sie dort auf die Schaltfläche [Datenbank aktualisieren].", MsgBoxStyle.Critical, "Fehler")
            Exit Sub
        Finally
            rsBtAdo.Close()
            rsBtAdo = Nothing
        End Try

        Try
            ' Button10 writes each path followed by "*", so "\\host\share\plan.xlsx*C:\doc.txt*"
            ' splits into the two paths and a trailing empty element.
            strRecord = Split(strStr, "*")

            For index = 0 To strRecord.Length - 1
                strRecordStr = strRecord(index)
                ' The first empty element ends the list, which also skips the trailing element
                ' shown above.
                If strRecordStr = "" Then Exit For
                ' Network paths starting with "\\" get an icon chosen by extension instead of the
                ' associated shell icon.
                If Strings.Left(strRecordStr, 2) = "\\" Then
                    strText = Path.GetFileNameWithoutExtension(strRecordStr)
                    blnFileExist = File.Exists(strRecordStr)
                    If blnFileExist Then
                        strExtension = Path.GetExtension(strRecordStr)
                        If strExtension.ToLower = ".xls" Or _
                           strExtension.ToLower = ".xlsx" Or _
                           strExtension.ToLower = ".csv" Then
                            pic = pB_ErsatzIconXLS.Image
                        ElseIf strExtension.ToLower = ".jpg" Or _
                               strExtension.ToLower = ".png" Or _
                               strExtension.ToLower = ".bmp" Or _
                               strExtension.ToLower = ".gif" Then
                            pic = pB_ErsatzIconPIC.Image
                        Else
                            pic = pB_ErsatzIconTXT.Image
                        End If
                        ImageListMedien.Images.Add(pic)
                        ' The image just added is the last one, so Count - 1 is its index; the
                        ' full path goes into column 1, which Button10 reads back when saving.
                        ListviewMedien.Items.Add(strText, ImageListMedien.Images.Count - 1).SubItems.Add(strRecordStr)
                    Else
                        ' Missing files stay in the list with the error icon so they are still
                        ' saved, and their paths are collected for one message after the loop.
                        FileNotFoundCounter += 1
                        strFehlendeDateien &= If(strFehlendeDateien = "", "", ", ") & strRecordStr
                        strExtension = Path.GetExtension(strRecordStr)
                        pic = pB_IconFehler.Image
                        ImageListMedien.Images.Add(pic)
                        ListviewMedien.Items.Add(strText, ImageListMedien.Images.Count - 1).SubItems.Add(strRecordStr)
                    End If
                Else
                    ' Local files that exist get the icon Windows associates with them and skip
                    ' the rest of the loop body.
                    strText = Path.GetFileNameWithoutExtension(strRecordStr)
                    If File.Exists(strRecordStr) Then
                        Dim ico As Icon = Icon.ExtractAssociatedIcon(strRecordStr)
                        pic = ico.ToBitmap()
                        ImageListMedien.Images.Add(pic)
                        ListviewMedien.Items.Add(strText, ImageListMedien.Images.Count - 1).SubItems.Add(strRecordStr)
                        Continue For
                    End If

                    ' A local path reaches here only if the first existence check failed, so it
                    ' normally ends in the missing-file branch.
                    blnFileExist = File.Exists(strRecordStr)
                    If blnFileExist Then
                        strExtension = Path.GetExtension(strRecordStr)
                        If strExtension.ToLower = ".xls" Or _
                            strExtension.ToLower = ".xlsx" Or _
                            strExtension.ToLower = ".csv" Then
                            pic = pB_ErsatzIconXLS.Image
                        ElseIf strExtension.ToLower = ".jpg" Or _
                               strExtension.ToLower = ".png" Or _
                               strExtension.ToLower = ".bmp" Or _
                               strExtension.ToLower = ".gif" Then
                            pic = pB_ErsatzIconPIC.Image
                        Else
                            pic = pB_ErsatzIconTXT.Image
                        End If
                        ImageListMedien.Images.Add(pic)
                        ListviewMedien.Items.Add(strText, ImageListMedien.Images.Count - 1).SubItems.Add(strRecordStr)

                    Else
                        FileNotFoundCounter += 1
                        strFehlendeDateien &= If(strFehlendeDateien = "", "", ", ") & strRecordStr
                        strExtension = Path.GetExtension(strRecordStr)
                        pic = pB_IconFehler.Image
                        ImageListMedien.Images.Add(pic)
                        ListviewMedien.Items.Add(strText, ImageListMedien.Images.Count - 1).SubItems.Add(strRecordStr)
                    End If
                End If
            Next

        Catch ex As System.Exception
        End Try

        ' The message is sent after the loop, one text for a single missing file and another for
        ' several; any exception in the loop is swallowed and keeps the entries added so far.
        If FileNotFoundCounter = 1 Then
            MsgBox("Eine Mediendatei  " & strFehlendeDateien & "  wurde nicht gefunden !", MsgBoxStyle.OkOnly, "Fehler")
        ElseIf FileNotFoundCounter > 1 Then
            MsgBox("Einige Mediendateien  " & strFehlendeDateien & "  wurden nicht gefunden !", MsgBoxStyle.OkOnly, "Fehler")
        End If
    End Sub

    ''' <summary>
    ''' Every selection change reloads the data, including the reselection at the end of
    ''' Button10_Click and selection changes made while moving items.
    ''' </summary>
    Private Sub ListView2_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ListView2.SelectedIndexChanged
        WakaEinstellungenLaden()
    End Sub

    ''' <summary>
    ''' Saves the edit controls into the tblBt row of the first selected ListView2 entry, then
    ''' stores the current ListView2 order in tblWartungSetup.
    ''' </summary>
    Private Sub Button10_Click(sender As System.Object, e As System.EventArgs) Handles Button10.Click
        Dim strRecord As String
        Dim index As Integer
        Dim indexCount As Integer = 0
        Dim Dbnr As String = ""
        Dim ListIndex As Integer
        Dim ParameterIndex As Integer

        strRecord = ""

        If ListView2.SelectedIndices.Count = 0 Then Exit Sub
        ListView2.Visible = False
        For ListIndex = 0 To ListView2.Items.Count - 1
            If ListView2.Items(ListIndex).Selected Then  'Prüfen ob der Eintrag markiert ist
                Dbnr = ListView2.Items.Item(ListIndex).SubItems(2).Text
                ParameterIndex = ListIndex
                Exit For
            End If
        Next
        ListView2.Visible = True

        ' An empty DBNr in column 2 stops the save before any table is opened.
        If Dbnr = "" Then Exit Sub

        ' Daten speichern
        rsBtAdo = dbOpenRs(Cn, "SELECT * FROM tblBt", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        rsBtAdo.MoveFirst()
        rsBtAdo.Find("DBNr = '" & Dbnr & "' ")

        ' For the English UI, periods in the day and hour boxes become commas before storing; the
        ' boxes themselves are changed too.
        If Sprache = "e" Then
            TextBox13.Text = Replace(TextBox13.Text, ".", ",")
            TextBox16.Text = Replace(TextBox16.Text, ".", ",")
            TextBox20.Text = Replace(TextBox20.Text, ".", ",")
            TextBox18.Text = Replace(TextBox18.Text, ".", ",")
            TextBox23.Text = Replace(TextBox23.Text, ".", ",")
            TextBox22.Text = Replace(TextBox22.Text, ".", ",")
        End If
        rsBtAdo.Fields("Waka1").Value = Trim(TextBox10.Text)
        rsBtAdo.Fields("Waka1Tage").Value = Trim(TextBox13.Text)
        rsBtAdo.Fields("Waka1Bh").Value = Trim(TextBox16.Text)
        rsBtAdo.Fields("Waka2").Value = Trim(TextBox21.Text)
        rsBtAdo.Fields("Waka2Tage").Value = Trim(TextBox20.Text)
        rsBtAdo.Fields("Waka2Bh").Value = Trim(TextBox18.Text)
        rsBtAdo.Fields("Waka3").Value = Trim(TextBox24.Text)
        rsBtAdo.Fields("Waka3Tage").Value = Trim(TextBox23.Text)
        rsBtAdo.Fields("Waka3Bh").Value = Trim(TextBox22.Text)
        rsBtAdo.Fields("WakaMemo").Value = Trim(RichTextBox2.Rtf)
        rsBtAdo.Fields("WakaWartungsarbeiten").Value = Trim(RichTextBox1.Rtf)
        rsBtAdo.Fields("Anschrift").Value = Trim(RichTextBox3.Rtf)

        ListviewMedien.Visible = False
        ' Each media path from column 1 is followed by "*", so the stored string ends with "*",
        ' which the loader treats as the end of the list.
        For index = 0 To ListviewMedien.Items.Count - 1                                          'Anzahl aller Medieneinträge
            strRecord = strRecord & ListviewMedien.Items(index).SubItems(1).Text & "*"           'füge die Dateipfade mit * als Trennzeichen überein
        Next
        ListviewMedien.Visible = True

        rsBtAdo.Fields("WakaMedien").Value = Trim(strRecord)                                     'schreibe alle Medieneinträge in die Datenbank

        rsBtAdo.Update()
        rsBtAdo.Close()
        rsBtAdo = Nothing

        ' Parameter für die Wartung speichern
        'besteht der Parameter ?
        rsWakaAdo = dbOpenRs(Cn, "SELECT * FROM tblWartungSetup ", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        ' Every existing tblWartungSetup row first loses its DBNr, then one new row per ListView2
        ' entry is appended in list order, and finally rows left completely empty are deleted.
        If Not rsWakaAdo.EOF Then
            rsWakaAdo.MoveFirst()
        End If

        ' Rows are blanked instead of deleted so that rows carrying Monteur or Vorgabe data
        ' survive the rebuild.
        While Not rsWakaAdo.EOF
            rsWakaAdo.Fields("WakaListeDBNr").Value = ""
            rsWakaAdo.Update()
            rsWakaAdo.MoveNext()
        End While

        If Not rsWakaAdo.EOF Then
            rsWakaAdo.MoveFirst()
        End If

        For index = 0 To ListView2.Items.Count - 1
            Dbnr = ListView2.Items.Item(index).SubItems(2).Text
            ' AddNew appends each row; the recordset position left by the loop above does not
            ' matter for that.
            rsWakaAdo.AddNew()
            rsWakaAdo.Fields("WakaListeDBNr").Value = Dbnr & ""
            rsWakaAdo.Update()
        Next

        Dim Monteur As String = ""
        Dim SicherheitsVorgabe As String = ""
        Dim ArbeitsVorgabe As String = ""
        Dim MaterialVorgabe As String = ""
        Dim WerkzeugVorgabe As String = ""
        Dim ListeDBNr As String = ""

        If Not rsWakaAdo.EOF Then
            rsWakaAdo.MoveFirst()
        End If

        While Not rsWakaAdo.EOF
            Monteur = rsWakaAdo.Fields("Monteur").Value & ""

            SicherheitsVorgabe = rsWakaAdo.Fields("VorgabeSicherheit").Value & ""
            ArbeitsVorgabe = rsWakaAdo.Fields("VorgabeAufgabe").Value & ""
            MaterialVorgabe = rsWakaAdo.Fields("VorgabeMaterial").Value & ""
            WerkzeugVorgabe = rsWakaAdo.Fields("VorgabeWerkzeug").Value & ""

            ListeDBNr = rsWakaAdo.Fields("WakaListeDBNr").Value & ""

            ' Only rows where all six fields are empty are deleted; this removes the blanked list
            ' rows from before, while the rows just added keep their DBNr.
            If Monteur = "" And SicherheitsVorgabe = "" And ArbeitsVorgabe = "" And MaterialVorgabe = "" And WerkzeugVorgabe = "" And ListeDBNr = "" Then
                rsWakaAdo.Delete(ADODB.AffectEnum.adAffectCurrent)
            End If
            rsWakaAdo.MoveNext()
        End While
        rsWakaAdo.Close()
        rsWakaAdo = Nothing

        ListView2.Visible = True
        ' Reselecting the saved entry fires SelectionChanged, which reloads the stored values, for
        ' example the comma-converted numbers.
        ListView2.Items.Item(ParameterIndex).Selected = True
        ListView2.Select()
    End Sub

    ''' <summary>
    ''' Appends the chosen safety text as a new line in RichTextBox1, labelled in the UI language;
    ''' when VorgabeLöschenFlag is 1 a selection change adds nothing.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        If VorgabeLöschenFlag = 1 Then Exit Sub
        If Sprache = "e" Then
            ' Assigning the Text property replaces the box content with plain text, so any RTF
            ' formatting in it is not kept.
            If Len(RichTextBox1.Text) = 0 Then
                RichTextBox1.Text = "Security:  " & ComboBox2.Text        ' Gemeinsamer Text die Sprachversionen
            Else
                RichTextBox1.Text = RichTextBox1.Text & vbLf & "Security:  " & ComboBox2.Text  ' Gemeinsamer Text die Sprachversionen
            End If
        Else
            If Len(RichTextBox1.Text) = 0 Then
                RichTextBox1.Text = "Sicherheit:  " & ComboBox2.Text        ' Gemeinsamer Text die Sprachversionen
            Else
                RichTextBox1.Text = RichTextBox1.Text & vbLf & "Sicherheit:  " & ComboBox2.Text  ' Gemeinsamer Text die Sprachversionen
            End If
        End If
    End Sub

    ''' <summary>
    ''' Works like the safety combo box, but adds the chosen task line to RichTextBox1 instead.
    ''' </summary>
    Private Sub ComboBox3_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox3.SelectedIndexChanged
        If VorgabeLöschenFlag = 1 Then Exit Sub
        If Sprache = "e" Then
            If Len(RichTextBox1.Text) = 0 Then
                RichTextBox1.Text = "The work:  " & ComboBox3.Text
            Else
                RichTextBox1.Text = RichTextBox1.Text & vbLf & "The work:  " & ComboBox3.Text
            End If
        Else
            If Len(RichTextBox1.Text) = 0 Then
                RichTextBox1.Text = "Aufgabe:  " & ComboBox3.Text
            Else
                RichTextBox1.Text = RichTextBox1.Text & vbLf & "Aufgabe:  " & ComboBox3.Text
            End If
        End If
    End Sub

End Class
