' Event handlers on the main form for the database and spreadsheet source tabs, the data-type help
' panel and a one-shot timer. The two browse buttons share OpenFileDialog1, write the chosen file
' into their path box and then call inOPCDBspeichern. The test buttons and key releases in the
' date pickers call WertHolenAusQuelleTest_MDB or WertHolenAusQuelleTest_XLS to read a value for
' the picked date. CBTypXLS switches the spreadsheet inputs between cell addresses and column
' numbers. cbTypAlle hides every help picture and then shows only the ones for the chosen type,
' with Sprache = "e" selecting English texts and any other value German ones.
Partial Public Class frmMain


    ''' <summary>
    ''' Lets the user pick a source database file and starts the dialog in the folder typed in
    ''' txtQuellpfad_MDB, falling back to the application folder. After a pick the box holds a full
    ''' file path such as ...\werte.mdb, not a folder, so Directory.Exists returns False and the
    ''' next browse opens in the application folder again.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim Startpfad As String
        Dim BackValue As String = ""


        ' An empty box has no folder to start from, so the application's own directory is used.
        If txtQuellpfad_MDB.Text = "" Then
            Startpfad = My.Application.Info.DirectoryPath
        Else
            ' False both for a missing folder and for a path that names a file, and both fall back
            ' to the application directory.
            If IO.Directory.Exists(txtQuellpfad_MDB.Text) = False Then
                Startpfad = My.Application.Info.DirectoryPath
            Else
                Startpfad = txtQuellpfad_MDB.Text
            End If
        End If


        ' OpenFileDialog1 is shared with Button7, so every property the dialog depends on is set
        ' again here; otherwise the spreadsheet filter or title from the last Button7 use would
        ' carry over.
        With OpenFileDialog1

            ' Only the exact value "e" gives English texts; every other value of Sprache,
            ' including an empty one, gives the German texts.
            If Sprache = "e" Then
                .Filter = "Source database (*.mdb) |*.mdb|Source database (*.accdb) |*.accdb|All Files (*.*)|*.*"
                ' FilterIndex is 1-based, so 1 preselects the first pair, the *.mdb filter, even
                ' though the *.accdb pair is also offered.
                .FilterIndex = 1
                .InitialDirectory = Startpfad
                .Title = "Path to Source database"
            Else
                .Filter = "Quell-Datenbank (*.mdb) |*.mdb|Quell-Datenbank (*.accdb) |*.accdb|Alle Dateien (*.*)|*.*"
                .FilterIndex = 1
                .InitialDirectory = Startpfad
                .Title = "Pfad zur Quelldatei"
            End If
            ' Clearing FileName stops the previous choice, which may be a spreadsheet picked
            ' through Button7, from being offered as the default.
            .FileName = ""

            ' Only OK copies the file name, so Cancel or closing the dialog leaves BackValue as
            ' "".
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                BackValue = .FileName
            End If

        End With

        ' An empty result means the dialog was cancelled, so the text box and whatever
        ' inOPCDBspeichern stores stay unchanged.
        If BackValue = "" Then
            Exit Sub
        Else
            txtQuellpfad_MDB.Text = BackValue
            ' Runs only after the text box holds the new path, so inOPCDBspeichern sees the new
            ' value.
            inOPCDBspeichern()
        End If
    End Sub


    ''' <summary>
    ''' Runs the database test read once, then moves focus to DateTimePickerMDB so that keyboard
    ''' changes to the date trigger its KeyUp handler and repeat the test.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        WertHolenAusQuelleTest_MDB()
        DateTimePickerMDB.Focus()
    End Sub

    ''' <summary>
    ''' Every key release in the picker reruns the test read, including arrow keys that step the
    ''' date, so each new date is checked at once. Changing the date with the mouse does not raise
    ''' this event.
    ''' </summary>
    Private Sub DateTimePickerMDB_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePickerMDB.KeyUp
        WertHolenAusQuelleTest_MDB()
    End Sub

    ''' <summary>
    ''' Spreadsheet counterpart of Button5_Click, with the same start-folder fallback and cancel
    ''' handling, working on txtQuellpfad_XLS and the same shared OpenFileDialog1.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Dim Startpfad As String
        Dim BackValue As String = ""


        If txtQuellpfad_XLS.Text = "" Then
            Startpfad = My.Application.Info.DirectoryPath
        Else
            ' A box that already holds a picked file path fails this test, so the application
            ' folder is used as the start folder.
            If IO.Directory.Exists(txtQuellpfad_XLS.Text) = False Then
                Startpfad = My.Application.Info.DirectoryPath
            Else
                Startpfad = txtQuellpfad_XLS.Text
            End If
        End If


        With OpenFileDialog1

            If Sprache = "e" Then
                ' FilterIndex 1 preselects *.xls, and *.xlsx and all files stay available in the
                ' filter list.
                .Filter = "Source file (*.xls) |*.xls|Source file (*.xlsx) |*.xlsx|All files (*.*)|*.*"
                .FilterIndex = 1
                .InitialDirectory = Startpfad
                .Title = "Path to Source file"
            Else
                .Filter = "Quell-Datei (*.xls) |*.xls|Quell-Datei (*.xlsx) |*.xlsx|Alle Dateien (*.*)|*.*"
                .FilterIndex = 1
                .InitialDirectory = Startpfad
                .Title = "Pfad zur Quelldatei"
            End If
            ' Reset so a database file picked through Button5 is not preselected here.
            .FileName = ""

            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                BackValue = .FileName
            End If

        End With

        ' A cancelled dialog leaves txtQuellpfad_XLS untouched and skips inOPCDBspeichern.
        If BackValue = "" Then
            Exit Sub
        Else
            txtQuellpfad_XLS.Text = BackValue
            inOPCDBspeichern()
        End If
    End Sub

    Private Sub Label57_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label57.Click

    End Sub

    Private Sub Label51_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblErmittelterWertXLS.Click

    End Sub

    ''' <summary>
    ''' Runs the spreadsheet test read and then focuses DateTimePickerXLS so later key presses there
    ''' repeat it.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        WertHolenAusQuelleTest_XLS()
        DateTimePickerXLS.Focus()
    End Sub

    ''' <summary>
    ''' As with the database picker, each key release reruns WertHolenAusQuelleTest_XLS for the date
    ''' now shown.
    ''' </summary>
    Private Sub DateTimePickerXLS_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePickerXLS.KeyUp
        WertHolenAusQuelleTest_XLS()
    End Sub

    ''' <summary>
    ''' Column numbers must be whole numbers, so only the digits 0 to 9 and Backspace are let
    ''' through; setting e.Handled to True drops every other typed character before it reaches the
    ''' box.
    ''' </summary>
    Private Sub txtXLSparameterSpalte_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtXLSparameterSpalte.KeyPress
        Select Case e.KeyChar
            ' The empty Case body is deliberate: keys matched here are not handled and therefore
            ' reach the text box.
            Case ControlChars.Back, "0", "1", "2", "3", "4", "5", "6", "7", "8", "9"
            Case Else
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Same digit-only filter as the parameter column box, because the date column is also given as
    ''' a column number such as 1.
    ''' </summary>
    Private Sub txtXLSdatumSpalte_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtXLSdatumSpalte.KeyPress
        Select Case e.KeyChar
            Case ControlChars.Back, "0", "1", "2", "3", "4", "5", "6", "7", "8", "9"
            Case Else
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Spreadsheet types ending in _1 locate values by cell address (e.g. B2), and those ending in
    ''' _2 by column number (e.g. 11). The matching pair of text boxes is shown and the other pair
    ''' hidden, and Label57 and Label56 are relabelled. Any other text leaves labels and visibility
    ''' as they were.
    ''' </summary>
    Private Sub CBTypXLS_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBTypXLS.SelectedValueChanged
        If Sprache = "e" Then
            ' The xls and xlsx variants share one layout, so only the _1 or _2 suffix decides the
            ' input mode.
            If Me.CBTypXLS.Text = "xls_1" Or Me.CBTypXLS.Text = "xlsx_1" Then
                'xls_1 ist eine Datei mit nur ETT, 
                Label57.Text = "Cell, which contains the measured value (e.g. B2)"
                Label56.Text = "Cell, which contains the date (e.g. A2)"
                ' Example: choosing xlsx_1 hides both column-number boxes and shows the cell
                ' boxes, where the user types addresses such as B2 for the value and A2 for the
                ' date.
                Me.txtXLSparameterSpalte.Visible = False
                Me.txtXLSdatumSpalte.Visible = False
                Me.txtXLSparameterZelle.Visible = True
                Me.txtXLSdatumZelle.Visible = True

            ElseIf Me.CBTypXLS.Text = "xls_2" Or Me.CBTypXLS.Text = "xlsx_2" Then
                'xls_2 ist eine Datei mit Sammelzeilen, Tabelle mit Spalten für ETT und Datum
                Label57.Text = "Column No. of parameter (e.g. 11)"
                Label56.Text = "Column No. of Date (e.g. 1)"
                ' Example: choosing xls_2 shows the column boxes, where the user enters numbers
                ' such as 11 and 1, and their KeyPress handlers accept digits only.
                Me.txtXLSparameterSpalte.Visible = True
                Me.txtXLSdatumSpalte.Visible = True
                Me.txtXLSparameterZelle.Visible = False
                Me.txtXLSdatumZelle.Visible = False

            End If
        Else
            ' The German branch repeats the same visibility switches with German labels, so any
            ' change to which boxes appear has to be made in both branches.
            If Me.CBTypXLS.Text = "xls_1" Or Me.CBTypXLS.Text = "xlsx_1" Then
                'xls_1 ist eine Datei mit nur ETT, 
                Label57.Text = "Zelle, die den Messwert enthält (z.B. B2)"
                Label56.Text = "Zelle, die das Einlesedatum enthält (z.B. A2)"
                Me.txtXLSparameterSpalte.Visible = False
                Me.txtXLSdatumSpalte.Visible = False
                Me.txtXLSparameterZelle.Visible = True
                Me.txtXLSdatumZelle.Visible = True

            ElseIf Me.CBTypXLS.Text = "xls_2" Or Me.CBTypXLS.Text = "xlsx_2" Then
                'xls_2 ist eine Datei mit Sammelzeilen, Tabelle mit Spalten für ETT und Datum
                Label57.Text = "SpaltenNr. vom Parameter (z.B. 11)"
                Label56.Text = "SpaltenNr. vom Datum (z.B. 1)"
                Me.txtXLSparameterSpalte.Visible = True
                Me.txtXLSdatumSpalte.Visible = True
                Me.txtXLSparameterZelle.Visible = False
                Me.txtXLSdatumZelle.Visible = False

            End If

        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the help panel for the chosen data type. First every help picture, Label60 and
    ''' lbCSV4_123 are hidden, then the matching branch shows only its own pictures and sets
    ''' Label59. Without the reset, pictures from the previously chosen type would stay on screen.
    ''' </summary>
    Private Sub cbTypAlle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbTypAlle.SelectedIndexChanged
        pbHelpTyp1_1.Visible = False
        pbHelpTyp1_2.Visible = False
        pbHelpTyp2_1.Visible = False
        pbHelpTyp2_2.Visible = False
        pbHelpH260.Visible = False
        pbHelpTyp4_1.Visible = False
        pbHelpDB.Visible = False
        enPBcsv1.Visible = False
        enPBcsv2.Visible = False
        enPBcsv3.Visible = False
        enPBmdb.Visible = False
        pbCSV4_V23.Visible = False
        pbcsv4_V1.Visible = False
        pbcsv4_V2.Visible = False
        pbcsv4_V3.Visible = False
        lbCSV4_123.Visible = False
        ' Every data-type branch shows Label60 again, but the general help entry does not, so it
        ' stays hidden for that entry.
        Label60.Visible = False


        ' The item texts differ by language ("Generally" here, "Allgemein" in the German branch).
        ' A text that no branch matches leaves every picture hidden and keeps the old Label59
        ' text, because Label59 is not cleared above.
        If Sprache = "e" Then

            ' The general help is text only, so no picture is made visible.
            If cbTypAlle.Text = "Generally" Then
                Label59.Text = "General Quick Help" & vbCrLf & vbCrLf & "- Top left you see the operation log, in which the 'External Data'   " & vbCrLf & _
                "  are stored." & vbCrLf & _
                "- Select a parameter (hook). Then click right on the parameter name. " & vbCrLf & _
                "- Select the tab of the required data type. " & vbCrLf & _
                "- Enter the connection data for the data source. " & vbCrLf & "- Save the settings." & vbCrLf & vbCrLf & _
                "- If the time control is 'turned on', the data logger must always remain open." & vbCrLf & _
                "- If several operating logs are installed, a data logger must be started  " & vbCrLf & _
                "  separately for each operating log " & vbCrLf & vbCrLf & "- To minimize the window, click 'Shrink in notification area' button. "

            ElseIf cbTypAlle.Text = "csv_1" Then
                ' The English branch uses the enPB pictures, while the German branch uses the
                ' pbHelp pictures for the same types. csv_1 shows enPBcsv1 together with the
                ' shared pbHelpTyp1_2.
                enPBcsv1.Visible = True
                pbHelpTyp1_2.Visible = True
                Label60.Visible = True
                Label59.Text = "Textfile (csv) Type 1" & vbCrLf & vbCrLf & "- In the file, each day is stored in a separate row. " & vbCrLf & "- Data are usually separated by the semicolon ' ; ' or ' , '" & vbCrLf & _
            "- The parameters are listed in columns. " & vbCrLf & "- The value is in the 'daily row' in the parameter column." & vbCrLf & "- The date is taken from the date column in the file."


            ElseIf cbTypAlle.Text = "csv_2" Then
                enPBcsv2.Visible = True
                Label60.Visible = True
                Label59.Text = "Textfile (csv) Type 2" & vbCrLf & vbCrLf & "- In the file is stored only one day. " & vbCrLf & "- Data are usually separated by the semicolon ' ; ' or ' , '" & vbCrLf & _
            "- The parameters are listed in rows. " & vbCrLf & "- The value is in the same row in another column." & vbCrLf & "- The date is extracted from the file name or from a cell within the file."

            ElseIf cbTypAlle.Text = "csv_3" Then
                enPBcsv3.Visible = True
                Label60.Visible = True
                Label59.Text = "Textfile (csv) Type 3  (H260-conform)" & vbCrLf & vbCrLf & "- In the file, a month has stored. " & vbCrLf & "- Data are usually separated by the semicolon ' ; ' or ' , '" & vbCrLf & _
                "- The parameters are listed in rows. " & vbCrLf & "- The value is in the parameter row, in a daily column (1-31)." & vbCrLf & "- The date (month) is extracted from the file name"

            ElseIf cbTypAlle.Text = "csv_4, Variante1" Then
                ' English csv_4 Variante1 shows pbHelpTyp4_1 and Label60 only; pbcsv4_V1 and
                ' lbCSV4_123 stay hidden here.
                pbHelpTyp4_1.Visible = True
                Label60.Visible = True
                Label59.Text = "Textfile (csv) Type 4" & vbCrLf & vbCrLf & "- In the file is stored only one day. " & vbCrLf & "- Data are usually separated by the semicolon ' ; ' getrennt. " & vbCrLf & _
                "- The parameters are listed in rows. " & vbCrLf & "- The value is in the same row in another column." & vbCrLf & "- The date is extracted from the file name or from a cell within the file" & vbCrLf & "- Each parameter can occur multiple times (each with a new time stamp)." & vbCrLf & "- The program compresses the raw data for output, and calculates Min/Mid/Max/sum."

            ElseIf cbTypAlle.Text = "mdb" Then
                ' mdb and accdb share one picture, enPBmdb, because both keep one record per day
                ' with parameters as fields.
                enPBmdb.Visible = True
                Label60.Visible = True
                Label59.Text = "Database (*.mdb) (Version of MS Access to 2007)" & vbCrLf & vbCrLf & _
                 "- In the file, each day is stored in a separate row (record). " & vbCrLf & _
                "- The parameters (fields) are listed in columns. " & vbCrLf & "- The date is taken from the date column." & vbCrLf & _
                                                "- The value is in the daily row, in the parameter column."

            ElseIf cbTypAlle.Text = "accdb" Then
                enPBmdb.Visible = True
                Label60.Visible = True
                Label59.Text = "Database  (*.accdb) (Version of MS Access from 2007)" & vbCrLf & vbCrLf & _
             "- In the file, each day is stored in a separate row (record). " & vbCrLf & _
            "- The parameters (fields) are listed in columns. " & vbCrLf & "- The date is taken from the date column." & vbCrLf & _
                            "- The value is in the daily row, in the parameter column."

            ElseIf cbTypAlle.Text = "xls_1" Then
                ' xls_1 reuses the csv_2 picture enPBcsv2 because both hold a single day with
                ' parameters in rows. xls_2 and xlsx_2 below reuse enPBcsv1, the one-row-per-day
                ' layout.
                enPBcsv2.Visible = True
                Label60.Visible = True
                Label59.Text = "MS Excel file (*.xls) Type 1 - Version of MS-Excel to 2007" & vbCrLf & vbCrLf & _
                    "- In the file is stored only one day. " & vbCrLf & _
                "- The parameters are listed in rows.  " & vbCrLf & "- The value is in the same row in another column.." & vbCrLf & _
                            "- The date is extracted from a cell within the file."
            ElseIf cbTypAlle.Text = "xls_2" Then
                enPBcsv1.Visible = True
                Label60.Visible = True
                Label59.Text = "MS Excel file (*.xls) Type 2 - Version of MS-Excel to 2007" & vbCrLf & vbCrLf & _
                "- In the file, each day is stored in a separate row. " & vbCrLf & _
                            "- The parameters are listed in columns. " & vbCrLf & _
                "- The value is in the daily row, in the parameter column." & vbCrLf & _
                    "- The date is taken from the date column in the file."

            ElseIf cbTypAlle.Text = "xlsx_1" Then
                enPBcsv2.Visible = True
                Label60.Visible = True
                Label59.Text = "MS Excel file (*.xlsx) Type 1 - Version of MS-Excel from 2007" & vbCrLf & vbCrLf & _
                "- In the file is stored only one day. " & vbCrLf & _
                "- The parameters are listed in rows.  " & vbCrLf & "- The value is in the same row in another column.." & vbCrLf & _
                            "- The date is extracted from a cell within the file."
            ElseIf cbTypAlle.Text = "xlsx_2" Then
                enPBcsv1.Visible = True
                Label60.Visible = True
                Label59.Text = "MS Excel Datei (*.xlsx) Type 2 - Version of MS-Excel from 2007" & vbCrLf & vbCrLf & _
                "- In the file, each day is stored in a separate row. " & vbCrLf & _
                            "- The parameters are listed in columns " & vbCrLf & _
                "- The value is in the daily row, in the parameter column." & vbCrLf & _
                    "- The date is taken from the date column in the file."


            End If
        Else
            ' The German branch has three csv_4 entries (Variante1 to Variante3), and each sets
            ' both Label59 and the field guide in lbCSV4_123.
            If cbTypAlle.Text = "Allgemein" Then
                Label59.Text = "Allgemeine Kurzhilfe" & vbCrLf & vbCrLf & "- Links oben sehen Sie das Betriebstagebuch, in das die 'Externen Daten'  " & vbCrLf & _
                "  gespeichert werden." & vbCrLf & _
                "- Aktivieren Sie einen Parameter (Haken). Klicken Sie dann auf den Parameternamen daneben. " & vbCrLf & _
                "- Wählen Sie den Reiter (TAB) für den benötigten Datentyp aus. " & vbCrLf & _
                "- Geben Sie die Verbindungsdaten zur Datenquelle ein. " & vbCrLf & "- Speichern Sie die Einstellungen." & vbCrLf & vbCrLf & _
                "- Wenn die Zeitsteuerung aktiviert ist, muss der Datenlogger immer geöffnet bleiben." & vbCrLf & _
                  "- Sind mehrere Betriebstagebücher installiert, dann muss der Datenlogger " & vbCrLf & _
              "  jeweils für jedes Betriebstagebuch separat gestartet werden." & vbCrLf & vbCrLf & _
                 "- Zum Minimieren des Fensters klicken Sie rechts unten auf die " & vbCrLf & _
              "  Schaltfläche 'In Systemtray minimieren.' (-> Symbol bei Systemuhr) "

            ElseIf Me.cbTypAlle.Text = "csv_1" Then
                ' German csv_1 shows both type-1 pictures, pbHelpTyp1_1 and pbHelpTyp1_2.
                pbHelpTyp1_1.Visible = True
                pbHelpTyp1_2.Visible = True
                Label60.Visible = True
                Label59.Text = "Textdatei (csv) Typ 1" & vbCrLf & vbCrLf & "- In der Datei wird jeder Tag in einer eigenen Zeile gespeichert. " & vbCrLf & "- Daten werden meist durch das Semicolon ' ; ' getrennt. " & vbCrLf & _
           "- Die Parameter sind spaltenweise aufgelistet. " & vbCrLf & "- Der Nutzwert befindet sich in der Tageszeile in der Parameterspalte." & vbCrLf & "- Das Datum wird aus der Datumspalte innerhalb der Datei entnommen."

            ElseIf Me.cbTypAlle.Text = "csv_2" Then
                ' csv_2 shows the two type-2 pictures, pbHelpTyp2_1 and pbHelpTyp2_2.
                pbHelpTyp2_1.Visible = True
                pbHelpTyp2_2.Visible = True
                Label60.Visible = True
                Label59.Text = "Textdatei (csv) Typ 2" & vbCrLf & vbCrLf & "- In der Datei wird nur ein Tag gespeichert. " & vbCrLf & "- Daten werden meist durch das Semicolon ' ; ' getrennt. " & vbCrLf & _
           "- Die Parameter sind zeilenweise aufgelistet. " & vbCrLf & "- Der Nutzwert befindet sich in der gleichen Zeile in einer anderen Spalte." & vbCrLf & "- Das Datum wird aus dem Dateinamen entnommen oder aus einer Zelle innerhalb der Datei."

            ElseIf Me.cbTypAlle.Text = "csv_3" Then
                ' csv_3 has its own picture, pbHelpH260.
                pbHelpH260.Visible = True
                Label60.Visible = True
                Label59.Text = "Textdatei (csv) Typ 3  (H260-konform)" & vbCrLf & vbCrLf & "- In der Datei wird ein Monat gespeichert. " & vbCrLf & "- Daten werden durch das Semicolon ' ; ' getrennt. " & vbCrLf & _
                    "- Die Parameter sind zeilenweise aufgelistet. " & vbCrLf & "- Der Nutzwert befindet sich in der Parameterzeile in einer Tagesspalte (1-31)." & vbCrLf & "- Das Datum (Monat) wird aus dem Dateinamen entnommen."


            ElseIf Me.cbTypAlle.Text = "csv_4, Variante1" Then
                ' Variante1 shows the general type-4 picture, its variant picture pbcsv4_V1 and
                ' the field guide lbCSV4_123.
                pbHelpTyp4_1.Visible = True
                Label60.Visible = True
                pbcsv4_V1.Visible = True
                lbCSV4_123.Visible = True
                Label59.Text = "Textdatei (csv) Typ 4" & vbCrLf & vbCrLf & "- In der Datei wird nur ein Tag gespeichert. " & vbCrLf & "- Daten werden meist durch das Semicolon ' ; ' getrennt. " & vbCrLf & _
           "- Die Parameter sind zeilenweise aufgelistet. " & vbCrLf & "- Der Nutzwert befindet sich in der gleichen Zeile in einer anderen Spalte." & vbCrLf & "- Das Datum/Uhrzeit wird aus dem Dateinamen entnommen oder aus der Parameterzeile innerhalb der Datei." & vbCrLf & "- Jeder Parameter kann mehrfach vorkommen (Jeweils mit neuem Zeitstempel)." & vbCrLf & "- Das Programm verdichtet die Rohdaten für die Ausgabe, und berechnet Min/Mittel/Max/Summe."
                ' lbCSV4_123 is shared by all three variants, so its text is rewritten in each
                ' branch. For Variante1 it maps alias column, value column, timestamp column and
                ' alias name to their input fields.
                lbCSV4_123.Text = "Eingabefeld [Parametername (Alias) in Spalte]. -> Spaltennummer vom  Alias. " & vbCrLf & "Eingabefeld [Nutzwert in Spalte]. ->  Spaltennummer  vom Nutzwert. " & vbCrLf & "Eingabefeld: [Datum in Spalte] -> Spalte vom Zeitstempel (Datum/Uhrzeit) " & vbCrLf & "Eingabefeld: [Parametername (Alias)] -> Bezeichnung Name (Alias) hier eintragen"


            ElseIf Me.cbTypAlle.Text = "csv_4, Variante2" Then
                ' Variante2 and Variante3 share the picture pbCSV4_V23 and differ only in their
                ' own picture (pbcsv4_V2 or pbcsv4_V3) and their field-guide text.
                pbCSV4_V23.Visible = True
                Label60.Visible = True
                pbcsv4_V2.Visible = True
                lbCSV4_123.Visible = True
                Label59.Text = "Textdatei (csv) Typ 4, Variante2" & vbCrLf & vbCrLf & "- In der Datei wird nur ein Tag gespeichert. " & vbCrLf & "- Daten werden meist durch das Semicolon ' ; ' getrennt. " & vbCrLf & _
           "- Die Parameter und Zeitstempel (Datum/Uhrzeit) sind in Spalten nebeneinander aufgelistet. " & vbCrLf & "- Alle Parameter haben den gleichen Zeitstempel (Datum/Uhrzeit). " & vbCrLf & "- Der Nutzwert befindet sich in der Parameterspalte" & vbCrLf & "- Das Datum/Uhrzeit wird aus dem Dateinamen entnommen oder aus der Parameterzeile innerhalb der Datei." & vbCrLf & "- Das Programm verdichtet die Rohdaten für die Ausgabe, und berechnet Min/Mittel/Max/Summe."
                ' For Variante2 the alias and value columns must carry the same number and the
                ' alias name field stays empty, since each parameter has its own column.
                lbCSV4_123.Text = "Eingabefeld [Parametername (Alias) in Spalte]  und " & vbCrLf & "Eingabefeld [Nutzwert in Spalte]  müssen die gleichen Spaltennummern haben" & vbCrLf & "Eingabefeld: [Datum in Spalte] -> Spalte vom Zeitstempel (Datum/Uhrzeit) " & vbCrLf & "Eingabefeld: [Parametername (Alias)] bleibt leer!"


            ElseIf Me.cbTypAlle.Text = "csv_4, Variante3" Then
                pbCSV4_V23.Visible = True
                Label60.Visible = True
                pbcsv4_V3.Visible = True
                lbCSV4_123.Visible = True
                Label59.Text = "Textdatei (csv) Typ 4, Variante3" & vbCrLf & vbCrLf & "- In der Datei wird nur ein Tag gespeichert. " & vbCrLf & "- Daten werden meist durch das Semicolon ' ; ' getrennt. " & vbCrLf & _
          "- Die Parameter und Zeitstempel (Datum/Uhrzeit) sind in Spalten nebeneinander aufgelistet. " & vbCrLf & "- Alle Parameter haben den gleichen Zeitstempel (Datum/Uhrzeit). " & vbCrLf & "- Der Nutzwert befindet sich in der Parameterspalte" & vbCrLf & "- Das Datum/Uhrzeit wird aus dem Dateinamen entnommen oder aus der Parameterzeile innerhalb der Datei." & vbCrLf & "- Das Programm verdichtet die Rohdaten für die Ausgabe, und berechnet Min/Mittel/Max/Summe."
                ' For Variante3 the alias is given as a row number, the value column stays empty
                ' and the alias name is required.
                lbCSV4_123.Text = "Eingabefeld [Parametername (Alias) in Zeile] -> Zeilennummer vom Alias eintragen " & vbCrLf & "Eingabefeld [Nutzwert in Spalte] ->  bleibt leer!" & vbCrLf & "Eingabefeld: [Datum in Spalte] -> Spalte vom Zeitstempel (Datum/Uhrzeit) " & vbCrLf & "Eingabefeld [Parametername (Alias)] -> muss den Aliasnamen enthalten "

            ElseIf Me.cbTypAlle.Text = "mdb" Then
                ' mdb and accdb both show pbHelpDB, the single database picture.
                pbHelpDB.Visible = True
                Label60.Visible = True
                Label59.Text = "Datenbank (*.mdb) (Version MS-Access bis 2007)" & vbCrLf & vbCrLf & "- In der Datei wird jeder Tag in einer eigenen Zeile (Datensatz) gespeichert. " & vbCrLf & _
           "- Die Parameter (Felder) sind spaltenweise aufgelistet. " & vbCrLf & "- Das Datum wird aus der Datumspalte entnommen." & vbCrLf & _
                           "- Der Nutzwert befindet sich in der Tageszeile in der Parameterspalte."
            ElseIf Me.cbTypAlle.Text = "accdb" Then
                pbHelpDB.Visible = True
                Label60.Visible = True
                Label59.Text = "Datenbank  (*.accdb) (Version MS-Access ab 2007)" & vbCrLf & vbCrLf & "- In der Datei wird jeder Tag in einer eigenen Zeile (Datensatz) gespeichert. " & vbCrLf & _
            "- Die Parameter (Felder) sind spaltenweise aufgelistet. " & vbCrLf & "- Das Datum wird aus der Datumspalte entnommen." & vbCrLf & _
                            "- Der Nutzwert befindet sich in der Tageszeile in der Parameterspalte."
            ElseIf Me.cbTypAlle.Text = "xls_1" Then
                ' Spreadsheet types reuse the csv pictures of the same layout: xls_1 and xlsx_1
                ' show pbHelpTyp2_1, and xls_2 and xlsx_2 show pbHelpTyp1_1.
                pbHelpTyp2_1.Visible = True
                Label60.Visible = True
                Label59.Text = "MS Excel Datei (*.xls) Typ 1 - Versionen bis MS-Excel 2007" & vbCrLf & vbCrLf & "- In der Datei wird nur ein Tag gespeichert. " & vbCrLf & "- Die Parameter sind zeilenweise aufgelistet. " & vbCrLf & "- Der Nutzwert befindet sich in der gleichen Zeile in einer anderen Spalte." & vbCrLf & _
                                "- Das Datum wird aus einer Zelle innerhalb der Datei entnommen."

            ElseIf Me.cbTypAlle.Text = "xls_2" Then
                pbHelpTyp1_1.Visible = True
                Label60.Visible = True
                Label59.Text = "MS Excel Datei (*.xls) Typ 2 - Versionen bis MS-Excel 2007" & vbCrLf & vbCrLf & "- In der Datei wird jeder Tag in einer eigenen Zeile gespeichert. " & vbCrLf & "- Die Parameter sind spaltenweise aufgelistet. " & vbCrLf & _
                                "- Der Nutzwert befindet sich in der Tageszeile in der Parameterspalte." & vbCrLf & "- Das Datum wird aus der Datumspalte innerhalb der Datei entnommen."

            ElseIf Me.cbTypAlle.Text = "xlsx_1" Then
                pbHelpTyp2_1.Visible = True
                Label60.Visible = True
                Label59.Text = "MS Excel Datei (*.xlsx) Typ 1 - Versionen ab MS-Excel 2007" & vbCrLf & vbCrLf & "- In der Datei wird nur ein Tag gespeichert. " & vbCrLf & "- Die Parameter sind zeilenweise aufgelistet. " & vbCrLf & "- Der Nutzwert befindet sich in der gleichen Zeile in einer anderen Spalte." & vbCrLf & _
                               "- Das Datum wird aus einer Zelle innerhalb der Datei entnommen."
            ElseIf Me.cbTypAlle.Text = "xlsx_2" Then
                pbHelpTyp1_1.Visible = True
                Label60.Visible = True
                Label59.Text = "MS Excel Datei (*.xlsx) Typ 2 - Versionen ab MS-Excel 2007" & vbCrLf & vbCrLf & "- In der Datei wird jeder Tag in einer eigenen Zeile gespeichert. " & vbCrLf & "- Die Parameter sind spaltenweise aufgelistet. " & vbCrLf & _
                               "- Der Nutzwert befindet sich in der Tageszeile in der Parameterspalte." & vbCrLf & "- Das Datum wird aus der Datumspalte innerhalb der Datei entnommen."
            End If
        End If

    End Sub

    ''' <summary>
    ''' Passes Backspace, digits, the comma and the minus sign, so a negative decimal with a comma
    ''' separator such as -1,5 can be typed. It filters single characters only and does not check
    ''' their order or count.
    ''' </summary>
    Private Sub txNegIstNull_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Select Case e.KeyChar
            Case ControlChars.Back, ",", "-", "0", "1", "2", "3", "4", "5", "6", "7", "8", "9"
            Case Else
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Clears the status text and stops the timer, so one Start gives exactly one tick. The form is
    ''' closed only when cbLoggerNachAuslesenBeenden is checked; otherwise it stays open with the
    ''' status line emptied.
    ''' </summary>
    Private Sub TimerLoggerAusschalten_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerLoggerAusschalten.Tick
        ToolStripStatusLabel1.Text = ""
        Me.TimerLoggerAusschalten.Stop()
        If cbLoggerNachAuslesenBeenden.Checked = True Then
            Me.Close()
        End If
    End Sub

End Class
