' Reads one value out of a delimited text file and shows it on the form, driven by the form's text
' boxes, combo boxes, radio buttons and date picker. The method first picks the source file: the
' typed path as is, the most recently dated .csv/.txt file in a folder, or the file whose name
' carries the picker's date at the positions marked in TBKennung. It shows that file's name in
' Label22. It then loads every line of the file into a list and, by the csv_1 to csv_4 setting in
' CBTypCSV, locates a line and field, turns decimal points into commas and writes the result to
' LabelErmittelterWert. Jumps to the ExitSub label clear both labels, while the plain Exit Sub
' returns leave LabelErmittelterWert as it was.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When True, the method returns at once, before Label22 is cleared or any file is read.
    ''' </summary>
    Private StartFlag As Boolean

    ''' <summary>
    ''' TextBox1, TextBox3, TextBox4 and TextBox5 are read as positions whose role depends on the
    ''' CBTypCSV mode, so the same box can select a line in one mode and a field in another.
    ''' </summary>
    Sub WertHolenAusQuelleTest_CSV()


        'CSV nutzen


        'csv ### Neu eingeführt für die Funktion WertHolenAusQuelle

        Dim LetztesFileDatum As Date         'csv

        ' Separator handed to Split; it stays ";" unless CBTrenner shows ",", or "TAB", which
        ' selects the tab character.
        Dim strZeilenTrennerCSV As String
        Dim AuswertbareZeile As String = ""


        ' Holds every line of the chosen file in file order, so an index into it is the zero-based
        ' line number used by all four modes.
        Dim alleCSVZeilenAlsArray As New ArrayList

        ' Filled from TextBox1, TextBox3 and TextBox4, and iCounter3 from TextBox5; each stays 0
        ' when its box is not numeric.
        Dim GesuchteSpalte As Integer       'csv 1
        Dim GesuchteZeile As Integer        'csv 2
        Dim GesuchteSpalteVon As Integer    'csv 3 
        ' Set in csv_3 from the picker's day of month, 1 to 31, as a field offset.
        Dim GesuchteZeile2 As Integer


        Dim QuellFileNeu As String = ""           'csv

        Dim gesuchteKennungCSV As String = ""                              'csv  
        Dim ZeitstempelCSV As String = ""                                  'csv
        Dim ZeitstempelCSVvergleich As String = ""                         'csv
        Dim SpaltenInhaltZeitstempel As String = ""                        'csv
        Dim WertString As String = ""                                      'csv

        Dim suchDatum As Date
        Dim file_name_As As String = ""
        Dim strverzeichnis As String = ""

        Dim alleSpaltenAlsArray As Array

        ' A value of -1 means the placeholder was not found in TBKennung; the date-named branch
        ' uses these to decide which parts of a file name must match.
        Dim posTag As Integer = -1                         'csv          'csv   - Monat und Jahr immer vorhanden
        Dim posMonat As Integer = -1                       'csv    
        Dim posJahr As Integer = -1                        'csv   - Monat und Jahr immer vorhanden
        Dim posJahr2 As Integer = -1                       'csv   - yunn oder yyyy möglich
        Dim Tag As String = ""                             'csv zweistellig
        Dim Monat As String = ""                           'csv zweistellig
        Dim Jahr As String = ""                            'csv ein- oder vierstellig
        Dim DateiTag As String = ""                        'csv Tag aus dem Dateinamen
        Dim DateiMonat As String = ""                      'csv Monat aus dem Dateinamen
        Dim DateiJahr As String = ""                       'csv Jahr aus dem Dateinamen
        ' Name of the newest file found so far in the newest-file branch.
        Dim FilenameTagString As String = ""     'csv nur als Kurzform    

        Dim zwischenstring As String = ""

        Dim iCounter3 As Integer

        Dim CountCSVZeile As Integer                                       ' der Zähler der CSV Zeilen wird als Variable mitgeführt und nicht intern als Count(linkerZeilenwert,left(LinkerspaltenNameWert,AZ)) aufgerufen


        If Me.StartFlag = True Then Exit Sub

        ' Cleared first so that a run finding no file does not leave an earlier file's name
        ' showing.
        Label22.Text = ""
        strZeilenTrennerCSV = ";"

        If CBTrenner.Text = ";" Then strZeilenTrennerCSV = ";"
        If CBTrenner.Text = "," Then strZeilenTrennerCSV = ","
        If CBTrenner.Text = "TAB" Then strZeilenTrennerCSV = ControlChars.Tab

        ' Only modes whose first three letters are csv or txt, in any case, are handled; anything
        ' else ends the method with Label22 empty and LabelErmittelterWert unchanged.
        If Strings.Left(CBTypCSV.Text, 3).ToLower = "csv".ToLower Or Strings.Left(CBTypCSV.Text, 3).ToLower = "txt".ToLower Then
            ' The String-to-Integer assignment relies on implicit conversion; the IsNumeric check
            ' keeps a non-numeric box from throwing.
            If IsNumeric(TextBox1.Text) Then GesuchteSpalte = TextBox1.Text
            If IsNumeric(TextBox3.Text) Then GesuchteZeile = TextBox3.Text
            ' Only csv_4 reads TextBox4 as text, an identifier to match in a field; the other
            ' modes read it as a number.
            If CBTypCSV.Text = "csv_4" Then
                gesuchteKennungCSV = TextBox4.Text
            Else
                If IsNumeric(TextBox4.Text) Then GesuchteSpalteVon = TextBox4.Text
            End If

            If IsNumeric(TextBox5.Text) Then iCounter3 = TextBox5.Text
            'gesuchte Spalte für Sonderbauwerk nach 
            If CBZielCSV.Text = "Sonderbauwerk" Then
                ' For Sonderbauwerk the begin value overwrites TextBox3 and TextBox5 on the form,
                ' so GesuchteZeile and iCounter3 both take txBEBeginn's value, or 0 when it is not
                ' numeric.
                TextBox3.Text = txBEBeginn.Text     ' Count immer in Zeile 1
                TextBox5.Text = txBEBeginn.Text
                If IsNumeric(txBEBeginn.Text) Then GesuchteZeile = txBEBeginn.Text Else GesuchteZeile = 0
                If IsNumeric(txBEBeginn.Text) Then iCounter3 = txBEBeginn.Text Else iCounter3 = 0
            End If

            ' The three radio buttons choose how the source file is found: the typed path as is,
            ' the newest file in its folder, or the file named after the picker's date.
            If RBQuelleGleich.Checked = True Then
                QuellFileNeu = txtQuellpfad_CSV.Text
                If QuellFileNeu = "" Then GoTo ExitSub
                strverzeichnis = System.IO.Path.GetDirectoryName(QuellFileNeu)
            ElseIf RBQuelleNeueste.Checked = True Then

                QuellFileNeu = txtQuellpfad_CSV.Text
                If QuellFileNeu = "" Then
                    ' Unlike the neighbouring checks, this returns without clearing
                    ' LabelErmittelterWert.
                    Exit Sub
                End If

                ' A path ending in .csv or .txt is taken as a file and its folder is searched; any
                ' other text is taken as the folder itself.
                If Strings.Right(QuellFileNeu, 4).ToLower = ".csv".ToLower Or Strings.Right(QuellFileNeu, 4).ToLower = ".txt".ToLower Then
                    strverzeichnis = System.IO.Path.GetDirectoryName(QuellFileNeu)
                Else
                    strverzeichnis = QuellFileNeu
                End If

                Dim dirInfo As New System.IO.DirectoryInfo(strverzeichnis)
                If Not dirInfo.Exists Then GoTo ExitSub
                Dim arrFI() As System.IO.FileInfo
                ' GetFiles lists only the folder's top level, not its subfolders.
                arrFI = dirInfo.GetFiles()

                Dim fi As System.IO.FileInfo
                For Each fi In arrFI
                    file_name_As = fi.Name
                    If file_name_As.ToLower.EndsWith(".csv") Or file_name_As.ToLower.EndsWith(".txt") Then
                        ' FileDateTime gives the file's created or last-modified time, which is
                        ' what ranks the files.
                        suchDatum = FileDateTime(strverzeichnis & "\" & file_name_As)
                        ' A Date compared with Nothing is tested against its default value, so the
                        ' first .csv/.txt file seeds the search.
                        If LetztesFileDatum = Nothing Then
                            LetztesFileDatum = suchDatum
                            FilenameTagString = file_name_As
                            QuellFileNeu = strverzeichnis & "\" & FilenameTagString
                        End If

                        ' Only a strictly later time replaces the choice, so between equal times
                        ' the file listed first stays; e.g. a.csv at 10:00 and b.txt at 11:00
                        ' selects b.txt. With no .csv/.txt file in the folder, QuellFileNeu keeps
                        ' the typed path and the existence check below decides.
                        If suchDatum > LetztesFileDatum Then
                            LetztesFileDatum = suchDatum
                            FilenameTagString = file_name_As
                            QuellFileNeu = strverzeichnis & "\" & FilenameTagString
                        End If

                    End If
                Next

            ElseIf RBQuelleMitDatum.Checked = True Then

                ' Any exception in this branch is swallowed, leaving QuellFileNeu with whatever it
                ' last held.
                Try

                    QuellFileNeu = txtQuellpfad_CSV.Text
                    If QuellFileNeu = "" Then GoTo ExitSub
                    If Strings.Right(QuellFileNeu, 4).ToLower = ".csv".ToLower Or Strings.Right(QuellFileNeu, 4).ToLower = ".txt".ToLower Then
                        strverzeichnis = System.IO.Path.GetDirectoryName(QuellFileNeu)
                    Else
                        strverzeichnis = QuellFileNeu
                    End If
                    Dim dirInfo As New System.IO.DirectoryInfo(strverzeichnis)
                    Dim arrFI() As System.IO.FileInfo
                    arrFI = dirInfo.GetFiles()
                    Dim fi As System.IO.FileInfo
                    For Each fi In arrFI
                        ' The name is lower-cased, so both the matching and the resulting path use
                        ' the lower-case name.
                        file_name_As = fi.Name.ToLower
                        If file_name_As.ToLower.EndsWith(".csv") Or file_name_As.ToLower.EndsWith(".txt") Then
                            ' IndexOf is case-sensitive, so the placeholders must be written dd,
                            ' mm, yyyy or yy in lower case, and the template must line up with the
                            ' file names character for character; e.g. with TBKennung "log_ddmm"
                            ' the day is read from name positions 4 and 5 and the month from 6 and
                            ' 7.
                            posTag = TBKennung.Text.IndexOf("dd")
                            posMonat = TBKennung.Text.IndexOf("mm")
                            posJahr = TBKennung.Text.IndexOf("yyyy")
                            ' Without yyyy the year is compared by its last two digits, taken from
                            ' the picker's year as text.
                            If posJahr = -1 Then
                                posJahr2 = TBKennung.Text.IndexOf("yy")
                                Jahr = Strings.Right(DateTimePickerCSV.Value.Year, 2)
                            Else
                                Jahr = DateTimePickerCSV.Value.Year
                            End If
                            ' Day and month are padded to two digits so they compare equal to the
                            ' two characters cut from the name.
                            Tag = Format(DateTimePickerCSV.Value.Day, "00")
                            Monat = Format(DateTimePickerCSV.Value.Month, "00")

                            ' With a day placeholder, day, month and year must all match; with
                            ' only a month placeholder, month and year must match.
                            If posTag <> -1 Then

                                ' Positions past the name length minus four, the extension, skip
                                ' this file so that Substring has the characters it reads.
                                If posTag > Len(file_name_As) - 4 Then GoTo NextFileCSV
                                If posMonat > Len(file_name_As) - 4 Then GoTo NextFileCSV
                                If posJahr > Len(file_name_As) - 4 Then GoTo NextFileCSV
                                If posJahr2 > Len(file_name_As) - 4 Then GoTo NextFileCSV
                                ' After the checks above, a two-character Substring at these
                                ' positions stays inside the name; the day is neither trimmed nor
                                ' padded, unlike the month.
                                DateiTag = file_name_As.Substring(posTag, 2)
                                If posMonat <> -1 Then
                                    ' Trim and padding let a month written as a space and one
                                    ' digit, e.g. " 3", compare equal to "03".
                                    DateiMonat = Trim(file_name_As.Substring(posMonat, 2))
                                    If Len(DateiMonat) = 1 Then DateiMonat = "0" & DateiMonat
                                    If posJahr <> -1 Then
                                        DateiJahr = file_name_As.Substring(posJahr, 4)
                                    Else
                                        If posJahr2 <> -1 Then
                                            DateiJahr = file_name_As.Substring(posJahr2, 2)
                                        End If
                                    End If

                                    If DateiTag = Tag And Monat = DateiMonat And DateiJahr = Jahr Then
                                        QuellFileNeu = strverzeichnis & "\" & file_name_As
                                        ' Jumps past the loop, so the first matching file in
                                        ' GetFiles order is the one used.
                                        GoTo NextFile
                                    Else
                                        ' A non-matching file overwrites the typed path with this
                                        ' marker, so that path does not reach the existence check
                                        ' as if it had matched.
                                        QuellFileNeu = "xxxxx"
                                        GoTo NextFileCSV
                                    End If
                                Else
                                    ' A day placeholder without a month placeholder ends the run
                                    ' with both labels cleared.
                                    GoTo ExitSub
                                End If
                            Else
                                If posMonat <> -1 Then

                                    Try

                                        ' The inner Try swallows errors for this file only, and
                                        ' the loop carries on with the next file.
                                        If posMonat > Len(file_name_As) - 4 Then GoTo NextFileCSV
                                        DateiMonat = file_name_As.Substring(posMonat, 2)

                                        If posJahr <> -1 Then
                                            DateiJahr = file_name_As.Substring(posJahr, 4)
                                        Else
                                            If posJahr2 <> -1 Then
                                                DateiJahr = file_name_As.Substring(posJahr2, 2)
                                            End If
                                        End If
                                        If Monat = DateiMonat And DateiJahr = Jahr Then
                                            QuellFileNeu = strverzeichnis & "\" & file_name_As
                                            GoTo NextFile
                                        Else
                                            ' Unlike the day branch, a miss here falls through to
                                            ' the next file rather than jumping.
                                            QuellFileNeu = "xxxxx"
                                        End If
                                    Catch ex As Exception
                                    End Try
                                Else
                                    ' With neither dd nor mm in TBKennung no file can be chosen,
                                    ' so the run ends with both labels cleared.
                                    GoTo ExitSub
                                End If
                            End If
                        End If
' Placed just before Next so that a jump here moves on to the next file.
NextFileCSV:
                    Next
' Reached by a match, leaving the file loop early.
NextFile:


                Catch ex As Exception

                End Try

            End If


            If QuellFileNeu = "" Then GoTo ExitSub
            ' A missing file, including the "xxxxx" marker when no such file exists, ends the run
            ' with both labels cleared.
            Dim fi_Neu As New System.IO.FileInfo(QuellFileNeu)
            If Not fi_Neu.Exists Then
                GoTo ExitSub
            End If

            ' Sprache "e" selects the English text; any other value shows German.
            If Sprache = "e" Then Label22.Text = "Source file is:  " & fi_Neu.Name Else Label22.Text = "Verwendete Quelldatei ist:  " & fi_Neu.Name


            'csv 
            'alle Werte in CSV-Dtei ermitteln
            Dim objstreamreader_alle_CSV_Zeilen As System.IO.StreamReader
            ' Read errors are swallowed; lines read before the error stay in the list and are
            ' evaluated as if the file ended there.
            Try

                ' Encoding.Default decodes with the system's default encoding.
                objstreamreader_alle_CSV_Zeilen = New System.IO.StreamReader(QuellFileNeu, System.Text.Encoding.Default)
                Do
                    AuswertbareZeile = objstreamreader_alle_CSV_Zeilen.ReadLine()
                    ' ReadLine returns Nothing at the end of the file, which also ends the loop.
                    If (AuswertbareZeile Is Nothing) = False Then
                        alleCSVZeilenAlsArray.Add(AuswertbareZeile)
                    End If
                Loop Until AuswertbareZeile Is Nothing
                objstreamreader_alle_CSV_Zeilen.Close()

            Catch ex As Exception

            End Try

            'gesuchter wert aus csv-Liste aller zeilen ermmiteln
            'Neue Version für csv wissenschaftlich, zwei Datumsspalten bei kurzem (tt.mm.) und langem Datum (jjjj tt mm)/(jj tt mm)
            If CBTypCSV.Text = "csv_1" Then   'wissenschaftliche csv


                'CSV nutzen

                'Kurzes Datum übernehmen,also durch Länge von LD prüfen,ob kurze oder lange Datumsangabe vorliegt bis LD bestimmte Länge hat.Sonderbehandlung:zufällige Zahl bei Messung=Monatsstartwert


                Dim LabelKurzesDatum As String          'csv

                ' Auslese csv_wissen
                CountCSVZeile = 0
                ' For a date-named file with TextBox3 empty, the timestamp is built from the day,
                ' month and year cut from the file name and must parse as a date, or the method
                ' returns; in the other cases LabelKurzesDatum stays Nothing, which IsDate
                ' rejects, so timestamps are read from the lines.
                If RBQuelleMitDatum.Checked = True And TextBox3.Text = "" Then   ' gilt auch für Sonderbauwerk
                    If TextBox5.Text = "" And TextBox1.Text = "" Then Exit Sub
                    LabelKurzesDatum = CType(DateiTag & "." & DateiMonat & "." & DateiJahr, String)
                    If Not IsDate(LabelKurzesDatum) Then Exit Sub
                Else
                    ' Sonderbauwerk copies txBEBeginn into TextBox3 and TextBox5 again, then needs
                    ' at least one of them non-empty.
                    If CBZielCSV.Text = "Sonderbauwerk" Then

                        TextBox3.Text = txBEBeginn.Text     ' Count immer in Zeile 1
                        TextBox5.Text = txBEBeginn.Text
                        If TextBox3.Text = "" And TextBox5.Text = "" Then Exit Sub

                    Else


                        If TextBox1.Text = "" Or TextBox3.Text = "" Or TextBox5.Text = "" Then Exit Sub

                    End If
                End If

                ' Lines are fetched through CountCSVZeile rather than the loop variable; both
                ' advance together because the counter is raised at the end of each pass.
                For Each AuswertbareZeile In alleCSVZeilenAlsArray
                    alleSpaltenAlsArray = Split(alleCSVZeilenAlsArray(CountCSVZeile), strZeilenTrennerCSV)

                    ' A line with fewer than GesuchteZeile - 1 fields ends the whole run; e.g.
                    ' GesuchteZeile 5 aborts on a line of 3 fields, while a line of 4 fields
                    ' passes here and the bound checks below skip reading its fifth field.
                    If alleSpaltenAlsArray.Length < GesuchteZeile - 1 Then GoTo ExitSub         ' Wenn eine Zeile weniger als gesuchte Spalte hat kann es keine gesuchte Spalte aufnehmen'csv

                    'kurzes Datum als gesuchter Zeitstempel (nicht mit Länge prüfen, wird in der eigentlichen Abfrage erledigt
                    If Not IsDate(LabelKurzesDatum) Then
                        ' GesuchteSpalte 0 takes the timestamp from field GesuchteZeile of every
                        ' line; otherwise only the line whose zero-based index equals
                        ' GesuchteSpalte sets it. That timestamp then stays unchanged for later
                        ' lines, so only that line can match.
                        If GesuchteSpalte = 0 Then       'csv KT Zeile umfassend definiert
                            If GesuchteZeile <= alleSpaltenAlsArray.Length Then ZeitstempelCSV = alleSpaltenAlsArray(GesuchteZeile - 1)
                        Else
                            If CountCSVZeile = GesuchteSpalte Then
                                If GesuchteZeile <= alleSpaltenAlsArray.Length Then ZeitstempelCSV = alleSpaltenAlsArray(GesuchteZeile - 1)
                            End If
                        End If
                    Else
                        ' A date from the file name becomes the timestamp at line index
                        ' GesuchteSpalte, so the value comes from that line when the file date
                        ' equals the picker date.
                        If CountCSVZeile = GesuchteSpalte Then
                            ZeitstempelCSV = LabelKurzesDatum                   'kurzes Datum auswählen, wenn gültig
                        End If
                    End If

                    Try

                        ' Only the date part is compared; an empty or unparsable timestamp makes
                        ' CDate throw, which the Catch turns into an empty value for this line.
                        If CDate(ZeitstempelCSV).Date = DateTimePickerCSV.Value.Date Then  'hier beginnt der wissenschaftliche Teil

                            ' iCounter3 is one-based, so TextBox5 = 3 reads the third field; 0 or
                            ' a value past the last field throws and is caught as above.
                            WertString = alleSpaltenAlsArray(iCounter3 - 1)  'csv  'Zählbasis 0  'csv_wissen 'gesuchte Spalte
                            ' Decimal points become commas, e.g. "12.5" becomes "12,5".
                            WertString = Replace(WertString, ".", ",")
                            ' The first matching line wins.
                            Exit For
                        End If
                    Catch
                        WertString = ""

                    End Try

                    CountCSVZeile = CountCSVZeile + 1
                Next

                Me.LabelErmittelterWert.Text = WertString

            ElseIf CBTypCSV.Text = "csv_2" Then
                'für csv_2

                'csv ' vorrangig minuten aufgaben    'csv_desumpf  '09.08.13


                'CSV nutzen


                Dim i3 As Integer
                ' i3 counts lines in the inner loops and is never reset, so it keeps its value
                ' across outer lines.
                CountCSVZeile = 0                                       ' der CSV-Zeilenzähler'
                i3 = 0
                ' Auslese csv_2
                ' ' csv2 vorrangig minuten aufgaben    'csv_desumpf

                If TextBox1.Text = "" Or TextBox3.Text = "" Or TextBox4.Text = "" Or TextBox5.Text = "" Then Exit Sub
                For Each AuswertbareZeile In alleCSVZeilenAlsArray

                    ' Compares the file's line count, not a field count, with GesuchteSpalte - 1
                    ' and ends the run when the file is shorter.
                    If alleCSVZeilenAlsArray.Count < GesuchteSpalte - 1 Then GoTo ExitSub      ' Wenn eine Zeile weniger als gesuchte Spalten hat kann es keine gesuchte Spalte aufnehmen'csv
                    alleSpaltenAlsArray = Split(alleCSVZeilenAlsArray(CountCSVZeile), strZeilenTrennerCSV)         'csv

                    ' Fixed or newest file: the line at one-based TextBox1 must carry the picker's
                    ' date in field TextBox3, and the value is then read from field TextBox5 of
                    ' the line at one-based TextBox4. E.g. with 2, 1, 5 and 3, the first field of
                    ' the second line must hold the date and the value is the third field of the
                    ' fifth line.
                    If RBQuelleGleich.Checked = True Or RBQuelleNeueste.Checked = True Then
                        'angepaßt

                        If CountCSVZeile = GesuchteSpalte - 1 Then
                            If GesuchteZeile <= alleSpaltenAlsArray.Length Then
                                ZeitstempelCSV = alleSpaltenAlsArray(GesuchteZeile - 1)
                                If IsDate(ZeitstempelCSV) Then                        'csv1
                                    If DateTimePickerCSV.Value.Date = CDate(ZeitstempelCSV).Date Then       'csv
                                        'hier beginnt der wissenschaftliche Teil
                                        For Each ZeitstempelCSVvergleich In alleCSVZeilenAlsArray
                                            ' i3 walks the lines until it reaches
                                            ' GesuchteSpalteVon - 1, the target line.
                                            If i3 = GesuchteSpalteVon - 1 Then
                                                Try
                                                    ' Again compares the line count with iCounter3 - 1.
                                                    If alleCSVZeilenAlsArray.Count < iCounter3 - 1 Then GoTo ExitSub      ' Wenn eine Zeile weniger als gesuchte Spalten hat kann es keine gesuchte Spalte aufnehmen'csv
                                                    alleSpaltenAlsArray = Split(alleCSVZeilenAlsArray(i3), strZeilenTrennerCSV)
                                                    WertString = alleSpaltenAlsArray(iCounter3 - 1) & ""

                                                    'SpaltenInhalt
                                                    WertString = Trim(WertString)
                                                    'CSV nutzen

                                                    WertString = Replace(WertString, ".", ",")
                                                Catch
                                                End Try
                                                ' Leaves both loops at once and shows the value,
                                                ' even an empty one left by a caught error.
                                                GoTo WertAnzeigen_csv2
                                            Else
                                                i3 = i3 + 1
                                            End If

                                        Next
                                    End If
                                End If
                            End If
                        Else
                            WertString = ""

                        End If
                    ElseIf RBQuelleMitDatum.Checked = True Then
                        'OK

                        For Each ZeitstempelCSVvergleich In alleCSVZeilenAlsArray
                            ' Date-named file: the date was already checked through the file name,
                            ' so no timestamp is compared. On the first outer line the inner loop
                            ' walks to the line at one-based TextBox4 and reads field TextBox5; if
                            ' TextBox4 is 0 or past the last line, i3 never equals the target and
                            ' the value stays empty.
                            If i3 = GesuchteSpalteVon - 1 Then
                                ' OK

                                Try

                                    If alleCSVZeilenAlsArray.Count < iCounter3 - 1 Then GoTo ExitSub      ' Wenn eine Zeile weniger als gesuchte Spalten hat kann es keine gesuchte Spalte aufnehmen'csv

                                    Try

                                        alleSpaltenAlsArray = Split(alleCSVZeilenAlsArray(i3), strZeilenTrennerCSV)
                                        WertString = alleSpaltenAlsArray(iCounter3 - 1) & ""

                                        'SpaltenInhalt
                                        WertString = Trim(WertString)


                                        WertString = Replace(WertString, ".", ",")
                                        ' csv2_07  vorrangig minuten aufgaben    'csv_desumpf
                                    Catch
                                    End Try
                                    ' Leaves both loops straight to the display.
                                    GoTo WertAnzeigen_csv2
                                Catch ex As Exception
                                End Try
                            End If
                            ' Counts every line, so i3 equals the current line's zero-based index
                            ' during the first outer pass.
                            i3 = i3 + 1

                        Next

                    End If

                    CountCSVZeile = CountCSVZeile + 1

                Next

' Reached either by a jump from a match or after the outer loop ends.
WertAnzeigen_csv2:
                Me.LabelErmittelterWert.Text = WertString
            ElseIf CBTypCSV.Text = "csv_3" Then
                '(csv3,gesuchte Tabellenspalte mit Spalten ohne Überschrift (1-5 wehtirter wert stündlich,tageswert////),Variante ohne II

                If TextBox1.Text = "" Or TextBox3.Text = "" Then Exit Sub      ' monatlich:monatsweises Datum (gewählt:Monat,Jahr)

                CountCSVZeile = 0   'csv_zeilbeiTAG


                ' The picker's day chooses the field at index GesuchteSpalte + day - 2, so
                ' TextBox1 is the one-based field holding day 1; e.g. TextBox1 3 and day 5 read
                ' index 6, the seventh field.
                GesuchteZeile2 = DateTimePickerCSV.Value.Day 'csv_zeilbeiTAG

                For Each AuswertbareZeile In alleCSVZeilenAlsArray

                    ' Compares the file's line count with GesuchteZeile - 1, the zero-based target
                    ' line.
                    If alleCSVZeilenAlsArray.Count < GesuchteZeile - 1 Then GoTo ExitSub      ' Wenn eine Zeile weniger als gesuchte Spalte hat kann es keine gesuchte Spalte aufnehmen'csv
                    alleSpaltenAlsArray = Split(alleCSVZeilenAlsArray(CountCSVZeile), strZeilenTrennerCSV)   'csv

                    'csv_zeilbeiTag   implizit ist die gesuchte Zeile aus dem tageswert als Monatsstartwert abgeleitet worden 
                    If CountCSVZeile = GesuchteZeile - 1 Then
                        ' If the target line is too short for that day's field, nothing is read
                        ' and the loop continues, so later lines reset the result to empty.
                        If GesuchteSpalte + GesuchteZeile2 - 2 < alleSpaltenAlsArray.Length Then

                            Try

                                WertString = alleSpaltenAlsArray(GesuchteSpalte + GesuchteZeile2 - 2) & ""   'csv  'Zählbasis 0

                                WertString = Trim(WertString)
                                'CSV nutzen

                                WertString = Replace(WertString, ".", ",")
                            Catch
                            End Try


                            ' Stops right after the target line so later lines cannot clear the
                            ' value.
                            Exit For
                        End If
                    Else
                        WertString = ""

                    End If
                    CountCSVZeile = CountCSVZeile + 1
                Next
                Me.LabelErmittelterWert.Text = WertString


            ElseIf CBTypCSV.Text = "csv_4" Then
                'für csv_4
                'csv ' vorrangig  konstante Aufgaben 'csv_desumpf_konstanteAufgaben  '09.08.13

                'csv_konstant


                'CSV nutzen

                Dim i4 As Integer
                CountCSVZeile = 0
                i4 = 0
                ' Auslese csv_konstant


                If TextBox1.Text = "" Or TextBox3.Text = "" Or TextBox4.Text = "" Or TextBox5.Text = "" Then Exit Sub

                For Each AuswertbareZeile In alleCSVZeilenAlsArray

                    If alleCSVZeilenAlsArray.Count < GesuchteSpalte - 1 Then GoTo ExitSub      ' Wenn eine Zeile weniger als gesuchte Spalten hat kann es keine gesuchte Spalte aufnehmen'csv       'csv3_03  ' 
                    alleSpaltenAlsArray = Split(alleCSVZeilenAlsArray(CountCSVZeile), strZeilenTrennerCSV)  'csv3_03  ' 
                    ' Hier neu eingefügt, um Spaltenabfrage mit Kennungen zuadressieren
                    'csv_konstant
                    If alleSpaltenAlsArray.Length < GesuchteSpalte Then GoTo ExitSub
                    ' TextBox1 gives the one-based field holding the identifier; any line shorter
                    ' than that ends the run, as the check above does.
                    SpaltenInhaltZeitstempel = alleSpaltenAlsArray(GesuchteSpalte - 1)   'csv3_03  ' 

                    ' The identifier from TextBox4 is matched without regard to case.
                    If gesuchteKennungCSV.ToLower = SpaltenInhaltZeitstempel.ToLower Then    'csv3_03
                        ' On a matching line, field TextBox3 must hold the picker's date, and the
                        ' value is then read from field TextBox5 of the same line; e.g. identifier
                        ' in field 1, date in field 2, value in field 4.
                        If GesuchteZeile <= alleSpaltenAlsArray.Length Then    'csv3_03  '
                            ZeitstempelCSV = alleSpaltenAlsArray(GesuchteZeile - 1)     'csv3_03    ' 
                            If IsDate(ZeitstempelCSV) Then                        'csv1
                                If DateTimePickerCSV.Value.Date = CDate(ZeitstempelCSV).Date Then  'csv3_03  
                                    'hier beginnt der "minuten aufgaben"-Teil
                                    i4 = 0     'csv3_03  

                                    ' Makes only one pass, because the jump at its end leaves both
                                    ' loops.
                                    For Each ZeitstempelCSVvergleich In alleCSVZeilenAlsArray
                                        ' A line too short for the value field ends the run with
                                        ' both labels cleared.
                                        If alleSpaltenAlsArray.Length < iCounter3 Then GoTo ExitSub

                                        'csv3_03  Hier kann nur noch gesuchter Zeitstempel oder konstanter Wert vorkommen
                                        WertString = alleSpaltenAlsArray(iCounter3 - 1) & ""
                                        WertString = Trim(WertString) 'csv3_03  

                                        'CSV nutzen

                                        WertString = Replace(WertString, ".", ",")
                                        GoTo WertAnzeigen_csv4
                                    Next
                                End If
                            End If
                        End If
                    Else
                        ' Lines without the identifier reset the value; a matching line with
                        ' another date leaves it unchanged.
                        WertString = ""

                    End If
                    CountCSVZeile = CountCSVZeile + 1
                Next

WertAnzeigen_csv4:
                Me.LabelErmittelterWert.Text = WertString
            End If

        End If
        ' csv, 17.11.12
        ' csv, 23.11.12   seit Lawa-Version
        Exit Sub
' Every GoTo ExitSub lands here, and both the value and the source-file name are cleared so no
' earlier result stays on the form.
ExitSub:
        Me.LabelErmittelterWert.Text = ""
        Label22.Text = ""

    End Sub

End Class
