' Swaps the quick-help text and explanatory pictures on the main form whenever the user picks a
' data-source type. It also keeps the OPC output-value info label in step with the chosen
' aggregation mode. cbTypAlle_SelectedIndexChanged first hides every help picture, then shows the
' ones for the selected entry and writes a description into Label59. It uses English when Sprache
' is "e" and German for any other value. OPCInfo reads the five OPC mode radio buttons and the
' sum-unit combo box and writes a matching explanation into lbInfo; each of those controls' change
' handlers calls it, so the label reflects the current state whichever control changed. The
' remaining handlers restrict and default the txNegIstNull input and end a one-shot timer that can
' close the form.
#Region " Imports "

Imports System.IO
Imports System.IO.Ports
Imports System.Threading
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports Microsoft.Win32

#End Region

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


#Region " Declaration "

#End Region

#Region " Object, Listen , Termine aktivieren/deaktivieren"

    ''' <summary>
    ''' Runs on every change of the type combo box. The branches compare the displayed text, not the
    ''' index, so the list entries must match these literals exactly. An entry that matches no
    ''' literal leaves Label59 with whatever text it had before, with all pictures hidden. The
    ''' English branch recognises "Generally" and "OPC", while the German branch recognises
    ''' "Allgemein", "OPC(DA)" and "OPC(UA)". The list contents are therefore expected to follow the
    ''' active language.
    ''' </summary>
    Private Sub cbTypAlle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbTypAlle.SelectedIndexChanged

        'Gleichzeitige Anzeige  mehrerer Beschreibungen verhindern
        pbHelpTyp1_1.Visible = False
        pbHelpTyp1_2.Visible = False
        pbHelpTyp2_1.Visible = False
        pbHelpTyp2_2.Visible = False
        pbHelpH260.Visible = False
        pbHelpTyp4_1.Visible = False
        pbHelpDB.Visible = False
        ' The English pictures are hidden here together with the German ones. No branch below ever
        ' sets Visible to False, so this block is the only place where a picture left from the
        ' previous selection disappears, in either language.
        enPBcsv1.Visible = False
        enPBcsv2.Visible = False
        enPBcsv3.Visible = False
        enPBmdb.Visible = False
        ' Label60 is shown again by every file-type branch (csv, database, spreadsheet). It stays
        ' hidden for the general help and the OPC entries, which show no picture either.
        Label60.Visible = False

        ' The comparison is exact, so any Sprache value other than "e", including an unset one,
        ' falls through to the German texts.
        If Sprache = "e" Then 'Anzeige der Kurzhilfen (e)
            ' The general help only explains the workflow, so no picture and no Label60 are shown
            ' for it.
            If cbTypAlle.Text = "Generally" Then

                Label59.Text = "General Quick Help" & vbNewLine & vbNewLine & _
                               "- Top left you see the operation log, in which the 'External Data'   " & vbNewLine & _
                               "  are stored." & vbNewLine & _
                               "- Select a parameter (hook). Then click right on the parameter name. " & vbNewLine & _
                               "- Select the tab of the required data type. " & vbNewLine & _
                               "- Enter the connection data for the data source. " & vbNewLine & _
                               "- Save the settings." & vbNewLine & vbNewLine & _
                               "- If the time control is 'turned on' or OPC is enabled, the data logger must always remain open." & vbNewLine & _
                               "- If several operating logs are installed, a data logger must be started  " & vbNewLine & _
                               "  separately for each operating log " & vbNewLine & vbNewLine & _
                               "- To minimize the window, click 'Shrink in notification area' button. "

            ElseIf cbTypAlle.Text = "csv_1" Then
                ' csv_1 in English shows the English day-per-row picture together with
                ' pbHelpTyp1_2. The German csv_1 branch shows pbHelpTyp1_2 as well.
                enPBcsv1.Visible = True
                pbHelpTyp1_2.Visible = True
                Label60.Visible = True
                Label59.Text = "Textfile (csv) Type 1" & vbNewLine & vbNewLine & _
                               "- In the file, each day is stored in a separate row. " & vbNewLine & _
                               "- Data are usually separated by the semicolon ' ; ' or ' , '" & vbNewLine & _
                               "- The parameters are listed in columns. " & vbNewLine & _
                               "- The value is in the 'daily row' in the parameter column." & vbNewLine & _
                               "- The date is taken from the date column in the file."

            ElseIf cbTypAlle.Text = "csv_2" Then
                ' csv_2 shows enPBcsv2, which xls_1 and xlsx_1 reuse because all three texts
                ' describe one day per file with parameters in rows.
                enPBcsv2.Visible = True
                Label60.Visible = True
                Label59.Text = "Textfile (csv) Type 2" & vbNewLine & vbNewLine & _
                               "- In the file is stored only one day. " & vbNewLine & _
                               "- Data are usually separated by the semicolon ' ; ' or ' , '" & vbNewLine & _
                               "- The parameters are listed in rows. " & vbNewLine & _
                               "- The value is in the same row in another column." & vbNewLine & _
                               "- The date is extracted from the file name or from a cell within the file."

            ElseIf cbTypAlle.Text = "csv_3" Then
                ' csv_3 is the month-per-file layout, with values in day columns 1 to 31, and it
                ' has a picture of its own.
                enPBcsv3.Visible = True
                Label60.Visible = True
                Label59.Text = "Textfile (csv) Type 3  (H260-conform)" & vbNewLine & vbNewLine & _
                               "- In the file, a month has stored. " & vbNewLine & _
                               "- Data are usually separated by the semicolon ' ; ' or ' , '" & vbNewLine & _
                               "- The parameters are listed in rows. " & vbNewLine & _
                               "- The value is in the parameter row, in a daily column (1-31)." & vbNewLine & _
                               "- The date (month) is extracted from the file name"

            ElseIf cbTypAlle.Text = "csv_4" Then
                ' csv_4 uses pbHelpTyp4_1 in both languages; unlike the other csv types it has no
                ' separate English picture.
                pbHelpTyp4_1.Visible = True
                Label60.Visible = True
                Label59.Text = "Textfile (csv) Type 4" & vbNewLine & vbNewLine & _
                               "- In the file is stored only one day. " & vbNewLine & _
                               "- Data are usually separated by the semicolon ' ; ' getrennt. " & vbNewLine & _
                               "- The parameters are listed in rows. " & vbNewLine & _
                               "- The value is in the same row in another column." & vbNewLine & _
                               "- The date is extracted from the file name or from a cell within the file" & vbNewLine & _
                               "- Each parameter can occur multiple times (each with a new time stamp)." & vbNewLine & _
                               "- The program compresses the raw data for output, and calculates Min/Mid/Max/sum."

            ElseIf cbTypAlle.Text = "mdb" Then
                ' mdb and accdb share enPBmdb because both texts describe the same record layout:
                ' one day per record, parameters as fields, date from a date column.
                enPBmdb.Visible = True
                Label60.Visible = True
                Label59.Text = "Database (*.mdb) (Version of MS Access to 2007)" & vbNewLine & vbNewLine & _
                               "- In the file, each day is stored in a separate row (record). " & vbNewLine & _
                               "- The parameters (fields) are listed in columns. " & vbNewLine & _
                               "- The date is taken from the date column." & vbNewLine & _
                               "- The value is in the daily row, in the parameter column."

            ElseIf cbTypAlle.Text = "accdb" Then
                enPBmdb.Visible = True
                Label60.Visible = True
                Label59.Text = "Database  (*.accdb) (Version of MS Access from 2007)" & vbNewLine & vbNewLine & _
                               "- In the file, each day is stored in a separate row (record). " & vbNewLine & _
                               "- The parameters (fields) are listed in columns. " & vbNewLine & _
                               "- The date is taken from the date column." & vbNewLine & _
                               "- The value is in the daily row, in the parameter column."

            ElseIf cbTypAlle.Text = "xls_1" Then
                ' xls_1 reuses the csv_2 picture: one day per file, parameter names in rows, value
                ' in another column of the same row.
                enPBcsv2.Visible = True
                Label60.Visible = True
                Label59.Text = "MS Excel file (*.xls) Type 1 - Version of MS-Excel to 2007" & vbNewLine & vbNewLine & _
                               "- In the file is stored only one day. " & vbNewLine & _
                               "- The parameters are listed in rows.  " & vbNewLine & _
                               "- The value is in the same row in another column.." & vbNewLine & _
                               "- The date is extracted from a cell within the file."
            ElseIf cbTypAlle.Text = "xls_2" Then
                ' xls_2 reuses the csv_1 picture: one row per day with the parameters in columns.
                enPBcsv1.Visible = True
                Label60.Visible = True
                Label59.Text = "MS Excel file (*.xls) Type 2 - Version of MS-Excel to 2007" & vbNewLine & vbNewLine & _
                               "- In the file, each day is stored in a separate row. " & vbNewLine & _
                               "- The parameters are listed in columns. " & vbNewLine & _
                               "- The value is in the daily row, in the parameter column." & vbNewLine & _
                               "- The date is taken from the date column in the file."

            ElseIf cbTypAlle.Text = "xlsx_1" Then
                ' Same picture and layout text as xls_1; only the file extension in the heading
                ' differs.
                enPBcsv2.Visible = True
                Label60.Visible = True
                Label59.Text = "MS Excel file (*.xlsx) Type 1 - Version of MS-Excel from 2007" & vbNewLine & vbNewLine & _
                               "- In the file is stored only one day. " & vbNewLine & _
                               "- The parameters are listed in rows.  " & vbNewLine & _
                               "- The value is in the same row in another column.." & vbNewLine & _
                               "- The date is extracted from a cell within the file."

            ElseIf cbTypAlle.Text = "xlsx_2" Then
                ' Same picture and layout text as xls_2, for .xlsx files.
                enPBcsv1.Visible = True
                Label60.Visible = True
                Label59.Text = "MS Excel Datei (*.xlsx) Type 2 - Version of MS-Excel from 2007" & vbNewLine & vbNewLine & _
                               "- In the file, each day is stored in a separate row. " & vbNewLine & _
                               "- The parameters are listed in columns " & vbNewLine & _
                               "- The value is in the daily row, in the parameter column." & vbNewLine & _
                               "- The date is taken from the date column in the file."

            ElseIf cbTypAlle.Text = "OPC" Then
                ' The English list has a single "OPC" entry. It shows no picture and leaves
                ' Label60 hidden, while the German list distinguishes DA and UA.
                Label59.Text = "Data from an OPC server" & vbNewLine & vbNewLine & _
                               "- Data must be continually updated from an OPC server. " & vbNewLine & _
                               "- DALTETEC data logger must always be open, so that OPC data can be recorded continuously." & vbNewLine & _
                               "- If necessary, minimize the data logger in the system tray." & vbNewLine & vbNewLine & _
                               "- OPC-parameter data (items) are continually evaluated (sum Min, Max ... are calculated) " & vbNewLine & _
                               "  and stored internally. " & vbNewLine & _
                               "- The 'output value' is the value for the operating log." & vbNewLine & _
                               "- After the data transfer to the operating log, the determined OPC-day data is reset." & vbNewLine & _
                               "- Then, old OPC datas, are no longer be available. " & vbNewLine & vbNewLine & _
                               "- Note: After you enable / disable of OPC parameters (hook), the data logger" & vbNewLine & _
                               "  must be restarted. (Thus, the current thread can be updated.)"
            End If


        Else  'Anzeige der Kurzhilfen (d)
            ' German general help; like its English counterpart it shows no picture and no
            ' Label60.
            If cbTypAlle.Text = "Allgemein" Then

                Label59.Text = "Allgemeine Kurzhilfe" & vbNewLine & vbNewLine & _
                               "- Links oben sehen Sie das Betriebstagebuch, in das die 'Externen Daten'  " & vbNewLine & _
                               "  gespeichert werden." & vbNewLine & _
                               "- Aktivieren Sie einen Parameter (Haken). Klicken Sie dann auf den Parameternamen daneben. " & vbNewLine & _
                               "- Wählen Sie den Reiter (TAB) für den benötigten Datentyp aus. " & vbNewLine & _
                               "- Geben Sie die Verbindungsdaten zur Datenquelle ein. " & vbNewLine & _
                               "- Speichern Sie die Einstellungen." & vbNewLine & vbNewLine & _
                               "- Wenn die Zeitsteuerung bzw. OPC aktiviert ist, muss der Datenlogger immer geöffnet bleiben." & vbNewLine & _
                               "- Sind mehrere Betriebstagebücher installiert, dann muss der Datenlogger " & vbNewLine & _
                               "  jeweils für jedes Betriebstagebuch separat gestartet werden." & vbNewLine & vbNewLine & _
                               "- Zum Minimieren des Fensters klicken Sie rechts unten auf die " & vbNewLine & _
                               "  Schaltfläche 'In Systemtray minimieren.' (-> Symbol bei Systemuhr) "


            ElseIf cbTypAlle.Text = "csv_1" Then
                ' German csv_1 shows two pictures. pbHelpTyp1_1 is reused by xls_2 and xlsx_2 for
                ' the same day-per-row layout, and pbHelpTyp1_2 is used only for csv_1.
                pbHelpTyp1_1.Visible = True
                pbHelpTyp1_2.Visible = True
                Label60.Visible = True
                Label59.Text = "Textdatei (csv) Typ 1" & vbNewLine & vbNewLine & _
                               "- In der Datei wird jeder Tag in einer eigenen Zeile gespeichert. " & vbNewLine & _
                               "- Daten werden meist durch das Semicolon ' ; ' getrennt. " & vbNewLine & _
                               "- Die Parameter sind spaltenweise aufgelistet. " & vbNewLine & _
                               "- Der Nutzwert befindet sich in der Tageszeile in der Parameterspalte." & vbNewLine & _
                               "- Das Datum wird aus der Datumspalte innerhalb der Datei entnommen."

            ElseIf cbTypAlle.Text = "csv_2" Then
                ' German csv_2 shows pbHelpTyp2_1 and pbHelpTyp2_2. Only pbHelpTyp2_1 is reused
                ' for xls_1 and xlsx_1, whose texts take the date from a cell only and not from
                ' the file name.
                pbHelpTyp2_1.Visible = True
                Label60.Visible = True
                pbHelpTyp2_2.Visible = True
                Label59.Text = "Textdatei (csv) Typ 2" & vbNewLine & vbNewLine & _
                               "- In der Datei wird nur ein Tag gespeichert. " & vbNewLine & _
                               "- Daten werden meist durch das Semicolon ' ; ' getrennt. " & vbNewLine & _
                               "- Die Parameter sind zeilenweise aufgelistet. " & vbNewLine & _
                               "- Der Nutzwert befindet sich in der gleichen Zeile in einer anderen Spalte." & vbNewLine & _
                               "- Das Datum wird aus dem Dateinamen entnommen oder aus einer Zelle innerhalb der Datei."

            ElseIf cbTypAlle.Text = "csv_3" Then
                ' The month-per-file layout has its own German picture, pbHelpH260.
                pbHelpH260.Visible = True
                Label60.Visible = True
                Label59.Text = "Textdatei (csv) Typ 3  (H260-konform)" & vbNewLine & vbNewLine & _
                               "- In der Datei wird ein Monat gespeichert. " & vbNewLine & _
                               "- Daten werden durch das Semicolon ' ; ' getrennt. " & vbNewLine & _
                               "- Die Parameter sind zeilenweise aufgelistet. " & vbNewLine & _
                               "- Der Nutzwert befindet sich in der Parameterzeile in einer Tagesspalte (1-31)." & vbNewLine & _
                               "- Das Datum (Monat) wird aus dem Dateinamen entnommen."

            ElseIf cbTypAlle.Text = "csv_4" Then
                ' The same picture is used as in the English branch.
                pbHelpTyp4_1.Visible = True
                Label60.Visible = True
                Label59.Text = "Textdatei (csv) Typ 4" & vbNewLine & vbNewLine & _
                               "- In der Datei wird nur ein Tag gespeichert. " & vbNewLine & _
                               "- Daten werden meist durch das Semicolon ' ; ' getrennt. " & vbNewLine & _
                               "- Die Parameter sind zeilenweise aufgelistet. " & vbNewLine & _
                               "- Der Nutzwert befindet sich in der gleichen Zeile in einer anderen Spalte." & vbNewLine & _
                               "- Das Datum/Uhrzeit wird aus dem Dateinamen entnommen oder aus der Parameterzeile innerhalb der Datei." & vbNewLine & _
                               "- Jeder Parameter kann mehrfach vorkommen (Jeweils mit neuem Zeitstempel)." & vbNewLine & _
                               "- Das Programm verdichtet die Rohdaten für die Ausgabe, und berechnet Min/Mittel/Max/Summe."

            ElseIf cbTypAlle.Text = "mdb" Then
                ' mdb and accdb share pbHelpDB, just as they share enPBmdb in English.
                pbHelpDB.Visible = True
                Label60.Visible = True
                Label59.Text = "Datenbank (*.mdb) (Version MS-Access bis 2007)" & vbNewLine & vbNewLine & _
                               "- In der Datei wird jeder Tag in einer eigenen Zeile (Datensatz) gespeichert. " & vbNewLine & _
                               "- Die Parameter (Felder) sind spaltenweise aufgelistet. " & vbNewLine & _
                               "- Das Datum wird aus der Datumspalte entnommen." & vbNewLine & _
                               "- Der Nutzwert befindet sich in der Tageszeile in der Parameterspalte."
            ElseIf cbTypAlle.Text = "accdb" Then
                pbHelpDB.Visible = True
                Label60.Visible = True
                Label59.Text = "Datenbank  (*.accdb) (Version MS-Access ab 2007)" & vbNewLine & vbNewLine & _
                               "- In der Datei wird jeder Tag in einer eigenen Zeile (Datensatz) gespeichert. " & vbNewLine & _
                               "- Die Parameter (Felder) sind spaltenweise aufgelistet. " & vbNewLine & _
                               "- Das Datum wird aus der Datumspalte entnommen." & vbNewLine & _
                               "- Der Nutzwert befindet sich in der Tageszeile in der Parameterspalte."
            ElseIf cbTypAlle.Text = "xls_1" Then
                ' Same single-day picture as csv_2.
                pbHelpTyp2_1.Visible = True
                Label60.Visible = True
                Label59.Text = "MS Excel Datei (*.xls) Typ 1 - Versionen bis MS-Excel 2007" & vbNewLine & vbNewLine & _
                               "- In der Datei wird nur ein Tag gespeichert. " & vbNewLine & _
                               "- Die Parameter sind zeilenweise aufgelistet. " & vbNewLine & _
                               "- Der Nutzwert befindet sich in der gleichen Zeile in einer anderen Spalte." & vbNewLine & _
                               "- Das Datum wird aus einer Zelle innerhalb der Datei entnommen."

            ElseIf cbTypAlle.Text = "xls_2" Then
                ' Same day-per-row picture as csv_1.
                pbHelpTyp1_1.Visible = True
                Label60.Visible = True
                Label59.Text = "MS Excel Datei (*.xls) Typ 2 - Versionen bis MS-Excel 2007" & vbNewLine & vbNewLine & _
                               "- In der Datei wird jeder Tag in einer eigenen Zeile gespeichert. " & vbNewLine & _
                               "- Die Parameter sind spaltenweise aufgelistet. " & vbNewLine & _
                               "- Der Nutzwert befindet sich in der Tageszeile in der Parameterspalte." & vbNewLine & _
                               "- Das Datum wird aus der Datumspalte innerhalb der Datei entnommen."

            ElseIf cbTypAlle.Text = "xlsx_1" Then
                ' Identical to xls_1 apart from the extension in the heading.
                pbHelpTyp2_1.Visible = True
                Label60.Visible = True
                Label59.Text = "MS Excel Datei (*.xlsx) Typ 1 - Versionen ab MS-Excel 2007" & vbNewLine & vbNewLine & _
                               "- In der Datei wird nur ein Tag gespeichert. " & vbNewLine & _
                               "- Die Parameter sind zeilenweise aufgelistet. " & vbNewLine & _
                               "- Der Nutzwert befindet sich in der gleichen Zeile in einer anderen Spalte." & vbNewLine & _
                               "- Das Datum wird aus einer Zelle innerhalb der Datei entnommen."

            ElseIf cbTypAlle.Text = "xlsx_2" Then
                ' Identical to xls_2 apart from the extension in the heading.
                pbHelpTyp1_1.Visible = True
                Label60.Visible = True
                Label59.Text = "MS Excel Datei (*.xlsx) Typ 2 - Versionen ab MS-Excel 2007" & vbNewLine & vbNewLine & _
                               "- In der Datei wird jeder Tag in einer eigenen Zeile gespeichert. " & vbNewLine & _
                               "- Die Parameter sind spaltenweise aufgelistet. " & vbNewLine & _
                               "- Der Nutzwert befindet sich in der Tageszeile in der Parameterspalte." & vbNewLine & _
                               "- Das Datum wird aus der Datumspalte innerhalb der Datei entnommen."
            ElseIf cbTypAlle.Text = "OPC(DA)" Then
                ' The OPC DA entry is text only, with no picture and Label60 hidden. The sample
                ' server and item names are shown as hints for the expected input format.
                Label59.Text = "Daten von einem OPC-Server OPCTyp (DA) " & vbNewLine & vbNewLine & _
                               "- Beispielname: OPC-Server  =  'OPCLabs.KitServer.2' " & vbNewLine & _
                               "- Beispielname: OPC-Item    =  'Examples.Functions.Ramp3' " & vbNewLine & vbNewLine & _
                               "- Verschiedene OPC Server können gleichzeitig abgefragt werden. " & vbNewLine & _
                               "  Jedoch muss der OPC-Typ (DA oder UA) für alle Parameter gleich sein." & vbNewLine & vbNewLine & _
                               "- Daten müssen von einem OPC-Server (DA) laufend aktualisiert zur Verfügung gestellt werden. " & vbNewLine & _
                               "- DALTETEC-Datenlogger muss immer geöffnet sein, damit OPC-Daten laufend erfasst werden können. " & vbNewLine & _
                               "- Verkleinern Sie bei Bedarf den DALTETEC-Datenlogger in den Infobereich mit der Schaltfläche rechts unten." & vbNewLine & vbNewLine & _
                               "- OPC-Parameterdaten (Items) werden laufend ausgewertet (Summe Min, Max ...berechnet) " & vbNewLine & _
                               "  und intern gespeichert. " & vbNewLine & _
                               "- Der Ausgabewert zeigt den Wert für das Betriebstagebuch." & vbNewLine & _
                               "- Nach der Übernahme in das Betriebstagebuch werden die ermittelten OPC-Tages-Daten zurückgesetzt." & vbNewLine & _
                               "- Alte OPC-Daten stehen dann also nicht mehr zur Verfügung. " & vbNewLine & vbNewLine & _
                               "- Hinweis: Nach dem aktivieren/deaktivieren von OPC-Parametern (Haken) muss der DALTETEC-Datenlogger " & vbNewLine & _
                               "  neu gestartet werden. (Damit der laufende eigene Thread ebenfalls aktualisiert werden kann.)"
            ElseIf cbTypAlle.Text = "OPC(UA)" Then
                ' OPC UA counterpart of the DA text. Both texts state that every parameter must
                ' use the same OPC type, DA or UA, even when several servers are queried.
                Label59.Text = "Daten von einem OPC-Server OPCTyp (UA) " & vbNewLine & vbNewLine & _
                               "- Beispielname: OPC-Server  =  'http:// localhost:51211/UA/SampleServer' " & vbNewLine & _
                               "- Beispielname: OPC-Item    =  'nsu=http:// test.org/UA/Data/;i=10854' " & vbNewLine & vbNewLine & _
                               "- Verschiedene OPC Server können gleichzeitig abgefragt werden.  " & vbNewLine & _
                               "  Jedoch muss der OPC-Typ (DA oder UA) für alle Parameter gleich sein." & vbNewLine & vbNewLine & _
                               "- Daten müssen von einem OPC-Server (UA) laufend aktualisiert zur Verfügung gestellt werden. " & vbNewLine & _
                               "- DALTETEC-Datenlogger muss immer geöffnet sein, damit OPC-Daten laufend erfasst werden können. " & vbNewLine & _
                               "- Verkleinern Sie bei Bedarf den DALTETEC-Datenlogger in den Infobereich mit der Schaltfläche rechts unten." & vbNewLine & vbNewLine & _
                               "- OPC-Parameterdaten (Items) werden laufend ausgewertet (Summe Min, Max ...berechnet) " & vbNewLine & _
                               "  und intern gespeichert. " & vbNewLine & _
                               "- Der Ausgabewert zeigt den Wert für das Betriebstagebuch." & vbNewLine & _
                               "- Nach der Übernahme in das Betriebstagebuch werden die ermittelten OPC-Tages-Daten zurückgesetzt." & vbNewLine & _
                               "- Alte OPC-Daten stehen dann also nicht mehr zur Verfügung. " & vbNewLine & vbNewLine & _
                               "- Hinweis: Nach dem aktivieren/deaktivieren von OPC-Parametern (Haken) muss der DALTETEC-Datenlogger " & vbNewLine & _
                               "  neu gestartet werden. (Damit der laufende eigene Thread ebenfalls aktualisiert werden kann.)"


            End If
        End If


    End Sub


    ''' <summary>
    ''' Changing the sum unit only changes the info text while RBOPCsum is checked, because OPCInfo
    ''' reads this combo box only inside that branch.
    ''' </summary>
    Private Sub cbOPCsummeEinheit_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbOPCsummeEinheit.SelectedIndexChanged
        OPCInfo()
        'eine Info über die Optionen des OPC-Ausgabewertes anzeigen
    End Sub

    ''' <summary>
    ''' Public, so code outside these event handlers can also refresh lbInfo, for example after
    ''' setting the radio buttons and the unit combo box in code. It only writes text; it does not
    ''' change how OPC values are aggregated.
    ''' </summary>
    Public Sub OPCInfo()
        ' eine Info über die Optionen des OPC-Ausgabewertes anzeigen

        If Sprache = "e" Then
            ' The tests run in a fixed order (current, min, average, max, sum) and stop at the
            ' first checked button. If none of the five is checked, lbInfo keeps its previous
            ' text.
            If RBOPCmomentan.Checked = True Then
                lbInfo.Text = "Info: The output value is the current value." & vbNewLine & "(Item- raw value)"
            ElseIf RBOPCmin.Checked = True Then
                lbInfo.Text = "Info: The output value is the smallest item value, " & vbNewLine & "which was measured since the start."
            ElseIf RBOPCmittel.Checked = True Then
                lbInfo.Text = "Info: The output value is the item-average, " & vbNewLine & "which was measured since the start."
            ElseIf RBOPCmax.Checked = True Then
                lbInfo.Text = "Info: The output value is the highest item value, " & vbNewLine & "which was measured since the start."
            ElseIf RBOPCsum.Checked = True Then
                ' In English, the first two sum modes are picked by list position: 0 is the plain
                ' sum and 1 is max minus min. The unit conversions below are picked by their text.
                ' Reordering the list's first two entries therefore changes the English info but
                ' not the German one.
                If cbOPCsummeEinheit.SelectedIndex = 0 Then '  ("Summe")
                    lbInfo.Text = "Info: The output value is the sum of all item raw values. " & vbNewLine & "For each item update the current raw value is added  " & vbNewLine & "to the output value."
                ElseIf cbOPCsummeEinheit.SelectedIndex = 1 Then '("Max - Min")
                    lbInfo.Text = "Info: The output value is the difference between the  " & vbNewLine & "largest item raw value to the smallest item raw value"
                ElseIf cbOPCsummeEinheit.Text = "l/s in m³" Then '(0.56 l/s -> m³)
                    lbInfo.Text = "Info: If the item raw value unit is [l/s]," & vbNewLine & "so this value is converted into m³, since the start"
                ElseIf cbOPCsummeEinheit.Text = "m³/h in m³" Then '(0.56 m³/h -> m³)
                    lbInfo.Text = "Info: If the item raw value unit is [m³/h]," & vbNewLine & "so this value is converted into m³, since the start"
                ElseIf cbOPCsummeEinheit.Text = "l/h in l" Then
                    lbInfo.Text = "Info: If the item raw value unit is [l/h]," & vbNewLine & "so this value is converted into Liter (l) , since the start"
                ElseIf cbOPCsummeEinheit.Text = "kW in kWh" Then
                    lbInfo.Text = "Info: If the item raw value unit is [kW]," & vbNewLine & "so this value is converted into kWh, since the start"
                ElseIf cbOPCsummeEinheit.Text = "Bh (Item= True,False)" Then
                    lbInfo.Text = "Info: Determination a duration (h)" & vbNewLine & "If item raw value is 'True', so runs the operating hours counter." & vbNewLine & "If item raw value is 'False', so the operating hours counter is stopped."
                ElseIf cbOPCsummeEinheit.Text = "Bh (Item= Ein,Aus)" Then
                    lbInfo.Text = "Info: Determination a duration (h)" & vbNewLine & "If item raw value is 'ON', so runs the operating hours counter." & vbNewLine & "If item raw value is 'OFF', so the operating hours counter is stopped."
                ElseIf cbOPCsummeEinheit.Text = "Bh (Item= 1,0)" Then
                    lbInfo.Text = "Info: Determination a duration (h)" & vbNewLine & "If item raw value is '1', so runs the operating hours counter." & vbNewLine & "If item raw value is '0', so the operating hours counter is stopped."
                End If
            End If
        Else 'Hilfstexte für Deutsch
            ' The same decision order applies as in the English branch, so the first checked
            ' button again decides the text.
            If RBOPCmomentan.Checked = True Then
                lbInfo.Text = "Info: Der Ausgabewert ist der aktuelle Wert " & vbNewLine & "(Item-Rohwert)"
            ElseIf RBOPCmin.Checked = True Then
                lbInfo.Text = "Info: Der Ausgabewert ist der kleinste Item-Wert, " & vbNewLine & "der seit dem Start ermittelt wurde."
            ElseIf RBOPCmittel.Checked = True Then
                lbInfo.Text = "Info: Der Ausgabewert ist der Item-Mittelwert, " & vbNewLine & "der seit dem Start ermittelt wurde."
            ElseIf RBOPCmax.Checked = True Then
                lbInfo.Text = "Info: Der Ausgabewert ist der größte Item-Wert, " & vbNewLine & "der seit dem Start ermittelt wurde."
            ElseIf RBOPCsum.Checked = True Then
                ' Unlike the English branch, every sum mode here is matched by its text, including
                ' "Summe" and "Max - Min". The list position plays no part.
                If cbOPCsummeEinheit.Text = "Summe" Then '  ("Summe")
                    lbInfo.Text = "Info: Der Ausgabewert ist die Summe aller Item-Rohwerte. " & vbNewLine & "Bei jedem Item-Update wird der aktuelle Rohwert zum " & vbNewLine & "Ausgabewert addiert."
                ElseIf cbOPCsummeEinheit.Text = "Max - Min" Then '("Max - Min")
                    lbInfo.Text = "Info: Der Ausgabewert ist die Differenz des " & vbNewLine & "größten Item-Rohwertes zum kleinsten Item-Rohwertes"
                ElseIf cbOPCsummeEinheit.Text = "l/s in m³" Then '(0.56 l/s -> m³)
                    lbInfo.Text = "Info: Hat der Item-Rohwert die Einheit [l/s], so" & vbNewLine & "wird dieser Wert umgerechnet in m³ seit dem Start."
                ElseIf cbOPCsummeEinheit.Text = "m³/h in m³" Then '(0.56 m³/h -> m³)
                    lbInfo.Text = "Info: Hat der Item-Rohwert die Einheit [m³/h], so" & vbNewLine & "wird dieser Wert umgerechnet in m³ seit dem Start."
                ElseIf cbOPCsummeEinheit.Text = "l/h in l" Then
                    lbInfo.Text = "Info: Hat der Item-Rohwert die Einheit [l/h], so" & vbNewLine & "wird dieser Wert umgerechnet in l seit dem Start."
                ElseIf cbOPCsummeEinheit.Text = "kW in kWh" Then
                    lbInfo.Text = "Info: Hat der Item-Rohwert die Einheit [kW], so" & vbNewLine & "wird dieser Wert umgerechnet in kWh  seit dem Start."
                ElseIf cbOPCsummeEinheit.Text = "Bh (Item= True,False)" Then
                    lbInfo.Text = "Info: Ermittlung der Laufzeit (Bh)" & vbNewLine & "Ist Item-Rohwert 'True', so läuft der Bh-Zähler." & vbNewLine & "Ist Item-Rohwert 'False', so stoppt der Bh-Zähler."
                ElseIf cbOPCsummeEinheit.Text = "Bh (Item= Ein,Aus)" Then
                    lbInfo.Text = "Info: Ermittlung der Laufzeit (Bh)" & vbNewLine & "Ist Item-Rohwert 'Ein', so läuft der Bh-Zähler." & vbNewLine & "Ist Item-Rohwert 'Aus', so stoppt der Bh-Zähler."
                ElseIf cbOPCsummeEinheit.Text = "Bh (Item= 1,0)" Then
                    lbInfo.Text = "Info: Ermittlung der Laufzeit (Bh)" & vbNewLine & "Ist Item-Rohwert '1', so läuft der Bh-Zähler." & vbNewLine & "Ist Item-Rohwert '0', so stoppt der Bh-Zähler."

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' In WinForms, CheckedChanged fires both for the button being cleared and for the one being
    ''' checked, so switching modes calls OPCInfo twice. The final text is the same either way,
    ''' because OPCInfo only reads the current state.
    ''' </summary>
    Private Sub RBOPCmomentan_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBOPCmomentan.CheckedChanged
        OPCInfo()
    End Sub

    ''' <summary>
    ''' Like the other mode handlers, this only refreshes lbInfo.
    ''' </summary>
    Private Sub RBOPCmin_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBOPCmin.CheckedChanged
        OPCInfo()
    End Sub

    ''' <summary>
    ''' Refreshes lbInfo when the average mode is selected or cleared.
    ''' </summary>
    Private Sub RBOPCmittel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBOPCmittel.CheckedChanged
        OPCInfo()
    End Sub

    ''' <summary>
    ''' Refreshes lbInfo when the max mode is selected or cleared.
    ''' </summary>
    Private Sub RBOPCmax_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBOPCmax.CheckedChanged
        OPCInfo()
    End Sub

    ''' <summary>
    ''' Refreshes lbInfo for the sum mode; the sum sub-text then depends on cbOPCsummeEinheit.
    ''' </summary>
    Private Sub RBOPCsum_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBOPCsum.CheckedChanged
        OPCInfo()
    End Sub

    ''' <summary>
    ''' KeyPress filters typed characters only: digits, comma, minus sign and backspace pass
    ''' through, and everything else is swallowed.
    ''' </summary>
    Private Sub txNegIstNull_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txNegIstNull.KeyPress
        'Nur  Zahlen die Minuswerte darstellen in der textbox zulassen

        Select Case e.KeyChar
            ' An empty Case body lets the key through unchanged. ChrW(8) is backspace, so editing
            ' still works, and the comma is the only decimal separator accepted, so a period is
            ' rejected.
            Case ChrW(8), ","c, "-"c, "0"c To "9"c
            ' Every other key falls here, including letters, spaces and the period.
            Case Else
                'Tastatur Eingabe verbieten 
                e.Handled = True
        End Select

    End Sub

    ''' <summary>
    ''' Makes sure the field is never left empty, so later reads of it get at least "0". Only an
    ''' exactly empty text is replaced; any other content is left as typed.
    ''' </summary>
    Private Sub txNegIstNull_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txNegIstNull.Validating
        ' fugt den Wert 0 ein, wenn das Feld leer verlassen wird

        If txNegIstNull.Text = "" Then
            ' "0" is written as text; the field keeps its string form here.
            txNegIstNull.Text = "0"
        End If

    End Sub

    ''' <summary>
    ''' The handler has no body, so selecting an entry in lbBTB triggers nothing in this part of the
    ''' form.
    ''' </summary>
    Private Sub lbBTB_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbBTB.SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' Empty handler: double-clicking the tray icon does nothing here.
    ''' </summary>
    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick

    End Sub

    ''' <summary>
    ''' Empty handler: rejected characters in MaskedUhrzeit are only refused by the mask itself,
    ''' with no extra reaction.
    ''' </summary>
    Private Sub MaskedUhrzeit_MaskInputRejected(sender As Object, e As System.Windows.Forms.MaskInputRejectedEventArgs) Handles MaskedUhrzeit.MaskInputRejected

    End Sub

    ''' <summary>
    ''' One-shot timer: it clears the status text, stops itself so it fires only once per Start,
    ''' then closes the main form if the option to end after reading is checked.
    ''' </summary>
    Private Sub TimerLoggerAusschalten_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerLoggerAusschalten.Tick
        ToolStripStatusLabel1.Text = ""
        ' The timer stops before Close, so it cannot tick again while the form is closing; with
        ' the option unchecked, the form simply stays open with an empty status text.
        TimerLoggerAusschalten.Stop()
        If cbLoggerNachAuslesenBeenden.Checked = True Then
            ' Me.Close raises the form's normal closing events, exactly as a user-initiated close
            ' would.
            Me.Close()
        End If
    End Sub

#End Region

End Class
