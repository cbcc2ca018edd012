Imports ADODB

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills in derived daily values for the selected day. It runs twice over every tblBt parameter
    ''' that has a formula and whose DBNr is listed for report "M" or "T" in tblFD. Values written
    ''' in the first pass are read back from the database in the second, so a formula whose inputs
    ''' are themselves derived sees them on the second pass. Each result is written into the
    ''' existing row of the target table for that day, and only when the formula produced a value.
    ''' </summary>
    Public Sub MB_FehlendeFormelnBerechnen()
        ' The calculation further down is keyed to one day, built from tage, Monat and jahr. The
        ' month start and month end that both date branches compute next to them are not part of
        ' that key.
        Dim DatumJetztVortag As DateTime
        Dim Tag As Integer
        Dim monatDatum As DateTime
        Dim AktZeile As Integer
        Dim Faktor As Integer
        Dim lastanz As Integer
        ' IstWert is the target's current text for the day, already switched to dot decimals when
        ' Sprache is "e". It decides whether an existing value blocks recalculation, and it is
        ' also the first choice for the mode-1 fallback.
        Dim IstWert As String
        Dim Zahl1 As String
        Dim jahr As Integer
        Dim Monat As Integer
        Dim tage As Integer
        ' Zahl3 holds the most recent earlier non-empty value found by a backward scan. The mode-1
        ' fallback, Tagesdifferenz, Zählerstand erzeugen and 24h-Wert ermitteln each refill it
        ' with their own scan, so its meaning depends on the last branch that ran.
        Dim Zahl3 As String
        ' MinuteMin receives the DatumWert text of the row where the 24h scan stops. It is
        ' therefore the day number of the earlier reading, not a count of minutes.
        Dim MinuteMin As String
        Dim DBNrString As String
        Dim IstDatum As DateTime
        Dim Datum As DateTime
        ' Ergebnis is the numeric intermediate of a formula. Most branches multiply it by the
        ' factor and store the product in Zahl, so Ergebnis itself is never written to the
        ' database.
        Dim Ergebnis As Double
        ' Zahl carries the result as text, and an empty string means that nothing is written.
        ' Double values assigned to it are turned into text with the current culture, so the
        ' decimal separator depends on the machine's settings.
        Dim Zahl As String
        Dim Datensatz As String
        Dim SpalteZahl As Integer
        Dim MaxTag As Integer
        Dim AktParameter As String
        Dim eTagString As String
        ' AktuellerTagString is the selected day's whole day number as text. Every query, every
        ' Find and the 24h timestamps use this one string as the day key.
        Dim AktuellerTagString As String
        Dim AktuellerTagJahrString As String
        ' Writing a 402nd name into Parameter raises an index error. The collecting loop is not
        ' inside any Try, so that error leaves this method altogether.
        Dim Parameter(400) As String
        ' Slots that are never filled hold Nothing. VB string comparison treats Nothing as equal
        ' to an empty string, so a formula row whose DBNr is empty also matches one of these
        ' slots.
        Dim DBNrListe(1000) As String

        Datensatz = ""
        DBNrString = ""

        Dim ParamIndex As Integer
        Dim Durchlauf As Integer
        Dim index As Integer
        Dim KatID As String
        Dim ZielKatID As String
        Dim KatID1 As String
        Dim KatID2 As String
        Dim KatID3 As String
        Dim KatID4 As String
        Dim KatID5 As String
        Dim KatID6 As String
        Dim eFormel As String
        Dim eEigeneFormel As String
        Dim eEigeneFormelVar As String
        Dim eForm As String
        Dim eBB As String
        Dim Rechenfaktor As String
        Dim eToParam As String
        Dim eToParam2 As String
        Dim eToParam3 As String
        Dim eToParam4 As String
        Dim eToParam5 As String
        Dim eToParam6 As String
        Dim ParameterZuweisung As String
        Dim eModus As String
        Dim DBNummer As String
        Dim DBNummer1 As String
        Dim DBNummer2 As String
        Dim DBNummer3 As String
        Dim DBNummer4 As String
        Dim DBNummer5 As String
        Dim DBNummer6 As String
        Dim WertZaehler As Integer
        Dim Differenz As Double
        Dim eZeichen As String
        Dim DBNr As String = ""

        Faktor = 1
        lastanz = 1
        IstWert = ""
        Zahl = ""
        eZeichen = ""
        Durchlauf = 0

        Dim Wert1 As String
        Dim Wert2 As String
        Dim Wert3 As String
        Dim Wert4 As String
        Dim Wert5 As String
        Dim Wert6 As String
        Dim Schalter As Integer
        Dim Zählerstand As Double
        Dim einträge As Integer
        Dim Formeltext As String
        Dim FormelErsetzt As String
        ' ZählerAlarmart receives the custom formula's variable list split at ";", with one entry
        ' for each input parameter.
        Dim ZählerAlarmart As Array
        Dim ersatzzahl As Double
        ' daten maps an input's position in the variable list to the letter that stands for it in
        ' the formula text.
        Dim daten() As String
        ' Both timestamps are measured in days, as a day number plus a fraction of a day, so their
        ' difference multiplied by 24 gives hours.
        Dim ZeitpunktAktuell As Double
        Dim ZeitpunktVorher As Double
        Dim AktuellerTagUmwandeln As DateTime
        Dim AktuellerTagJahr As Integer

        ' AusgabeTBFlag selects which date picker and which previous-day box provide the day.
        ' Every other case, including output MB, uses the second branch.
        If AusgabeTBFlag = True Then
            If cbWerteVortagUndAktutagTB.Checked = True Then
                ' With the combined previous-day-and-today option, the day comes from
                ' DatumFürVortagUndAktutagTB, not from the picker.
                Datum = DatumFürVortagUndAktutagTB
            Else
                ' The picker value can include a time of day. Only its year, month and day are
                ' used below.
                Datum = DTPAbfrageDatumTB.Value
            End If
            If CBAufVortagTB.Checked = True Then
                ' Stepping back one day can cross into the previous month or year. For example,
                ' the first of a month becomes the last day of the month before, and year, month
                ' and day are then all taken from the shifted date.
                Datum = DateAdd(DateInterval.Day, -1, Datum)
            End If
            ' These three numbers are the only parts of the date that the day key is built from.
            jahr = Datum.Year
            Monat = Datum.Month
            tage = Datum.Day
            ' The first of the month is built as "1.month.year" text and converted with the
            ' current culture, which must read the day first.
            monatDatum = "1." & Monat & "." & jahr
            ' Day 0 of the following month is the last day of this month. For December, month 13
            ' rolls over into January of the next year.
            DatumJetztVortag = DateSerial(jahr, Monat + 1, 0)

            MaxTag = DaysInMonth(monatDatum)

            ' Both OLE Automation values are whole day numbers at midnight, so storing them in
            ' Integer loses nothing.
            AktZeile = monatDatum.ToOADate
            Tag = DatumJetztVortag.ToOADate
        Else
            ' The same date steps as the branch above, using the main picker DTPAbfrageDatum and
            ' the box CBAufVortag.
            IstDatum = DTPAbfrageDatum.Value
            ' As above, a previous-day shift may move the day into the prior month or year before
            ' its parts are taken.
            If CBAufVortag.Checked = True Then
                IstDatum = DateAdd(DateInterval.Day, -1, IstDatum)
            End If
            ' Year, month and day of the possibly shifted date make up the day key, exactly as in
            ' the TB branch.
            jahr = IstDatum.Year
            Monat = IstDatum.Month
            tage = IstDatum.Day
            monatDatum = "1." & Monat & "." & jahr
            DatumJetztVortag = DateSerial(jahr, Monat + 1, 0)

            MaxTag = DaysInMonth(monatDatum)
            AktZeile = monatDatum.ToOADate
            Tag = DatumJetztVortag.ToOADate
        End If

        ' Collects the column numbers used by reports "M" and "T". Blank entries are skipped. The
        ' array holds at most 1001 entries, at indices 0 to 1000.
        rsDatenAdo3 = dbOpenRs(Cn, "SELECT DISTINCT FDDBNr FROM tblFD WHERE FDBericht = 'M' or FDBericht = 'T'",
                               CursorTypeEnum.adOpenDynamic,
                               LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClientBatch)
        ' MoveFirst is only called when a row exists, because moving on an empty recordset raises
        ' an error. Every recordset in this method is guarded the same way.
        If Not rsDatenAdo3.EOF Then rsDatenAdo3.MoveFirst()

        SpalteZahl = rsDatenAdo3.RecordCount
        SpalteZahl = 0
        Do While rsDatenAdo3.EOF = False
            ' Appending "" turns a database Null into an empty string, so Null and blank are
            ' handled alike. Every field read in this method uses the same idiom.
            If rsDatenAdo3.Fields("FDDBNr").Value & "" <> "" Then
                KatID = rsDatenAdo3.Fields("FDDBNr").Value & ""
                ' With SELECT DISTINCT, a column number used by both reports is stored once. Blank
                ' rows take no slot, so the filled entries are packed from index 0.
                DBNrListe(SpalteZahl) = KatID
                SpalteZahl += 1
            End If
            ' MoveNext comes after the blank check, so a blank row is skipped without leaving a
            ' gap in the array.
            rsDatenAdo3.MoveNext()
        Loop
        ' SpalteZahl is reused from here on to count the selected parameters, so it starts again
        ' at 0.
        SpalteZahl = 0
        KatID = ""

        ' Only the collected strings are needed from here on, so this recordset is released before
        ' tblBt is opened.
        rsDatenAdo3.Close()
        rsDatenAdo3 = Nothing

        ' Parameters are taken in ParKatSort order, so within a pass, earlier-sorted parameters
        ' are computed first. Parameter() holds at most 401 names.
        rsBtAdo = dbOpenRs(Cn, "SELECT * FROM tblBt ORDER BY ParKatSort ASC ",
                               CursorTypeEnum.adOpenDynamic,
                               LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClientBatch)
        ' The same guard as above. An empty tblBt leaves SpalteZahl at 0, and then both passes run
        ' no parameters at all.
        If Not rsBtAdo.EOF Then rsBtAdo.MoveFirst()
        SpalteZahl = 0
        Do While rsBtAdo.EOF = False
            ' DBNr is read as text and compared as text with the report list, so "07" and "7"
            ' count as different numbers.
            DBNrString = rsBtAdo.Fields("DBNr").Value & ""
            ' Only rows with a formula whose DBNr appears in the report list are selected. Exit
            ' For adds each row at most once.
            If rsBtAdo.Fields("eFormel").Value & "" <> "" Then
                ' Count on an array is its full length of 1001, not the number of filled slots.
                ' The loop therefore checks every slot, the unused ones included.
                For index = 0 To DBNrListe.Count - 1
                    Datensatz = DBNrListe(index)
                    ' One match is enough. Which report listed the DBNr plays no further part.
                    If Datensatz = DBNrString Then
                        KatID = rsBtAdo.Fields("Parameter").Value & ""
                        ' Only the Parameter name is kept. Each pass looks it up again by name
                        ' with Find, which stops at the first row with that name, so two tblBt
                        ' rows with the same name both resolve to the first one.
                        Parameter(SpalteZahl) = KatID
                        SpalteZahl += 1
                        ' Exit For stops the scan at the first match, so a parameter is added to
                        ' the list at most once.
                        Exit For
                    End If
                Next
            End If
            ' Rows without a formula or outside the report list are passed over here and take no
            ' slot in Parameter.
            rsBtAdo.MoveNext()
        Loop

        ' The collecting recordset is closed here. Each parameter later opens tblBt again for
        ' itself.
        rsBtAdo.Close()
        rsBtAdo = Nothing

        ' The bar restarts at 0 for each pass and shows the index of the parameter being
        ' processed.
        ToolStripProgressBar1.Visible = True
        ' Value runs from 0 to SpalteZahl - 1, so in each pass the bar stops one step short of
        ' full. With no parameters, Maximum is 0.
        ToolStripProgressBar1.Maximum = SpalteZahl
        ToolStripProgressBar1.Value = 0
        ' Durchlauf counts the passes and also chooses the status text below.
        Durchlauf = 0
        ' Exactly two passes: Durchlauf 0 and 1. In the second pass, parameters already filled in
        ' the first are skipped unless overwriting is enabled.
        Do
            ' Parameters are handled in the order they were collected, that is by ParKatSort. When
            ' SpalteZahl is 0 the loop body never runs.
            For ParamIndex = 0 To SpalteZahl - 1
                ' Every operand, column number and table name is cleared for each parameter. Each
                ' branch fills only the inputs it finds and treats empty ones as missing, so a
                ' value left over from the previous parameter would otherwise be read as data.
                Wert1 = ""
                Wert2 = ""
                Wert3 = ""
                Wert4 = ""
                Wert5 = ""
                Wert6 = ""
                Zahl = ""
                IstWert = ""
                DBNummer = ""
                DBNummer1 = ""
                DBNummer2 = ""
                DBNummer3 = ""
                DBNummer4 = ""
                DBNummer5 = ""
                DBNummer6 = ""
                KatID1 = ""
                KatID2 = ""
                KatID3 = ""
                KatID4 = ""
                KatID5 = ""
                KatID6 = ""
                ' Ergebnis is reset too, because some branches store a product of Ergebnis without
                ' assigning it on every path.
                Ergebnis = 0
                Zahl3 = ""
                ' An error anywhere in one parameter, such as a missing table, column or source
                ' parameter, ends only that parameter. The loop continues with the next one.
                Try
                    ' The name is taken from the list built before the passes, so changes to tblBt
                    ' made during the run do not change which parameters are processed.
                    AktParameter = Parameter(ParamIndex)

                    ' The bar shows the index of the parameter being processed, not the number
                    ' finished.
                    ToolStripProgressBar1.Value = ParamIndex
                    ' The label marks the first pass as reading and the second as calculating,
                    ' although both passes run the same steps.
                    If Durchlauf = 0 Then
                        ' Only the label differs between the passes. The calculation steps below
                        ' are the same in both.
                        ToolStripStatusLabel3.Text = "Lesen..."
                    Else
                        ToolStripStatusLabel3.Text = "Berechnen..."
                    End If

                    ' Refresh and DoEvents repaint the form and process pending window messages
                    ' between parameters, so the window keeps responding during the long loop.
                    Me.Refresh()

                    ' While DoEvents runs, other event handlers of this form can run in the middle
                    ' of the loop.
                    System.Windows.Forms.Application.DoEvents()

                    ' The parameter table is reopened for each parameter and used both to locate
                    ' the target and as the lookup table for source parameters.
                    rsBtAdo = dbOpenRs(Cn, "SELECT * FROM tblBt ORDER BY ParKatSort ASC ",
                               CursorTypeEnum.adOpenDynamic,
                               LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClientBatch)
                    ' The guard keeps MoveFirst off an empty table. On an empty table, the Find
                    ' below then fails and the parameter ends in the Catch.
                    If Not rsBtAdo.EOF Then rsBtAdo.MoveFirst()

                    ' If no row has this name, Find leaves the cursor at EOF. Reading Fields then
                    ' raises an error that the Catch below absorbs, skipping the parameter.
                    rsBtAdo.Find("Parameter = '" & AktParameter & "' ", 0, SearchDirectionEnum.adSearchForward)

                    ' DBNummer is the target's column name. Queries wrap it in square brackets, so
                    ' it may be a plain number.
                    DBNummer = rsBtAdo.Fields("DBNr").Value & ""

                    ' KatID is the name of the table that holds the target's daily rows. It is
                    ' inserted into the SQL text as it stands.
                    ZielKatID = rsBtAdo.Fields("KatID").Value & ""

                    ' Parameters with DBNr "36" or without a target table are passed over without
                    ' any calculation.
                    If DBNummer = "36" Or ZielKatID = "" Then

                    Else
                        ' eTyp is read as text. The values tested below are "1" for the fallback
                        ' and "2" for leaving out the day-difference formulas.
                        eModus = rsBtAdo.Fields("eTyp").Value & ""
                        ' An empty eTyp counts as mode "0", which uses no fallback value and
                        ' allows the day-difference formulas.
                        If eModus = "" Then eModus = "0"

                        ' With Sprache "e", stored comma decimals are turned into dots before they
                        ' are used as numbers.
                        If Sprache = "e" Then
                            ' Only commas are replaced. The factor and the volume stay text and
                            ' are converted to numbers where they are used in arithmetic.
                            Rechenfaktor = Replace(rsBtAdo.Fields("eFormelFaktor").Value & "", ",", ".")
                            eBB = Replace(rsBtAdo.Fields("BBVolumen").Value & "", ",", ".")
                        Else
                            ' Without Sprache "e", the stored text is used unchanged.
                            Rechenfaktor = rsBtAdo.Fields("eFormelFaktor").Value & ""
                            eBB = rsBtAdo.Fields("BBVolumen").Value & ""
                        End If
                        ' A missing or zero factor becomes 1, so every "times factor" step leaves
                        ' the result unchanged instead of zeroing it.
                        If Rechenfaktor = "" Or Rechenfaktor = "0" Then Rechenfaktor = "1"

                        ' eForm holds the formula name. The branches below compare it with fixed
                        ' names, exactly and with case.
                        eForm = rsBtAdo.Fields("eFormel").Value & ""
                        If eForm <> "" Then eFormel = "1"

                        ' All fields of the target row are read before the first lookup. Every
                        ' later Find on rsBtAdo moves its cursor to a source parameter's row,
                        ' after which these fields would belong to another parameter.
                        eToParam = rsBtAdo.Fields("eFormelToParameter").Value & ""
                        ' Up to six source parameter names are stored with the target. Which of
                        ' them are read depends on the formula: some branches use only the first,
                        ' and others skip the third.
                        eToParam2 = rsBtAdo.Fields("eFormelToParameter2").Value & ""
                        eToParam3 = rsBtAdo.Fields("eFormelToParameter3").Value & ""
                        eToParam4 = rsBtAdo.Fields("eFormelToParameter4").Value & ""
                        eToParam5 = rsBtAdo.Fields("eFormelToParameter5").Value & ""
                        eToParam6 = rsBtAdo.Fields("eFormelToParameter6").Value & ""
                        ParameterZuweisung = rsBtAdo.Fields("ParameterZuweisung").Value & ""

                        ' eEigeneFormel is the expression text, and eEigeneFormelVar is the
                        ' ";"-separated input list used by "Eigene Formel".
                        eEigeneFormel = rsBtAdo.Fields("eEigeneFormel").Value & ""
                        eEigeneFormelVar = rsBtAdo.Fields("eEigeneFormelVar").Value & ""
                        '******************Berechnung soll durchgeführt werden
                        If eForm <> "" Then
                            eFormel = "1"

                            ' A formula without any source parameter, without a custom formula and
                            ' with factor 1 has nothing to compute and is skipped.
                            If eToParam = "" And eToParam2 = "" And eToParam3 = "" And eToParam4 = "" And eToParam5 = "" And eToParam6 = "" And eEigeneFormel = "" And Rechenfaktor = "1" Then eFormel = "0" : GoTo Weiter
                        End If

                        '************************************** Test if Value exist
                        eTagString = tage & "." & Monat & "." & jahr
                        ' The text "day.month.year" is turned into a date with the current
                        ' culture, so the culture must read the day first, just as for the month
                        ' start above.
                        AktuellerTagUmwandeln = eTagString
                        ' ToOADate gives a whole number at midnight. The conversion to text
                        ' therefore produces digits only, with no decimal separator that could
                        ' depend on the culture.
                        AktuellerTagString = AktuellerTagUmwandeln.ToOADate
                        AktuellerTagJahr = CInt(AktuellerTagString) + 31
                        AktuellerTagJahrString = AktuellerTagJahr.ToString
                        ' rsDatenAdo2 is the target parameter's row for the day and stays open
                        ' until Weiter, because the result is written through it. DatumWert is
                        ' compared with the whole day number as text. If no row exists for the
                        ' day, the parameter is skipped; this method never inserts rows.
                        rsDatenAdo2 = dbOpenRs(Cn, "SELECT DatumWert, [" & DBNummer & "] FROM " & ZielKatID & " WHERE DatumWert = '" & AktuellerTagString & "' order by DatumWert",
                                CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClientBatch)
                        ' Finding a row for the day is the precondition for every write. The
                        ' result is written through this recordset, so it must stay open until
                        ' Weiter.
                        If Not rsDatenAdo2.EOF Then
                            If Sprache = "e" Then
                                ' The column is addressed by the DBNr text, the same name that was
                                ' selected in brackets.
                                IstWert = rsDatenAdo2.Fields(DBNummer).Value & ""
                                If IstWert <> "" Then IstWert = Replace(IstWert, ",", ".")
                            Else
                                ' Without Sprache "e", a comma decimal is kept as stored.
                                IstWert = rsDatenAdo2.Fields(DBNummer).Value & ""
                            End If


                            ' An existing value is kept unless the overwrite box of the active
                            ' output is checked. Output MB uses CBWertÜberschreiben and output TB
                            ' uses cbMBWertÜberschreiben. When neither flag is set, existing
                            ' values are always recalculated.
                            If AusgabeMBFlag = True Then
                                ' The existing value is kept only if the box is clear and a value
                                ' is present. An empty day is always calculated.
                                If CBWertÜberschreiben.Checked = False Then
                                    If IstWert <> "" Then
                                        GoTo Weiter
                                    End If
                                End If
                            ElseIf AusgabeTBFlag = True Then
                                ' The TB output reads a box whose name differs from the MB one.
                                ' Changing either box name means changing the matching branch
                                ' here.
                                If cbMBWertÜberschreiben.Checked = False Then
                                    If IstWert <> "" Then
                                        GoTo Weiter
                                    End If
                                End If
                            End If
                        Else
                            ' With no row for the day there is nothing to update, so the parameter
                            ' goes straight to the common end.
                            GoTo Weiter
                        End If

                        '**************************************

                        Zahl3 = ""

                        ' Mode "1" sets a fallback result before the formula runs. That fallback
                        ' is the day's current value, or, if there is none, the latest earlier
                        ' non-empty value of the target. A formula branch that does not assign
                        ' Zahl leaves this fallback to be written.
                        If eModus = "1" Then
                            ' Only rows earlier than the selected day are fetched, in ascending
                            ' order, so the last row is the closest earlier day.
                            rsDatenAdo = dbOpenRs(Cn, "SELECT DatumWert, [" & DBNummer & "] FROM " & ZielKatID & " WHERE DatumWert < '" & AktuellerTagString & "'  order by DatumWert",
                                    CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClientBatch)
                            ' After MoveLast the cursor is on the closest earlier day, and the
                            ' scan moves back from there.
                            If Not rsDatenAdo.EOF Then rsDatenAdo.MoveLast()

                            ' The loop walks backwards from the newest earlier row until it finds
                            ' a non-empty value. An empty recordset has both BOF and EOF set, so
                            ' the loop does not run and Zahl3 stays empty.
                            Do While rsDatenAdo.BOF = False
                                ' EOF is checked inside the loop as well, because the loop
                                ' condition only watches BOF.
                                If Not rsDatenAdo.EOF Then
                                    If Sprache = "e" Then
                                        ' The value is switched to dot decimals, just like
                                        ' IstWert, so both fallback choices have the same form.
                                        Zahl3 = Replace(rsDatenAdo.Fields(DBNummer).Value & "", ",", ".")
                                    Else
                                        Zahl3 = rsDatenAdo.Fields(DBNummer).Value & ""
                                    End If

                                    ' An empty value does not end the scan. The loop keeps moving
                                    ' back until it finds a filled day or passes the first row.
                                    If Zahl3 <> "" Then
                                        Exit Do
                                    End If
                                Else
                                    Exit Do
                                End If
                                ' MovePrevious on the first row sets BOF, and that ends the loop
                                ' with Zahl3 still empty.
                                rsDatenAdo.MovePrevious()
                            Loop
                            If IstWert <> "" Then
                                ' IstWert can only be non-empty here when overwriting is allowed.
                                ' In that case the fallback keeps the existing value unless a
                                ' formula replaces it.
                                Zahl = IstWert
                            Else
                                ' Without a value for today, the closest earlier value becomes the
                                ' fallback, and it is empty if none exists.
                                Zahl = Zahl3
                            End If
                        End If
                        'Differenz über Tage
                        If eModus <> "2" Then
                            ' Day difference of a meter reading: the source parameter's value on
                            ' this day minus its latest non-empty value on an earlier day. Gaps of
                            ' several days are therefore bridged by the last known reading.
                            If eForm = "Tagesdifferenz" Or eForm = "Tagesdifferenz (Rückwärtszähler)" Then
                                ' The day-difference operands are cleared here as well, so a
                                ' mode-1 scan cannot leak into the subtraction.
                                Wert1 = ""
                                Wert2 = ""
                                Wert3 = ""
                                Wert4 = ""
                                Zahl1 = ""
                                ' Without a first source parameter, this branch does nothing, and
                                ' Zahl keeps its fallback or stays empty.
                                If eToParam <> "" Then
                                    ' Each source lookup rewinds rsBtAdo first. Find searches
                                    ' forward from the current row, and the cursor is still on
                                    ' whichever row the previous Find reached.
                                    If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                    rsBtAdo.Find("Parameter = '" & eToParam & "' ", 0, SearchDirectionEnum.adSearchForward)
                                    ' If the source name is not in tblBt, Find leaves the cursor
                                    ' at EOF, and reading DBNr raises an error that ends the
                                    ' parameter in the outer Catch.
                                    DBNummer2 = rsBtAdo.Fields("DBNr").Value & ""
                                    KatID2 = rsBtAdo.Fields("KatID").Value & ""

                                    ' The whole source table is opened, and its row for the day is
                                    ' then located with Find.
                                    rsDatenAdo = dbOpenRsTBL(Cn, KatID2,
                                                          CursorTypeEnum.adOpenDynamic,
                                                          LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClientBatch)
                                    ' On an empty source table the guard skips MoveFirst, and the
                                    ' Find below ends at EOF, which is handled as "no row for the
                                    ' day".
                                    If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()

                                    ' Without wildcards, LIKE here matches only the exact day
                                    ' number. This day-row lookup is repeated for every source
                                    ' parameter below.
                                    rsDatenAdo.Find("DatumWert LIKE '" & AktuellerTagString & "'", 0, SearchDirectionEnum.adSearchForward)
                                    ' When the source has no row for the day, the result is
                                    ' cleared, even if mode "1" had set a fallback.
                                    If rsDatenAdo.EOF = True Then
                                        ' The recordset is closed in this path too, because the
                                        ' code after it does not run when no row exists.
                                        Zahl = ""
                                        rsDatenAdo.Close()
                                        rsDatenAdo = Nothing
                                    Else
                                        ' The value is read from the source's own column,
                                        ' DBNummer2, not from the target column.
                                        Zahl1 = rsDatenAdo.Fields(DBNummer2).Value & ""
                                        ' Only the current reading is switched to dot decimals
                                        ' here. The earlier reading is switched inside its scan
                                        ' below.
                                        If Sprache = "e" Then Zahl1 = Replace(Zahl1, ",", ".")

                                        ' The day recordset is closed before the range query
                                        ' reuses the same variable.
                                        rsDatenAdo.Close()
                                        rsDatenAdo = Nothing

                                        '******************************************************
                                        rsDatenAdo = dbOpenRs(Cn, "SELECT DatumWert, [" & DBNummer2 & "] FROM " & KatID2 & " WHERE DatumWert < '" & AktuellerTagString & "' order by DatumWert",
                    CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClientBatch)
                                        ' The range query again lists earlier days in ascending
                                        ' order, so the last row is the closest earlier reading.
                                        If Not rsDatenAdo.EOF Then rsDatenAdo.MoveLast()

                                        ' The scan moves back over empty days, so the difference
                                        ' uses the last recorded reading, however many days ago it
                                        ' was.
                                        Do While rsDatenAdo.BOF = False

                                            If Not rsDatenAdo.EOF Then
                                                If Sprache = "e" Then
                                                    Zahl3 = Replace(rsDatenAdo.Fields(DBNummer2).Value & "", ",", ".")
                                                Else
                                                    Zahl3 = rsDatenAdo.Fields(DBNummer2).Value & ""
                                                End If


                                                If Zahl3 <> "" Then
                                                    Exit Do
                                                End If

                                            Else
                                                Exit Do
                                            End If
                                            rsDatenAdo.MovePrevious()
                                        Loop

                                        ' The scan recordset is closed whether or not a value was
                                        ' found.
                                        rsDatenAdo.Close()
                                        rsDatenAdo = Nothing

                                        '**********************************************************
                                        If Zahl1 = "" Then
                                            ' With no reading today, the result is cleared. When
                                            ' only the earlier reading is missing, the branch
                                            ' leaves Zahl unchanged, so it keeps the mode-1
                                            ' fallback or stays empty.
                                            Zahl = ""
                                        ElseIf Zahl3 = "" Then

                                        Else

                                            ' Both operands are text and are converted to Double
                                            ' using the current culture. Example: today 1250 and
                                            ' previous 1200 give 50, which is then multiplied by
                                            ' the factor.
                                            Differenz = Zahl1 - Zahl3

                                            ' A counter that counts down yields a negative
                                            ' difference, which is flipped. Example: 1150 after
                                            ' 1200 gives -50, stored as 50. The factor is not
                                            ' applied in this case.
                                            If eForm = "Tagesdifferenz (Rückwärtszähler)" Then
                                                ' Only the sign is flipped. A down-counter therefore
                                                ' ignores Rechenfaktor, while an up-counter is
                                                ' scaled by it.
                                                Zahl = Differenz * -1
                                            Else
                                                ' Rechenfaktor is text and is converted to Double
                                                ' for the multiplication. The product is then
                                                ' converted back to text for Zahl.
                                                Zahl = Differenz * Rechenfaktor
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If

                        ' Builds a running counter from daily amounts. The result is the target's
                        ' own latest earlier non-empty value plus the source's value for this day,
                        ' times the factor. Example: a previous count of 500 and 20 today with
                        ' factor 1 give 520.
                        If eForm = "Zählerstand erzeugen" Then
                            ' "Zählerstand erzeugen" starts a new If chain. The Tagesdifferenz
                            ' forms handled above fall into this chain's final Else as well.
                            If eToParam <> "" Then
                                If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                rsBtAdo.Find("Parameter = '" & eToParam & "' ", 0, SearchDirectionEnum.adSearchForward)
                                ' DBNummer2 and KatID2 describe the source. The previous count
                                ' comes from the target's DBNummer and ZielKatID.
                                DBNummer2 = rsBtAdo.Fields("DBNr").Value & ""
                                KatID2 = rsBtAdo.Fields("KatID").Value & ""

                                ' The source table is opened whole, and the day row is found with
                                ' Find, as in the other branches.
                                rsDatenAdo = dbOpenRsTBL(Cn, KatID2,
                                                      CursorTypeEnum.adOpenDynamic,
                                                      LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClientBatch)
                                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()

                                ' The same exact-day lookup as in the day-difference branch.
                                rsDatenAdo.Find("DatumWert LIKE '" & AktuellerTagString & "'", 0, SearchDirectionEnum.adSearchForward)
                                If rsDatenAdo.EOF = True Then
                                    ' Without a source row for the day, the result is cleared even
                                    ' if mode "1" had set a fallback.
                                    Zahl = ""
                                Else
                                    If Sprache = "e" Then
                                        ' The daily amount is switched to dot decimals before the
                                        ' sum.
                                        Zahl1 = Replace(rsDatenAdo.Fields(DBNummer2).Value & "", ",", ".")
                                    Else
                                        Zahl1 = rsDatenAdo.Fields(DBNummer2).Value & ""
                                    End If
                                    ' The source recordset is released before the target's earlier
                                    ' values are scanned with the same variable.
                                    rsDatenAdo.Close()
                                    rsDatenAdo = Nothing

                                    ' Unlike the source value, the previous count is read from the
                                    ' target table and column, not from the source.
                                    rsDatenAdo = dbOpenRs(Cn, "SELECT DatumWert, [" & DBNummer & "] FROM " & ZielKatID & " WHERE DatumWert < '" & AktuellerTagString & "' order by DatumWert",
                CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClientBatch)
                                    ' The scan starts at the target's closest earlier day and
                                    ' moves back over empty days.
                                    If Not rsDatenAdo.EOF Then rsDatenAdo.MoveLast()

                                    Do While rsDatenAdo.BOF = False

                                        If Not rsDatenAdo.EOF Then
                                            If Sprache = "e" Then
                                                Zahl3 = Replace(rsDatenAdo.Fields(DBNummer).Value & "", ",", ".")
                                            Else
                                                Zahl3 = rsDatenAdo.Fields(DBNummer).Value & ""
                                            End If

                                            ' The first non-empty earlier count ends the scan and
                                            ' becomes the base of the running counter.
                                            If Zahl3 <> "" Then
                                                Exit Do
                                            End If

                                        Else
                                            Exit Do
                                        End If
                                        rsDatenAdo.MovePrevious()
                                    Loop

                                    rsDatenAdo.Close()
                                    rsDatenAdo = Nothing


                                    ' When the target has no earlier value, the result is not set
                                    ' in this branch. A counter is therefore not started from the
                                    ' first daily amount here.
                                    If Zahl3 = "" Then
                                        Zahl3 = Zahl1
                                    ElseIf Zahl1 = "" Then
                                        ' With a previous count but no amount today, the result is
                                        ' cleared rather than carrying the old count forward.
                                        Zahl = ""
                                    Else
                                        ' Both texts are converted with CDbl using the current
                                        ' culture and then added.
                                        Ergebnis = CDbl(Zahl3) + CDbl(Zahl1)
                                        ' The whole sum is scaled. With a factor of 2, a previous
                                        ' 500 and today's 20 give 1040, not 540.
                                        Zahl = Ergebnis * Rechenfaktor
                                    End If
                                End If
                            End If
                        ElseIf eForm = "Summe" Then 'Summe über x Parameter
                            ' Each source name that is filled in sets its own column and table. A
                            ' name that is not found raises an error and ends the parameter.
                            If eToParam <> "" Then
                                If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                ' The rewind before each Find lets the six lookups be done in any
                                ' order.
                                rsBtAdo.Find("Parameter = '" & eToParam & "' ", 0, SearchDirectionEnum.adSearchForward)
                                DBNummer1 = rsBtAdo.Fields("DBNr").Value & ""
                                KatID1 = rsBtAdo.Fields("KatID").Value & ""

                            End If
                            If eToParam2 <> "" Then
                                If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                rsBtAdo.Find("Parameter = '" & eToParam2 & "' ", 0, SearchDirectionEnum.adSearchForward)
                                DBNummer2 = rsBtAdo.Fields("DBNr").Value & ""
                                KatID2 = rsBtAdo.Fields("KatID").Value & ""

                            End If
                            If eToParam3 <> "" Then
                                If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                rsBtAdo.Find("Parameter = '" & eToParam3 & "' ", 0, SearchDirectionEnum.adSearchForward)
                                DBNummer3 = rsBtAdo.Fields("DBNr").Value & ""
                                KatID3 = rsBtAdo.Fields("KatID").Value & ""

                            End If
                            If eToParam4 <> "" Then
                                If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                rsBtAdo.Find("Parameter = '" & eToParam4 & "' ", 0, SearchDirectionEnum.adSearchForward)
                                DBNummer4 = rsBtAdo.Fields("DBNr").Value & ""
                                KatID4 = rsBtAdo.Fields("KatID").Value & ""

                            End If
                            If eToParam5 <> "" Then
                                If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                rsBtAdo.Find("Parameter = '" & eToParam5 & "' ", 0, SearchDirectionEnum.adSearchForward)
                                DBNummer5 = rsBtAdo.Fields("DBNr").Value & ""
                                KatID5 = rsBtAdo.Fields("KatID").Value & ""

                            End If
                            If eToParam6 <> "" Then
                                If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                rsBtAdo.Find("Parameter = '" & eToParam6 & "' ", 0, SearchDirectionEnum.adSearchForward)
                                DBNummer6 = rsBtAdo.Fields("DBNr").Value & ""
                                KatID6 = rsBtAdo.Fields("KatID").Value & ""

                            End If

                            ' An empty KatID marks a source as absent, whether no name was given
                            ' or the tblBt row has no table.
                            If KatID1 <> "" Then
                                rsDatenAdo = dbOpenRsTBL(Cn, KatID1,
                                                                           CursorTypeEnum.adOpenDynamic,
                                                                           LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClientBatch)
                                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()

                                rsDatenAdo.Find("DatumWert LIKE '" & AktuellerTagString & "'", 0, SearchDirectionEnum.adSearchForward)

                                ' A source with no row for the day leaves its Wert empty, and that
                                ' counts as 0 in the sum below.
                                If rsDatenAdo.EOF = False Then
                                    If Sprache = "e" Then
                                        Wert1 = Replace(rsDatenAdo.Fields(DBNummer1).Value & "", ",", ".")
                                    Else
                                        Wert1 = rsDatenAdo.Fields(DBNummer1).Value & ""
                                    End If
                                End If
                                ' Each source recordset is closed before the next one is opened
                                ' into the same variable.
                                rsDatenAdo.Close()
                                rsDatenAdo = Nothing
                            End If
                            If KatID2 <> "" Then
                                rsDatenAdo = dbOpenRsTBL(Cn, KatID2,
                                                                           CursorTypeEnum.adOpenDynamic,
                                                                           LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClientBatch)
                                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()

                                rsDatenAdo.Find("DatumWert LIKE '" & AktuellerTagString & "'", 0, SearchDirectionEnum.adSearchForward)

                                If rsDatenAdo.EOF = False Then
                                    If Sprache = "e" Then
                                        Wert2 = Replace(rsDatenAdo.Fields(DBNummer2).Value & "", ",", ".")
                                    Else
                                        Wert2 = rsDatenAdo.Fields(DBNummer2).Value & ""
                                    End If
                                End If
                                rsDatenAdo.Close()
                                rsDatenAdo = Nothing
                            End If
                            If KatID3 <> "" Then
                                rsDatenAdo = dbOpenRsTBL(Cn, KatID3,
                                                                           CursorTypeEnum.adOpenDynamic,
                                                                           LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClientBatch)
                                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()

                                rsDatenAdo.Find("DatumWert LIKE '" & AktuellerTagString & "'", 0, SearchDirectionEnum.adSearchForward)

                                If rsDatenAdo.EOF = False Then
                                    If Sprache = "e" Then
                                        Wert3 = Replace(rsDatenAdo.Fields(DBNummer3).Value & "", ",", ".")
                                    Else
                                        Wert3 = rsDatenAdo.Fields(DBNummer3).Value & ""
                                    End If
                                End If
                                rsDatenAdo.Close()
                                rsDatenAdo = Nothing
                            End If
                            If KatID4 <> "" Then
                                rsDatenAdo = dbOpenRsTBL(Cn, KatID4,
                                                                           CursorTypeEnum.adOpenDynamic,
                                                                           LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClientBatch)
                                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()

                                rsDatenAdo.Find("DatumWert LIKE '" & AktuellerTagString & "'", 0, SearchDirectionEnum.adSearchForward)

                                If rsDatenAdo.EOF = False Then
                                    If Sprache = "e" Then
                                        Wert4 = Replace(rsDatenAdo.Fields(DBNummer4).Value & "", ",", ".")
                                    Else
                                        Wert4 = rsDatenAdo.Fields(DBNummer4).Value & ""
                                    End If
                                End If
                                rsDatenAdo.Close()
                                rsDatenAdo = Nothing
                            End If
                            If KatID5 <> "" Then
                                rsDatenAdo = dbOpenRsTBL(Cn, KatID5,
                                                                           CursorTypeEnum.adOpenDynamic,
                                                                           LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClientBatch)
                                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()

                                rsDatenAdo.Find("DatumWert LIKE '" & AktuellerTagString & "'", 0, SearchDirectionEnum.adSearchForward)

                                If rsDatenAdo.EOF = False Then
                                    If Sprache = "e" Then
                                        Wert5 = Replace(rsDatenAdo.Fields(DBNummer5).Value & "", ",", ".")
                                    Else
                                        Wert5 = rsDatenAdo.Fields(DBNummer5).Value & ""
                                    End If
                                End If
                                rsDatenAdo.Close()
                                rsDatenAdo = Nothing
                            End If
                            If KatID6 <> "" Then
                                rsDatenAdo = dbOpenRsTBL(Cn, KatID6,
                                                                           CursorTypeEnum.adOpenDynamic,
                                                                           LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClientBatch)
                                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()

                                rsDatenAdo.Find("DatumWert LIKE '" & AktuellerTagString & "'", 0, SearchDirectionEnum.adSearchForward)

                                If rsDatenAdo.EOF = False Then
                                    If Sprache = "e" Then
                                        Wert6 = Replace(rsDatenAdo.Fields(DBNummer6).Value & "", ",", ".")
                                    Else
                                        Wert6 = rsDatenAdo.Fields(DBNummer6).Value & ""
                                    End If
                                End If
                                rsDatenAdo.Close()
                                rsDatenAdo = Nothing
                            End If

                            ' Sum over up to six sources. If no source has a value for the day,
                            ' nothing is stored. Otherwise missing sources count as 0. Example: 3
                            ' + 4,5 with four missing gives 7,5, times the factor.
                            If Wert1 = "" And Wert2 = "" And Wert3 = "" And Wert4 = "" And Wert5 = "" And Wert6 = "" Then
                                ' Clearing Zahl here also replaces any mode-1 fallback, so a day
                                ' without inputs stays empty.
                                Zahl = ""
                            Else
                                ' Missing sources are set to "0" so that CDbl can convert every
                                ' operand.
                                If Wert1 = "" Then Wert1 = "0"
                                If Wert2 = "" Then Wert2 = "0"
                                If Wert3 = "" Then Wert3 = "0"
                                If Wert4 = "" Then Wert4 = "0"
                                If Wert5 = "" Then Wert5 = "0"
                                If Wert6 = "" Then Wert6 = "0"

                                ' CDbl reads each text with the current culture, so with Sprache
                                ' "e" the dot decimals must match the machine's separator.
                                Ergebnis = CDbl(Wert1) + CDbl(Wert2) + CDbl(Wert3) + CDbl(Wert4) + CDbl(Wert5) + CDbl(Wert6)
                                ' The factor is applied once, to the total.
                                Zahl = Ergebnis * Rechenfaktor
                            End If
                        ElseIf eForm = "Differenz" Then 'Differenz
                            ' "Differenz" reads only the first three source parameters. Sources 4
                            ' to 6 are ignored even when they are filled in.
                            If eToParam <> "" Then
                                If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                rsBtAdo.Find("Parameter = '" & eToParam & "' ", 0, SearchDirectionEnum.adSearchForward)
                                DBNummer1 = rsBtAdo.Fields("DBNr").Value & ""
                                KatID1 = rsBtAdo.Fields("KatID").Value & ""

                            End If
                            If eToParam2 <> "" Then
                                If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                rsBtAdo.Find("Parameter = '" & eToParam2 & "' ", 0, SearchDirectionEnum.adSearchForward)
                                DBNummer2 = rsBtAdo.Fields("DBNr").Value & ""
                                KatID2 = rsBtAdo.Fields("KatID").Value & ""

                            End If
                            If eToParam3 <> "" Then
                                If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                rsBtAdo.Find("Parameter = '" & eToParam3 & "' ", 0, SearchDirectionEnum.adSearchForward)
                                DBNummer3 = rsBtAdo.Fields("DBNr").Value & ""
                                KatID3 = rsBtAdo.Fields("KatID").Value & ""

                            End If

                            ' A source that was not named is not read, and it counts as 0 below.
                            If KatID1 <> "" Then
                                rsDatenAdo = dbOpenRsTBL(Cn, KatID1,
                                                                           CursorTypeEnum.adOpenDynamic,
                                                                           LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClientBatch)
                                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()

                                rsDatenAdo.Find("DatumWert LIKE '" & AktuellerTagString & "'", 0, SearchDirectionEnum.adSearchForward)

                                If rsDatenAdo.EOF = False Then
                                    If Sprache = "e" Then
                                        Wert1 = Replace(rsDatenAdo.Fields(DBNummer1).Value & "", ",", ".")
                                    Else
                                        Wert1 = rsDatenAdo.Fields(DBNummer1).Value & ""
                                    End If
                                End If
                                rsDatenAdo.Close()
                                rsDatenAdo = Nothing
                            End If
                            If KatID2 <> "" Then
                                rsDatenAdo = dbOpenRsTBL(Cn, KatID2,
                                                                           CursorTypeEnum.adOpenDynamic,
                                                                           LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClientBatch)
                                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()

                                rsDatenAdo.Find("DatumWert LIKE '" & AktuellerTagString & "'", 0, SearchDirectionEnum.adSearchForward)

                                If rsDatenAdo.EOF = False Then
                                    If Sprache = "e" Then
                                        Wert2 = Replace(rsDatenAdo.Fields(DBNummer2).Value & "", ",", ".")
                                    Else
                                        Wert2 = rsDatenAdo.Fields(DBNummer2).Value & ""
                                    End If
                                End If
                                rsDatenAdo.Close()
                                rsDatenAdo = Nothing
                            End If
                            If KatID3 <> "" Then
                                rsDatenAdo = dbOpenRsTBL(Cn, KatID3,
                                                                           CursorTypeEnum.adOpenDynamic,
                                                                           LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClientBatch)
                                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()

                                rsDatenAdo.Find("DatumWert LIKE '" & AktuellerTagString & "'", 0, SearchDirectionEnum.adSearchForward)

                                If rsDatenAdo.EOF = False Then
                                    If Sprache = "e" Then
                                        Wert3 = Replace(rsDatenAdo.Fields(DBNummer3).Value & "", ",", ".")
                                    Else
                                        Wert3 = rsDatenAdo.Fields(DBNummer3).Value & ""
                                    End If
                                End If
                                rsDatenAdo.Close()
                                rsDatenAdo = Nothing
                            End If
                            ' Only when all three sources are empty is nothing written.
                            If Wert1 = "" And Wert2 = "" And Wert3 = "" Then
                                Zahl = ""
                            Else
                                ' A missing subtrahend counts as 0, and so does a missing minuend.
                                ' For example, with only sources 2 and 3 at 30 and 20, the result
                                ' is -50.
                                If Wert1 = "" Then Wert1 = "0"
                                If Wert2 = "" Then Wert2 = "0"
                                If Wert3 = "" Then Wert3 = "0"

                                ' Sources 2 and 3 are subtracted from source 1, with missing ones
                                ' counting as 0. Example: 100 - 30 - 0 = 70.
                                Ergebnis = Wert1 - Wert2 - Wert3
                                ' VB converts the text operands to Double for the subtraction, and
                                ' the product with the factor becomes text again.
                                Zahl = Ergebnis * Rechenfaktor
                            End If

                        ElseIf eForm = "Sum_Diff" Or eForm = "Diff_Sum" Then
                            ' Both variants read the same three sources and differ only in how the
                            ' second and third are combined.
                            If eToParam <> "" Then
                                If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                rsBtAdo.Find("Parameter = '" & eToParam & "' ", 0, SearchDirectionEnum.adSearchForward)
                                DBNummer1 = rsBtAdo.Fields("DBNr").Value & ""
                                KatID1 = rsBtAdo.Fields("KatID").Value & ""

                            End If
                            If eToParam2 <> "" Then
                                If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                rsBtAdo.Find("Parameter = '" & eToParam2 & "' ", 0, SearchDirectionEnum.adSearchForward)
                                DBNummer2 = rsBtAdo.Fields("DBNr").Value & ""
                                KatID2 = rsBtAdo.Fields("KatID").Value & ""

                            End If
                            If eToParam3 <> "" Then
                                If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                rsBtAdo.Find("Parameter = '" & eToParam3 & "' ", 0, SearchDirectionEnum.adSearchForward)
                                DBNummer3 = rsBtAdo.Fields("DBNr").Value & ""
                                KatID3 = rsBtAdo.Fields("KatID").Value & ""

                            End If
                            If KatID1 <> "" Then
                                rsDatenAdo = dbOpenRsTBL(Cn, KatID1,
                                                                           CursorTypeEnum.adOpenDynamic,
                                                                           LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClientBatch)
                                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()

                                rsDatenAdo.Find("DatumWert LIKE '" & AktuellerTagString & "'", 0, SearchDirectionEnum.adSearchForward)

                                If rsDatenAdo.EOF = False Then
                                    If Sprache = "e" Then
                                        Wert1 = Replace(rsDatenAdo.Fields(DBNummer1).Value & "", ",", ".")
                                    Else
                                        Wert1 = rsDatenAdo.Fields(DBNummer1).Value & ""
                                    End If
                                End If
                                rsDatenAdo.Close()
                                rsDatenAdo = Nothing
                            End If
                            If KatID2 <> "" Then
                                rsDatenAdo = dbOpenRsTBL(Cn, KatID2,
                                                                           CursorTypeEnum.adOpenDynamic,
                                                                           LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClientBatch)
                                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()

                                rsDatenAdo.Find("DatumWert LIKE '" & AktuellerTagString & "'", 0, SearchDirectionEnum.adSearchForward)

                                If rsDatenAdo.EOF = False Then
                                    If Sprache = "e" Then
                                        Wert2 = Replace(rsDatenAdo.Fields(DBNummer2).Value & "", ",", ".")
                                    Else
                                        Wert2 = rsDatenAdo.Fields(DBNummer2).Value & ""
                                    End If
                                End If
                                rsDatenAdo.Close()
                                rsDatenAdo = Nothing
                            End If
                            If KatID3 <> "" Then
                                rsDatenAdo = dbOpenRsTBL(Cn, KatID3,
                                                                           CursorTypeEnum.adOpenDynamic,
                                                                           LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClientBatch)
                                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()

                                rsDatenAdo.Find("DatumWert LIKE '" & AktuellerTagString & "'", 0, SearchDirectionEnum.adSearchForward)

                                If rsDatenAdo.EOF = False Then
                                    If Sprache = "e" Then
                                        Wert3 = Replace(rsDatenAdo.Fields(DBNummer3).Value & "", ",", ".")
                                    Else
                                        Wert3 = rsDatenAdo.Fields(DBNummer3).Value & ""
                                    End If
                                End If
                                rsDatenAdo.Close()
                                rsDatenAdo = Nothing
                            End If
                            ' As in the other branches, a day with no inputs at all stays empty.
                            If Wert1 = "" And Wert2 = "" And Wert3 = "" Then
                                Zahl = ""

                            Else
                                ' Missing sources count as 0, so Sum_Diff with only source 1
                                ' present returns source 1 unchanged.
                                If Wert1 = "" Then Wert1 = "0"
                                If Wert2 = "" Then Wert2 = "0"
                                If Wert3 = "" Then Wert3 = "0"

                                ' Example with 10, 4 and 3: Sum_Diff gives 10 + 4 - 3 = 11, and
                                ' Diff_Sum gives 10 - (4 + 3) = 3.
                                If eForm = "Sum_Diff" Then
                                    Ergebnis = CDbl(Wert1) + CDbl(Wert2) - CDbl(Wert3)
                                ElseIf eForm = "Diff_Sum" Then
                                    Ergebnis = CDbl(Wert1) - (CDbl(Wert2) + CDbl(Wert3))
                                End If

                                ' The factor scales the combined result, not the single operands.
                                Zahl = Ergebnis * Rechenfaktor
                            End If

                        ElseIf eForm = "Schlammalter" Then 'Schlammalter
                            ' Schlammalter uses sources 1, 2 and 4. The third operand comes from
                            ' the volume, so a third source parameter is never read.
                            If eToParam <> "" Then
                                If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                rsBtAdo.Find("Parameter = '" & eToParam & "' ", 0, SearchDirectionEnum.adSearchForward)
                                DBNummer1 = rsBtAdo.Fields("DBNr").Value & ""
                                KatID1 = rsBtAdo.Fields("KatID").Value & ""

                            End If
                            If eToParam2 <> "" Then
                                If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                rsBtAdo.Find("Parameter = '" & eToParam2 & "' ", 0, SearchDirectionEnum.adSearchForward)
                                DBNummer2 = rsBtAdo.Fields("DBNr").Value & ""
                                KatID2 = rsBtAdo.Fields("KatID").Value & ""

                            End If
                            ' The fourth source name is stored in eFormelToParameter4 and supplies
                            ' the second factor of the divisor.
                            If eToParam4 <> "" Then
                                If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                rsBtAdo.Find("Parameter = '" & eToParam4 & "' ", 0, SearchDirectionEnum.adSearchForward)
                                DBNummer4 = rsBtAdo.Fields("DBNr").Value & ""
                                KatID4 = rsBtAdo.Fields("KatID").Value & ""

                            End If
                            If KatID1 <> "" Then
                                rsDatenAdo = dbOpenRsTBL(Cn, KatID1,
                                                               CursorTypeEnum.adOpenDynamic,
                                                               LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClientBatch)
                                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()

                                rsDatenAdo.Find("DatumWert LIKE '" & AktuellerTagString & "'", 0, SearchDirectionEnum.adSearchForward)

                                If rsDatenAdo.EOF = False Then
                                    If Sprache = "e" Then
                                        Wert1 = Replace(rsDatenAdo.Fields(DBNummer1).Value & "", ",", ".")
                                    Else
                                        Wert1 = rsDatenAdo.Fields(DBNummer1).Value & ""
                                    End If
                                End If
                                rsDatenAdo.Close()
                                rsDatenAdo = Nothing
                            End If

                            If KatID2 <> "" Then
                                rsDatenAdo = dbOpenRsTBL(Cn, KatID2,
                                                               CursorTypeEnum.adOpenDynamic,
                                                               LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClientBatch)
                                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()

                                rsDatenAdo.Find("DatumWert LIKE '" & AktuellerTagString & "'", 0, SearchDirectionEnum.adSearchForward)

                                If rsDatenAdo.EOF = False Then
                                    If Sprache = "e" Then
                                        Wert2 = Replace(rsDatenAdo.Fields(DBNummer2).Value & "", ",", ".")
                                    Else
                                        Wert2 = rsDatenAdo.Fields(DBNummer2).Value & ""
                                    End If
                                End If
                                rsDatenAdo.Close()
                                rsDatenAdo = Nothing
                            End If

                            ' The volume from BBVolumen stands in for the third operand. This
                            ' branch has no third source parameter.
                            If eBB <> "" Then
                                ' The volume is a fixed value stored with the parameter, not a
                                ' daily value, so it is the same for every day.
                                Wert3 = eBB
                                If Wert3 = "" Then Wert3 = "0"
                            End If

                            ' Source 4 is read from its own table for the day, like sources 1 and
                            ' 2.
                            If KatID4 <> "" Then
                                rsDatenAdo = dbOpenRsTBL(Cn, KatID4,
                                                               CursorTypeEnum.adOpenDynamic,
                                                               LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClientBatch)
                                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()

                                rsDatenAdo.Find("DatumWert LIKE '" & AktuellerTagString & "'", 0, SearchDirectionEnum.adSearchForward)

                                If rsDatenAdo.EOF = False Then
                                    If Sprache = "e" Then
                                        Wert4 = Replace(rsDatenAdo.Fields(DBNummer4).Value & "", ",", ".")
                                    Else
                                        Wert4 = rsDatenAdo.Fields(DBNummer4).Value & ""
                                    End If
                                End If
                                rsDatenAdo.Close()
                                rsDatenAdo = Nothing
                            End If
                            ' As long as the volume is set, Wert3 is never empty here, so this
                            ' test is only true when there is no volume.
                            If Wert1 = "" And Wert2 = "" And Wert3 = "" And Wert4 = "" Then
                                Zahl = ""
                            Else
                                ' After the defaults, a missing source 2 or 4 becomes "0" and
                                ' blocks the division below.
                                If Wert1 = "" Then Wert1 = "0"
                                If Wert2 = "" Then Wert2 = "0"
                                If Wert3 = "" Then Wert3 = "0"
                                If Wert4 = "" Then Wert4 = "0"

                                ' The zero test compares text, so only an empty value or exactly
                                ' "0" blocks the division. For other values the result is source 1
                                ' times the volume divided by the product of sources 2 and 4.
                                ' Example: 4 × 1000 / (8 × 25) = 20.
                                If Wert2 = "0" Or Wert4 = "0" Then
                                    Zahl = ""
                                Else
                                    ' The operands are text. VB converts them to Double for the
                                    ' multiplication and division, using the current culture.
                                    Ergebnis = Wert1 * Wert3 / (Wert2 * Wert4)
                                    ' The factor applies to the age itself. For example, the age
                                    ' 20 from above with factor 1 stays 20.
                                    Zahl = Ergebnis * Rechenfaktor
                                End If
                            End If

                        ElseIf eForm = "Multiplikation" Or eForm = "Fracht" Or eForm = "Raumbelastung" Or eForm = "Rücklaufverhältnis" Or eForm = "Schlammbelastung" Or eForm = "EW" Then 'Multiplikation, Fracht, Raumbelastung
                            ' This group reads sources 1, 2 and 4 together with the volume. Each
                            ' formula name below uses only some of them.
                            If eToParam <> "" Then
                                If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                rsBtAdo.Find("Parameter = '" & eToParam & "' ", 0, SearchDirectionEnum.adSearchForward)
                                DBNummer1 = rsBtAdo.Fields("DBNr").Value & ""
                                KatID1 = rsBtAdo.Fields("KatID").Value & ""
                            End If
                            If eToParam2 <> "" Then
                                If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                rsBtAdo.Find("Parameter = '" & eToParam2 & "' ", 0, SearchDirectionEnum.adSearchForward)
                                DBNummer2 = rsBtAdo.Fields("DBNr").Value & ""
                                KatID2 = rsBtAdo.Fields("KatID").Value & ""
                            End If
                            If eToParam4 <> "" Then
                                If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                rsBtAdo.Find("Parameter = '" & eToParam4 & "' ", 0, SearchDirectionEnum.adSearchForward)
                                DBNummer4 = rsBtAdo.Fields("DBNr").Value & ""
                                KatID4 = rsBtAdo.Fields("KatID").Value & ""
                            End If
                            If KatID1 <> "" Then
                                rsDatenAdo = dbOpenRsTBL(Cn, KatID1,
                                                               CursorTypeEnum.adOpenDynamic,
                                                               LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClientBatch)
                                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()

                                rsDatenAdo.Find("DatumWert LIKE '" & AktuellerTagString & "'", 0, SearchDirectionEnum.adSearchForward)
                                If rsDatenAdo.EOF = False Then
                                    If Sprache = "e" Then
                                        Wert1 = Replace(rsDatenAdo.Fields(DBNummer1).Value & "", ",", ".")
                                    Else
                                        Wert1 = rsDatenAdo.Fields(DBNummer1).Value & ""
                                    End If
                                End If
                                rsDatenAdo.Close()
                                rsDatenAdo = Nothing
                            End If
                            If KatID2 <> "" Then
                                rsDatenAdo = dbOpenRsTBL(Cn, KatID2,
                                                               CursorTypeEnum.adOpenDynamic,
                                                               LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClientBatch)
                                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()

                                rsDatenAdo.Find("DatumWert LIKE '" & AktuellerTagString & "'", 0, SearchDirectionEnum.adSearchForward)
                                If rsDatenAdo.EOF = False Then
                                    If Sprache = "e" Then
                                        Wert2 = Replace(rsDatenAdo.Fields(DBNummer2).Value & "", ",", ".")
                                    Else
                                        Wert2 = rsDatenAdo.Fields(DBNummer2).Value & ""
                                    End If
                                End If
                                rsDatenAdo.Close()
                                rsDatenAdo = Nothing
                            End If

                            ' The volume takes the place of the third operand, so it becomes the
                            ' divisor for EW, Raumbelastung and Schlammbelastung.
                            If eBB <> "" Then
                                Wert3 = eBB
                                If Wert3 = "" Then Wert3 = "0"
                            End If
                            If KatID4 <> "" Then
                                rsDatenAdo = dbOpenRsTBL(Cn, KatID4,
                                                               CursorTypeEnum.adOpenDynamic,
                                                               LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClientBatch)
                                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()

                                rsDatenAdo.Find("DatumWert LIKE '" & AktuellerTagString & "'", 0, SearchDirectionEnum.adSearchForward)
                                If rsDatenAdo.EOF = False Then
                                    If Sprache = "e" Then
                                        Wert4 = Replace(rsDatenAdo.Fields(DBNummer4).Value & "", ",", ".")
                                    Else
                                        Wert4 = rsDatenAdo.Fields(DBNummer4).Value & ""
                                    End If
                                End If
                                rsDatenAdo.Close()
                                rsDatenAdo = Nothing
                            End If
                            ' A day stays empty only when every operand, the volume included, is
                            ' missing.
                            If Wert1 = "" And Wert2 = "" And Wert3 = "" And Wert4 = "" Then
                                Zahl = ""
                            Else
                                If Wert1 = "" Then Wert1 = "0"
                                If Wert2 = "" Then Wert2 = "0"
                                If Wert3 = "" Then Wert3 = "0"
                                If Wert4 = "" Then Wert4 = "0"

                                ' Fracht example: 50 × 2000 / 1000 = 100. EW reduces to source 1 ×
                                ' source 2 / volume. Raumbelastung divides the Fracht by the
                                ' volume; with a volume of 500 that gives 100 / 500 = 0,2.
                                ' Schlammbelastung additionally divides by source 4.
                                If eForm = "Fracht" Then
                                    ' Fracht needs no volume and no source 4, so it is calculated
                                    ' whenever either source has a value.
                                    Ergebnis = Wert1 * Wert2 / 1000
                                ElseIf eForm = "EW" And Wert3 <> "0" Then 'geteilt durch BB
                                    Ergebnis = (Wert1 * Wert2 / 1000) * 1000 / Wert3
                                ElseIf eForm = "Raumbelastung" And Wert3 <> "0" Then
                                    Ergebnis = Wert1 * Wert2 / 1000 / Wert3
                                ElseIf eForm = "Schlammbelastung" And Wert3 <> "0" And Wert4 <> "0" Then
                                    Ergebnis = Wert1 * Wert2 / 1000 / Wert3 / Wert4
                                ElseIf eForm = "Multiplikation" Then
                                    ' Multiplikation uses only sources 1 and 2. For example, 6 and
                                    ' 7 give 42.
                                    Ergebnis = Wert1 * Wert2
                                ElseIf eForm = "Rücklaufverhältnis" And Wert2 - Wert1 <> "0" Then
                                    ' The share of source 1 in the difference between the two
                                    ' sources. For example, 30 and 130 give 30 / 100 = 0,3.
                                    Ergebnis = Wert1 / (Wert2 - Wert1)
                                Else
                                    ' Zero stands for a blocked division or for a name that
                                    ' matched none of the cases, and the zero test below then
                                    ' leaves the day empty.
                                    Ergebnis = 0
                                End If
                                ' A result of exactly 0 is never stored for these formulas. A
                                ' genuine zero cannot be told apart from a blocked division.
                                If Ergebnis = 0 Then
                                    Zahl = ""
                                Else
                                    ' Only a non-zero result is scaled and stored.
                                    Zahl = Ergebnis * Rechenfaktor
                                End If
                            End If
                        ElseIf eForm = "Diffision" Then 'Diffusionskoeffizient(Säure), z.b. NH4-NH4N
                            ' The name must match the stored formula text exactly, spelling
                            ' included.
                            If eToParam <> "" Then
                                If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                rsBtAdo.Find("Parameter = '" & eToParam & "' ", 0, SearchDirectionEnum.adSearchForward)
                                DBNummer1 = rsBtAdo.Fields("DBNr").Value & ""
                                KatID1 = rsBtAdo.Fields("KatID").Value & ""
                            End If
                            If eToParam2 <> "" Then
                                If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                rsBtAdo.Find("Parameter = '" & eToParam2 & "' ", 0, SearchDirectionEnum.adSearchForward)
                                DBNummer2 = rsBtAdo.Fields("DBNr").Value & ""
                                KatID2 = rsBtAdo.Fields("KatID").Value & ""
                            End If
                            If KatID1 <> "" Then
                                rsDatenAdo = dbOpenRsTBL(Cn, KatID1,
                                                               CursorTypeEnum.adOpenDynamic,
                                                               LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClientBatch)
                                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()

                                rsDatenAdo.Find("DatumWert LIKE '" & AktuellerTagString & "'", 0, SearchDirectionEnum.adSearchForward)
                                If rsDatenAdo.EOF = False Then
                                    If Sprache = "e" Then
                                        Wert1 = Replace(rsDatenAdo.Fields(DBNummer1).Value & "", ",", ".")
                                    Else
                                        Wert1 = rsDatenAdo.Fields(DBNummer1).Value & ""
                                    End If
                                End If
                                rsDatenAdo.Close()
                                rsDatenAdo = Nothing
                            End If

                            If KatID2 <> "" Then
                                rsDatenAdo = dbOpenRsTBL(Cn, KatID2,
                                                               CursorTypeEnum.adOpenDynamic,
                                                               LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClientBatch)
                                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()

                                rsDatenAdo.Find("DatumWert LIKE '" & AktuellerTagString & "'", 0, SearchDirectionEnum.adSearchForward)
                                If rsDatenAdo.EOF = False Then
                                    If Sprache = "e" Then
                                        Wert2 = Replace(rsDatenAdo.Fields(DBNummer2).Value & "", ",", ".")
                                    Else
                                        Wert2 = rsDatenAdo.Fields(DBNummer2).Value & ""
                                    End If
                                End If
                                rsDatenAdo.Close()
                                rsDatenAdo = Nothing
                            End If

                            ' Only the first two sources are used. With neither present, nothing
                            ' is written.
                            If Wert1 = "" And Wert2 = "" Then
                                Zahl = ""
                            Else
                                If Wert1 = "" Then Wert1 = "0"
                                If Wert2 = "" Then Wert2 = "0"

                                ' Both operands must be non-zero, so an input of 0 leaves the day
                                ' empty instead of storing 0. Example: 12 / 4 = 3, times the
                                ' factor.
                                If Wert1 = "0" Or Wert2 = "0" Then
                                    Zahl = ""
                                Else
                                    Ergebnis = Wert1 / Wert2
                                    Zahl = Ergebnis * Rechenfaktor
                                End If
                            End If
                        ElseIf eForm = "Prozentanteil" Then 'Prozentanteil
                            ' Prozentanteil reads the same two sources as the ratio above.
                            If eToParam <> "" Then
                                If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                rsBtAdo.Find("Parameter = '" & eToParam & "' ", 0, SearchDirectionEnum.adSearchForward)
                                DBNummer1 = rsBtAdo.Fields("DBNr").Value & ""
                                KatID1 = rsBtAdo.Fields("KatID").Value & ""
                            End If
                            If eToParam2 <> "" Then
                                If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                rsBtAdo.Find("Parameter = '" & eToParam2 & "' ", 0, SearchDirectionEnum.adSearchForward)
                                DBNummer2 = rsBtAdo.Fields("DBNr").Value & ""
                                KatID2 = rsBtAdo.Fields("KatID").Value & ""
                            End If
                            If KatID1 <> "" Then
                                rsDatenAdo = dbOpenRsTBL(Cn, KatID1,
                                                               CursorTypeEnum.adOpenDynamic,
                                                               LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClientBatch)
                                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()

                                rsDatenAdo.Find("DatumWert LIKE '" & AktuellerTagString & "'", 0, SearchDirectionEnum.adSearchForward)
                                If rsDatenAdo.EOF = False Then
                                    If Sprache = "e" Then
                                        Wert1 = Replace(rsDatenAdo.Fields(DBNummer1).Value & "", ",", ".")
                                    Else
                                        Wert1 = rsDatenAdo.Fields(DBNummer1).Value & ""
                                    End If
                                End If
                                rsDatenAdo.Close()
                                rsDatenAdo = Nothing
                            End If

                            If KatID2 <> "" Then
                                rsDatenAdo = dbOpenRsTBL(Cn, KatID2,
                                                               CursorTypeEnum.adOpenDynamic,
                                                               LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClientBatch)
                                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()

                                rsDatenAdo.Find("DatumWert LIKE '" & AktuellerTagString & "'", 0, SearchDirectionEnum.adSearchForward)
                                If rsDatenAdo.EOF = False Then
                                    If Sprache = "e" Then
                                        Wert2 = Replace(rsDatenAdo.Fields(DBNummer2).Value & "", ",", ".")
                                    Else
                                        Wert2 = rsDatenAdo.Fields(DBNummer2).Value & ""
                                    End If
                                End If
                                rsDatenAdo.Close()
                                rsDatenAdo = Nothing
                            End If

                            If Wert1 = "" And Wert2 = "" Then
                                Zahl = ""
                            Else
                                If Wert1 = "" Then Wert1 = "0"
                                If Wert2 = "" Then Wert2 = "0"

                                ' A share of 0 is never stored, because a zero in either source
                                ' leaves the day empty.
                                If Wert1 = "0" Or Wert2 = "0" Then
                                    Zahl = ""
                                Else
                                    ' The share of source 1 in the total of both sources. Example:
                                    ' 25 and 75 give 100 × 25 / 100 = 25.
                                    Ergebnis = 100 * Wert1 / (CDbl(Wert1) + CDbl(Wert2))
                                    ' The percentage is scaled by the factor. For example, 25 with
                                    ' factor 1 stays 25.
                                    Zahl = Ergebnis * Rechenfaktor
                                End If
                            End If
                        ElseIf eForm = "Abbauleistung" Then 'Abbauleistung
                            ' Source 1 is the incoming value and source 2 the remaining value.
                            If eToParam <> "" Then
                                If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                rsBtAdo.Find("Parameter = '" & eToParam & "' ", 0, SearchDirectionEnum.adSearchForward)
                                DBNummer1 = rsBtAdo.Fields("DBNr").Value & ""
                                KatID1 = rsBtAdo.Fields("KatID").Value & ""
                            End If
                            If eToParam2 <> "" Then
                                If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                rsBtAdo.Find("Parameter = '" & eToParam2 & "' ", 0, SearchDirectionEnum.adSearchForward)
                                DBNummer2 = rsBtAdo.Fields("DBNr").Value & ""
                                KatID2 = rsBtAdo.Fields("KatID").Value & ""
                            End If
                            If KatID1 <> "" Then
                                rsDatenAdo = dbOpenRsTBL(Cn, KatID1,
                                                               CursorTypeEnum.adOpenDynamic,
                                                               LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClientBatch)
                                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()

                                rsDatenAdo.Find("DatumWert LIKE '" & AktuellerTagString & "'", 0, SearchDirectionEnum.adSearchForward)
                                If rsDatenAdo.EOF = False Then
                                    If Sprache = "e" Then
                                        Wert1 = Replace(rsDatenAdo.Fields(DBNummer1).Value & "", ",", ".")
                                    Else
                                        Wert1 = rsDatenAdo.Fields(DBNummer1).Value & ""
                                    End If
                                End If
                                rsDatenAdo.Close()
                                rsDatenAdo = Nothing
                            End If

                            If KatID2 <> "" Then
                                rsDatenAdo = dbOpenRsTBL(Cn, KatID2,
                                                               CursorTypeEnum.adOpenDynamic,
                                                               LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClientBatch)
                                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()

                                rsDatenAdo.Find("DatumWert LIKE '" & AktuellerTagString & "'", 0, SearchDirectionEnum.adSearchForward)
                                If rsDatenAdo.EOF = False Then
                                    If Sprache = "e" Then
                                        Wert2 = Replace(rsDatenAdo.Fields(DBNummer2).Value & "", ",", ".")
                                    Else
                                        Wert2 = rsDatenAdo.Fields(DBNummer2).Value & ""
                                    End If
                                End If
                                rsDatenAdo.Close()
                                rsDatenAdo = Nothing
                            End If

                            If Wert1 = "" And Wert2 = "" Then
                                Zahl = ""
                            Else
                                If Wert1 = "" Then Wert1 = "0"
                                If Wert2 = "" Then Wert2 = "0"

                                ' Source 1 is the divisor, so a zero there would divide by zero. A
                                ' source 2 of exactly "0", which would give 100, also leaves the
                                ' day empty.
                                If Wert1 = "0" Or Wert2 = "0" Then
                                    Zahl = ""
                                Else
                                    ' Percentage removed between source 1 and source 2. Example:
                                    ' 400 and 20 give (400 - 20) / 400 × 100 = 95.
                                    Ergebnis = (Wert1 - Wert2) / Wert1 * 100
                                    ' The percentage is scaled by the factor like the other
                                    ' results.
                                    Zahl = Ergebnis * Rechenfaktor
                                End If
                            End If
                        ElseIf eForm = "Schlammindex" Then 'Schlammindex
                            ' Schlammindex reads three sources, and the first one is optional.
                            If eToParam <> "" Then
                                If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                rsBtAdo.Find("Parameter = '" & eToParam & "' ", 0, SearchDirectionEnum.adSearchForward)
                                DBNummer1 = rsBtAdo.Fields("DBNr").Value & ""
                                KatID1 = rsBtAdo.Fields("KatID").Value & ""
                            End If
                            If eToParam2 <> "" Then
                                If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                rsBtAdo.Find("Parameter = '" & eToParam2 & "' ", 0, SearchDirectionEnum.adSearchForward)
                                DBNummer2 = rsBtAdo.Fields("DBNr").Value & ""
                                KatID2 = rsBtAdo.Fields("KatID").Value & ""
                            End If
                            If eToParam3 <> "" Then
                                If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                rsBtAdo.Find("Parameter = '" & eToParam3 & "' ", 0, SearchDirectionEnum.adSearchForward)
                                DBNummer3 = rsBtAdo.Fields("DBNr").Value & ""
                                KatID3 = rsBtAdo.Fields("KatID").Value & ""
                            End If
                            If KatID1 <> "" Then
                                rsDatenAdo = dbOpenRsTBL(Cn, KatID1,
                                                               CursorTypeEnum.adOpenDynamic,
                                                               LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClientBatch)
                                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()

                                rsDatenAdo.Find("DatumWert LIKE '" & AktuellerTagString & "'", 0, SearchDirectionEnum.adSearchForward)
                                If rsDatenAdo.EOF = False Then
                                    If Sprache = "e" Then
                                        Wert1 = Replace(rsDatenAdo.Fields(DBNummer1).Value & "", ",", ".")
                                    Else
                                        Wert1 = rsDatenAdo.Fields(DBNummer1).Value & ""
                                    End If
                                End If
                                rsDatenAdo.Close()
                                rsDatenAdo = Nothing
                            End If

                            If KatID2 <> "" Then
                                rsDatenAdo = dbOpenRsTBL(Cn, KatID2,
                                                               CursorTypeEnum.adOpenDynamic,
                                                               LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClientBatch)
                                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()

                                rsDatenAdo.Find("DatumWert LIKE '" & AktuellerTagString & "'", 0, SearchDirectionEnum.adSearchForward)
                                If rsDatenAdo.EOF = False Then
                                    If Sprache = "e" Then
                                        Wert2 = Replace(rsDatenAdo.Fields(DBNummer2).Value & "", ",", ".")
                                    Else
                                        Wert2 = rsDatenAdo.Fields(DBNummer2).Value & ""
                                    End If
                                End If
                                rsDatenAdo.Close()
                                rsDatenAdo = Nothing
                            End If

                            If KatID3 <> "" Then
                                rsDatenAdo = dbOpenRsTBL(Cn, KatID3,
                                                              CursorTypeEnum.adOpenDynamic,
                                                              LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClientBatch)
                                If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()

                                rsDatenAdo.Find("DatumWert LIKE '" & AktuellerTagString & "'", 0, SearchDirectionEnum.adSearchForward)
                                If rsDatenAdo.EOF = False Then
                                    If Sprache = "e" Then
                                        Wert3 = Replace(rsDatenAdo.Fields(DBNummer3).Value & "", ",", ".")
                                    Else
                                        Wert3 = rsDatenAdo.Fields(DBNummer3).Value & ""
                                    End If
                                End If
                                rsDatenAdo.Close()
                                rsDatenAdo = Nothing
                            End If

                            ' Source 1 is optional here and defaults to 1, not 0. A value is
                            ' produced only when sources 2 and 3 are both non-zero. Example:
                            ' source 1 missing, 300 and 3 give 1 × 300 / 3 = 100.
                            If Wert2 = "" And Wert3 = "" Then
                                ' With neither source 2 nor source 3, nothing is written, even
                                ' when source 1 has a value.
                                Zahl = ""
                            Else
                                If Wert1 = "" Then Wert1 = "1"
                                If Wert2 = "" Then Wert2 = "0"
                                If Wert3 = "" Then Wert3 = "0"

                                ' Source 3 is the divisor and source 2 a factor. A zero in either
                                ' leaves the day empty.
                                If Wert2 = "0" Or Wert3 = "0" Then
                                    Zahl = ""
                                Else
                                    ' The text operands are converted to Double for the
                                    ' arithmetic, and the product with the factor becomes text
                                    ' again.
                                    Ergebnis = Wert1 * Wert2 / Wert3
                                    Zahl = Ergebnis * Rechenfaktor
                                End If
                            End If
                        Else

                            ' This Else is reached by every name not matched above, including the
                            ' two Tagesdifferenz forms handled earlier. For those forms only the
                            ' two text variables are cleared, and Zahl keeps its value.
                            Formeltext = ""
                            FormelErsetzt = ""

                            ' The custom formula is checked first. A name that matches neither
                            ' this case nor "24h-Wert ermitteln" leaves Zahl unchanged.
                            If eForm = "Eigene Formel" Then ' Formel in Db hinterlegt
                                Zählerstand = 0
                                ' Both the variable list and the formula text may be empty; when
                                ' both are, no value is produced.
                                If eEigeneFormelVar <> "" Or eEigeneFormel <> "" Then
                                    ' The entries of the list are matched to letters by their
                                    ' position after the split.
                                    ZählerAlarmart = Split(eEigeneFormelVar, ";")

                                    ' Formeltext is replaced step by step. After the loop it holds
                                    ' the expression with all variables replaced by numbers.
                                    Formeltext = eEigeneFormel

                                    ' Variable letters are assigned by position in
                                    ' eEigeneFormelVar: entry 0 becomes "a", entry 1 becomes "b",
                                    ' and so on. The list skips "j", so entry 9 is "k" and entry
                                    ' 24 is "z". Only 25 entries can be mapped; a 26th index is
                                    ' outside this array.
                                    daten = {"a", "b", "c", "d", "e", "f", "g", "h", "i", "k", "l", "m", "n", "o", "p", "q", "r", "s", "t", "u", "v", "w", "x", "y", "z"}
                                    Schalter = 0
                                    ' The loop runs from 0 up to the value CountStrings returns,
                                    ' so that value must be the index of the last entry in
                                    ' ZählerAlarmart.
                                    Schalter = CountStrings(eEigeneFormelVar, ";")

                                    ' This inner Try keeps a failing custom formula from reaching
                                    ' the outer Catch. The method then goes on to the write step
                                    ' with Zahl empty, which writes nothing.
                                    Try
                                        ' Each step looks up one input, reads its value for the
                                        ' day and puts the number in place of the letter for that
                                        ' position.
                                        For einträge = 0 To Schalter

                                            ' The rewind is needed because Find searches forward
                                            ' from the row the previous input's lookup stopped on.
                                            If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                            ' Each entry of eEigeneFormelVar loses its first four
                                            ' characters, and the rest must match a tblBt
                                            ' Parameter exactly. An entry shorter than four
                                            ' characters makes Right fail, which the Catch below
                                            ' turns into an empty result.
                                            rsBtAdo.Find("Parameter = '" & Strings.Right(ZählerAlarmart(einträge), Len(ZählerAlarmart(einträge)) - 4) & "' ", 0, SearchDirectionEnum.adSearchForward)

                                            ' An input name that is not in tblBt leaves the cursor
                                            ' at EOF. Reading DBNr then raises an error, and the
                                            ' inner Catch clears the result.
                                            DBNummer1 = rsBtAdo.Fields("DBNr").Value & ""
                                            KatID1 = rsBtAdo.Fields("KatID").Value & ""

                                            ' Each input's table is opened whole, and its day row
                                            ' is found with Find.
                                            rsDatenAdo = dbOpenRsTBL(Cn, KatID1,
                                                               CursorTypeEnum.adOpenDynamic,
                                                               LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClientBatch)
                                            If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()

                                            ' The same exact-day lookup as for the other formulas.
                                            rsDatenAdo.Find("DatumWert LIKE '" & AktuellerTagString & "'", 0, SearchDirectionEnum.adSearchForward)
                                            ' DBNr is cleared for each input, so the previous
                                            ' input's value cannot stand in for a missing one.
                                            DBNr = ""
                                            If rsDatenAdo.EOF = False Then

                                                If Sprache = "e" Then
                                                    ' With Sprache "e" the value gets dot decimals.
                                                    ' Without it, the comma is kept and is changed to a
                                                    ' dot later, before Eval.
                                                    DBNr = Replace(rsDatenAdo.Fields(DBNummer1).Value & "", ",", ".")
                                                Else
                                                    DBNr = rsDatenAdo.Fields(DBNummer1).Value & ""
                                                End If

                                            End If
                                            rsDatenAdo.Close()
                                            rsDatenAdo = Nothing

                                            ' One input without a value for the day stops the
                                            ' whole custom formula. The jump goes straight to
                                            ' Weiter, so nothing is stored for this parameter; the
                                            ' missing input is not treated as 0.
                                            If DBNr = "" Then
                                                GoTo Weiter

                                            End If
                                            ' Text that is present but not numeric counts as 0.
                                            ' Only a completely empty input aborts the formula.
                                            If IsNumeric(DBNr) = False Then
                                                ersatzzahl = 0
                                            Else
                                                ' The text is converted with the current culture,
                                                ' and the Double is turned back into text when it is
                                                ' inserted into the formula.
                                                ersatzzahl = DBNr
                                            End If
                                            ' Replace swaps every occurrence of the letter in the
                                            ' whole formula text, not just standalone variables. A
                                            ' formula may therefore use each letter only as its
                                            ' variable, and not inside any function or keyword
                                            ' name. The letters are replaced in order a, b, c, so
                                            ' text inserted for an earlier letter is exposed to
                                            ' later replacements. Replace compares
                                            ' case-sensitively here, so lower-case letters never
                                            ' touch an upper-case exponent "E" in an inserted
                                            ' number.
                                            FormelErsetzt = Replace(Formeltext, daten(einträge), ersatzzahl)
                                            ' Keeping the replaced text means that the next letter
                                            ' is looked for in text that already contains the
                                            ' numbers inserted so far.
                                            Formeltext = FormelErsetzt
                                        Next

                                        ' A new script control is created for each evaluation and
                                        ' is not kept between parameters.
                                        Dim sc As New MSScriptControl.ScriptControl()
                                        ' The expression is evaluated as VBScript, so operators
                                        ' and functions follow VBScript rules.
                                        sc.Language = "VBScript"
                                        Dim cod As String
                                        ' VBScript expects "." as the decimal separator. Every
                                        ' comma in the substituted formula, including one a number
                                        ' picked up from the current culture, becomes a dot. As a
                                        ' result, a formula cannot use commas as argument
                                        ' separators. Example: "a+b*2" with a = 3 and b = 1,5
                                        ' becomes "3+1.5*2" and evaluates to 6.
                                        cod = Replace(Formeltext, ",", ".")
                                        ' Eval runs the text as a VBScript expression, and its
                                        ' result is converted to text for Zahl. A syntax or
                                        ' runtime error in the script ends in the Catch, which
                                        ' leaves Zahl empty so nothing is written.
                                        Zahl = sc.Eval(cod)

                                    Catch ex As Exception
                                        ' Any failure in the custom formula, from lookup to
                                        ' evaluation, leaves the day empty instead of stopping the
                                        ' pass.
                                        Zahl = ""
                                    End Try
                                End If

                            End If
                            ' Scales a quantity to 24 hours. Source 1 holds the reading time on
                            ' each day, and source 2 holds the quantity measured since the
                            ' previous reading.
                            If eForm = "24h-Wert ermitteln" Then ' 24 Stunden Wert aus den Zeiten pro Tag
                                ' MinuteMin is cleared, so an empty scan cannot reuse the day
                                ' number found for the previous parameter.
                                MinuteMin = ""
                                ' Source 1 holds the daily reading time. Its name comes from the
                                ' first source field.
                                If eToParam <> "" Then
                                    If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                    rsBtAdo.Find("Parameter = '" & eToParam & "' ", 0, SearchDirectionEnum.adSearchForward)
                                    DBNummer1 = rsBtAdo.Fields("DBNr").Value & ""
                                    KatID1 = rsBtAdo.Fields("KatID").Value & ""
                                End If
                                ' Without a first source, KatID1 stays empty, and Wert1 stays
                                ' empty as well.
                                If KatID1 <> "" Then
                                    rsDatenAdo = dbOpenRsTBL(Cn, KatID1,
                                                               CursorTypeEnum.adOpenDynamic,
                                                               LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClientBatch)
                                    ' The reading time for the day is taken from source 1's own
                                    ' column.
                                    If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()

                                    rsDatenAdo.Find("DatumWert LIKE '" & AktuellerTagString & "'", 0, SearchDirectionEnum.adSearchForward)
                                    ' With no row for the day, Wert1 stays empty, and the date
                                    ' check below then fails.
                                    If rsDatenAdo.EOF = False Then
                                        If Sprache = "e" Then
                                            Wert1 = Replace(rsDatenAdo.Fields(DBNummer1).Value & "", ",", ".")
                                        Else
                                            Wert1 = rsDatenAdo.Fields(DBNummer1).Value & ""
                                        End If
                                    End If
                                    rsDatenAdo.Close()
                                    rsDatenAdo = Nothing
                                End If

                                ' Finds the latest earlier non-empty reading time. MinuteMin keeps
                                ' the day number of that reading's row, so a gap of several days
                                ' is measured correctly.
                                rsDatenAdo = dbOpenRs(Cn, "SELECT DatumWert, [" & DBNummer1 & "] FROM " & KatID1 & " WHERE DatumWert < '" & AktuellerTagString & "' order by DatumWert",
                                        CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClientBatch)
                                ' If the range query has no rows, MoveLast is skipped and the scan
                                ' does not run, which leaves MinuteMin empty and the day without a
                                ' value.
                                If Not rsDatenAdo.EOF Then rsDatenAdo.MoveLast()
                                ' The scan moves back over days without a reading time and stops
                                ' at the closest earlier day that has one.
                                Do While rsDatenAdo.BOF = False
                                    If Not rsDatenAdo.EOF Then
                                        If Sprache = "e" Then
                                            Zahl3 = Replace(rsDatenAdo.Fields(DBNummer1).Value & "", ",", ".")
                                        Else
                                            Zahl3 = rsDatenAdo.Fields(DBNummer1).Value & ""
                                        End If

                                        ' MinuteMin is updated before the empty check, so when the
                                        ' loop ends it holds the day number of the row where the
                                        ' scan stopped.
                                        MinuteMin = rsDatenAdo.Fields("DatumWert").Value & ""
                                        ' The first filled reading time ends the scan. Its time
                                        ' and its day number belong to the same row.
                                        If Zahl3 <> "" Then
                                            Exit Do
                                        End If
                                    Else
                                        Exit Do
                                    End If
                                    rsDatenAdo.MovePrevious()
                                Loop

                                rsDatenAdo.Close()
                                rsDatenAdo = Nothing


                                ' Source 2 supplies the quantity measured since the previous
                                ' reading.
                                If eToParam2 <> "" Then
                                    If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()
                                    rsBtAdo.Find("Parameter = '" & eToParam2 & "' ", 0, SearchDirectionEnum.adSearchForward)
                                    DBNummer2 = rsBtAdo.Fields("DBNr").Value & ""
                                    KatID2 = rsBtAdo.Fields("KatID").Value & ""
                                End If

                                ' Without a second source, Wert2 stays empty, and the check below
                                ' leaves the day without a value.
                                If KatID2 <> "" Then
                                    rsDatenAdo = dbOpenRsTBL(Cn, KatID2,
                                                               CursorTypeEnum.adOpenDynamic,
                                                               LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClientBatch)
                                    If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()

                                    rsDatenAdo.Find("DatumWert LIKE '" & AktuellerTagString & "'", 0, SearchDirectionEnum.adSearchForward)
                                    If rsDatenAdo.EOF = False Then
                                        If Sprache = "e" Then
                                            Wert2 = Replace(rsDatenAdo.Fields(DBNummer2).Value & "", ",", ".")
                                        Else
                                            Wert2 = rsDatenAdo.Fields(DBNummer2).Value & ""
                                        End If
                                    End If
                                    rsDatenAdo.Close()
                                    rsDatenAdo = Nothing

                                End If

                                ' A bare hour such as "7" becomes "7:00". The separators ",", ".",
                                ' "/" and " " are then turned into ":", so "7,30" becomes "7:30".
                                ' Digits after the separator are read as minutes, not as a
                                ' fraction: "7.5" becomes "7:5", which is 7:05.
                                WertZaehler = Len(Wert1)
                                ' For example, "7" becomes "7:00" and "12" becomes "12:00". Longer
                                ' values keep their own separators and are converted below.
                                If WertZaehler <= 2 Then
                                    Wert1 = Wert1 & ":00"
                                End If

                                Wert1 = Replace(Wert1, ",", ":")
                                Wert1 = Replace(Wert1, ".", ":")
                                Wert1 = Replace(Wert1, "/", ":")
                                Wert1 = Replace(Wert1, " ", ":")

                                ' The earlier reading time is normalized in the same way as
                                ' today's.
                                WertZaehler = Len(Zahl3)
                                If WertZaehler <= 2 Then
                                    Zahl3 = Zahl3 & ":00"
                                End If

                                Zahl3 = Replace(Zahl3, ",", ":")
                                Zahl3 = Replace(Zahl3, ".", ":")
                                Zahl3 = Replace(Zahl3, "/", ":")
                                Zahl3 = Replace(Zahl3, " ", ":")
                                ' A value is only calculated if both times parse as times of day
                                ' and there is a quantity and a known earlier day. Otherwise the
                                ' day is left empty.
                                If IsDate(Wert1) = True And IsDate(Zahl3) = True And Not Wert2 = "" And Not MinuteMin = "" Then
                                    ' Day number plus the time of day as a fraction gives a
                                    ' timestamp in days. Example: previous reading at 7:00 on the
                                    ' day before and today's at 9:00 are 1 + 2/24 days apart, so
                                    ' Differenz is 26 hours. A quantity of 260 then gives 260 / 26
                                    ' × 24 = 240.
                                    ZeitpunktAktuell = CDbl(AktuellerTagString) + CDate(Wert1).ToOADate
                                    ' The earlier day number comes from the row where the scan
                                    ' stopped, so the gap includes every skipped day.
                                    ZeitpunktVorher = CDbl(MinuteMin) + CDate(Zahl3).ToOADate
                                    ' The difference in days is converted to hours. In the example
                                    ' above this gives 26.
                                    Differenz = (ZeitpunktAktuell - ZeitpunktVorher) * 24

                                    ' Gaps of 365 hours or more are rejected and leave the day
                                    ' empty.
                                    If Differenz < 365 Then
                                        ' The quantity is scaled from the measured hours to 24
                                        ' hours, and the result becomes text in the current
                                        ' culture.
                                        Zahl = Wert2 / Differenz * 24
                                    Else
                                        ' Only the upper limit is checked. A gap of 365 hours or
                                        ' more leaves the day empty.
                                        Zahl = ""
                                    End If
                                Else
                                    ' An unparsable time or a missing quantity or earlier day
                                    ' clears the result, even if mode "1" had set a fallback.
                                    Zahl = ""
                                End If
                            End If
                        End If

                        ' Only a non-empty result is written. With Sprache "e" the dots are turned
                        ' back into commas, so the stored text keeps comma decimals in both
                        ' settings.
                        If Zahl <> "" Then
                            ' The result is stored as text in the target's column for the day.
                            If Sprache = "e" Then
                                ' With Sprache "e", every dot becomes a comma. For example, "3.5"
                                ' is stored as "3,5".
                                rsDatenAdo2.Fields(DBNummer).Value = Replace(Zahl, ".", ",")
                            Else
                                ' Without Sprache "e", Zahl is stored exactly as the culture
                                ' formatted it.
                                rsDatenAdo2.Fields(DBNummer).Value = Zahl
                            End If
                            ' The update goes through the day row selected before the calculation.
                            ' No new row is ever added here.
                            rsDatenAdo2.Update()
                        End If
' Common end for every parameter that reached the target-row check. It closes the day row and the
' lookup table that the next parameter reopens.
Weiter:
                        ' Zahl is cleared, so no result can reach the next parameter.
                        Zahl = ""
                        ' RsSchliessen tolerates a recordset that is Nothing or already closed, so
                        ' every jump to Weiter can use it.
                        RsSchliessen(rsDatenAdo2)
                        ' rsBtAdo is released here, and the next parameter reopens tblBt for its
                        ' own lookups.
                        rsBtAdo.Close()
                        rsBtAdo = Nothing
                    End If
                Catch ex As Exception
                    ' The error can happen with any of the three recordsets open, so all three are
                    ' closed. RsSchliessen ignores the ones that are already closed or Nothing.
                    RsSchliessen(rsDatenAdo)
                    RsSchliessen(rsDatenAdo2)
                    RsSchliessen(rsBtAdo)
                End Try
            Next
            ' The counter is raised after each full pass. The condition below allows passes 0 and
            ' 1 only.
            Durchlauf += 1
        Loop While Durchlauf <= 1

        ' The bar is hidden once both passes are finished, whatever its last value was.
        ToolStripProgressBar1.Visible = False

        ' rsBtAdo is normally already Nothing at this point because Weiter released it. Close
        ' would then raise an error, which the Catch ignores.
        Try
            rsBtAdo.Close()
            rsBtAdo = Nothing
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Closes a recordset if it is open and always sets the caller's variable to Nothing, since rs
    ''' is passed ByRef.
    ''' </summary>
    Private Sub RsSchliessen(ByRef rs As Recordset)
        Try
            ' AndAlso keeps State from being read on Nothing, and the Catch absorbs any error from
            ' Close.
            If rs IsNot Nothing AndAlso rs.State <> ObjectStateEnum.adStateClosed Then rs.Close()
        Catch ex As Exception
        End Try
        ' The variable is cleared even when Close failed, so later checks see Nothing.
        rs = Nothing
    End Sub

End Class
