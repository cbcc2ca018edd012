' Reads one value per configured data point from CSV files, OPC buffers, Access databases or
' workbooks and stores it for the report, Sonderbauwerk or fault book. The single method walks
' every row of tblOPC and, for each row, finds the checked ListView1 items whose third column
' equals the row's DBNr. It works out the reference day from the date pickers and branches on the
' lower-cased source type. Most branches leave their result in the form-level fields AusgabeWert,
' AusgabeDatum and AusgabeDBNr and jump to the label kamgleichraus, where the factor and the
' decimal separator for Sprache are applied before InMBSpeichern or InTBSpeichern is called.
' Sonderbauwerk and Störungsmeldung targets instead write straight into tblSBW or tblStörbuchNeu
' through the shared connection Cn. Control moves between rows through the labels naechster,
' NaechstesItem and kamgleichraus, and the method ends by raising one of the file-deletion flags.
Imports System.IO
Imports ADODB

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments. All inputs come from form controls (date pickers, check boxes,
    ''' ListView1) and from the tblOPC rows, and all results go to form-level fields, the report
    ''' save calls or direct table writes. Every variable below is declared at method scope, so
    ''' values such as strDateiDatum, datVergleichsDatum or the Excel column numbers carry over from
    ''' one tblOPC row to the next unless a branch sets them again.
    ''' </summary>
    Public Sub WertHolenAusQuelleAuto_WertInDBspeichern()
        Dim dtVortag As Date
        Dim datVergleichsDatum As Date
        Dim LastModified As Date
        ' Holds a fault timestamp as an OLE Automation date number for the OPC Störungsmeldung
        ' path; it is written to StörID through ToString.
        Dim dblStörDatum As Double
        ' 1-based column number of the date in xls_2/xlsx_2 sheets, taken from the
        ' ExcelAuslesedatum setting; the readers subtract one to get the zero-based column
        ' ordinal.
        Dim intDatentag As Integer
        ' Holds the 1-based value column for xls_2/xlsx_2, taken from the ExcelZelle setting; a
        ' non-numeric setting leaves the number from an earlier row in place.
        Dim Auslesedatum As Integer
        Dim dtDatum As Date
        Dim strAlleSBWDBNr As String
        Dim myLineCount As Integer
        Dim arrSBWNummern As Array
        Dim dtWertDatum As Date
        Dim arrWertZeile As Array
        Dim strLines As String = ""
        Dim strInfoZeile As String = ""
        Dim arrInfo As New ArrayList
        Dim arrSBWZeilen As New ArrayList
        Dim arrInfo4TB As New ArrayList

        ' Compression interval in minutes for csv_4. Each tblOPC row overwrites it, falling back
        ' to 120 when the setting is missing, not numeric or below 15.
        Dim VerdichtungsIntervall As Integer = 15
        ' Count of values added to the current csv_4 interval plus one. It starts at 1, so the
        ' running mean divides by the right number before the increment, and a value above 1 after
        ' the scan means the interval held data.
        Dim intAnzahlWerte As Integer = 1
        Dim Faktor As String = "1"
        ' Multiplier applied to numeric results before saving; it is a Double even though the
        ' setting arrives as the string Faktor.
        Dim intFaktor As Double = 1.0
        Dim dblValueCsv4MomentWert As Double = 0
        ' Start values for the running minimum and maximum. Any reading between -100000000 and
        ' 100000000 replaces both on the first value of an interval.
        Dim dblValueCsv4Min As Double = 100000000
        Dim dblValueCsv4Mittel As Double = 0
        Dim dblValueCsv4Max As Double = -100000000
        Dim dblValueCsv4Summe As Double = 0
        Dim strLeseWert As String = ""
        Dim OPCItemName As String = ""
        Dim strBericht4TB As String = ""

        ' Base date for Tagesbericht rows, read once before the loop; Monatsbericht and
        ' Sonderbauwerk rows use their own pickers.
        dtDatum = DTPAbfrageDatumTB.Value

        Dim arrTage As Array
        Dim ExcelZelle As String = ""
        Dim ExcelAuslesedatum As String = ""
        Dim excelAccessPfad As String = ""
        Dim strExcelBlatt As String = ""
        Dim strDatumWert As String = ""
        Dim strDateiDatum As String = ""
        Dim strDatumVergleichsart As String
        Dim ersterDatum As Date
        Dim tempWert As String = ""
        Dim strAblageDatenbank As String = ""
        Dim strTemp As String = ""
        Dim strCSV4Format As String = ""
        Dim strCSVDatum As String = ""
        Dim csvZeile As String = ""
        Dim strCSVWert As String = ""
        Dim intSuchAnfang As Integer = -1
        Dim intSuchAnfangMonat As Integer = -1
        Dim intSuchAnfangJahrP As Integer = -1
        Dim intSuchAnfangJahr As Integer = -1
        Dim strAnfangTag As String = ""
        Dim strAnfangMonat As String = ""
        Dim strAnfangJahr As String = ""
        Dim strCSVVerdichtung As String = ""
        Dim strCSVVerdichtungsArt As String = ""
        Dim strAnfangTempTag As String = ""
        Dim strAnfangTempMonat As String = ""
        Dim strAnfangTempJahr As String = ""
        Dim strPfadService As String = ""
        Dim itemcount As Integer = 0
        Label22.Text = ""
        Dim intOPCZaehler As Integer = 0
        Dim Anzahl As Integer = 0

        Dim strTrenn As String
        Dim strTrennzeichen As String
        Dim strDKText As String
        Dim strEinstellung As String
        Dim strInfo As String
        Dim strDatei As String
        Dim strDBnummer As String
        Dim strTempWert As String
        Dim strItem As String
        Dim strAccessDatum As String
        Dim strAblagepfad As String
        Dim strAccessDatenPfad As String
        Dim strAccessDatenTabelle As String
        Dim MonatDatum As String
        Dim strExcelZelle As String
        Dim strExcelAuslesedatum As String
        Dim strExRadioButton As String
        Dim intTag As Integer
        Dim zeilensprung As Integer
        Dim intZaehler2 As Integer
        Dim intAlleSBWStart As Integer
        Dim intOPC As Integer
        Dim anzahlZähler As Integer
        Dim intIndex As Integer
        Dim intDatumposition As Long
        Dim intZaehlerwert As Long
        ' In file mode 2 this holds the name of the newest .csv or .txt file found so far.
        Dim strFuellungstage As String
        Dim arrTemp As Array
        Dim strZeile As String
        Dim arrDaten As Array
        Dim dtIntervallVon As Date
        Dim dtIntervallBis As Date
        Dim strBeginnSBWSuchwert As String
        Dim strSBWWert As String

        Dim strSBW_DBNr As String
        Dim strSBW_ID As String
        Dim strSetupID As String
        Dim strEinstauBeginn As String
        Dim strEinstauEnde As String
        Dim strEinstauDauer As String
        Dim strEinstauHoehe As String
        Dim strEinstauHoeheZeit As String
        Dim strUeberlaufBeginn As String
        Dim strUeberlaufEnde As String
        Dim strUeberlaufDauer As String
        Dim strUeberlaufMengeLS As String
        Dim strUeberlaufMengeM3 As String
        Dim strKlaerUeberlaufMengeM3 As String
        Dim strEndeZeit As String

        Dim dirInfo As DirectoryInfo
        Dim sortdirary As FileInfo
        Dim dirary As FileInfo()

        Dim strSQL As String
        Dim strConnectionString As String
        Dim strExcelWert As String
        Dim strExcelDatum As String
        Dim zweiterDatum As Date
        Dim zweiterExcelDatum As String
        Dim xlx_Cn As OleDb.OleDbConnection
        Dim xlx_Cmd As OleDb.OleDbCommand
        Dim xlDateCn As OleDb.OleDbConnection
        Dim xlDateCmd As OleDb.OleDbCommand
        Dim xlDateDr As OleDb.OleDbDataReader
        Dim xlsxCn As OleDb.OleDbConnection
        Dim xlsxCmd As OleDb.OleDbCommand
        Dim xlsxConStr As String
        Dim xlsxDr As OleDb.OleDbDataReader

        'Wertedaten durchlaufen
        For Each lvi2 As ListViewItem In ListView1.Items
            ' Counts checked items only to size the progress bar and to stop early when none is
            ' checked; the matching of items to tblOPC rows is done again per row further down.
            If lvi2.Checked = True Then
                itemcount += 1
            End If
        Next
        'Falls keine OPC Datenpunkte aktiv sind, Prozedur verlassen
        If itemcount = 0 Then Exit Sub

        ' The bar maximum is the number of checked items, while Anzahl grows once per tblOPC row.
        ' When rows outnumber checked items, setting Value above Maximum throws, and the Try
        ' around that assignment pins the bar at the maximum.
        ToolStripProgressBar1.Visible = True
        ToolStripProgressBar1.Maximum = itemcount
        ToolStripStatusLabel3.Visible = True
        Try
            ' dbOpenRs opens the recordset on the shared connection Cn with a dynamic,
            ' client-side, optimistic cursor. Ordering by ExDatenPfad makes rows that read the
            ' same source path come one after another.
            rsOPC2Ado = dbOpenRs(Cn, "SELECT * FROM tblOPC order by ExDatenPfad", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

            ' With no rows the method returns here, before the progress bar is hidden and before
            ' any of the file-deletion flags at the end are set.
            If rsOPC2Ado.EOF = False Then
                rsOPC2Ado.MoveFirst()
            Else
                'kein Eintrag in tblOPC
                Exit Sub
            End If

            ' One pass per tblOPC row. Rows end at the naechster label, which advances the
            ' recordset; the save step at kamgleichraus falls through into it as well.
            Do While rsOPC2Ado.EOF = False

                ' ZielTB is form-level and is reset per row, so a Tagesbericht target set for an
                ' earlier row is not present while this row is read.
                strDKText = ""
                ZielTB = ""

                ' Variablen setzen
                strInfo = rsOPC2Ado.Fields("EXDatenZiel").Value & ""
                ' Rows without a target (Monatsbericht, Tagesbericht, Sonderbauwerk or
                ' Störungsmeldung) are skipped.
                If strInfo = "" Then GoTo naechster

                ' EXDatenEin acts as the on/off switch: an empty value or "0" disables the row.
                strEinstellung = rsOPC2Ado.Fields("EXDatenEin").Value & ""
                If strEinstellung = "" Or strEinstellung = "0" Then
                    GoTo naechster
                End If
                ' DBNr links the row to ListView1 items through their third column and, for OPC
                ' sources, to the DB number field inside the buffered value lines.
                strDBnummer = rsOPC2Ado.Fields("DBNr").Value & ""
                strAblageDatenbank = rsOPC2Ado.Fields("EXDatenPfad").Value & ""
                strDatei = rsOPC2Ado.Fields("EXDatenTyp").Value & ""

                ' Without a source type nothing can be read. The OPC check that follows runs
                ' before lower-casing, so it matches only the exact spellings OPC(DA) and OPC(UA).
                If strDatei = "" Then GoTo naechster
                If (strDatei = "OPC(DA)" Or strDatei = "OPC(UA)") And cbOPCNichtAuslesen.Checked = True Then GoTo naechster

                ' From here on every type comparison is made against lower-case literals such as
                ' csv_1, xls_2 or mdb.
                strDatei = strDatei.ToLower()
                strTrennzeichen = rsOPC2Ado.Fields("EXTrennzeichen").Value & ""
                ' Separator mapping: an empty or unknown setting falls back to a semicolon, and
                ' the word TAB becomes a tab character. For example, a setting of "|" still splits
                ' on ";".
                If strTrennzeichen = "" Then strTrennzeichen = ";"
                If strTrennzeichen = ";" Then
                    strTrenn = ";"
                ElseIf strTrennzeichen = "," Then
                    strTrenn = ","
                ElseIf strTrennzeichen = "TAB" Then
                    strTrenn = vbTab
                Else
                    strTrenn = ";"
                End If

                ' In file mode 3 EXDaten_DK_Text is the file-name pattern, where the lower-case
                ' placeholders dd, mm and yyyy (or yy) mark the positions of day, month and year.
                strDKText = rsOPC2Ado.Fields("EXDaten_DK_Text").Value & ""

                ' CSVZeileDatum changes meaning per type: in csv_1 it is the zero-based line that
                ' carries the date (0 when every line carries one), in csv_2 the 1-based date
                ' line, in csv_3 the 1-based column of day one, and in csv_4 the 1-based column
                ' holding the item name.
                strCSV4Format = rsOPC2Ado.Fields("CSVZeileDatum").Value & ""
                ' CSVDatum is the 1-based column of the date, except in csv_3, where it is the
                ' 1-based line holding the month's values.
                strCSVDatum = rsOPC2Ado.Fields("CSVDatum").Value & ""

                'Beim CSV-4 kommt nur ein Item
                If strDatei.ToLower = "csv_4".ToLower Then
                    OPCItemName = rsOPC2Ado.Fields("OPCItemName").Value & ""
                Else
                    csvZeile = rsOPC2Ado.Fields("CSVZeileW").Value & ""
                End If

                ' A setting of "60" gives 60-minute intervals. A setting of "10" is raised to 120
                ' because it is shorter than 15, and an empty or non-numeric setting also gives
                ' 120.
                strCSVVerdichtung = rsOPC2Ado.Fields("csvVerdichtungTB").Value & ""
                If IsNumeric(strCSVVerdichtung) = True Then
                    VerdichtungsIntervall = CInt(strCSVVerdichtung)
                    'Abfangen von zu kurzen Werten
                    If VerdichtungsIntervall < 15 Then VerdichtungsIntervall = 120
                Else
                    VerdichtungsIntervall = 120
                End If
                ' Selects which aggregate of a csv_4 interval is saved: Summe, Min, Mittelwert,
                ' Max or Momentwert.
                strCSVVerdichtungsArt = rsOPC2Ado.Fields("csvVerdichtungsArtTB").Value & ""

                ' CSVWert is the 1-based column of the value in the csv types.
                strCSVWert = rsOPC2Ado.Fields("CSVWert").Value & ""

                'Faktor setzen
                Faktor = rsOPC2Ado.Fields("EXDaten_DK_ein").Value & ""
                If IsNumeric(Faktor) = True Then
                    If Faktor = "0" Or Faktor = "" Then Faktor = "1"
                    intFaktor = CDbl(Faktor)
                Else
                    intFaktor = 1.0
                End If

                ' For Sonderbauwerk the configured begin column serves both as the date column to
                ' match and as the value column.
                If strInfo = "Sonderbauwerk" Then
                    strCSVDatum = rsOPC2Ado.Fields("SBW_BEBeginn").Value & ""
                    strCSVWert = rsOPC2Ado.Fields("SBW_BEBeginn").Value & ""
                End If

                strExRadioButton = ""
                ' ExRadioButton selects how the csv file is found: "1" uses the configured
                ' file, "2" the newest .csv/.txt file in the folder, "3" the file whose name
                ' contains the read day. Any other value leaves strExRadioButton empty.
                If (rsOPC2Ado.Fields("ExRadioButton").Value & "") = "1" Then
                    strExRadioButton = "1"
                ElseIf (rsOPC2Ado.Fields("ExRadioButton").Value & "") = "2" Then
                    strExRadioButton = "2"
                ElseIf (rsOPC2Ado.Fields("ExRadioButton").Value & "") = "3" Then
                    strExRadioButton = "3"
                End If

                ' strAblagepfad keeps the configured path untouched, while strAblageDatenbank may
                ' be replaced by the file found in modes 2 and 3; the Access branches use the
                ' untouched copy.
                strAblagepfad = rsOPC2Ado.Fields("EXDatenPfad").Value & ""
                ' Access settings: the table name, the value column (AccessParameter) and the date
                ' column (AccessDatum).
                strAccessDatenTabelle = rsOPC2Ado.Fields("AccessTabelle").Value & ""
                strAccessDatenPfad = rsOPC2Ado.Fields("AccessParameter").Value & ""
                strAccessDatum = rsOPC2Ado.Fields("AccessDatum").Value & ""

                'Kopie Datenpfad bei Exceltyp
                excelAccessPfad = rsOPC2Ado.Fields("EXDatenPfad").Value & ""
                ' The sheet name is used as [name$] in the sheet queries and passed to
                ' GetExcelCellValue for xls_1/xlsx_1.
                strExcelBlatt = rsOPC2Ado.Fields("ExcelBlatt").Value & ""
                ' xls_1/xlsx_1 read single cells by address, so ExcelZelle and ExcelAuslesedatum
                ' stay strings. xls_2/xlsx_2 scan rows and need them as column numbers.
                If strDatei = "xls_1" Or strDatei = "xlsx_1" Then
                    ExcelZelle = rsOPC2Ado.Fields("ExcelZelle").Value & ""
                    ExcelAuslesedatum = rsOPC2Ado.Fields("ExcelAuslesedatum").Value & ""
                ElseIf strDatei = "xls_2" Or strDatei = "xlsx_2" Then
                    strExcelZelle = rsOPC2Ado.Fields("ExcelZelle").Value & ""
                    strExcelAuslesedatum = rsOPC2Ado.Fields("ExcelAuslesedatum").Value & ""
                    ' Non-numeric settings are ignored, leaving the column numbers from an earlier
                    ' row.
                    If IsNumeric(strExcelZelle) = True Then
                        Auslesedatum = CInt(strExcelZelle)
                    End If
                    If IsNumeric(strExcelAuslesedatum) = True Then
                        intDatentag = CInt(strExcelAuslesedatum)
                    End If
                End If

                'Wert und Datum löschen
                AusgabeWert = ""
                ' Clearing the shared output fields matters because the save step runs only when
                ' AusgabeWert, AusgabeDatum and strDBnummer are all non-empty.
                AusgabeDatum = ""
                AusgabeDBNr = ""

                ' anzahlZähler receives the DB number parsed from OPC fault lines.
                anzahlZähler = 0

                ' Counts tblOPC rows for the progress bar.
                Anzahl += 1
                Try
                    ToolStripProgressBar1.Value = Anzahl
                Catch ex As Exception
                    ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
                End Try

                ' Inner pass over the list: only checked items whose third column equals this
                ' row's DBNr are processed. String.Compare here is case-sensitive and
                ' culture-aware. A csv branch leaves this scan at the first matching item, either
                ' to the save step or to naechster.
                For Each lvi2 As ListViewItem In ListView1.Items
                    If lvi2.Checked = True Then
                        If String.Compare(lvi2.SubItems(2).Text, strDBnummer) = 0 Then
                            If strInfo.ToLower = "Monatsbericht".ToLower Then
                                ' Monatsbericht: the reference day dtVortag comes from
                                ' DTPAbfrageDatum. With CBAufVortag checked, both dtVortag and the
                                ' comparison date move back one day, so a picker set to the 10th
                                ' reads the data of the 9th.
                                dtVortag = DTPAbfrageDatum.Value.Date 'Bezugsdatum
                                If CBAufVortag.Checked = True Then
                                    datVergleichsDatum = DateAdd(DateInterval.Day, -1, dtVortag)
                                    dtVortag = DateAdd(DateInterval.Day, -1, dtVortag)
                                Else
                                    datVergleichsDatum = DTPAbfrageDatum.Value.Date
                                End If
                                ToolStripStatusLabel3.Text = "Lese Parameterdaten vom " & datVergleichsDatum
                                ' DoEvents lets the status text repaint and keeps the window
                                ' responsive, but it also lets other UI events run in the middle
                                ' of this loop.
                                Application.DoEvents()

                            ElseIf strInfo.ToLower = "Tagesbericht".ToLower Then
                                'Prüfung ob auf den Vortag ausgewertet werden soll oder auf heute
                                If cbWerteVortagUndAktutagTB.Checked = True Then
                                    ' Tagesbericht: dtVortag always stays the picker date dtDatum.
                                    ' The comparison date, which only csv_4 and the OPC path use,
                                    ' comes from DatumFürVortagUndAktutagTB when
                                    ' cbWerteVortagUndAktutagTB is checked and from dtDatum
                                    ' otherwise. CBAufVortagTB moves only the comparison date back
                                    ' one day.
                                    dtVortag = dtDatum.Date
                                    datVergleichsDatum = DatumFürVortagUndAktutagTB.Date
                                    If CBAufVortagTB.Checked = True Then
                                        datVergleichsDatum = DateAdd(DateInterval.Day, -1, datVergleichsDatum)
                                    End If
                                Else
                                    dtVortag = dtDatum.Date
                                    If CBAufVortagTB.Checked = True Then
                                        datVergleichsDatum = DateAdd(DateInterval.Day, -1, dtVortag)
                                    Else
                                        datVergleichsDatum = dtDatum.Date
                                    End If
                                End If

                                ToolStripStatusLabel3.Text = "Lese Parameterdaten vom " & datVergleichsDatum
                                Application.DoEvents()

                            ElseIf strInfo.ToLower = "Sonderbauwerk".ToLower Then
                                ' Sonderbauwerk reads the day from dtpAbfrageDatumSB. The
                                ' comparison date is not set here and keeps whatever an earlier
                                ' row left.
                                dtVortag = dtpAbfrageDatumSB.Value.Date
                            End If

                            ' The item text becomes the Parameter value of fault-book entries.
                            strItem = lvi2.Text

                            ' In single-parameter mode only the item whose text equals
                            ' CBEinParameter is processed; all others jump to NaechstesItem.
                            If RBEinParameter.Checked = True And (CBEinParameter.Text <> "") Then
                                If strItem <> CBEinParameter.Text Then
                                    GoTo NaechstesItem
                                End If
                            End If

                            '------------------------------------------------------
                            'Formatierung in csv-Format
                            If Strings.Left(strDatei, 3) = "csv".ToLower Then

                                ' File mode 1 uses the configured file itself. Only its folder is
                                ' checked here; the file's existence is tested after the mode
                                ' block.
                                If strExRadioButton = "1" Then
                                    If strAblageDatenbank = "" Then
                                        GoTo naechster
                                    End If
                                    strPfadService = Path.GetDirectoryName(strAblageDatenbank)

                                    'check the folder existing
                                    If System.IO.Directory.Exists(strPfadService) = False Then
                                        GoTo naechster
                                    End If

                                ElseIf strExRadioButton = "2" Then
                                    'neueste Datei
                                    If strAblageDatenbank = "" Then
                                        ' As in the other modes, an empty path skips the row.
                                        GoTo naechster
                                    End If

                                    ' The setting may name a file or just a folder. A .csv or .txt
                                    ' ending means its folder is searched; anything else is taken
                                    ' as the folder itself.
                                    If Strings.Right(strAblageDatenbank.ToLower, 4) = ".csv" Or Strings.Right(strAblageDatenbank.ToLower, 4) = ".txt" Then
                                        strPfadService = Path.GetDirectoryName(strAblageDatenbank)

                                        'check the folder existing
                                        If System.IO.Directory.Exists(strPfadService) = False Then
                                            GoTo naechster
                                        End If
                                    Else
                                        strPfadService = strAblageDatenbank
                                    End If

                                    ' LastModified = Nothing is Date.MinValue and marks that no
                                    ' candidate has been seen yet. The first .csv/.txt file is
                                    ' taken, and any strictly newer one replaces it, so among
                                    ' equal timestamps the first file listed wins.
                                    LastModified = Nothing
                                    dirInfo = New DirectoryInfo(strPfadService)
                                    dirary = dirInfo.GetFiles()

                                    For Each sortdirary In dirary
                                        strTemp = sortdirary.Name.ToLower

                                        If strTemp.ToLower.EndsWith(".csv") = True Or strTemp.ToLower.EndsWith(".txt") = True Then
                                            ' FileDateTime returns the last write time, so
                                            ' "newest" means the file written most recently.
                                            Dim fileDatum As Date = FileDateTime(strPfadService & "\" & strTemp)

                                            If LastModified = Nothing Then
                                                LastModified = fileDatum
                                                strFuellungstage = strTemp
                                                ' strAblageDatenbank is rebuilt from the folder and
                                                ' the lower-cased file name.
                                                strAblageDatenbank = strPfadService & "\" & strFuellungstage
                                            End If

                                            If fileDatum > LastModified Then
                                                LastModified = fileDatum
                                                strFuellungstage = strTemp
                                                strAblageDatenbank = strPfadService & "\" & strFuellungstage
                                            End If
                                        End If
                                    Next

                                ElseIf strExRadioButton = "3" Then
                                    'Datum und Zeit stehen im Namen der jeweiligen Datei
                                    If strAblageDatenbank = "" Then
                                        GoTo naechster
                                    End If

                                    ' File mode 3 picks the file whose name contains the reference
                                    ' day, month and year at the positions the pattern
                                    ' EXDaten_DK_Text marks.
                                    If Strings.Right(strAblageDatenbank.ToLower, 4) = ".csv" Or Strings.Right(strAblageDatenbank.ToLower, 4) = ".txt" Then
                                        strPfadService = Path.GetDirectoryName(strAblageDatenbank)
                                    Else
                                        strPfadService = strAblageDatenbank
                                    End If

                                    'check the folder existing
                                    If System.IO.Directory.Exists(strPfadService) = False Then
                                        GoTo naechster
                                    End If

                                    Dim fahrdir As DirectoryInfo
                                    ' Files are examined in the order GetFiles returns them, and
                                    ' the first name that fits ends the search.
                                    fahrdir = New DirectoryInfo(strPfadService)
                                    Dim aMonatdir As IO.FileInfo()
                                    aMonatdir = fahrdir.GetFiles()

                                    Dim FahrMonatdir As IO.FileInfo
                                    For Each FahrMonatdir In aMonatdir
                                        strTemp = FahrMonatdir.Name.ToLower

                                        If strTemp.ToLower.EndsWith(".csv") = True Or strTemp.ToLower.EndsWith(".txt") = True Then
                                            'Prüfen ob Tag, Monat und Jahr im Dateinamen vorkommen
                                            intSuchAnfang = strDKText.IndexOf("dd")
                                            intSuchAnfangMonat = strDKText.IndexOf("mm")
                                            intSuchAnfangJahr = strDKText.IndexOf("yyyy")

                                            ' Without yyyy, the two-digit form yy is looked up,
                                            ' and only the last two digits of the reference year
                                            ' are compared.
                                            If intSuchAnfangJahr = -1 Then
                                                'Datum mit nur zwei Jahrziffern -> 2013 -> 13
                                                intSuchAnfangJahrP = strDKText.IndexOf("yy")
                                                strAnfangJahr = Strings.Right(dtVortag.Year, 2)
                                            Else
                                                strAnfangJahr = dtVortag.Year
                                            End If

                                            ' Day and month are zero-padded to two digits to match
                                            ' fixed-width names.
                                            strAnfangTag = Format(dtVortag.Day, "00")
                                            strAnfangMonat = Format(dtVortag.Month, "00")

                                            If intSuchAnfang <> -1 Then
                                                ' A placeholder position beyond the name without its
                                                ' four-character extension cannot be read from this
                                                ' file, so the file is skipped.
                                                If intSuchAnfang > Len(strTemp) - 4 Then
                                                    'Der Dateiname ist nicht in das Muster zu bringen, also nächsten Dateinamen lesen
                                                    GoTo naechsterFahrMonatdir
                                                End If

                                                If intSuchAnfangMonat > Len(strTemp) - 4 Then
                                                    GoTo naechsterFahrMonatdir
                                                End If

                                                strAnfangTempTag = strTemp.Substring(intSuchAnfang, 2)

                                                If intSuchAnfangMonat <> -1 Then
                                                    strAnfangTempMonat = strTemp.Substring(intSuchAnfangMonat, 2)
                                                    ' The month is trimmed and padded again, so a name
                                                    ' with a space before a single digit, such as " 5",
                                                    ' still compares equal to "05".
                                                    strAnfangTempMonat = Trim(strTemp.Substring(intSuchAnfangMonat, 2))

                                                    If Len(strAnfangTempMonat) = 1 Then
                                                        strAnfangTempMonat = "0" & strAnfangTempMonat
                                                    End If

                                                    If intSuchAnfangJahr <> -1 Then
                                                        ' The year bounds are checked before Substring, so
                                                        ' names that are too short are skipped instead of
                                                        ' throwing.
                                                        If intSuchAnfangJahr + 4 > Len(strTemp) Then GoTo naechsterFahrMonatdir
                                                        strAnfangTempJahr = strTemp.Substring(intSuchAnfangJahr, 4) 'Falls vierstelliges Datum
                                                    ElseIf intSuchAnfangJahrP <> -1 Then
                                                        If intSuchAnfangJahrP + 2 > Len(strTemp) Then GoTo naechsterFahrMonatdir
                                                        strAnfangTempJahr = strTemp.Substring(intSuchAnfangJahrP, 2) 'Falls zweistelliges Datum
                                                    End If

                                                    'Prüfung, ob Datum der Datei mit akt. Datum übereinstimmt
                                                    If strAnfangTempTag = strAnfangTag And strAnfangMonat = strAnfangTempMonat And strAnfangTempJahr = strAnfangJahr Then
                                                        'dann diese Datei auslesen
                                                        strAblageDatenbank = strPfadService.ToLower & "\" & strTemp
                                                        ' On a full match the path is built from the
                                                        ' lower-cased folder and file name, strDatumWert
                                                        ' gets the reference day as text, and the search
                                                        ' ends.
                                                        strDatumWert = dtVortag.Date
                                                        Exit For
                                                    End If
                                                    ' A non-matching file overwrites the path with a
                                                    ' fixed marker value. If no later file matches, the
                                                    ' configured path is not used, and the existence
                                                    ' check after the mode block decides the row.
                                                    strAblageDatenbank = "xxxxx"
                                                    GoTo naechsterFahrMonatdir
                                                End If
                                                ' Reached only when the pattern has dd but no mm.
                                                ' Such a pattern cannot be matched, so the whole row
                                                ' is skipped.
                                                GoTo naechster
                                            End If

                                            If intSuchAnfangMonat <> -1 Then
                                                Try
                                                    ' Month-only patterns (no dd) select a monthly file
                                                    ' by month and year. Any error in the Substring
                                                    ' calls is swallowed, and the search goes on with
                                                    ' the next file.
                                                    If intSuchAnfangMonat > Len(strTemp) - 4 Then
                                                        'Der Dateiname ist nicht in das Monatsmuster zu bringen
                                                        GoTo naechsterFahrMonatdir
                                                    End If

                                                    strAnfangTempMonat = strTemp.Substring(intSuchAnfangMonat, 2)

                                                    If intSuchAnfangJahr <> -1 Then
                                                        strAnfangTempJahr = strTemp.Substring(intSuchAnfangJahr, 4) 'Falls vierstelliges Datum
                                                    ElseIf intSuchAnfangJahrP <> -1 Then
                                                        strAnfangTempJahr = strTemp.Substring(intSuchAnfangJahrP, 2) 'falls nur zweistelliges Datum
                                                    End If

                                                    If strAnfangMonat = strAnfangTempMonat And strAnfangTempJahr = strAnfangJahr Then
                                                        strAblageDatenbank = strPfadService & "\" & strTemp
                                                        strDatumWert = dtVortag.Date
                                                        Exit For
                                                    End If
                                                    strAblageDatenbank = "xxxxx"
                                                Catch ex As Exception

                                                End Try
                                            Else
                                                ' A pattern with neither dd nor mm gives nothing to
                                                ' match, so the row is skipped.
                                                GoTo naechster
                                            End If
                                        End If
naechsterFahrMonatdir:
                                    Next
                                End If

                                ' An empty path means there is nothing to open.
                                If strAblageDatenbank = "" Then GoTo naechster

                                Dim fitest As FileInfo
                                ' The existence test covers a missing configured file as well as
                                ' the marker path left by mode 3.
                                fitest = New FileInfo(strAblageDatenbank)

                                If fitest.Exists = False Then
                                    GoTo naechster
                                End If

                                'Alle Zeilen der Datei in ein Array einlesen
                                arrInfo.Clear()
                                ' The whole file is read into arrInfo with Encoding.Default, the
                                ' platform default encoding, before any parsing. A read error
                                ' skips the row.
                                Try
                                    Dim objreader As New System.IO.StreamReader(strAblageDatenbank, System.Text.Encoding.Default)
                                    Do
                                        strLines = objreader.ReadLine()
                                        If strLines Is Nothing = False Then arrInfo.Add(strLines)
                                    Loop Until strLines Is Nothing = True
                                    objreader.Close()
                                Catch Ex As Exception
                                    GoTo naechster
                                End Try

                                ' Only csv_2 and csv_4 sources are marked as files that may be
                                ' moved afterwards, for both the day and the month report. Every
                                ' other type clears the file name and the permission, so a file
                                ' from an earlier row is no longer marked.
                                If strDatei = "csv_2" Or strDatei = "csv_4" Then
                                    'Die Quelldatei darf nach der Verarbeitung verschoben werden
                                    AktuellAusgeleseneDateiTB = strAblageDatenbank
                                    AktuellAusgeleseneDateiMB = strAblageDatenbank
                                    QuelldateiVerschiebenGenehmigungTB = True
                                    QuelldateiVerschiebenGenehmigungMB = True
                                Else
                                    AktuellAusgeleseneDateiTB = ""
                                    AktuellAusgeleseneDateiMB = ""
                                    QuelldateiVerschiebenGenehmigungTB = False
                                    QuelldateiVerschiebenGenehmigungMB = False
                                End If

                                ' csv_1 outside Sonderbauwerk has one value per line. The date
                                ' comes from a column or, in file mode 3 without a date column,
                                ' from the file name. Lines are scanned from last to first and the
                                ' first line dated on the reference day wins, so for duplicate
                                ' dates the latest line in the file is used.
                                If strDatei = "csv_1" Then

                                    If strInfo <> "Sonderbauwerk" Then
                                        zeilensprung = 0
                                        ' File mode 3 without a date column: the date is rebuilt
                                        ' as day.month.year from the parts cut out of the file
                                        ' name. A value column or date line setting is still
                                        ' required. If the result is not a valid date, Exit Sub
                                        ' ends the whole method, skipping the remaining rows and
                                        ' the final clean-up.
                                        If strExRadioButton = "3" And strCSVDatum = "" Then
                                            'dann steht das Datum im Dateinamen
                                            If (strCSVWert = "" Or strCSVWert = "0") And strCSV4Format = "" Then GoTo naechster
                                            strDatumWert = ""
                                            strDateiDatum = strAnfangTempTag & "." & strAnfangTempMonat & "." & strAnfangTempJahr

                                            If IsDate(strDateiDatum) = False Then Exit Sub
                                        Else
                                            ' Otherwise a date line setting, a date column and a
                                            ' value column are all required.
                                            If strCSV4Format = "" Or strCSVDatum = "" Or strCSVWert = "" Then
                                                GoTo naechster
                                            End If
                                        End If

                                        For zeilensprung = arrInfo.Count - 1 To 0 Step -1
                                            arrDaten = Split(arrInfo(zeilensprung), strTrenn)

                                            ' When strDateiDatum holds a valid date, the
                                            ' date-from-name branch is used; otherwise the date
                                            ' comes from the configured column of the line.
                                            If IsDate(strDateiDatum) = False Then
                                                If IsNumeric(strCSVDatum) = False Then
                                                    GoTo naechster
                                                End If

                                                ' Column numbers in the settings are 1-based. A row
                                                ' too short for the date column (a blank line) is
                                                ' skipped.
                                                If arrDaten.Length < CInt(strCSVDatum) Then
                                                    Continue For
                                                End If

                                                ' A setting of "0" reads the date from every line.
                                                ' Any other number picks the one zero-based line
                                                ' index that holds the date, and the value is then
                                                ' read from that same line, because the date match
                                                ' is tested in the same pass.
                                                If strCSV4Format = "0" Then
                                                    strDatumWert = arrDaten(CInt(strCSVDatum) - 1)
                                                Else
                                                    If IsNumeric(strCSV4Format) = False Then
                                                        GoTo naechster
                                                    End If

                                                    If zeilensprung = CInt(strCSV4Format) Then
                                                        strDatumWert = arrDaten(CInt(strCSVDatum) - 1)
                                                    End If
                                                End If
                                            Else
                                                'Datum vorhanden
                                                If IsNumeric(strCSV4Format) = False Then
                                                    GoTo naechster
                                                End If

                                                ' When the date comes from the file name, only the
                                                ' line whose zero-based index equals CSVZeileDatum
                                                ' receives that date and supplies the value.
                                                If zeilensprung = CInt(strCSV4Format) Then
                                                    strDatumWert = strDateiDatum
                                                End If
                                            End If

                                            ' Lines without a parsable date clear tempWert and are
                                            ' passed over. A match compares only the date part
                                            ' with the reference day.
                                            If IsDate(strDatumWert) = True Then
                                                If CDate(strDatumWert).Date = dtVortag.Date Then
                                                    Try
                                                        ' A value column of "0" or a non-numeric one makes
                                                        ' the row unusable, and an out-of-range column
                                                        ' throws into the Catch below; both cases skip the
                                                        ' row.
                                                        If strCSVWert = "0" Or Not IsNumeric(strCSVWert) Then
                                                            GoTo naechster
                                                        End If

                                                        tempWert = arrDaten(CInt(strCSVWert) - 1) & ""

                                                        ' Sprache "e" normalizes to a decimal point, and any
                                                        ' other language to a comma. For example, " 12,5 "
                                                        ' becomes "12.5" in English mode and "12,5"
                                                        ' otherwise.
                                                        If Sprache = "e" Then
                                                            If tempWert <> "" Then
                                                                tempWert = Trim(tempWert)
                                                                tempWert = Replace(tempWert, ",", ".") & ""
                                                            End If
                                                        Else
                                                            If tempWert <> "" Then
                                                                tempWert = Trim(tempWert)
                                                                tempWert = Replace(tempWert, ".", ",") & ""
                                                            End If
                                                        End If
                                                    Catch ex As Exception
                                                        GoTo naechster
                                                    End Try
                                                    AusgabeWert = tempWert

                                                    If IsDate(strDatumWert) = True Then
                                                        ' The date is stored as dd.MM.yyyy text; the
                                                        ' Störungsmeldung case below converts it back.
                                                        Me.AusgabeDatum = Format(CDate(strDatumWert).Date, "dd.MM.yyyy")
                                                    End If

                                                    AusgabeDBNr = strDBnummer

                                                    ' Month and day reports jump to the common save
                                                    ' step. The day report also passes the full date and
                                                    ' the target to the form fields AusgabeDatumTB and
                                                    ' ZielTB.
                                                    If strInfo.ToLower = "Monatsbericht".ToLower Then
                                                        GoTo kamgleichraus

                                                    ElseIf strInfo.ToLower = "Tagesbericht".ToLower Then
                                                        AusgabeDatumTB = CDate(strDatumWert)
                                                        ZielTB = strInfo

                                                        GoTo kamgleichraus

                                                    ElseIf strInfo.ToLower = "Störungsmeldung".ToLower Then

                                                        ' For the fault book the date text becomes an OLE
                                                        ' Automation date number with ten decimals, written
                                                        ' with the current culture's separator, and serves
                                                        ' as StörID. A plain day, for example, gives its
                                                        ' serial number followed by ten zero decimals.
                                                        Me.AusgabeDatum = Format(CDate(AusgabeDatum).ToOADate, "0.0000000000")

                                                        ' Each fault entry opens tblStörbuchNeu, appends one
                                                        ' record with item, StörID and text, and closes it
                                                        ' again.
                                                        rsWakaAdo = dbOpenRs(Cn, "SELECT * FROM tblStörbuchNeu", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                                                        rsWakaAdo.AddNew()
                                                        rsWakaAdo.Fields("Parameter").Value = strItem
                                                        rsWakaAdo.Fields("StörID").Value = AusgabeDatum.ToString
                                                        rsWakaAdo.Fields("Störung").Value = AusgabeWert
                                                        rsWakaAdo.Update()
                                                        rsWakaAdo.Close()
                                                        rsWakaAdo = Nothing
                                                    End If
                                                    ' Exit For leaves the line scan. With
                                                    ' Störungsmeldung no save step follows, and the csv
                                                    ' block still ends at kamgleichraus.
                                                    Exit For
                                                End If
                                            Else
                                                ' A line without a date resets tempWert.
                                                tempWert = ""
                                            End If
                                        Next

                                    ElseIf strInfo = "Sonderbauwerk" Then
                                        ' Sonderbauwerk from csv_1: lines are scanned forwards,
                                        ' and every line dated on the reference day creates or
                                        ' updates one tblSBW record keyed by DBNr and start time.
                                        ' The scan does not stop at the first hit.
                                        zeilensprung = 0
                                        ' Setting CSVZeileDatum to "0" records that every line
                                        ' carries its own date.
                                        strCSV4Format = "0"

                                        If strCSVDatum = "" Or strCSVWert = "" Then
                                            GoTo naechster
                                        End If

                                        For zeilensprung = 0 To arrInfo.Count - 1
                                            arrDaten = Split(arrInfo(zeilensprung), strTrenn)
                                            ' Lines shorter than the date column are skipped.
                                            If arrDaten.Length < CInt(strCSVDatum) Then Continue For
                                            strDatumWert = arrDaten(CInt(strCSVDatum) - 1)

                                            If IsDate(strDatumWert) = True Then
                                                If CDate(strDatumWert).Date = dtVortag.Date Then
                                                    Try
                                                        If strCSVWert = "0" Or Not IsNumeric(strCSVWert) Then
                                                            GoTo naechster
                                                        End If

                                                        tempWert = arrDaten(CInt(strCSVWert) - 1) & ""
                                                        If tempWert <> "" Then tempWert = Trim(tempWert)
                                                    Catch ex As Exception
                                                        GoTo naechster
                                                    End Try

                                                    ' The start time is stored as OLE Automation date
                                                    ' text with at least four integer digits and eight
                                                    ' decimals; a serial of 45000.5, for example,
                                                    ' becomes "45000.50000000". This exact text is the
                                                    ' lookup key in tblSBW, and the OPC Sonderbauwerk
                                                    ' path formats its start time the same way.
                                                    Me.AusgabeDatum = Format(CDate(strDatumWert).ToOADate, "0000.00000000")
                                                    AusgabeDBNr = strDBnummer

                                                    If IsDate(strDatumWert) = True Then
                                                        ' Looks for an existing record with the same DBNr
                                                        ' and start text. Single quotes are doubled so the
                                                        ' values can sit inside SQL string literals.
                                                        rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM tblSBW where DBNr = '" & Replace(strDBnummer, "'", "''") & "' and  EinstauZeitEin = '" & Replace(AusgabeDatum, "'", "''") & "'", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

                                                        If rsDatenAdo.EOF = False Then
                                                            ' The SBW_* fields of tblOPC hold 1-based column
                                                            ' numbers in the csv line, one for each event field,
                                                            ' as the arrDaten(CInt(...) - 1) reads that follow
                                                            ' show.
                                                            rsDatenAdo2 = dbOpenRs(Cn, "SELECT * FROM tblOPC where DBNr = '" & Replace(strDBnummer, "'", "''") & "'", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                                                            strEinstauBeginn = rsDatenAdo2.Fields("SBW_BEBeginn").Value & ""
                                                            strEinstauEnde = rsDatenAdo2.Fields("SBW_BEEnde").Value & ""
                                                            strEinstauDauer = rsDatenAdo2.Fields("SBW_BEDauer").Value & ""
                                                            strEinstauHoehe = rsDatenAdo2.Fields("SBW_BEHmaxM").Value & ""
                                                            strEinstauHoeheZeit = rsDatenAdo2.Fields("SBW_BEHmaxZeit").Value & ""
                                                            strUeberlaufBeginn = rsDatenAdo2.Fields("SBW_BUBeginn").Value & ""
                                                            strUeberlaufEnde = rsDatenAdo2.Fields("SBW_BUEnde").Value & ""
                                                            strUeberlaufDauer = rsDatenAdo2.Fields("SBW_BUDauer").Value & ""
                                                            strUeberlaufMengeLS = rsDatenAdo2.Fields("SBW_BUls").Value & ""
                                                            strUeberlaufMengeM3 = rsDatenAdo2.Fields("SBW_BUm3").Value & ""
                                                            strKlaerUeberlaufMengeM3 = rsDatenAdo2.Fields("SBW_KUm3").Value & ""
                                                            rsDatenAdo2.Close()
                                                            rsDatenAdo2 = Nothing

                                                            ' Existing record: the start text is written back
                                                            ' unchanged, and each further field is filled only
                                                            ' while it is still empty, so values already stored
                                                            ' in tblSBW are kept.
                                                            rsDatenAdo.Fields("EinstauZeitEin").Value = AusgabeDatum

                                                            tempWert = ""
                                                            tempWert = rsDatenAdo.Fields("EinstauZeitAus").Value & ""
                                                            If tempWert = "" Then
                                                                If IsNumeric(strEinstauEnde) = True Then
                                                                    strEndeZeit = arrDaten(CInt(strEinstauEnde) - 1) & ""
                                                                    If IsDate(strEndeZeit) = True Then
                                                                        ' Timestamp columns are converted to the same OLE
                                                                        ' Automation text as the start time; a cell that is
                                                                        ' not a date writes an empty string.
                                                                        tempWert = Format(CDate(strEndeZeit).ToOADate, "0000.00000000")
                                                                    End If
                                                                    rsDatenAdo.Fields("EinstauZeitAus").Value = tempWert
                                                                End If
                                                            End If

                                                            tempWert = ""
                                                            tempWert = rsDatenAdo.Fields("EinstauZeitDauer").Value & ""
                                                            If tempWert = "" Then
                                                                If IsNumeric(strEinstauDauer) = True Then
                                                                    ' Durations, heights and amounts are copied as raw
                                                                    ' text, without separator normalization or factor.
                                                                    strEndeZeit = arrDaten(CInt(strEinstauDauer) - 1) & ""
                                                                    tempWert = strEndeZeit
                                                                    rsDatenAdo.Fields("EinstauZeitDauer").Value = tempWert
                                                                End If
                                                            End If

                                                            tempWert = ""
                                                            tempWert = rsDatenAdo.Fields("Einstauhöhe").Value & ""
                                                            If tempWert = "" Then
                                                                If IsNumeric(strEinstauHoehe) = True Then
                                                                    strEndeZeit = arrDaten(CInt(strEinstauHoehe) - 1) & ""
                                                                    tempWert = strEndeZeit
                                                                    rsDatenAdo.Fields("Einstauhöhe").Value = tempWert
                                                                End If
                                                            End If

                                                            tempWert = ""
                                                            tempWert = rsDatenAdo.Fields("Res1").Value & ""
                                                            If tempWert = "" Then
                                                                If IsNumeric(strEinstauHoeheZeit) = True Then
                                                                    strEndeZeit = arrDaten(CInt(strEinstauHoeheZeit) - 1) & ""
                                                                    If IsDate(strEndeZeit) = True Then
                                                                        tempWert = Format(CDate(strEndeZeit).ToOADate, "0000.00000000")
                                                                    End If
                                                                    rsDatenAdo.Fields("Res1").Value = tempWert
                                                                End If
                                                            End If

                                                            tempWert = ""
                                                            tempWert = rsDatenAdo.Fields("BeckenÜberlaufZeitEin").Value & ""
                                                            If tempWert = "" Then
                                                                If IsNumeric(strUeberlaufBeginn) = True Then
                                                                    strEndeZeit = arrDaten(CInt(strUeberlaufBeginn) - 1) & ""
                                                                    If IsDate(strEndeZeit) = True Then
                                                                        tempWert = Format(CDate(strEndeZeit).ToOADate, "0000.00000000")
                                                                    End If
                                                                    rsDatenAdo.Fields("BeckenÜberlaufZeitEin").Value = tempWert
                                                                End If
                                                            End If

                                                            tempWert = ""
                                                            ' The overflow end time is the one field written
                                                            ' even when the record already holds a value, so it
                                                            ' reflects the line processed last.
                                                            If IsNumeric(strUeberlaufEnde) = True Then
                                                                strEndeZeit = arrDaten(CInt(strUeberlaufEnde) - 1) & ""
                                                                If IsDate(strEndeZeit) = True Then
                                                                    tempWert = Format(CDate(strEndeZeit).ToOADate, "0000.00000000")
                                                                End If
                                                                rsDatenAdo.Fields("BeckenÜberlaufZeitAus").Value = tempWert
                                                            End If

                                                            tempWert = ""
                                                            tempWert = rsDatenAdo.Fields("BeckenÜberlaufDauer").Value & ""
                                                            If tempWert = "" Then
                                                                If IsNumeric(strUeberlaufDauer) = True Then
                                                                    strEndeZeit = arrDaten(CInt(strUeberlaufDauer) - 1) & ""
                                                                    tempWert = strEndeZeit
                                                                    rsDatenAdo.Fields("BeckenÜberlaufDauer").Value = tempWert
                                                                End If
                                                            End If

                                                            tempWert = ""
                                                            tempWert = rsDatenAdo.Fields("BeckenÜberlaufMengeLS").Value & ""
                                                            If tempWert = "" Then
                                                                If IsNumeric(strUeberlaufMengeLS) = True Then
                                                                    strEndeZeit = arrDaten(CInt(strUeberlaufMengeLS) - 1) & ""
                                                                    tempWert = strEndeZeit
                                                                    rsDatenAdo.Fields("BeckenÜberlaufMengeLS").Value = tempWert
                                                                End If
                                                            End If

                                                            tempWert = ""
                                                            tempWert = rsDatenAdo.Fields("BeckenÜberlaufMengeM3").Value & ""
                                                            If tempWert = "" Then
                                                                If IsNumeric(strUeberlaufMengeM3) = True Then
                                                                    strEndeZeit = arrDaten(CInt(strUeberlaufMengeM3) - 1) & ""
                                                                    tempWert = strEndeZeit
                                                                    rsDatenAdo.Fields("BeckenÜberlaufMengeM3").Value = tempWert
                                                                End If
                                                            End If

                                                            tempWert = ""
                                                            tempWert = rsDatenAdo.Fields("KlärÜberlaufMengeM3").Value & ""
                                                            If tempWert = "" Then
                                                                If IsNumeric(strKlaerUeberlaufMengeM3) = True Then
                                                                    strEndeZeit = arrDaten(CInt(strKlaerUeberlaufMengeM3) - 1) & ""
                                                                    tempWert = strEndeZeit
                                                                    rsDatenAdo.Fields("KlärÜberlaufMengeM3").Value = tempWert
                                                                End If
                                                            End If

                                                            ' Update writes the changed fields through the
                                                            ' optimistic cursor.
                                                            rsDatenAdo.Update()
                                                        Else
                                                            'Datensatz anfügen
                                                            rsDatenAdo2 = dbOpenRs(Cn, "SELECT * FROM tblOPC where DBNr = '" & Replace(strDBnummer, "'", "''") & "'", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                                                            strEinstauBeginn = rsDatenAdo2.Fields("SBW_BEBeginn").Value & ""
                                                            strEinstauEnde = rsDatenAdo2.Fields("SBW_BEEnde").Value & ""
                                                            strEinstauDauer = rsDatenAdo2.Fields("SBW_BEDauer").Value & ""
                                                            strEinstauHoehe = rsDatenAdo2.Fields("SBW_BEHmaxM").Value & ""
                                                            strEinstauHoeheZeit = rsDatenAdo2.Fields("SBW_BEHmaxZeit").Value & ""
                                                            strUeberlaufBeginn = rsDatenAdo2.Fields("SBW_BUBeginn").Value & ""
                                                            strUeberlaufEnde = rsDatenAdo2.Fields("SBW_BUEnde").Value & ""
                                                            strUeberlaufDauer = rsDatenAdo2.Fields("SBW_BUDauer").Value & ""
                                                            strUeberlaufMengeLS = rsDatenAdo2.Fields("SBW_BUls").Value & ""
                                                            strUeberlaufMengeM3 = rsDatenAdo2.Fields("SBW_BUm3").Value & ""
                                                            strKlaerUeberlaufMengeM3 = rsDatenAdo2.Fields("SBW_KUm3").Value & ""
                                                            rsDatenAdo2.Close()
                                                            rsDatenAdo2 = Nothing

                                                            rsDatenAdo2 = dbOpenRs(Cn, "SELECT * FROM tblSBWSetup where DBNr = '" & Replace(strDBnummer, "'", "''") & "'", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                                                            strSetupID = rsDatenAdo2.Fields("ID").Value & ""
                                                            rsDatenAdo2.Close()
                                                            rsDatenAdo2 = Nothing

                                                            ' AddNew creates the record with DBNr and start
                                                            ' time. Every configured column is then written,
                                                            ' with empty text where a timestamp column does not
                                                            ' parse.
                                                            rsDatenAdo.AddNew()
                                                            rsDatenAdo.Fields("SetupID").Value = strSetupID
                                                            rsDatenAdo.Fields("DBNr").Value = strDBnummer
                                                            rsDatenAdo.Fields("EinstauZeitEin").Value = AusgabeDatum

                                                            tempWert = ""
                                                            If IsNumeric(strEinstauEnde) = True Then
                                                                strEndeZeit = arrDaten(CInt(strEinstauEnde) - 1) & ""
                                                                If IsDate(strEndeZeit) = True Then
                                                                    tempWert = Format(CDate(strEndeZeit).ToOADate, "0000.00000000")
                                                                End If
                                                                rsDatenAdo.Fields("EinstauZeitAus").Value = tempWert
                                                            End If

                                                            tempWert = ""
                                                            If IsNumeric(strEinstauDauer) = True Then
                                                                strEndeZeit = arrDaten(CInt(strEinstauDauer) - 1) & ""
                                                                tempWert = strEndeZeit
                                                                rsDatenAdo.Fields("EinstauZeitDauer").Value = tempWert
                                                            End If

                                                            tempWert = ""
                                                            If IsNumeric(strEinstauHoehe) = True Then
                                                                strEndeZeit = arrDaten(CInt(strEinstauHoehe) - 1) & ""
                                                                tempWert = strEndeZeit
                                                                rsDatenAdo.Fields("Einstauhöhe").Value = tempWert
                                                            End If

                                                            tempWert = ""
                                                            If IsNumeric(strEinstauHoeheZeit) = True Then
                                                                strEndeZeit = arrDaten(CInt(strEinstauHoeheZeit) - 1) & ""
                                                                If IsDate(strEndeZeit) = True Then
                                                                    tempWert = Format(CDate(strEndeZeit).ToOADate, "0000.00000000")
                                                                End If
                                                                rsDatenAdo.Fields("Res1").Value = tempWert
                                                            End If

                                                            tempWert = ""
                                                            If IsNumeric(strUeberlaufBeginn) = True Then
                                                                strEndeZeit = arrDaten(CInt(strUeberlaufBeginn) - 1) & ""
                                                                If IsDate(strEndeZeit) = True Then
                                                                    tempWert = Format(CDate(strEndeZeit).ToOADate, "0000.00000000")
                                                                End If
                                                                rsDatenAdo.Fields("BeckenÜberlaufZeitEin").Value = tempWert
                                                            End If

                                                            tempWert = ""
                                                            If IsNumeric(strUeberlaufEnde) = True Then
                                                                strEndeZeit = arrDaten(CInt(strUeberlaufEnde) - 1) & ""
                                                                If IsDate(strEndeZeit) = True Then
                                                                    tempWert = Format(CDate(strEndeZeit).ToOADate, "0000.00000000")
                                                                End If
                                                                rsDatenAdo.Fields("BeckenÜberlaufZeitAus").Value = tempWert
                                                            End If

                                                            tempWert = ""
                                                            If IsNumeric(strUeberlaufDauer) = True Then
                                                                strEndeZeit = arrDaten(CInt(strUeberlaufDauer) - 1) & ""
                                                                tempWert = strEndeZeit
                                                                rsDatenAdo.Fields("BeckenÜberlaufDauer").Value = tempWert
                                                            End If

                                                            tempWert = ""
                                                            If IsNumeric(strUeberlaufMengeLS) = True Then
                                                                strEndeZeit = arrDaten(CInt(strUeberlaufMengeLS) - 1) & ""
                                                                tempWert = strEndeZeit
                                                                rsDatenAdo.Fields("BeckenÜberlaufMengeLS").Value = tempWert
                                                            End If

                                                            tempWert = ""
                                                            If IsNumeric(strUeberlaufMengeM3) = True Then
                                                                strEndeZeit = arrDaten(CInt(strUeberlaufMengeM3) - 1) & ""
                                                                tempWert = strEndeZeit
                                                                rsDatenAdo.Fields("BeckenÜberlaufMengeM3").Value = tempWert
                                                            End If

                                                            tempWert = ""
                                                            If IsNumeric(strKlaerUeberlaufMengeM3) = True Then
                                                                strEndeZeit = arrDaten(CInt(strKlaerUeberlaufMengeM3) - 1) & ""
                                                                tempWert = strEndeZeit
                                                                rsDatenAdo.Fields("KlärÜberlaufMengeM3").Value = tempWert
                                                            End If

                                                            rsDatenAdo.Update()
                                                        End If
                                                        ' The recordset is closed for each matching line and
                                                        ' reopened for the next one.
                                                        rsDatenAdo.Close()
                                                        rsDatenAdo = Nothing
                                                    End If
                                                End If
                                            Else
                                                tempWert = ""
                                            End If
                                        Next
                                    End If

                                ElseIf strDatei = "csv_2".ToLower Then

                                    ' csv_2: one line holds the date and another line holds the
                                    ' value. CSVZeileDatum is the 1-based date line, CSVDatum its
                                    ' date column, CSVZeileW the 1-based value line and CSVWert
                                    ' its value column.
                                    zeilensprung = 0
                                    intZaehler2 = 0

                                    ' The loop variable only counts passes. The line itself is
                                    ' read through zeilensprung, which advances in step at the end
                                    ' of each pass.
                                    For Each strLines In arrInfo
                                        If IsNumeric(strCSV4Format) = False Then
                                            GoTo naechster
                                        End If

                                        ' If there are too few lines for the date line setting,
                                        ' the row is skipped.
                                        If arrInfo.Count < CInt(strCSV4Format) - 1 Then
                                            GoTo naechster
                                        End If

                                        arrDaten = Split(arrInfo(zeilensprung), strTrenn)

                                        If strExRadioButton = "1" Or strExRadioButton = "2" Then

                                            ' Only the configured date line is examined. If its
                                            ' date equals the reference day, the value line is
                                            ' looked up.
                                            If zeilensprung = CInt(strCSV4Format) - 1 Then
                                                If CInt(strCSVDatum) <= arrDaten.Length Then
                                                    'In der Datei ist das Datum enthalten oder nicht
                                                    strDatumWert = arrDaten(CInt(strCSVDatum) - 1)
                                                    If IsDate(strDatumWert) = True Then
                                                        If dtVortag.Date = CDate(strDatumWert).Date Then
                                                            ' intZaehler2 is set to 0 once for the row and is
                                                            ' not reset here; the date line, and with it this
                                                            ' scan, is reached at most once per row.
                                                            For Each strInfoZeile In arrInfo
                                                                If intZaehler2 = CInt(csvZeile) - 1 Then
                                                                    If arrInfo.Count < CInt(strCSVWert) - 1 Then
                                                                        GoTo naechster
                                                                    End If

                                                                    arrDaten = Split(arrInfo(intZaehler2), strTrenn)
                                                                    ' A value line shorter than the value column skips
                                                                    ' the row.
                                                                    If arrDaten.Length < CInt(strCSVWert) Then GoTo naechster
                                                                    tempWert = arrDaten(CInt(strCSVWert) - 1) & ""

                                                                    If Sprache = "e" Then
                                                                        If tempWert <> "" Then
                                                                            tempWert = Trim(tempWert)
                                                                            tempWert = Replace(tempWert, ",", ".") & ""
                                                                        End If
                                                                    Else
                                                                        If tempWert <> "" Then
                                                                            tempWert = Trim(tempWert)
                                                                            tempWert = Replace(tempWert, ".", ",") & ""
                                                                        End If
                                                                    End If

                                                                    AusgabeWert = tempWert
                                                                    If IsDate(strDatumWert) = True Then
                                                                        Me.AusgabeDatum = Format(CDate(strDatumWert).Date, "dd.MM.yyyy")
                                                                    End If
                                                                    AusgabeDBNr = strDBnummer

                                                                    ' Day and month reports leave for the save step.
                                                                    ' Störungsmeldung writes a fault entry, and the scan
                                                                    ' continues.
                                                                    If strInfo.ToLower = "Monatsbericht".ToLower Then
                                                                        GoTo kamgleichraus

                                                                    ElseIf strInfo.ToLower = "Tagesbericht".ToLower Then
                                                                        GoTo kamgleichraus

                                                                    ElseIf strInfo.ToLower = "Störungsmeldung".ToLower Then

                                                                        Me.AusgabeDatum = Format(CDate(AusgabeDatum).ToOADate, "0.0000000000")

                                                                        rsWakaAdo = dbOpenRs(Cn, "SELECT * FROM tblStörbuchNeu", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                                                                        rsWakaAdo.AddNew()
                                                                        rsWakaAdo.Fields("Parameter").Value = strItem
                                                                        rsWakaAdo.Fields("StörID").Value = AusgabeDatum.ToString
                                                                        rsWakaAdo.Fields("Störung").Value = AusgabeWert
                                                                        rsWakaAdo.Update()
                                                                        rsWakaAdo.Close()
                                                                        rsWakaAdo = Nothing
                                                                    End If
                                                                End If

                                                                intZaehler2 += 1
                                                            Next
                                                        End If
                                                    End If
                                                End If
                                            Else
                                                tempWert = ""
                                            End If

                                        ElseIf strExRadioButton = "3" Then

                                            ' In mode 3 the date was already fixed in strDatumWert
                                            ' during the file-name search, so only the value line
                                            ' is read. Because intZaehler2 is not reset between
                                            ' outer passes, the value line can match only during
                                            ' the first outer pass.
                                            For Each strInfoZeile In arrInfo
                                                If IsNumeric(csvZeile) = True Then
                                                    If intZaehler2 = CInt(csvZeile) - 1 Then
                                                        If IsNumeric(strCSVWert) = False Then
                                                            GoTo naechster
                                                        End If

                                                        If arrInfo.Count < CInt(strCSVWert) - 1 Then
                                                            GoTo naechster
                                                        End If

                                                        arrDaten = Split(arrInfo(intZaehler2), strTrenn)
                                                        tempWert = arrDaten(CInt(strCSVWert) - 1) & ""

                                                        If Sprache = "e" Then
                                                            If tempWert <> "" Then
                                                                tempWert = Trim(tempWert)
                                                                tempWert = Replace(tempWert, ",", ".") & ""
                                                            End If
                                                        Else
                                                            If tempWert <> "" Then
                                                                tempWert = Trim(tempWert)
                                                                tempWert = Replace(tempWert, ".", ",") & ""
                                                            End If
                                                        End If

                                                        AusgabeWert = tempWert
                                                        ' Without a valid date AusgabeDatum stays empty,
                                                        ' which keeps the save step from storing anything.
                                                        If IsDate(strDatumWert) = True Then
                                                            Me.AusgabeDatum = Format(CDate(strDatumWert).Date, "dd.MM.yyyy")
                                                        Else
                                                            AusgabeDatum = ""
                                                        End If
                                                        AusgabeDBNr = strDBnummer

                                                        ' Only Monatsbericht and Störungsmeldung are handled
                                                        ' in this mode. Other targets keep scanning and
                                                        ' reach the save step after the loops with the
                                                        ' fields still set.
                                                        If strInfo.ToLower = "Monatsbericht".ToLower Then
                                                            GoTo kamgleichraus

                                                        ElseIf strInfo.ToLower = "Störungsmeldung".ToLower Then

                                                            Me.AusgabeDatum = Format(CDate(AusgabeDatum).ToOADate, "0.0000000000")

                                                            rsWakaAdo = dbOpenRs(Cn, "SELECT * FROM tblStörbuchNeu", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                                                            rsWakaAdo.AddNew()
                                                            rsWakaAdo.Fields("Parameter").Value = strItem
                                                            rsWakaAdo.Fields("StörID").Value = AusgabeDatum.ToString
                                                            rsWakaAdo.Fields("Störung").Value = AusgabeWert
                                                            rsWakaAdo.Update()
                                                            rsWakaAdo.Close()
                                                            rsWakaAdo = Nothing
                                                        End If
                                                    End If
                                                End If

                                                intZaehler2 += 1
                                            Next
                                        End If

                                        ' zeilensprung is the index the next outer pass reads.
                                        zeilensprung += 1
                                    Next

                                ElseIf strDatei.ToLower = "csv_3" Then

                                    ' csv_3: one line carries a whole month, with one column per
                                    ' day. CSVDatum is the 1-based line and CSVZeileDatum the
                                    ' 1-based column of day one, so the index is start + day - 2.
                                    ' For example, start column 3 and day 9 give index 10, the
                                    ' eleventh column.
                                    zeilensprung = 0
                                    intTag = dtVortag.Day

                                    For Each strLines In arrInfo
                                        ' Each pass has its own Try. An error such as a
                                        ' non-numeric CSVZeileDatum is swallowed, and the next
                                        ' line is tried.
                                        Try
                                            If IsNumeric(strCSVDatum) = False Then
                                                GoTo naechster
                                            End If

                                            If arrInfo.Count < CInt(strCSVDatum) - 1 Then
                                                GoTo naechster
                                            End If

                                            arrDaten = Split(arrInfo(zeilensprung), strTrenn)

                                            If zeilensprung = CInt(strCSVDatum) - 1 Then

                                                ' A day column beyond the end of the line leaves the
                                                ' fields empty, so nothing is saved.
                                                If (CInt(strCSV4Format) + intTag - 2) < arrDaten.Length Then

                                                    tempWert = arrDaten(CInt(strCSV4Format) + intTag - 2) & ""

                                                    If Sprache = "e" Then
                                                        If tempWert <> "" Then
                                                            tempWert = Trim(tempWert)
                                                            tempWert = Replace(tempWert, ",", ".") & ""
                                                        End If
                                                    Else
                                                        If tempWert <> "" Then
                                                            tempWert = Trim(tempWert)
                                                            tempWert = Replace(tempWert, ".", ",") & ""
                                                        End If
                                                    End If

                                                    AusgabeWert = tempWert
                                                    ' The date is the reference day itself, converted to
                                                    ' text with the current culture.
                                                    AusgabeDatum = dtVortag.Date
                                                    AusgabeDBNr = strDBnummer

                                                    If strInfo.ToLower = "Monatsbericht".ToLower Then
                                                        GoTo kamgleichraus

                                                    ElseIf strInfo.ToLower = "Tagesbericht".ToLower Then
                                                        GoTo kamgleichraus

                                                    ElseIf strInfo.ToLower = "Störungsmeldung".ToLower Then

                                                        Me.AusgabeDatum = Format(CDate(AusgabeDatum).ToOADate, "0.0000000000")

                                                        rsWakaAdo = dbOpenRs(Cn, "SELECT * FROM tblStörbuchNeu", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                                                        rsWakaAdo.AddNew()
                                                        rsWakaAdo.Fields("Parameter").Value = strItem
                                                        rsWakaAdo.Fields("StörID").Value = AusgabeDatum.ToString
                                                        rsWakaAdo.Fields("Störung").Value = AusgabeWert
                                                        rsWakaAdo.Update()
                                                        rsWakaAdo.Close()
                                                        rsWakaAdo = Nothing
                                                    End If
                                                End If
                                            Else
                                                tempWert = ""
                                            End If

                                            ' zeilensprung advances only when the pass completes
                                            ' without an error.
                                            zeilensprung += 1
                                        Catch ex As Exception

                                        End Try
                                    Next

                                ElseIf strDatei = "csv_4".ToLower Then
                                    ' csv_4 holds a long list of time-stamped readings for many
                                    ' items. Lines whose item column equals OPCItemName and whose
                                    ' timestamp falls on the comparison date are collected as
                                    ' timestamp and value, then compressed into intervals. Typcsv4
                                    ' receives the type name in a form-level field.
                                    Typcsv4 = strDatei
                                    zeilensprung = 0
                                    intZaehler2 = 0
                                    intZaehlerwert = 0
                                    intDatumposition = 0
                                    intAnzahlWerte = 1
                                    strDatumVergleichsart = ""

                                    arrInfo4TB.Clear()
                                    ' arrText4TB is form-level and receives the compressed
                                    ' interval rows that the save step reads.
                                    arrText4TB.Clear()
                                    ' AusgabeDBNr is set up front, because csv_4 results are saved
                                    ' from the interval list rather than line by line.
                                    Me.AusgabeDBNr = strDBnummer

                                    For Each strLines In arrInfo
                                        If IsNumeric(strCSV4Format) = False Then
                                            GoTo naechster
                                        End If

                                        If arrInfo.Count < CInt(strCSV4Format) - 1 Then
                                            GoTo naechster
                                        End If

                                        arrDaten = Split(arrInfo(zeilensprung), strTrenn)
                                        ' Lines too short for the item column are skipped.
                                        ' zeilensprung must be advanced by hand here, because
                                        ' Continue For bypasses the increment at the end of the
                                        ' loop.
                                        If arrDaten.Length < CInt(strCSV4Format) Then
                                            zeilensprung += 1
                                            Continue For
                                        End If

                                        ' strCSV4Format - 1 relies on implicit string-to-number
                                        ' conversion.
                                        strBericht4TB = arrDaten(strCSV4Format - 1)

                                        ' Item names are compared case-insensitively.
                                        If OPCItemName.ToLower = strBericht4TB.ToLower Then

                                            ' The date column must exist in the line.
                                            If CInt(strCSVDatum) <= arrDaten.Length Then

                                                strDatumWert = arrDaten(CInt(strCSVDatum) - 1)

                                                If IsDate(strDatumWert) = True Then
                                                    ' csv_4 matches against datVergleichsDatum, not
                                                    ' dtVortag, so the Vortag check boxes of the day
                                                    ' report take effect here.
                                                    If datVergleichsDatum = CDate(strDatumWert).Date Then
                                                        If arrInfo.Count < CInt(strCSVWert) - 1 Then
                                                            GoTo naechster
                                                        End If

                                                        ' A line without the value column yields an empty
                                                        ' value, and only numeric values are collected.
                                                        If arrDaten.Length < CInt(strCSVWert) Then tempWert = "" Else tempWert = arrDaten(CInt(strCSVWert) - 1) & ""

                                                        If Sprache = "e" Then
                                                            If tempWert <> "" Then
                                                                tempWert = Trim(tempWert)
                                                                tempWert = Replace(tempWert, ",", ".") & ""
                                                            End If
                                                        Else
                                                            If tempWert <> "" Then
                                                                tempWert = Trim(tempWert)
                                                                tempWert = Replace(tempWert, ".", ",") & ""
                                                            End If
                                                        End If

                                                        ZielTB = strInfo
                                                        ' Readings are stored as timestamp;value for the
                                                        ' interval pass that follows.
                                                        If IsNumeric(tempWert) Then arrInfo4TB.Add(strDatumWert & ";" & tempWert)
                                                    End If
                                                End If
                                            End If
                                        Else
                                            tempWert = ""
                                        End If

                                        zeilensprung += 1
                                    Next

                                    'Werte im Verdichtungsintervall zusammenfassen
                                    dtIntervallVon = datVergleichsDatum
                                    ' Intervals start at the comparison date's time of day, which
                                    ' is midnight in the report paths because they set it from
                                    ' .Date values.
                                    dtIntervallBis = datVergleichsDatum
                                    ' myLineCount is the number of intervals per day, 1440 minutes
                                    ' divided by the interval. CInt rounds, so 15 gives 96 and 100
                                    ' gives 14 (from 14.4). The loop runs from 0 to myLineCount,
                                    ' one pass more than that count.
                                    myLineCount = CInt(1440 / VerdichtungsIntervall)
                                    intAnzahlWerte = 1
                                    dblValueCsv4MomentWert = 0
                                    dblValueCsv4Min = 100000000
                                    dblValueCsv4Mittel = 0
                                    dblValueCsv4Max = -100000000
                                    dblValueCsv4Summe = 0

                                    For intIndex = 0 To myLineCount
                                        ' An interval that would cross midnight is clipped to one
                                        ' second before midnight. With 15 minutes, the pass
                                        ' starting at 23:45 ends at 23:59:59 instead of 00:00, and
                                        ' the extra last pass starts at 23:59:59.
                                        dtIntervallBis = DateAdd(DateInterval.Minute, VerdichtungsIntervall, dtIntervallVon)
                                        If dtIntervallBis.Date > dtIntervallVon.Date Then dtIntervallBis = DateAdd(DateInterval.Second, -1, dtIntervallBis)

                                        ' Every collected reading is tested against every
                                        ' interval, so the work grows with readings times
                                        ' intervals.
                                        For zeilensprung = 0 To arrInfo4TB.Count - 1
                                            ' CDate parses the stored timestamp text again with
                                            ' the current culture.
                                            arrWertZeile = Split(arrInfo4TB(zeilensprung), ";")
                                            dtWertDatum = CDate(arrWertZeile(0))
                                            strLeseWert = arrWertZeile(1)

                                            ' Half-open test: a reading exactly at the end of an
                                            ' interval belongs to the next one.
                                            If dtWertDatum >= dtIntervallVon And dtWertDatum < dtIntervallBis Then
                                                If IsNumeric(strLeseWert) Then
                                                    ' Momentwert ends up as the last reading in file
                                                    ' order inside the interval, which is not
                                                    ' necessarily the latest by time.
                                                    dblValueCsv4MomentWert = CDbl(strLeseWert)
                                                    dblValueCsv4Summe += CDbl(strLeseWert)
                                                    If CDbl(strLeseWert) < dblValueCsv4Min Then dblValueCsv4Min = CDbl(strLeseWert)
                                                    If CDbl(strLeseWert) > dblValueCsv4Max Then dblValueCsv4Max = CDbl(strLeseWert)
                                                    ' The mean is updated before the count is
                                                    ' incremented. With readings 2 and 4, it is 2/1 = 2
                                                    ' after the first and 6/2 = 3 after the second.
                                                    dblValueCsv4Mittel = dblValueCsv4Summe / intAnzahlWerte
                                                    intAnzahlWerte += 1
                                                End If
                                            End If
                                        Next

                                        ' Only intervals with at least one reading produce a row
                                        ' of the form end time;moment;min;mean;max;sum, with the
                                        ' numbers turned into text by the current culture.
                                        If intAnzahlWerte > 1 Then
                                            arrText4TB.Add(dtIntervallBis & ";" & dblValueCsv4MomentWert & ";" & dblValueCsv4Min & ";" & dblValueCsv4Mittel & ";" & dblValueCsv4Max & ";" & dblValueCsv4Summe)
                                        End If

                                        dtIntervallVon = dtIntervallBis
                                        ' The accumulators are reset to their start values for the
                                        ' next interval.
                                        intAnzahlWerte = 1
                                        dblValueCsv4MomentWert = 0
                                        dblValueCsv4Min = 100000000
                                        dblValueCsv4Mittel = 0
                                        dblValueCsv4Max = -100000000
                                        dblValueCsv4Summe = 0
                                    Next
                                End If

                                ' When a csv branch finishes without skipping the row, it jumps
                                ' from here to the save step, so further matching list items of
                                ' the same row are not visited.
                                GoTo kamgleichraus
                            End If

                            ' OPC sources are used only while OpcAktivFlag is set. Values come
                            ' from form-level lists filled elsewhere, whose lines carry the DB
                            ' number in field 1 and the value in field 2 of a ";" split.
                            If (strDatei = "opc" Or strDatei = "opc(da)" Or strDatei = "opc(ua)") And OpcAktivFlag Then
                                ' intOPCZaehler counts the OPC rows handled.
                                intOPCZaehler += 1

                                ' The month path runs only when AusgabeTBFlag is off, and the day
                                ' path only when it is on. In both, the first list entry with this
                                ' DB number wins.
                                If strInfo.ToLower = "Monatsbericht".ToLower And OpcAktivFlag And Not AusgabeTBFlag Then
                                    For intOPC = 0 To OPCAusgabeWertArrLCopy.Count - 1
                                        arrTemp = Split(OPCAusgabeWertArrLCopy(intOPC), ";")
                                        strTempWert = arrTemp(1)
                                        If strDBnummer = strTempWert Then
                                            strZeile = OPCAusgabeWertArrLCopy(intOPC)
                                            AusgabeWert = ""
                                            If strZeile & "" <> "" Then
                                                arrTemp = Split(strZeile, ";")
                                                Me.AusgabeWert = arrTemp(2)
                                            End If
                                            ' The value's date is the reference day for the month
                                            ' report and the comparison date for the day report
                                            ' below.
                                            AusgabeDatum = dtVortag.Date
                                            AusgabeDBNr = strDBnummer
                                            strTempWert = ""
                                            GoTo kamgleichraus
                                        End If
                                    Next

                                ElseIf strInfo.ToLower = "Tagesbericht".ToLower And OpcAktivFlag And AusgabeTBFlag Then
                                    For intOPC = 0 To OPCAusgabeWertArrLCopyTB.Count - 1
                                        arrTemp = Split(OPCAusgabeWertArrLCopyTB(intOPC), ";")
                                        strTempWert = arrTemp(1)
                                        If strDBnummer = strTempWert Then
                                            strZeile = OPCAusgabeWertArrLCopyTB(intOPC)
                                            AusgabeWert = ""
                                            If strZeile & "" <> "" Then
                                                arrTemp = Split(strZeile, ";")
                                                Me.AusgabeWert = arrTemp(2)
                                            End If
                                            AusgabeDatum = datVergleichsDatum
                                            AusgabeDBNr = strDBnummer
                                            strTempWert = ""
                                            GoTo kamgleichraus
                                        End If
                                    Next

                                ElseIf strInfo.ToLower = "sonderbauwerk".ToLower And OpcAktivFlag And AusgabeSBFlag Then
                                    'Werte müssen in die SBW-Tabelle eingepflegt werden
                                    arrSBWZeilen.Clear()
                                    ' All event fields are cleared, so a field missing from the
                                    ' buffers is written as empty text.
                                    strSBW_ID = ""
                                    strSBW_DBNr = ""
                                    strEinstauBeginn = ""
                                    strEinstauEnde = ""
                                    strEinstauDauer = ""
                                    strEinstauHoehe = ""
                                    strEinstauHoeheZeit = ""
                                    strUeberlaufBeginn = ""
                                    strUeberlaufEnde = ""
                                    strUeberlaufDauer = ""
                                    strUeberlaufMengeLS = ""
                                    strUeberlaufMengeM3 = ""
                                    strKlaerUeberlaufMengeM3 = ""

                                    ' Sonderbauwerk from OPC: the tblSBWSetup row for this DBNr
                                    ' has AlleSBWDBNr, which is split by ";" and read at positions
                                    ' 0 to 10. The positions are: 0 start, 1 end, 2 duration, 3
                                    ' height, 4 height time, 5 overflow start, 6 overflow end, 7
                                    ' overflow duration, 8 LS amount, 9 m3 amount, 10 Klär
                                    ' overflow m3.
                                    rsDatenAdo2 = dbOpenRs(Cn, "SELECT * FROM tblSBWSetup where DBNr = '" & Replace(strDBnummer, "'", "''") & "'", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

                                    ' Without a setup record there is nothing to map. The row goes
                                    ' to the save step, which has no Sonderbauwerk case.
                                    If rsDatenAdo2.EOF = True Then
                                        ' Recordset ist leer.
                                        rsDatenAdo2.Close()
                                        rsDatenAdo2 = Nothing
                                        GoTo kamgleichraus
                                    End If

                                    ' strSBW_DBNr and strSBW_ID from the setup record become DBNr
                                    ' and SetupID of the tblSBW record.
                                    strSBW_DBNr = rsDatenAdo2.Fields("DBNr").Value & ""
                                    strAlleSBWDBNr = rsDatenAdo2.Fields("AlleSBWDBNr").Value & ""
                                    strSBW_ID = rsDatenAdo2.Fields("ID").Value & ""

                                    Try
                                        arrSBWZeilen.Clear()
                                        ' OPCDateiSB is read line by line. Its lines carry the DB
                                        ' number in field 1 and, for timestamp fields, the
                                        ' timestamp in field 2. A read error skips the row.
                                        Dim objreader As New System.IO.StreamReader(OPCDateiSB, System.Text.Encoding.Default)
                                        Do
                                            strLines = objreader.ReadLine()
                                            If strLines Is Nothing = False Then arrSBWZeilen.Add(strLines)
                                        Loop Until strLines Is Nothing = True

                                        objreader.Close()
                                        objreader.Dispose()
                                    Catch Ex As Exception
                                        GoTo naechster
                                    End Try

                                    ' The list is split again on every pass, and position
                                    ' intAlleSBWStart picks the DB number to look for.
                                    For intAlleSBWStart = 0 To 10
                                        arrSBWNummern = Split(strAlleSBWDBNr, ";")
                                        strBeginnSBWSuchwert = arrSBWNummern(intAlleSBWStart)

                                        'Wert suchen
                                        For intIndex = 0 To arrSBWZeilen.Count - 1
                                            strZeile = arrSBWZeilen(intIndex)

                                            If strZeile <> "" Then
                                                arrTemp = Split(strZeile, ";")
                                                strSBWWert = arrTemp(1)

                                                ' The first file line with this DB number decides;
                                                ' Exit For then moves on to the next position.
                                                If strSBWWert = strBeginnSBWSuchwert Then

                                                    ' Timestamp positions (0, 1, 4, 5 and 6) take field
                                                    ' 2 of the file line and turn a parsable date into
                                                    ' the same OLE Automation text used as the key in
                                                    ' the csv path. Unparsable text is kept as it is.
                                                    If intAlleSBWStart = 0 Then
                                                        strEinstauBeginn = arrTemp(2)
                                                        Try
                                                            If IsDate(strEinstauBeginn) = True Then
                                                                strEinstauBeginn = Format(CDate(strEinstauBeginn).ToOADate, "0000.00000000")
                                                            End If
                                                        Catch ex As Exception
                                                        End Try

                                                    ElseIf intAlleSBWStart = 1 Then
                                                        strEinstauEnde = arrTemp(2)
                                                        Try
                                                            If IsDate(strEinstauEnde) = True Then
                                                                strEinstauEnde = Format(CDate(strEinstauEnde).ToOADate, "0000.00000000")
                                                            End If
                                                        Catch ex As Exception
                                                        End Try

                                                    ElseIf intAlleSBWStart = 2 Then
                                                        ' Value positions (2, 3, 7, 8, 9 and 10) take their
                                                        ' value from the OPC value list by the same DB
                                                        ' number, and only after the file has also matched
                                                        ' that number. With no entry the field stays empty,
                                                        ' because AusgabeWert is cleared after each use.
                                                        For intOPC = 0 To OPCAusgabeWertArrLCopySB.Count - 1
                                                            arrTemp = Split(OPCAusgabeWertArrLCopySB(intOPC), ";")
                                                            strTempWert = arrTemp(1)
                                                            If strTempWert = strBeginnSBWSuchwert Then
                                                                strZeile = OPCAusgabeWertArrLCopySB(intOPC)
                                                                AusgabeWert = ""
                                                                If strZeile & "" <> "" Then
                                                                    arrTemp = Split(strZeile, ";")
                                                                    Me.AusgabeWert = arrTemp(2)
                                                                End If
                                                                strTempWert = ""
                                                                Exit For
                                                            End If
                                                        Next
                                                        strEinstauDauer = AusgabeWert
                                                        AusgabeWert = ""

                                                    ElseIf intAlleSBWStart = 3 Then
                                                        For intOPC = 0 To OPCAusgabeWertArrLCopySB.Count - 1
                                                            arrTemp = Split(OPCAusgabeWertArrLCopySB(intOPC), ";")
                                                            strTempWert = arrTemp(1)
                                                            If strTempWert = strBeginnSBWSuchwert Then
                                                                strZeile = OPCAusgabeWertArrLCopySB(intOPC)
                                                                AusgabeWert = ""
                                                                If strZeile & "" <> "" Then
                                                                    arrTemp = Split(strZeile, ";")
                                                                    Me.AusgabeWert = arrTemp(2)
                                                                End If
                                                                strTempWert = ""
                                                                Exit For
                                                            End If
                                                        Next
                                                        strEinstauHoehe = AusgabeWert
                                                        AusgabeWert = ""

                                                    ElseIf intAlleSBWStart = 4 Then
                                                        strEinstauHoeheZeit = arrTemp(2)
                                                        Try
                                                            If IsDate(strEinstauHoeheZeit) = True Then
                                                                strEinstauHoeheZeit = Format(CDate(strEinstauHoeheZeit).ToOADate, "0000.00000000")
                                                            End If
                                                        Catch ex As Exception
                                                        End Try

                                                    ElseIf intAlleSBWStart = 5 Then
                                                        strUeberlaufBeginn = arrTemp(2)
                                                        Try
                                                            If IsDate(strUeberlaufBeginn) = True Then
                                                                strUeberlaufBeginn = Format(CDate(strUeberlaufBeginn).ToOADate, "0000.00000000")
                                                            End If
                                                        Catch ex As Exception
                                                        End Try

                                                    ElseIf intAlleSBWStart = 6 Then
                                                        strUeberlaufEnde = arrTemp(2)
                                                        strUeberlaufEnde = arrTemp(2)
                                                        Try
                                                            If IsDate(strUeberlaufEnde) = True Then
                                                                strUeberlaufEnde = Format(CDate(strUeberlaufEnde).ToOADate, "0000.00000000")
                                                            End If
                                                        Catch ex As Exception
                                                        End Try

                                                    ElseIf intAlleSBWStart = 7 Then
                                                        For intOPC = 0 To OPCAusgabeWertArrLCopySB.Count - 1
                                                            arrTemp = Split(OPCAusgabeWertArrLCopySB(intOPC), ";")
                                                            strTempWert = arrTemp(1)
                                                            If strTempWert = strBeginnSBWSuchwert Then
                                                                strZeile = OPCAusgabeWertArrLCopySB(intOPC)
                                                                AusgabeWert = ""
                                                                If strZeile & "" <> "" Then
                                                                    arrTemp = Split(strZeile, ";")
                                                                    Me.AusgabeWert = arrTemp(2)
                                                                End If
                                                                strTempWert = ""
                                                                Exit For
                                                            End If
                                                        Next
                                                        strUeberlaufDauer = AusgabeWert
                                                        AusgabeWert = ""

                                                    ElseIf intAlleSBWStart = 8 Then
                                                        For intOPC = 0 To OPCAusgabeWertArrLCopySB.Count - 1
                                                            arrTemp = Split(OPCAusgabeWertArrLCopySB(intOPC), ";")
                                                            strTempWert = arrTemp(1)
                                                            If strTempWert = strBeginnSBWSuchwert Then
                                                                strZeile = OPCAusgabeWertArrLCopySB(intOPC)
                                                                AusgabeWert = ""
                                                                If strZeile & "" <> "" Then
                                                                    arrTemp = Split(strZeile, ";")
                                                                    Me.AusgabeWert = arrTemp(2)
                                                                End If
                                                                strTempWert = ""
                                                                Exit For
                                                            End If
                                                        Next
                                                        strUeberlaufMengeLS = AusgabeWert
                                                        AusgabeWert = ""

                                                    ElseIf intAlleSBWStart = 9 Then
                                                        For intOPC = 0 To OPCAusgabeWertArrLCopySB.Count - 1
                                                            arrTemp = Split(OPCAusgabeWertArrLCopySB(intOPC), ";")
                                                            strTempWert = arrTemp(1)
                                                            If strTempWert = strBeginnSBWSuchwert Then
                                                                strZeile = OPCAusgabeWertArrLCopySB(intOPC)
                                                                AusgabeWert = ""
                                                                If strZeile & "" <> "" Then
                                                                    arrTemp = Split(strZeile, ";")
                                                                    Me.AusgabeWert = arrTemp(2)
                                                                End If
                                                                strTempWert = ""
                                                                Exit For
                                                            End If
                                                        Next
                                                        strUeberlaufMengeM3 = AusgabeWert
                                                        AusgabeWert = ""

                                                    ElseIf intAlleSBWStart = 10 Then
                                                        For intOPC = 0 To OPCAusgabeWertArrLCopySB.Count - 1
                                                            arrTemp = Split(OPCAusgabeWertArrLCopySB(intOPC), ";")
                                                            strTempWert = arrTemp(1)
                                                            If strTempWert = strBeginnSBWSuchwert Then
                                                                strZeile = OPCAusgabeWertArrLCopySB(intOPC)
                                                                AusgabeWert = ""
                                                                If strZeile & "" <> "" Then
                                                                    arrTemp = Split(strZeile, ";")
                                                                    Me.AusgabeWert = arrTemp(2)
                                                                End If
                                                                strTempWert = ""
                                                                Exit For
                                                            End If
                                                        Next
                                                        strKlaerUeberlaufMengeM3 = AusgabeWert
                                                        AusgabeWert = ""
                                                    End If

                                                    Exit For
                                                End If
                                            End If
                                        Next
                                    Next

                                    strBeginnSBWSuchwert = ""

                                    rsDatenAdo2.Close()
                                    rsDatenAdo2 = Nothing

                                    'Prüfung ob Beginnzeit vorhanden ist
                                    If strEinstauBeginn <> "" Then
                                        Try
                                            ' The record is keyed by DBNr and start text. An
                                            ' existing one is overwritten in every field;
                                            ' otherwise a new one is added. Unlike the csv path,
                                            ' empty fields overwrite stored values.
                                            rsDatenAdo2 = dbOpenRs(Cn, "SELECT * FROM tblSBW where DBNr = '" & Replace(strDBnummer, "'", "''") & "' and  EinstauZeitEin = '" & Replace(strEinstauBeginn, "'", "''") & "'", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                                            If rsDatenAdo2.EOF = False Then
                                                rsDatenAdo2.Fields("DBNr").Value = strSBW_DBNr
                                                ' SetupID is written on update only when it is
                                                ' known.
                                                If strSBW_ID <> "" Then rsDatenAdo2.Fields("SetupID").Value = strSBW_ID
                                                rsDatenAdo2.Fields("EinstauZeitEin").Value = strEinstauBeginn
                                                rsDatenAdo2.Fields("EinstauZeitAus").Value = strEinstauEnde
                                                rsDatenAdo2.Fields("EinstauZeitDauer").Value = strEinstauDauer
                                                rsDatenAdo2.Fields("Einstauhöhe").Value = strEinstauHoehe
                                                rsDatenAdo2.Fields("Res1").Value = strEinstauHoeheZeit
                                                rsDatenAdo2.Fields("BeckenÜberlaufZeitEin").Value = strUeberlaufBeginn
                                                rsDatenAdo2.Fields("BeckenÜberlaufZeitAus").Value = strUeberlaufEnde
                                                rsDatenAdo2.Fields("BeckenÜberlaufDauer").Value = strUeberlaufDauer
                                                rsDatenAdo2.Fields("BeckenÜberlaufMengeLS").Value = strUeberlaufMengeLS
                                                rsDatenAdo2.Fields("BeckenÜberlaufMengeM3").Value = strUeberlaufMengeM3
                                                rsDatenAdo2.Fields("KlärÜberlaufMengeM3").Value = strKlaerUeberlaufMengeM3
                                                rsDatenAdo2.Update()
                                            Else
                                                'Datensatz anfügen
                                                rsDatenAdo2.AddNew()
                                                rsDatenAdo2.Fields("DBNr").Value = strSBW_DBNr
                                                rsDatenAdo2.Fields("SetupID").Value = strSBW_ID
                                                rsDatenAdo2.Fields("EinstauZeitEin").Value = strEinstauBeginn
                                                rsDatenAdo2.Fields("EinstauZeitAus").Value = strEinstauEnde
                                                rsDatenAdo2.Fields("EinstauZeitDauer").Value = strEinstauDauer
                                                rsDatenAdo2.Fields("Einstauhöhe").Value = strEinstauHoehe
                                                rsDatenAdo2.Fields("Res1").Value = strEinstauHoeheZeit
                                                rsDatenAdo2.Fields("BeckenÜberlaufZeitEin").Value = strUeberlaufBeginn
                                                rsDatenAdo2.Fields("BeckenÜberlaufZeitAus").Value = strUeberlaufEnde
                                                rsDatenAdo2.Fields("BeckenÜberlaufDauer").Value = strUeberlaufDauer
                                                rsDatenAdo2.Fields("BeckenÜberlaufMengeLS").Value = strUeberlaufMengeLS
                                                rsDatenAdo2.Fields("BeckenÜberlaufMengeM3").Value = strUeberlaufMengeM3
                                                rsDatenAdo2.Fields("KlärÜberlaufMengeM3").Value = strKlaerUeberlaufMengeM3
                                                rsDatenAdo2.Update()
                                            End If
                                            rsDatenAdo2.Close()
                                            rsDatenAdo2 = Nothing
                                        Catch ex As Exception
                                            ' Any error closes the recordset quietly, and the row
                                            ' continues to the save step.
                                            Try
                                                rsDatenAdo2.Close()
                                                rsDatenAdo2 = Nothing
                                            Catch ex2 As Exception
                                            End Try
                                        End Try
                                    End If

                                    GoTo kamgleichraus

                                ElseIf strInfo.ToLower = "Störungsmeldung".ToLower Then
                                    ' Fault texts from OPC: each entry of OPCAusgabeTextArrCopy
                                    ' holds the DB number in its first three characters, a
                                    ' 19-character timestamp starting at character 5, and the
                                    ' message after character 24.
                                    rsWakaAdo = dbOpenRs(Cn, "SELECT * FROM tblStörbuchNeu", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

                                    For intOPC = 0 To OPCAusgabeTextArrCopy.Length - 1
                                        AusgabeWert = ""
                                        AusgabeWert = OPCAusgabeTextArrCopy(intOPC)
                                        ' Comparing a string with Nothing is also true for an
                                        ' empty string, so the first empty entry ends the scan.
                                        If AusgabeWert = Nothing Then Exit For

                                        strOPCStörungItem = Strings.Left(AusgabeWert, 3)
                                        If IsNumeric(strOPCStörungItem) Then
                                            anzahlZähler = CInt(strOPCStörungItem)
                                            ' The comparison is numeric, so "012" matches DBNr
                                            ' "12".
                                            If anzahlZähler = CDbl(strDBnummer) Then
                                                ' Entries of 24 characters or fewer carry no message
                                                ' and are skipped, as are entries whose timestamp
                                                ' does not parse.
                                                If AusgabeWert.Length > 24 Then
                                                    AusgabeDatum = Mid(AusgabeWert, 5, 19)
                                                    If IsDate(AusgabeDatum) Then
                                                        dblStörDatum = CDbl(Format(CDate(AusgabeDatum).ToOADate, "0.0000000000"))
                                                    Else
                                                        Continue For
                                                    End If
                                                    ' A 30-character entry, for example, leaves a
                                                    ' 6-character message.
                                                    AusgabeWert = Strings.Right(AusgabeWert, AusgabeWert.Length - 24)
                                                    AusgabeDBNr = strDBnummer
                                                Else
                                                    Continue For
                                                End If

                                                rsWakaAdo.AddNew()
                                                rsWakaAdo.Fields("Parameter").Value = strItem
                                                ' StörID is the ToString of the double, formatted by
                                                ' the current culture, whereas the csv paths store
                                                ' the formatted ten-decimal text.
                                                rsWakaAdo.Fields("StörID").Value = dblStörDatum.ToString
                                                rsWakaAdo.Fields("Störung").Value = AusgabeWert
                                                rsWakaAdo.Update()
                                            End If
                                        End If
                                    Next

                                    ' One recordset serves all fault entries of this item. This
                                    ' branch does not jump to kamgleichraus, so the list scan goes
                                    ' on with the next item.
                                    rsWakaAdo.Close()
                                    rsWakaAdo = Nothing
                                End If

                            Else

                                ' Access .mdb is read through ADODB and the Jet provider. The
                                ' query selects the AccessParameter column from AccessTabelle
                                ' where the AccessDatum column equals the reference day as text;
                                ' closing brackets in names are doubled, as are quotes in the
                                ' value.
                                If strDatei = "mdb".ToLower Then
                                    'Access-Datenbank
                                    If strAblagepfad = "" Or strAccessDatenTabelle = "" Or strAccessDatenPfad = "" Or strAccessDatum = "" Then
                                        GoTo naechster
                                    End If

                                    Dim DBTest As FileInfo
                                    DBTest = New FileInfo(strAblagepfad)
                                    If DBTest.Exists = False Then
                                        GoTo naechster
                                    End If

                                    OPCMBDCn = New ADODB.Connection
                                    With OPCMBDCn
                                        ' OPCMBDCn is not a local variable; it is replaced by a
                                        ' new connection on each mdb row.
                                        .Provider = "Microsoft.Jet.OLEDB.4.0"
                                        .CursorLocation = CursorLocationEnum.adUseClient
                                        .Properties("Data Source").Value = strAblagepfad
                                    End With

                                    ' The date becomes text through the current culture, so the
                                    ' query matches only rows whose date column compares equal to
                                    ' that text.
                                    MonatDatum = dtVortag.Date

                                    Try
                                        OPCMBDCn.Open()
                                        rsMDBado = dbOpenRs(OPCMBDCn, "SELECT [" & Replace(strAccessDatenPfad, "]", "]]") & "] FROM [" & Replace(strAccessDatenTabelle, "]", "]]") & "] " _
                                            & " WHERE [" & Replace(strAccessDatum, "]", "]]") & "] " _
                                            & " = '" & Replace(MonatDatum, "'", "''") & "' ", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                                        If rsMDBado.EOF = False Then
                                            AusgabeWert = ""
                                            ' The value is trimmed and decimal points become
                                            ' commas; the save step later converts the separator
                                            ' again according to Sprache.
                                            AusgabeWert = rsMDBado.Fields(strAccessDatenPfad).Value & ""
                                            AusgabeWert = Trim(AusgabeWert)
                                            AusgabeWert = Replace(AusgabeWert, ".", ",")
                                            AusgabeDatum = dtVortag.Date
                                            AusgabeDBNr = strDBnummer
                                        Else
                                            'kein Wert in DB
                                            AusgabeWert = ""
                                        End If
                                        rsMDBado.Close()
                                        rsMDBado = Nothing

                                        OPCMBDCn.Close()
                                        OPCMBDCn = Nothing

                                        GoTo kamgleichraus

                                    Catch ex As Exception
                                        ' Any error while opening or querying skips the record.
                                        AusgabeWert = ""
                                        GoTo naechster ' Hier den Datensatz verwerfen
                                    End Try

                                ElseIf strDatei = "accdb".ToLower Then

                                    If strAblagepfad = "" Or strAccessDatenTabelle = "" Or strAccessDatenPfad = "" Or strAccessDatum = "" Then
                                        GoTo naechster
                                    End If

                                    Dim DBTest As FileInfo
                                    DBTest = New FileInfo(strAblagepfad)
                                    If DBTest.Exists = False Then
                                        GoTo naechster
                                    End If

                                    MonatDatum = dtVortag.Date

                                    Try
                                        ' .accdb is read through the ACE OLE DB provider with an
                                        ' empty database password, and ExecuteScalar returns the
                                        ' first column of the first row. With no matching row it
                                        ' returns Nothing, which the save step treats like an
                                        ' empty string, so nothing is stored.
                                        xlx_Cn = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source='" & strAblagepfad & "';" & "Jet OLEDB:Database Password=;")
                                        xlx_Cn.Open()

                                        strSQL = ""
                                        strSQL = "SELECT [" & Replace(strAccessDatenPfad, "]", "]]") & "] FROM [" & Replace(strAccessDatenTabelle, "]", "]]") & "] " _
                                            & " WHERE [" & Replace(strAccessDatum, "]", "]]") & "] " _
                                            & " = '" & Replace(MonatDatum, "'", "''") & "' "

                                        xlx_Cmd = New OleDb.OleDbCommand(strSQL, xlx_Cn)

                                        AusgabeWert = ""
                                        AusgabeWert = xlx_Cmd.ExecuteScalar()
                                        AusgabeDatum = dtVortag.Date
                                        AusgabeDBNr = strDBnummer

                                        xlx_Cmd.Dispose()
                                        xlx_Cn.Close()

                                        GoTo kamgleichraus

                                    Catch ex As Exception
                                        AusgabeWert = ""
                                        GoTo naechster ' Hier den Datensatz verwerfen
                                    End Try

                                ElseIf Strings.Left(strDatei, 3) = "xls" Then

                                    ' xls_1/xlsx_1 read two single cells through
                                    ' GetExcelCellValue, the value and its date. The value is
                                    ' accepted only when the date cell equals the reference day.
                                    If strDatei = "xls_1" Or strDatei = "xlsx_1" Then

                                        If excelAccessPfad <> "" Then
                                            Dim test As FileInfo
                                            test = New FileInfo(excelAccessPfad)
                                            If test.Exists = False Then
                                                GoTo naechster
                                            End If
                                        Else
                                            GoTo naechster
                                        End If

                                        ' String.Concat with "" turns a Nothing result into an
                                        ' empty string.
                                        strExcelWert = String.Concat(GetExcelCellValue(excelAccessPfad, strExcelBlatt, ExcelZelle), "")
                                        strExcelDatum = String.Concat(GetExcelCellValue(excelAccessPfad, strExcelBlatt, ExcelAuslesedatum), "")

                                        ' ersterDatum is the reference day at midnight, obtained
                                        ' by a round trip through text.
                                        ersterDatum = CDate(dtVortag.Date.ToString)
                                        If IsDate(strExcelDatum) = True Then
                                            zweiterDatum = CDate(strExcelDatum).Date
                                            If ersterDatum = zweiterDatum Then
                                                AusgabeWert = ""
                                                AusgabeWert = strExcelWert
                                                AusgabeDatum = dtVortag.Date
                                                AusgabeDBNr = strDBnummer
                                                ' Month reports go to the save step and faults to
                                                ' the fault book. Other targets continue with the
                                                ' next list item with the fields still set, and
                                                ' reach the save step once the list is done.
                                                If strInfo = "Monatsbericht" Then
                                                    GoTo kamgleichraus
                                                ElseIf strInfo = "Störungsmeldung" Then

                                                    Me.AusgabeDatum = Format(CDate(AusgabeDatum).ToOADate, "0.0000000000")

                                                    rsWakaAdo = dbOpenRs(Cn, "SELECT * FROM tblStörbuchNeu", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                                                    rsWakaAdo.AddNew()
                                                    rsWakaAdo.Fields("Parameter").Value = strItem
                                                    rsWakaAdo.Fields("StörID").Value = AusgabeDatum.ToString
                                                    rsWakaAdo.Fields("Störung").Value = AusgabeWert
                                                    rsWakaAdo.Update()
                                                    rsWakaAdo.Close()
                                                    rsWakaAdo = Nothing
                                                End If
                                            End If
                                        End If

                                    ElseIf strDatei = "xls_2".ToLower Then

                                        If excelAccessPfad <> "" Then
                                            Dim DBTest As FileInfo
                                            DBTest = New FileInfo(excelAccessPfad)
                                            If DBTest.Exists = False Then
                                                'Datei existiert nicht
                                                GoTo naechster
                                            End If
                                        Else
                                            'nichts eingegeben
                                            GoTo naechster
                                        End If

                                        ' xls_2 opens the sheet as a table through the Jet
                                        ' provider with HDR=YES, so the first sheet row is taken
                                        ' as column names and is not returned as data. Columns are
                                        ' addressed by zero-based ordinal, derived from the
                                        ' 1-based settings.
                                        strConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source='" & excelAccessPfad & "';Extended Properties=""Excel 8.0;HDR=YES"""
                                        xlDateCn = New OleDb.OleDbConnection(strConnectionString)

                                        Try
                                            xlDateCn.Open()
                                            ' The sheet name becomes the table [name$], with
                                            ' closing brackets doubled.
                                            xlDateCmd = New OleDb.OleDbCommand("Select * From [" & Replace(strExcelBlatt, "]", "]]") & "$]", xlDateCn)
                                            xlDateDr = xlDateCmd.ExecuteReader()

                                            ersterDatum = CDate(dtVortag.Date.ToString)
                                            While xlDateDr.Read()

                                                ' The date cell of each row is read as text, and
                                                ' rows whose text is not a date are passed over.
                                                zweiterExcelDatum = xlDateDr.GetValue(intDatentag - 1) & ""

                                                If IsDate(zweiterExcelDatum) = True Then
                                                    zweiterDatum = CDate(zweiterExcelDatum)
                                                    ' The full date and time are compared with the
                                                    ' reference day at midnight, so a date cell that
                                                    ' carries a time of day does not match.
                                                    If ersterDatum = zweiterDatum Then
                                                        'Wert ermitteln
                                                        AusgabeWert = ""
                                                        ' The value is taken from the same row as the
                                                        ' matching date, at the configured value column.
                                                        AusgabeWert = xlDateDr.GetValue(Auslesedatum - 1) & ""
                                                        AusgabeDatum = dtVortag.Date
                                                        AusgabeDBNr = strDBnummer
                                                        If strInfo = "Monatsbericht" Then
                                                            xlDateDr.Close()
                                                            xlDateCn.Close()
                                                            GoTo kamgleichraus
                                                        ElseIf strInfo = "Störungsmeldung" Then

                                                            Me.AusgabeDatum = Format(CDate(AusgabeDatum).ToOADate, "0.0000000000")

                                                            rsWakaAdo = dbOpenRs(Cn, "SELECT * FROM tblStörbuchNeu", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                                                            rsWakaAdo.AddNew()
                                                            rsWakaAdo.Fields("Parameter").Value = strItem
                                                            rsWakaAdo.Fields("StörID").Value = AusgabeDatum.ToString
                                                            rsWakaAdo.Fields("Störung").Value = AusgabeWert
                                                            rsWakaAdo.Update()
                                                            rsWakaAdo.Close()
                                                            rsWakaAdo = Nothing
                                                        End If
                                                        ' Only the first matching row is used.
                                                        Exit While
                                                    End If
                                                End If
                                            End While

                                            ' Errors anywhere in the sheet read are swallowed, and
                                            ' the list scan continues.
                                            xlDateDr.Close()
                                            xlDateCn.Close()
                                        Catch ex As Exception

                                        End Try

                                    ElseIf strDatei = "xlsx_2".ToLower Then
                                        'XLSX ab Excel 2007
                                        Dim xlsxDateinfo As FileInfo
                                        ' xlsx_2 works like xls_2 but uses the ACE provider with
                                        ' HDR=No, so the first sheet row is data as well and can
                                        ' match.
                                        xlsxDateinfo = New FileInfo(excelAccessPfad)

                                        If xlsxDateinfo.Exists = False Then
                                            GoTo naechster
                                        End If

                                        Try
                                            xlsxConStr = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & excelAccessPfad &
                                                ";Extended Properties=""Excel 12.0 Xml;HDR=No"";"

                                            xlsxCn = New OleDb.OleDbConnection(xlsxConStr)
                                            xlsxCn.Open()

                                            xlsxCmd = New OleDb.OleDbCommand("Select * From [" & Replace(strExcelBlatt, "]", "]]") & "$]", xlsxCn)
                                            xlsxDr = xlsxCmd.ExecuteReader()

                                            ersterDatum = CDate(dtVortag.Date.ToString)

                                            While xlsxDr.Read()

                                                zweiterExcelDatum = xlsxDr.GetValue(intDatentag - 1) & ""

                                                If IsDate(zweiterExcelDatum) = True Then
                                                    zweiterDatum = CDate(zweiterExcelDatum)
                                                    If ersterDatum = zweiterDatum Then
                                                        'Wert ermitteln
                                                        AusgabeWert = ""
                                                        AusgabeWert = xlsxDr.GetValue(Auslesedatum - 1) & ""
                                                        AusgabeDatum = dtVortag.Date
                                                        AusgabeDBNr = strDBnummer
                                                        If strInfo = "Monatsbericht" Then
                                                            xlsxDr.Close()
                                                            xlsxCn.Close()
                                                            ' Month reports close the reader and the connection
                                                            ' before jumping; otherwise both are closed after
                                                            ' the loop.
                                                            GoTo kamgleichraus
                                                        ElseIf strInfo = "Störungsmeldung" Then

                                                            Me.AusgabeDatum = Format(CDate(AusgabeDatum).ToOADate, "0.0000000000")

                                                            rsWakaAdo = dbOpenRs(Cn, "SELECT * FROM tblStörbuchNeu", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                                                            rsWakaAdo.AddNew()
                                                            rsWakaAdo.Fields("Parameter").Value = strItem
                                                            rsWakaAdo.Fields("StörID").Value = AusgabeDatum.ToString
                                                            rsWakaAdo.Fields("Störung").Value = AusgabeWert
                                                            rsWakaAdo.Update()
                                                            rsWakaAdo.Close()
                                                            rsWakaAdo = Nothing
                                                        End If
                                                        Exit While
                                                    End If
                                                End If
                                            End While

                                            xlsxDr.Close()
                                            xlsxCn.Close()
                                        Catch ex As Exception

                                        End Try
                                    End If
                                End If
                            End If
                        End If
                    End If
' NaechstesItem continues with the next list item. When the list is exhausted, control falls
' through into kamgleichraus, so fields set by a branch that did not jump are still saved.
NaechstesItem:
                Next

kamgleichraus:
                ' Save step: only Monatsbericht, and Tagesbericht while AusgabeTBFlag is set, are
                ' stored here; all other targets were written directly or not at all.
                If strInfo.ToLower = "Monatsbericht".ToLower Then
                    ' For a month report, csv_4 stores the compressed rows only with a 1440-minute
                    ' interval, that is, one row per day. With any other interval AusgabeWert is
                    ' still empty from the row start, so the single-value path below stores
                    ' nothing.
                    If strDatei = "csv_4" And VerdichtungsIntervall = 1440 Then
                        'verdichtete Werte ablegen
                        zeilensprung = arrText4TB.Count - 1
                        For intZaehler2 = 0 To zeilensprung
                            ' Each compressed row is end time;moment;min;mean;max;sum, and the
                            ' aggregation kind picks one field. An unknown kind picks none, so
                            ' nothing is stored.
                            arrTage = Split(arrText4TB(intZaehler2), ";")
                            ' The saved date is the interval end text; for a 1440-minute interval
                            ' that is the clipped 23:59:59 of the day.
                            Me.AusgabeDatum = arrTage(0)
                            If strCSVVerdichtungsArt = "Summe" Then
                                Me.AusgabeWert = arrTage(5)
                            ElseIf strCSVVerdichtungsArt = "Min" Then
                                Me.AusgabeWert = arrTage(2)
                            ElseIf strCSVVerdichtungsArt = "Mittelwert" Then
                                Me.AusgabeWert = arrTage(3)
                            ElseIf strCSVVerdichtungsArt = "Max" Then
                                Me.AusgabeWert = arrTage(4)
                            ElseIf strCSVVerdichtungsArt = "Momentwert" Then
                                Me.AusgabeWert = arrTage(1)
                            End If
                            If AusgabeWert <> "" And AusgabeDatum <> "" And strDBnummer <> "" Then
                                If IsNumeric(AusgabeWert) Then
                                    ' The factor is applied to numeric text only, and CDbl and
                                    ' CStr follow the current culture. For example, a value of 3
                                    ' with factor 2.5 becomes 7.5, written with a point for
                                    ' Sprache "e" and with a comma otherwise.
                                    AusgabeWert = CStr(CDbl(AusgabeWert) * intFaktor)
                                End If

                                ' Separator normalization runs after the multiplication, because
                                ' CStr may have produced the culture's own separator.
                                If Sprache = "e" Then
                                    AusgabeWert = Replace(AusgabeWert, ",", ".")
                                Else
                                    AusgabeWert = Replace(AusgabeWert, ".", ",")
                                End If

                                ' InMBSpeichern is called once per compressed row, after the
                                ' Ausgabe fields for that row are set.
                                Call InMBSpeichern()
                            End If
                        Next

                        ' The interval list is cleared once it has been stored.
                        arrText4TB.Clear()
                        zeilensprung = 0
                    Else
                        ' Single-value path: a value is stored only when value, date and DB number
                        ' are all present.
                        If AusgabeWert <> "" And AusgabeDatum <> "" And strDBnummer <> "" Then
                            If IsNumeric(AusgabeWert) Then
                                AusgabeWert = CStr(CDbl(AusgabeWert) * intFaktor)
                            End If
                            If Sprache = "e" Then
                                AusgabeWert = Replace(AusgabeWert, ",", ".")
                            Else
                                AusgabeWert = Replace(AusgabeWert, ".", ",")
                            End If

                            Call InMBSpeichern()
                        End If
                    End If

                ElseIf strInfo.ToLower = "Tagesbericht".ToLower And AusgabeTBFlag Then

                    ' For the day report every compressed csv_4 row is stored, whatever the
                    ' interval length.
                    If strDatei = "csv_4" Then
                        'verdichtete Werte ablegen
                        zeilensprung = arrText4TB.Count - 1
                        For intZaehler2 = 0 To zeilensprung
                            arrTage = Split(arrText4TB(intZaehler2), ";")
                            Me.AusgabeDatum = arrTage(0)
                            If strCSVVerdichtungsArt = "Summe" Then
                                Me.AusgabeWert = arrTage(5)
                            ElseIf strCSVVerdichtungsArt = "Min" Then
                                Me.AusgabeWert = arrTage(2)
                            ElseIf strCSVVerdichtungsArt = "Mittelwert" Then
                                Me.AusgabeWert = arrTage(3)
                            ElseIf strCSVVerdichtungsArt = "Max" Then
                                Me.AusgabeWert = arrTage(4)
                            ElseIf strCSVVerdichtungsArt = "Momentwert" Then
                                Me.AusgabeWert = arrTage(1)
                            End If
                            If AusgabeWert <> "" And AusgabeDatum <> "" And strDBnummer <> "" Then
                                If IsNumeric(AusgabeWert) Then
                                    AusgabeWert = CStr(CDbl(AusgabeWert) * intFaktor)
                                End If

                                If Sprache = "e" Then
                                    AusgabeWert = Replace(AusgabeWert, ",", ".")
                                Else
                                    AusgabeWert = Replace(AusgabeWert, ".", ",")
                                End If

                                ' InTBSpeichern is called once per compressed row, after the
                                ' fields are set.
                                Call InTBSpeichern()
                            End If
                        Next

                        arrText4TB.Clear()
                        zeilensprung = 0
                    Else
                        If AusgabeWert <> "" And AusgabeDatum <> "" And strDBnummer <> "" Then
                            If IsNumeric(AusgabeWert) Then
                                AusgabeWert = CStr(CDbl(AusgabeWert) * intFaktor)
                            End If
                            If Sprache = "e" Then
                                AusgabeWert = Replace(AusgabeWert, ",", ".")
                            Else
                                AusgabeWert = Replace(AusgabeWert, ".", ",")
                            End If

                            Call InTBSpeichern()
                        End If
                    End If
                End If

                ' The fields are cleared after the save step so they do not carry into the next
                ' row. Rows that left through naechster skip this reset; the next row clears the
                ' Ausgabe fields at its start.
                AusgabeWert = ""
                tempWert = ""
                AusgabeDatum = ""
                strDatumWert = ""
                AusgabeDBNr = ""
                strDBnummer = ""
                ' arrInfo is cleared here and again before the next file read.
                arrInfo.Clear()

' naechster advances to the next tblOPC row; the EOF check keeps MoveNext from running past the
' end.
naechster:
                'Nächste Zeile in tblOPC-Tabelle
                If rsOPC2Ado.EOF = False Then
                    rsOPC2Ado.MoveNext()
                End If
            Loop

            ' Errors while closing the recordset are ignored.
            Try
                rsOPC2Ado.Close()
                rsOPC2Ado = Nothing
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try

        ' Any exception in the row loop lands in the empty outer Catch and ends the loop. The
        ' progress bar is reset in every case except when the method left early through Exit Sub.
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0

        ' Exactly one deletion flag is raised, in order of priority: the day report flag, then the
        ' Sonderbauwerk flag, then the general flag.
        If AusgabeTBFlag = True Then
            MussOPCDateienLöschenFlagTB = True
        ElseIf AusgabeSBFlag = True Then
            MussOPCDateienLöschenFlagSB = True
        Else
            MussOPCDateienLöschenFlag = True
        End If
    End Sub

End Class
