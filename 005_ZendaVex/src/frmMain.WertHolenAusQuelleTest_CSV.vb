' Reads one value from a CSV or text file and shows it on the form for the date chosen in
' DateTimePickerCSV. The source file is either the one path entered, the newest .csv/.txt file in
' a folder, or the file whose name holds that date at the positions given by TBKennung. All lines
' are loaded into a list, then the layout chosen in CBTypCSV decides how rows and columns from the
' text boxes locate the value. The result goes to LabelErmittelterWert and the file name to
' Label22. Any abort jumps to the closing label, which clears both.
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports System
Imports System.IO
Imports System.IO.Ports
Imports MSScriptControl

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' TextBox1, TextBox3, TextBox4 and TextBox5 change meaning per layout: csv_3 uses TextBox3 as
    ''' a row and TextBox1 as a column, and csv_4 uses TextBox4 as identifier text. Nothing runs
    ''' while StartFlag is set.
    ''' </summary>
    Public Sub WertHolenAusQuelleTest_CSV()


        Dim i, Quelle_maxID_YYYY_MM_DD, Quelle_maxID_blank_mm_dd_yy As String
        Dim DateiDatum, ErstesDateiDatum As Date
        Dim version As String = ""
        Dim ReihenWert As String = ""
        Dim tmpStr_FZ_TZ As String = ""
        Dim ArrayOfCSVZeilen As New ArrayList()
        Dim Trennzeichen As String
        Dim dateiname, DateinameKurz, Umgebungsvariable, Kennung, ErmittelterWert As String
        Dim Feld As Array
        ' Numbers from non-numeric text boxes stay 0, so index arithmetic such as StartTZ - 1 then
        ' becomes -1.
        Dim PosDD, PosMM, PosYY, PosYYYY, AktuellerTag, StartFZ, StartTZ, ReihenAnzahl, ReihenNummer, RohwertSpalteFZ, RohwertSpalteTZ As Integer
        Dim Quellpfad, Kennung_YYYY, Kennung_MM, Kennung_DD As String
        Dim ThisYY, ThisMM, ThisDD As String

        ' Datenanalyse CSV
        If StartFlag Then
            ' Do Nothing
        Else
            ' Initialisieren
            Quelle_maxID_YYYY_MM_DD = ""
            Quelle_maxID_blank_mm_dd_yy = ""
            ErmittelterWert = ""
            dateiname = ""
            DateinameKurz = ""
            ' -1 follows IndexOf, meaning the token was not found in TBKennung.
            PosDD = -1
            PosMM = -1
            PosYY = -1
            PosYYYY = -1
            ThisDD = ""
            ThisMM = ""
            ThisYY = ""
            Kennung_DD = ""
            Kennung_MM = ""
            Kennung_YYYY = ""
            Quellpfad = ""
            Label22.Text = ""

            ' Any separator text other than ";", "," or "TAB" keeps the semicolon default.
            Trennzeichen = ";"
            If CBTrenner.Text = ";" Then
                Trennzeichen = ";"
            ElseIf CBTrenner.Text = "," Then
                Trennzeichen = ","
            ElseIf CBTrenner.Text = "TAB" Then
                Trennzeichen = vbTab
            End If
            ' Only this prefix test ignores case; the layout branches below compare CBTypCSV with
            ' the exact lowercase names, so any other text reads the file but sets no value.
            If Microsoft.VisualBasic.Left(CBTypCSV.Text, 3).ToLower = "csv".ToLower Or Microsoft.VisualBasic.Left(CBTypCSV.Text, 3).ToLower = "txt".ToLower Then

                'zu prüfende Spalten/Reihen
                If IsNumeric(TextBox1.Text) Then StartFZ = CInt(TextBox1.Text)
                If IsNumeric(TextBox3.Text) Then StartTZ = CInt(TextBox3.Text)
                ' For csv_4, TextBox4 holds the text matched against each row's identifier column,
                ' not a row number.
                If CBTypCSV.Text = "csv_4" Then
                    tmpStr_FZ_TZ = TextBox4.Text
                Else
                    If IsNumeric(TextBox4.Text) Then RohwertSpalteFZ = CInt(TextBox4.Text)
                End If
                If IsNumeric(TextBox5.Text) Then RohwertSpalteTZ = CInt(TextBox5.Text)

                'Sonderfall
                If CBZielCSV.Text = "Sonderbauwerk" And CBTypCSV.Text = "csv_1" Then
                    ' For a "Sonderbauwerk" target with csv_1, both the date column and the value
                    ' column come from txBEBeginn, and the boxes are rewritten so the form shows
                    ' the values used.
                    TextBox3.Text = txBEBeginn.Text
                    TextBox5.Text = txBEBeginn.Text
                    StartTZ = CInt(txBEBeginn.Text)
                    RohwertSpalteTZ = CInt(txBEBeginn.Text)
                ElseIf CBZielCSV.Text = "Sonderbauwerk" And CBTypCSV.Text = "csv_4" Then
                    tmpStr_FZ_TZ = TextBox4.Text
                End If
                '///////////////////////////////////////////////////////////////////////////////////////////////////
                ' Quelldatei suchen
                ' Datei = RBQuelleGleich, RBQuelleNeueste, RBQuelleMitDatum
                '///////////////////////////////////////////////////////////////////////////////////////////////////
                If RBQuelleGleich.Checked = True Then
                    ' Datei = immer gleiche Datei
                    dateiname = txtQuellpfad_CSV.Text
                    ' Jumping to the end label clears both result labels.
                    If dateiname = "" Then GoTo EinlesenCSV_BUCHSTABENJAHR_Ende ' ABBRUCH Pfad muss/soll angegeben sein mit Dateiname
                    Quellpfad = Path.GetDirectoryName(dateiname)
                ElseIf RBQuelleNeueste.Checked = True Then
                    ' Benötigt Quellpfad, darf kein Datum enthalten   -> Ermittlung im Ordner nach neuesten Datei
                    dateiname = txtQuellpfad_CSV.Text
                    ' This exit skips the end label, so LabelErmittelterWert keeps whatever it
                    ' showed before.
                    If dateiname = "" Then Exit Sub ' ABBRUCH Pfad muss/soll angegeben sein 
                    ' A path ending in .csv or .txt is cut back to its folder; any other text is
                    ' taken as the folder itself.
                    If Microsoft.VisualBasic.Right(dateiname, 4).ToLower = ".csv" Or Microsoft.VisualBasic.Right(dateiname, 4).ToLower = ".txt" Then
                        Quellpfad = Path.GetDirectoryName(dateiname)
                    Else
                        Quellpfad = dateiname
                    End If

                    Dim di As New DirectoryInfo(Quellpfad)
                    Dim dis As FileInfo() = di.GetFiles()
                    Dim aDI As FileInfo
                    For Each aDI In dis
                        DateinameKurz = aDI.Name
                        If DateinameKurz.ToLower.EndsWith(".csv") Or DateinameKurz.ToLower.EndsWith(".txt") Then
                            ' FileDateTime gives the last write time, so "newest" means most
                            ' recently modified.
                            DateiDatum = FileDateTime(Quellpfad & "\" & DateinameKurz)
                            'neueste Datei suchen 
                            If ErstesDateiDatum = Date.MinValue Then
                                ' The first eligible file seeds the search, and later files
                                ' replace it only when strictly newer, so on equal times the
                                ' earlier one in the listing stays. With no eligible file,
                                ' dateiname keeps the entered text.
                                ErstesDateiDatum = DateiDatum
                                i = DateinameKurz
                                dateiname = Quellpfad & "\" & i
                            End If
                            If DateiDatum > ErstesDateiDatum Then
                                ErstesDateiDatum = DateiDatum
                                i = DateinameKurz
                                dateiname = Quellpfad & "\" & i
                            End If
                        End If
                    Next aDI


                ElseIf RBQuelleMitDatum.Checked = True Then
                    ' Benötigt Quellpfad (ggf. mit %Umgebungsvariable%) und Kennung mit dd/mm/yy(yy)

                    Try
                        Try
                            ' Only when Middle returns text between percent signs is the path
                            ' expanded. A failure blanks dateiname, and the raw text is then used
                            ' instead.
                            Umgebungsvariable = Middle(txtQuellpfad_CSV.Text, "%", "%")

                            ' The variable is replaced by its value and the rest of the path kept;
                            ' an unknown name stays as it stands.
                            If Umgebungsvariable <> "" Then dateiname = Environment.ExpandEnvironmentVariables(txtQuellpfad_CSV.Text)

                        Catch ex As Exception
                            dateiname = ""

                        End Try

                        If dateiname = "" Then dateiname = txtQuellpfad_CSV.Text
                        If dateiname = "" Then GoTo EinlesenCSV_BUCHSTABENJAHR_Ende ' ABBRUCH Pfad muss/soll angegeben sein 
                        If Microsoft.VisualBasic.Right(dateiname, 4).ToLower = ".csv" Or Microsoft.VisualBasic.Right(dateiname, 4).ToLower = ".txt" Then
                            Quellpfad = Path.GetDirectoryName(dateiname)
                        Else
                            Quellpfad = dateiname
                        End If

                        Dim di As New DirectoryInfo(Quellpfad)
                        Dim dis As FileInfo() = di.GetFiles()
                        Dim aDI As FileInfo
                        For Each aDI In dis
                            ' The name is lowercased, while the tokens dd, mm, yy and yyyy are
                            ' searched case-sensitively in TBKennung, so the pattern must write
                            ' them in lowercase.
                            DateinameKurz = aDI.Name.ToLower

                            If DateinameKurz.ToLower.EndsWith(".csv") Or DateinameKurz.ToLower.EndsWith(".txt") Then
                                'Datei mit bestimmtem Muster suchen ....
                                ' - muss aber noch aktuell sein  YYYYMMDD
                                PosDD = TBKennung.Text.IndexOf("dd")
                                ' Offsets found in the pattern are applied directly to each file
                                ' name, so pattern and name must line up character by character.
                                ' For example, with pattern "werte_yymmdd.csv", PosYY = 6, PosMM =
                                ' 8 and PosDD = 10; for day 5 of month 3, the name must read "03"
                                ' at 8 and "05" at 10.
                                PosMM = TBKennung.Text.IndexOf("mm")
                                PosYYYY = TBKennung.Text.IndexOf("yyyy")
                                ' "yy" is looked for only when "yyyy" is absent, and ThisYY takes
                                ' the same width. If neither is present, Kennung_YYYY stays "" and
                                ' no name can match.
                                If PosYYYY = -1 Then
                                    PosYY = TBKennung.Text.IndexOf("yy")
                                    ThisYY = Microsoft.VisualBasic.Right(CStr(DateTimePickerCSV.Value.Year), 2)
                                Else
                                    ThisYY = CStr(DateTimePickerCSV.Value.Year)
                                End If
                                ' Day and month are padded to two digits to compare as text with
                                ' the name's digits.
                                ThisDD = Format(DateTimePickerCSV.Value.Day, "00")
                                ThisMM = Format(DateTimePickerCSV.Value.Month, "00")

                                If PosDD <> -1 Then ' Kennung mit dd
                                    ' Offsets past length minus 4 would fall into the extension,
                                    ' so this file is skipped.
                                    If PosDD > (Len(DateinameKurz) - 4) Then GoTo VERWIRRT
                                    If PosMM > (Len(DateinameKurz) - 4) Then GoTo VERWIRRT
                                    Kennung_DD = DateinameKurz.Substring(PosDD, 2)
                                    If PosMM <> -1 Then
                                        ' The month is trimmed and padded, so a blank-led month
                                        ' such as " 3" still equals "03".
                                        Kennung_MM = Trim(DateinameKurz.Substring(PosMM, 2))
                                        If Len(Kennung_MM) = 1 Then Kennung_MM = "0" & Kennung_MM
                                        If PosYYYY <> -1 Then
                                            Kennung_YYYY = DateinameKurz.Substring(PosYYYY, 4)
                                        ElseIf PosYY <> -1 Then
                                            Kennung_YYYY = DateinameKurz.Substring(PosYY, 2)
                                        End If

                                        ' All three parts must match the picker date; the first
                                        ' matching file is used and the scan stops.
                                        If Kennung_DD = ThisDD And ThisMM = Kennung_MM And Kennung_YYYY = ThisYY Then
                                            ' Diese Datei als Quelldatei benutzen
                                            dateiname = Quellpfad & "\" & DateinameKurz
                                            Exit For
                                        Else
                                            ' A non-matching name leaves the placeholder "xxxxx".
                                            ' If no later file matches, the Exists check below is
                                            ' what rejects it.
                                            dateiname = "xxxxx"
                                            GoTo VERWIRRT
                                        End If

                                    Else
                                        ' FEHLER  ### Kennung dd gefunden, aber keine mm
                                        GoTo EinlesenCSV_BUCHSTABENJAHR_Ende
                                    End If
                                ElseIf PosMM <> -1 Then
                                    ' nur mm gefunden, ohne dd
                                    Try
                                        ' A pattern with mm but no dd checks only month and year.
                                        ' Substring errors here are caught inside the loop, so
                                        ' scanning goes on with the next file.
                                        If PosMM > (Len(DateinameKurz) - 4) Then GoTo VERWIRRT
                                        Kennung_MM = DateinameKurz.Substring(PosMM, 2)

                                        If PosYYYY <> -1 Then
                                            Kennung_YYYY = DateinameKurz.Substring(PosYYYY, 4)
                                        ElseIf PosYY <> -1 Then
                                            Kennung_YYYY = DateinameKurz.Substring(PosYY, 2)
                                        End If

                                        If ThisMM = Kennung_MM And Kennung_YYYY = ThisYY Then
                                            ' Diese Datei als Quelldatei benutzen
                                            dateiname = Quellpfad & "\" & DateinameKurz
                                            Exit For
                                        Else
                                            dateiname = "xxxxx"
                                            GoTo VERWIRRT
                                        End If

                                    Catch ex As Exception
                                    End Try
                                Else
                                    ' A pattern with neither dd nor mm aborts at the first
                                    ' .csv/.txt file.
                                    GoTo EinlesenCSV_BUCHSTABENJAHR_Ende

                                End If
                            End If
' Files that do not match resume here. An exception in the dd branch reaches the outer Catch
' instead and ends the whole scan, with dateiname holding its last value.
VERWIRRT:
                        Next aDI
                    Catch ex As Exception
                    End Try
                End If

                ' Datei muss gefunden worden sein, sonst schon ERROR
                If dateiname = "" Then GoTo EinlesenCSV_BUCHSTABENJAHR_Ende

                'Neue Datei einlesen
                Dim Fi As New FileInfo(dateiname)
                ' Exists is also false when dateiname names a folder or the placeholder, so every
                ' such case aborts here.
                If Fi.Exists = False Then GoTo EinlesenCSV_BUCHSTABENJAHR_Ende
                ' Sprache "e" selects the English label text; any other value gives German.
                If Sprache = "e" Then
                    Label22.Text = "Source file is:  " & Fi.Name
                Else
                    Label22.Text = "Verwendete Quelldatei ist:  " & Fi.Name
                End If

                'einlesen der Reihen in das array
                Try

                    ' Encoding.Default reads with the system's ANSI code page. Read errors are
                    ' swallowed, leaving the list short or empty, and an empty list yields a blank
                    ' result.
                    Dim sr As New StreamReader(dateiname, System.Text.Encoding.Default)
                    Do
                        version = sr.ReadLine()
                        ' ReadLine returns Nothing only at end of file, so empty lines are still
                        ' stored and keep row numbering intact.
                        If version Is Nothing Then Else ArrayOfCSVZeilen.Add(version)

                    Loop Until version Is Nothing
                    sr.Close()
                Catch e As Exception

                End Try
                '//////////////////////////
                ' csv_1
                ' Tages-Beginn etc.
                '//////////////////////////
                If CBTypCSV.Text = "csv_1" Then
                    ' csv_1 finds the row whose date column equals the picker date and returns its
                    ' value column.
                    ReihenNummer = 0

                    ' When the file was chosen by date and no date column is given, the date comes
                    ' from the file name as dd.mm.yyyy instead of from the data.
                    If RBQuelleMitDatum.Checked = True And TextBox3.Text = "" Then
                        If TextBox5.Text = "" And TextBox1.Text = "" Then
                            Exit Sub
                        End If
                        'REPWert 1 bis 31
                        Quelle_maxID_blank_mm_dd_yy = Kennung_DD & "." & Kennung_MM & "." & Kennung_YYYY

                        ' After an mm-only pattern, Kennung_DD is still "", so this string is
                        ' never a date and the method exits without touching LabelErmittelterWert.
                        If IsDate(Quelle_maxID_blank_mm_dd_yy) = False Then
                            Exit Sub
                        End If

                    ElseIf CBZielCSV.Text = "Sonderbauwerk" Then
                        TextBox3.Text = txBEBeginn.Text
                        TextBox5.Text = txBEBeginn.Text
                        If TextBox3.Text = "" And TextBox5.Text = "" Then
                            Exit Sub
                        End If
                    ElseIf TextBox1.Text = "" Or TextBox3.Text = "" Or TextBox5.Text = "" Then
                        Exit Sub
                    End If

                    For Each version In ArrayOfCSVZeilen
                        ' Rows are fetched by the ReihenNummer index; the For Each variable only
                        ' drives the iteration count.
                        Feld = Split(ArrayOfCSVZeilen.Item(ReihenNummer), Trennzeichen)

                        ' A row with fewer than StartTZ - 1 fields aborts the whole read, not just
                        ' that row.
                        If Feld.Length < (StartTZ - 1) Then GoTo EinlesenCSV_BUCHSTABENJAHR_Ende

                        If IsDate(Quelle_maxID_blank_mm_dd_yy) = False Then
                            ' With StartFZ = 0, every row's column StartTZ is tried as a date.
                            ' Otherwise only the row whose zero-based index equals StartFZ sets
                            ' it, unlike csv_2, which uses StartFZ - 1, and that date is kept for
                            ' the later rows.
                            If StartFZ = 0 Then
                                If StartTZ <= Feld.Length Then Quelle_maxID_YYYY_MM_DD = Feld(StartTZ - 1)
                            ElseIf ReihenNummer = StartFZ Then
                                If StartTZ <= Feld.Length Then Quelle_maxID_YYYY_MM_DD = Feld(StartTZ - 1)
                            End If
                        ElseIf ReihenNummer = StartFZ Then
                            ' The file-name date replaces the data date once the row at index
                            ' StartFZ is reached.
                            Quelle_maxID_YYYY_MM_DD = Quelle_maxID_blank_mm_dd_yy
                        End If
                        Try
                            ' CDate parses by the current culture. Rows seen before any date is
                            ' set throw on the empty string and leave the result blank.
                            If CDate(Quelle_maxID_YYYY_MM_DD).Date = DateTimePickerCSV.Value.Date Then
                                ErmittelterWert = Feld(RohwertSpalteTZ - 1)
                                ' Every dot becomes a comma, so "12.5" shows as "12,5".
                                ErmittelterWert = Replace(ErmittelterWert, ".", ",")
                                Exit For
                            End If
                        Catch e As Exception
                            ErmittelterWert = ""
                        End Try
                        ReihenNummer = ReihenNummer + 1
                    Next
                    LabelErmittelterWert.Text = ErmittelterWert

                    '/////////////////////////////////////////////////////////////////////////
                ElseIf CBTypCSV.Text = "csv_2" Then
                    ' csv_2 reads a date from one cell and the value from a separately addressed
                    ' cell, with all four numbers one-based.
                    ReihenNummer = 0
                    ReihenAnzahl = 0

                    If TextBox1.Text = "" Or TextBox3.Text = "" Or TextBox4.Text = "" Or TextBox5.Text = "" Then
                        Exit Sub
                    End If

                    For Each version In ArrayOfCSVZeilen
                        ' Only the total line count is compared, so this repeats the same test on
                        ' every row.
                        If ArrayOfCSVZeilen.Count < (StartFZ - 1) Then GoTo EinlesenCSV_BUCHSTABENJAHR_Ende

                        Feld = Split(ArrayOfCSVZeilen.Item(ReihenNummer), Trennzeichen)

                        'Datum  in der Spalte mit Wert - Spalte sollte definiert/bekannt sein
                        If RBQuelleGleich.Checked = True Or RBQuelleNeueste.Checked = True Then
                            'feste Datei ohne Datum , Suche nach Datum = Uhrzeit
                            If ReihenNummer = StartFZ - 1 Then
                                If StartTZ <= Feld.Length Then
                                    Quelle_maxID_YYYY_MM_DD = Feld(StartTZ - 1)
                                    If IsDate(Quelle_maxID_YYYY_MM_DD) Then
                                        If DateTimePickerCSV.Value.Date = CDate(Quelle_maxID_YYYY_MM_DD).Date Then
                                            For Each ReihenWert In ArrayOfCSVZeilen
                                                If ReihenAnzahl = RohwertSpalteFZ - 1 Then
                                                    Try
                                                        If ArrayOfCSVZeilen.Count < (RohwertSpalteTZ - 1) Then GoTo EinlesenCSV_BUCHSTABENJAHR_Ende
                                                        Feld = Split(ArrayOfCSVZeilen.Item(ReihenAnzahl), Trennzeichen)

                                                        ErmittelterWert = (Feld(RohwertSpalteTZ - 1) & "")

                                                        ErmittelterWert = Trim(ErmittelterWert)

                                                        ErmittelterWert = Replace(ErmittelterWert, ".", ",")
                                                    Catch e As Exception
                                                    End Try
                                                    ' The jump leaves both loops as soon as the value
                                                    ' cell is reached, even if reading it failed.
                                                    GoTo EinlesenCSV2_Ende
                                                End If
                                                ReihenAnzahl = ReihenAnzahl + 1
                                            Next
                                        End If
                                    End If
                                End If
                            Else
                                ' Every row other than the date row clears the value, so a date
                                ' mismatch ends with a blank result.
                                ErmittelterWert = ""
                            End If
                        ElseIf RBQuelleMitDatum.Checked = True Then
                            'REPWert mit Datum 
                            For Each ReihenWert In ArrayOfCSVZeilen
                                ' The file was already chosen by the date in its name, so no date
                                ' cell is checked. The value cell is read during the first outer
                                ' row.
                                If ReihenAnzahl = RohwertSpalteFZ - 1 Then
                                    Try
                                        If ArrayOfCSVZeilen.Count < (RohwertSpalteTZ - 1) Then GoTo EinlesenCSV_BUCHSTABENJAHR_Ende
                                        Try
                                            Feld = Split(ArrayOfCSVZeilen.Item(ReihenAnzahl), Trennzeichen)

                                            ErmittelterWert = (Feld(RohwertSpalteTZ - 1) & "")

                                            ErmittelterWert = Trim(ErmittelterWert)

                                            ErmittelterWert = Replace(ErmittelterWert, ".", ",")
                                        Catch ex As Exception
                                        End Try
                                        GoTo EinlesenCSV2_Ende
                                    Catch ex As Exception
                                    End Try
                                End If
                                ReihenAnzahl = ReihenAnzahl + 1
                            Next
                        End If

                        ReihenNummer = ReihenNummer + 1
                    Next
EinlesenCSV2_Ende:
                    LabelErmittelterWert.Text = ErmittelterWert

                    '/////////////////////////////////////////////////////////////////////////
                ElseIf CBTypCSV.Text = "csv_3" Then

                    ' csv_3 holds one row of daily values: TextBox3 gives the row and TextBox1 the
                    ' column of day 1.
                    If TextBox1.Text = "" Or TextBox3.Text = "" Then
                        Exit Sub
                    End If

                    ReihenNummer = 0
                    ' Only the day of the picker date is used; month and year are assumed to match
                    ' the file.
                    AktuellerTag = DateTimePickerCSV.Value.Day

                    For Each version In ArrayOfCSVZeilen
                        If ArrayOfCSVZeilen.Count < (StartTZ - 1) Then GoTo EinlesenCSV_BUCHSTABENJAHR_Ende
                        Feld = Split(ArrayOfCSVZeilen.Item(ReihenNummer), Trennzeichen)

                        If ReihenNummer = StartTZ - 1 Then
                            ' The index is StartFZ + day - 2. For example, StartFZ = 3 on day 5
                            ' gives index 6, the seventh field.
                            If (StartFZ + AktuellerTag - 2) < Feld.Length Then
                                Try
                                    ErmittelterWert = Feld(StartFZ + AktuellerTag - 2)
                                    ErmittelterWert = Trim(ErmittelterWert)
                                    ErmittelterWert = Replace(ErmittelterWert, ".", ",")
                                Catch e As Exception
                                End Try
                                ' If the day lies beyond the row's fields, the loop goes on, later
                                ' rows clear the value, and the result is blank.
                                Exit For
                            End If
                        Else
                            ErmittelterWert = ""
                        End If

                        ReihenNummer = ReihenNummer + 1
                    Next
                    LabelErmittelterWert.Text = ErmittelterWert

                    '/////////////////////////////////////////////////////////////////////////
                ElseIf CBTypCSV.Text = "csv_4" Then
                    ReihenNummer = 0
                    ReihenAnzahl = 0

                    ' csv_4 needs an identifier, its column, a date column and a value column.
                    If TextBox1.Text = "" Or TextBox3.Text = "" Or TextBox4.Text = "" Or TextBox5.Text = "" Then
                        Exit Sub
                    End If

                    For Each version In ArrayOfCSVZeilen

                        Try
                            If ArrayOfCSVZeilen.Count < (StartFZ - 1) Then GoTo EinlesenCSV_BUCHSTABENJAHR_Ende
                            Feld = Split(ArrayOfCSVZeilen.Item(ReihenNummer), Trennzeichen)
                            ' Each row's identifier is read from column StartFZ. A row too short
                            ' for any column throws and is skipped by the Catch below.
                            Kennung = Feld(StartFZ - 1)

                            'Prüfen auf Richtigkeit 
                            If tmpStr_FZ_TZ.ToLower = Kennung.ToLower Then
                                'Datum  in der Spalte mit Wert - Spalte sollte definiert/bekannt sein
                                If StartTZ <= Feld.Length Then
                                    ' Only rows whose identifier equals TextBox4, ignoring case,
                                    ' have their date checked.
                                    Quelle_maxID_YYYY_MM_DD = Feld(StartTZ - 1)
                                    If IsDate(Quelle_maxID_YYYY_MM_DD) Then
                                        If DateTimePickerCSV.Value.Date = CDate(Quelle_maxID_YYYY_MM_DD).Date Then
                                            ReihenAnzahl = 0

                                            ' The inner loop runs at most once and reads from the
                                            ' current row's fields, so the first row matching both
                                            ' identifier and date supplies the value.
                                            For Each ReihenWert In ArrayOfCSVZeilen
                                                If ArrayOfCSVZeilen.Count < (RohwertSpalteTZ - 1) Then GoTo EinlesenCSV_BUCHSTABENJAHR_Ende
                                                ErmittelterWert = (Feld(RohwertSpalteTZ - 1) & "")
                                                ErmittelterWert = Trim(ErmittelterWert)
                                                ErmittelterWert = Replace(ErmittelterWert, ".", ",")
                                                GoTo EinlesenCSV4_Ende
                                            Next

                                        End If
                                    End If
                                End If
                            Else
                                ' Rows with another identifier clear the value, so the result is
                                ' blank unless the last attempt matched.
                                ErmittelterWert = ""
                            End If
                        Catch e As Exception
                        End Try
                        ReihenNummer = ReihenNummer + 1
                    Next
EinlesenCSV4_Ende:
                    LabelErmittelterWert.Text = ErmittelterWert

                End If


            End If
            ' The normal path ends here so that the clearing below runs only for aborts.
            Exit Sub

EinlesenCSV_BUCHSTABENJAHR_Ende:
            ' Aborts blank both the value and the source file name, so no earlier result stays on
            ' screen.
            LabelErmittelterWert.Text = ""
            Label22.Text = ""

        End If

    End Sub

End Class
