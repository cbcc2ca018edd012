' Handles the analysis data of this form: it deletes ALabor and AProbenbehandlung entries from
' tblAnalyseSetup, copies the analysis shown in lvAnalyse to the clipboard or appends it to a text
' file as tab-separated lines, and imports a .wva file into tblAnalyse. Both exports read columns
' 1, 3, 5 and 2 of each list row and build one line per row. The import reads the file line by
' line and waits for the <KOPFENDE> marker. It then keeps the latest P line as header and buffers
' W lines, and each B line turns the buffer into records for the header's date and ABrunnen value.
' The delete and import handlers share the form-level recordsets rsWWAdo and rsWWAdoS, close them
' when done, and then refresh the combos or the list view.
Imports ADODB
Imports System.IO
Imports System.Text

Partial Public Class frmModule
    Inherits System.Windows.Forms.Form

    '************************************************************************************************
    Private Sub Button47_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button47.Click
        'AnalyseSetup: Datensatz aus der DB löschen
        '********************************************
        If cbAE_Labor.Text = "" Then
            ' An empty combo means there is nothing to delete, so no prompt is shown.
            Exit Sub
        End If

        ' Sprache "e" gives English texts; any other value gives the German ones.
        If Sprache = "e" Then
            If DialogResult.No = MessageBox.Show("Delete entry ?", "Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Stop) Then
                Exit Sub 'Datensatz nicht löschen !
            End If
        Else
            If DialogResult.No = MessageBox.Show("Eintrag löschen ?", "Löschen", MessageBoxButtons.YesNo, MessageBoxIcon.Stop) Then
                Exit Sub 'Datensatz nicht löschen !
            End If
        End If
        ' The whole setup table is opened with a client cursor and optimistic locking, so that
        ' Find and Delete work on the loaded rows and the delete is written back to the table.
        rsWWAdo = dbOpenRs(Cn, "SELECT * FROM tblAnalyseSetup", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        ' Find searches forward from the current row, so the cursor starts at the first record.
        If Not rsWWAdo.EOF Then rsWWAdo.MoveFirst()

        ' entry löschen ...
        rsWWAdo.Find("ALabor = '" & cbAE_Labor.Text.Replace("'", "''") & "' ")
        ' When Find has no match it leaves the recordset at EOF, and nothing is deleted. Only the
        ' first matching row is removed, so any duplicates stay. Quotes in the label were doubled
        ' so that names with an apostrophe still match.
        If Not rsWWAdo.EOF Then rsWWAdo.Delete(AffectEnum.adAffectCurrent)

        ' The shared recordset is closed and released before the combos are refilled.
        rsWWAdo.Close()
        rsWWAdo = Nothing

        ' Refilling the combos removes the deleted entry from the selection.
        AnalyseCombosFüllen()
    End Sub
    '************************************************************************************************

    Private Sub Button37_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button37.Click
        'AnalyseSetup: Datensatz aus der DB löschen
        '********************************************
        If cbAE_ProbBehand.Text = "" Then
            ' An empty combo means there is nothing to delete, so no prompt is shown.
            Exit Sub
        End If

        If Sprache = "e" Then
            If DialogResult.No = MessageBox.Show("Delete entry ?", "Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Stop) Then
                Exit Sub 'Datensatz nicht löschen !
            End If
        Else
            If DialogResult.No = MessageBox.Show("Eintrag löschen ?", "Löschen", MessageBoxButtons.YesNo, MessageBoxIcon.Stop) Then
                Exit Sub 'Datensatz nicht löschen !
            End If
        End If
        rsWWAdo = dbOpenRs(Cn, "SELECT * FROM tblAnalyseSetup", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        If Not rsWWAdo.EOF Then rsWWAdo.MoveFirst()

        ' entry löschen ...
        rsWWAdo.Find("AProbenbehandlung = '" & cbAE_ProbBehand.Text & "' ")
        ' The match is on AProbenbehandlung, and only the first matching row is deleted.
        If Not rsWWAdo.EOF Then rsWWAdo.Delete(AffectEnum.adAffectCurrent)

        rsWWAdo.Close()
        rsWWAdo = Nothing

        ' Refilling the combos removes the deleted treatment from the selection.
        AnalyseCombosFüllen()
    End Sub


    '***********************************************************************************************************
    Private Sub butA_ExportSEBAM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butA_ExportSEBAM.Click
        'Analyse-Daten aus dem Listview, aktuell ausgewählte Analyse, in die Zwischenablage exportieren
        ' Werte einer Zeile werden durch TAB getrennt
        '*******************************************************************************************************************************
        Dim Listitem(5000) As String
        Dim i As Integer
        Dim i2 As Integer
        Dim AParameter As String
        Dim AWert As String
        Dim AGrenzwert As String
        Dim ASonder As String
        Dim sAusgabe As String

        ' Listitem has slots 0 to 5000, one per list row.
        i = 0
        i2 = 0
        sAusgabe = ""

        ' The export only runs when the option for a single analysis is checked; otherwise a
        ' message is shown.
        If rbA_Avom.Checked = True Then
            ' Every row is exported (the list counts from 0). The first row's first column holds
            ' the analysis date used in the export file name.
            For i = 0 To lvAnalyse.Items.Count - 1

                ' The parameter is cut to its first four characters, so "Nitrat" is exported as
                ' "Nitr".
                AParameter = lvAnalyse.Items(i).SubItems(1).Text
                AParameter = Microsoft.VisualBasic.Left(AParameter, 4)
                AWert = lvAnalyse.Items(i).SubItems(3).Text
                AGrenzwert = lvAnalyse.Items(i).SubItems(5).Text
                ASonder = lvAnalyse.Items(i).SubItems(2).Text
                ' Only the first character of column 2 is kept as the special marker.
                ASonder = Microsoft.VisualBasic.Left(ASonder, 1)

                ' A row with parameter "Nitrat", value 12, limit 50 and marker "<" becomes "Nitr",
                ' TAB, "12", TAB, "50", TAB, "<", then CR LF.
                Listitem(i) = AParameter & vbTab & AWert & vbTab & AGrenzwert & vbTab & ASonder & vbCrLf
            Next
            ' The clipboard is cleared first, so an empty list leaves it empty instead of holding
            ' older content.
            Clipboard.Clear()

            ' After the loop, i equals the item count. Slot i was never filled and adds
            ' nothing.
            For i2 = 0 To i
                sAusgabe = sAusgabe & Listitem(i2)
            Next
            ' SetText is only called with a non-empty string.
            If sAusgabe <> "" Then Clipboard.SetText(sAusgabe)

        Else
            If Sprache = "e" Then
                MsgBox("Please select first an analysis.    " & vbLf & "Enable the option   " & vbLf & "'Anayse from'  ", MsgBoxStyle.Exclamation, "Unable to export")
            Else
                MsgBox("Wählen Sie bitte zuerst eine Analyse aus.    " & vbLf & "Aktivieren Sie hierzu die Option   " & vbLf & "'Anayse vom'   ", MsgBoxStyle.Exclamation, "Export nicht möglich")
            End If
        End If

    End Sub
    '*******************************************************************************************************************************
    Private Sub butA_ImportSEBAM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butA_ImportSEBAM.Click
        'Analyse-Daten aufbereiten aus der exportierten Sebam Datei und in die DB speichern
        ' Importdatei im .wva Format öffnen, Kopfdaten werden erst ab dem Flag "<KOPFENDE>" ausgewertet
        '*******************************************************************************************************************************
        Dim i As Integer
        ' Split replaces these arrays with new ones of the field count, so the declared sizes only
        ' matter before the first P or W line.
        Dim AKopf(30) As String      '   Kopfzeile von SEBAM
        Dim AStoff(150) As String    '   Variablen in Sebam, 151 Analysen maximal
        ' Each row holds fields 0 to 4 of one W line, and i3 points to the next free row.
        Dim resp(150, 10) As String  '   zerlegte Daten der Variablen aus den Zeilen der Sebam-Analysen-Datei
        Dim AParameter As String
        Dim j As Integer
        Dim iFehlt As Integer
        Dim i2 As Integer
        Dim ALaborort As String
        Dim AParameterBez As String
        Dim ALabor As String
        Dim ADatum As String
        Dim AEinheit As String
        Dim AGrenzwert As String
        Dim AProbeSonder As String
        Dim teildatum As DateTime
        Dim DatumNumWert As Long
        Dim strData As String
        Dim Dateiname As String = ""
        Dim kopfende As Boolean = False
        Dim i3 As Integer
        Dim SQLM As String
        Dim JetzDatum As String

        '   *******************************   Dateiauswahl

        With OpenFileDialog1
            .Filter = "SEBAM Datei |*.wva|Alle Dateien (*.*)|*.*"
            .FilterIndex = 1
            .InitialDirectory = My.Application.Info.DirectoryPath
            .Title = "Auswahl SEBAM Importdatei"
            .FileName = ""
            ' When the dialog is cancelled Dateiname stays empty, the import is skipped, and the
            ' list view is still refreshed at the end.
            If .ShowDialog() = DialogResult.OK Then Dateiname = .FileName
        End With

        If Dateiname = "" Then
            'Datei wurde nicht gewählt
        Else
            SQLM = Dateiname
        End If

        If Dateiname <> "" Then

            ALaborort = ""
            JetzDatum = ""
            iFehlt = 0
            i3 = 0
            AEinheit = ""
            AGrenzwert = ""

            '   *******************************    Inputfile lesen

            Using strInputstream As New StreamReader(Dateiname, System.Text.Encoding.Default)
            Do
                strData = strInputstream.ReadLine
                ' i counts every line read. Reading stops at a line starting with "<Ende" or once
                ' more than 500 lines have been read.
                If Microsoft.VisualBasic.Left(strData, 5) = "<Ende" Or i > 500 Then
                    Exit Do
                End If

                ' Double and single quotes are removed so that the field values cannot break the
                ' quoted filters and SQL built later.
                strData = Replace(strData, Chr(34), "") & ""   'Anführungszeichen (") entfernen
                strData = Replace(strData, Chr(39), "") & ""

                If strData IsNot Nothing Then

                    ' *********   TextZeilen stehen lassen ********
                    If Microsoft.VisualBasic.Left(strData, 10) = "Laborname:" Then
                        ' Everything after the ten characters "Laborname:" becomes ALaborort, so
                        ' "Laborname:XYZ" gives "XYZ". It is stored as ALabor in every record.
                        ALaborort = Microsoft.VisualBasic.Right(strData, Microsoft.VisualBasic.Len(strData) - 10)

                    ElseIf Microsoft.VisualBasic.Left(strData, 10) = "<KOPFENDE>" Then
                        ' P, W and B lines are ignored until this marker has been seen.
                        kopfende = True

                        ' ***********   Loop für die 3 Zeilen der Analysendaten *************
                    ElseIf Microsoft.VisualBasic.Left(strData, 1) = "P" And kopfende = True Then
                        ' Only the latest P line is kept; fields 3, 5 and 7 are used when the next
                        ' B line arrives.
                        AKopf = Microsoft.VisualBasic.Split(strData, vbTab)
                    ElseIf Microsoft.VisualBasic.Left(strData, 1) = "W" And kopfende = True Then
                        AStoff = Microsoft.VisualBasic.Split(strData, vbTab)

                        If Microsoft.VisualBasic.Left(strData, 1) = "W" Then ' Kopf-Analysennummer suchen
                            For j = 0 To 4
                                ' Field 0 is the "W" itself, which is checked again when the
                                ' records are written.
                                resp(i3, j) = Microsoft.VisualBasic.Trim(AStoff(j) & "")
                            Next
                            i3 = i3 + 1
                        End If

                    ElseIf Microsoft.VisualBasic.Left(strData, 1) = "B" And kopfende = True Then
                        'Kopfdaten -> Datensätze anlegen für die Zeilen, die mit B beginnen
                        ALabor = Microsoft.VisualBasic.Trim(AKopf(7)) & ""
                        ' Header field 7 is the ABrunnen value of the records, and field 3 must be
                        ' a date.
                        AParameterBez = Microsoft.VisualBasic.Trim(AKopf(3)) & ""   ' Datum aus Spalte 3
                        ' *******************   Datensatz öffnen bzw. anlegen, wenn Datum auch Datum ist  ********************

                        If IsDate(AParameterBez) = True Then
                            ' The date text is converted with the current culture's date format.
                            teildatum = AParameterBez
                            ' ToOADate gives days since the OLE base date as a Double, and
                            ' assigning it to a Long rounds away any time of day, so records are
                            ' keyed per day.
                            DatumNumWert = teildatum.ToOADate    'Datum in LongNummer
                            ' Ordering by AParameter means a prefix Find hits the alphabetically
                            ' first matching setup entry.
                            rsWWAdoS = dbOpenRs(Cn, "SELECT * FROM tblAnalyseSetup order by AParameter ", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                            ' Loads the records that already exist for this ABrunnen value and day
                            ' number. The day number is compared as text.
                            rsWWAdo = dbOpenRs(Cn, "SELECT * FROM tblAnalyse WHERE ABrunnen = '" & ALabor & "' AND  ADatumwert = '" & DatumNumWert.ToString & "' order by ADatumwert ", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

                            ' Records are only written when none exist for this date and ABrunnen
                            ' value, so importing the same file again adds nothing.
                            If rsWWAdo.EOF = True Then
                                ' The loop runs to i3 inclusive. That row was never filled, so the
                                ' "W" check skips it.
                                For i2 = 0 To i3
                                    If resp(i2, 0) = "W" Then              ' Wenn Kopfanalyse dann Analyse abspeichern

                                        AParameter = resp(i2, 1) & ""
                                        ' The first four characters of field 2 give the treatment
                                        ' code. When it is "X" or empty, header field 5 is used
                                        ' instead.
                                        ADatum = Microsoft.VisualBasic.Left(resp(i2, 2) & "", 4) & ""

                                        If ADatum = "X" Or ADatum = "" Then
                                            AProbeSonder = Microsoft.VisualBasic.Trim(AKopf(5)) & ""
                                        Else
                                            AProbeSonder = ADatum
                                        End If

                                        If Len(AProbeSonder) > 0 Then
                                            AProbeSonder = Microsoft.VisualBasic.Left(AProbeSonder, 1)
                                        End If

                                        'AnalyseSetup: Datensatz aus der DB holen
                                        ' **************** Parameter mit Grenzwert und Einheit aus dem Setup übernehmen:
                                        rsWWAdoS.MoveFirst()
                                        ' This is a prefix match: "Nitr" finds the setup entry
                                        ' "Nitrat" and takes its full name, unit and limit. On a
                                        ' miss, iFehlt is counted and the short name is stored
                                        ' with an empty unit and limit.
                                        rsWWAdoS.Find("AParameter like '" & AParameter & "%'")
                                        If rsWWAdoS.EOF Then
                                            iFehlt = iFehlt + 1
                                        Else
                                            AParameter = rsWWAdoS.Fields("AParameter").Value & ""
                                            AEinheit = rsWWAdoS.Fields("AEinheit").Value & ""
                                            AGrenzwert = rsWWAdoS.Fields("AGrenzwert").Value & ""
                                        End If

                                        'AnalyseSetup: Datensatz aus der DB holen
                                        ' **************** Probenbehandlung aus dem Setup übernehmen:
                                        rsWWAdoS.MoveFirst()
                                        ' The first character of the treatment code is matched as
                                        ' a prefix of the setup treatment names.
                                        rsWWAdoS.Find("AProbenbehandlung like '" & AProbeSonder & "%'")
                                        If rsWWAdoS.EOF Then
                                            iFehlt = iFehlt + 1
                                        Else
                                            AProbeSonder = rsWWAdoS.Fields("AProbenbehandlung").Value & ""
                                        End If

                                        'AnalyseSetup: Datensatz aus der DB holen
                                        rsWWAdoS.MoveFirst()
                                        ' A lab name missing from the setup is added as a new
                                        ' setup row, so that later Finds and the combos include
                                        ' it.
                                        rsWWAdoS.Find("ALabor = '" & ALaborort & "'")
                                        If rsWWAdoS.EOF Then
                                            rsWWAdoS.AddNew()
                                            rsWWAdoS.Fields("ALabor").Value = ALaborort
                                            rsWWAdoS.Update()
                                        End If

                                        'AnalyseSetup: Datensatz aus der DB holen
                                        rsWWAdoS.MoveFirst()
                                        ' An ABrunnen value missing from the setup is added in the
                                        ' same way.
                                        rsWWAdoS.Find("ABrunnen = '" & ALabor & "'")
                                        If rsWWAdoS.EOF Then
                                            rsWWAdoS.AddNew()
                                            rsWWAdoS.Fields("ABrunnen").Value = ALabor
                                            rsWWAdoS.Update()
                                        End If

                                        ' **************** Analyseparameter mit Grenzwert, Einheit und Laborwerten anlegen
                                        rsWWAdo.AddNew()
                                        rsWWAdo.Fields("ADatum").Value = AParameterBez
                                        rsWWAdo.Fields("ADatumWert").Value = DatumNumWert.ToString
                                        rsWWAdo.Fields("AParameter").Value = AParameter & ""
                                        rsWWAdo.Fields("AProbenbehandlung").Value = AProbeSonder & ""
                                        ' Field 3 of the W line is the special marker and field 4
                                        ' is the measured value.
                                        rsWWAdo.Fields("ASonderzeichen").Value = resp(i2, 3) & ""
                                        rsWWAdo.Fields("ABemerkungen").Value = ""
                                        rsWWAdo.Fields("AWert").Value = resp(i2, 4) & ""
                                        rsWWAdo.Fields("AEinheit").Value = AEinheit & ""
                                        rsWWAdo.Fields("AGrenzwert").Value = AGrenzwert
                                        rsWWAdo.Fields("ABrunnen").Value = ALabor
                                        rsWWAdo.Fields("ALabor").Value = ALaborort
                                        rsWWAdo.Update()

                                        ' The reset keeps a later parameter that is missing from
                                        ' the setup from inheriting this unit and limit.
                                        AEinheit = ""
                                        AGrenzwert = ""
                                        AParameter = ""
                                    End If

                                Next i2
                            End If
                        End If

                        ' After every B line the buffers are emptied, so each group of P, W and B
                        ' lines is imported on its own.
                        i3 = 0
                        Array.Clear(AKopf, 0, AKopf.Length)
                        Array.Clear(AStoff, 0, AStoff.Length)
                        Array.Clear(resp, 0, resp.Length)
                        ' The recordsets are only opened when the date was valid, hence the
                        ' Nothing checks.
                        If rsWWAdo IsNot Nothing Then rsWWAdo.Close()
                        rsWWAdo = Nothing
                        If rsWWAdoS IsNot Nothing Then rsWWAdoS.Close()
                        rsWWAdoS = Nothing
                    End If
                End If
                i = i + 1
            Loop While strData IsNot Nothing
            End Using
        End If
        ' Checking the option for all analyses and calling its handler directly refills the list
        ' view with the imported data.
        rbA_GespA.Checked = True
        rbA_GespA_MouseUp(Nothing, Nothing) '   Listviewfüllung wird direkt ausgelöst
    End Sub
    '*******************************************************************************************************************************
    Private Sub butA_ExportDatei_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butA_ExportDatei.Click
        'Analyse-Daten aus dem Listview, aktuell ausgewählte Analyse, als Textdatei exportieren
        ' Werte einer Zeile werden durch TAB getrennt
        '*********************************************************************************************************************************
        Dim Datei As String
        Dim sAusgabe As String
        Dim Listitem(5000) As String
        Dim i As Integer
        Dim i2 As Integer
        Dim AParameter As String
        Dim AWert As String
        Dim AGrenzwert As String
        Dim ASonder As String
        ' The archive folder and the ANlageName folder come from frmMain.
        Dim ANlageName As String = frmMain.ArchivAnlagenName
        Dim ArchivPfad As String = frmMain.ArchivPfad

        ' Wenn kein ArchivPfad gefunden wird dann aus der INI-Datei lesen
        If ArchivPfad = "" Then
            ' When frmMain has no archive path, it is read from the INI file into the shared
            ' StringBuilder sb.
            INI.iniR("My.Settings", "ArchivPfad", "", sb, sb.Capacity, INIDatei)
            ArchivPfad = sb.ToString()
        End If

        With SaveFileDialog1
            .Filter = "Text Datei |*.txt|csv Datei |*.csv|Alle Dateien (*.*)|*.*"
            .FilterIndex = 1
            If ArchivPfad = "" Then
                .InitialDirectory = My.Application.Info.DirectoryPath
            Else
                ' ANlageName is appended with no separator, so ArchivPfad must end with one.
                .InitialDirectory = ArchivPfad & ANlageName
            End If

            ' An empty list view leaves the date out of the file name, because this runs before
            ' the option check.
            .FileName = "Export SEBAM_Analyse vom " & If(lvAnalyse.Items.Count > 0, lvAnalyse.Items(0).SubItems(0).Text, "")
            .Title = "SEBAM Export Analyse in Datei"
            ' Cancelling the dialog ends the export before any data is read.
            If .ShowDialog() <> DialogResult.OK Then Exit Sub


        End With
        Datei = SaveFileDialog1.FileName       ' Dateiname wird gebildet

        i = 0
        i2 = 0
        sAusgabe = ""

        ' As in the clipboard export, only a single selected analysis can be written.
        If rbA_Avom.Checked = True Then
            For i = 0 To lvAnalyse.Items.Count - 1

                AParameter = lvAnalyse.Items(i).SubItems(1).Text
                AParameter = Microsoft.VisualBasic.Left(AParameter, 4)
                AWert = lvAnalyse.Items(i).SubItems(3).Text
                AGrenzwert = lvAnalyse.Items(i).SubItems(5).Text
                ASonder = lvAnalyse.Items(i).SubItems(2).Text
                ASonder = Microsoft.VisualBasic.Left(ASonder, 1)

                Listitem(i) = AParameter & vbTab & AWert & vbTab & AGrenzwert & vbTab & ASonder & vbCrLf
            Next
            ' Slot i is empty.
            For i2 = 0 To i
                sAusgabe = sAusgabe & Listitem(i2)
            Next

            ' The writer opens in append mode, so choosing an existing file adds this analysis at
            ' its end.
            Dim writer As New System.IO.StreamWriter(Datei, True)
            ' WriteLine adds one more line break after the last row's CR LF.
            writer.WriteLine(sAusgabe)
            writer.Close()

        Else
            If Sprache = "e" Then
                MsgBox("Please select first an analysis.    " & vbLf & "Enable the option   " & vbLf & "'Anayse from'  ", MsgBoxStyle.Exclamation, "Unable to export")
            Else
                MsgBox("Wählen Sie bitte zuerst eine Analyse aus.    " & vbLf & "Aktivieren Sie hierzu die Option   " & vbLf & "'Anayse vom'   ", MsgBoxStyle.Exclamation, "Export nicht möglich")
            End If
        End If

    End Sub
    '*******************************************************************************************************************************
End Class
