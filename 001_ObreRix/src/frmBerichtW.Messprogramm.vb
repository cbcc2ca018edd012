' Builds a sampling-programme table in GridAmt3 for one effluent parameter, chosen in ComboBox1,
' over a quarter, a year or a stored free date range. Messprogramm first works out the period from
' MessprogZR and the year in udDTPWeitere, then reads setup values from tblKA through rsKAAdo.
' Next it looks up each parameter's source table and value column in tblBt through rsBtAdo.
' Through rsDatenAdo it loads each day's value into a string array indexed by days since the start
' date. Finally it adds one grid row per day whose sampling entry contains the tblKA value
' ProbenahmeSpalteTyp2h and whose value for the chosen parameter is numeric or empty. MessprogZR,
' Sprache, Cn and the three recordset fields are shared with the rest of the form, and the date
' range must be fixed before any query, because every array size and query bound is derived from
' it.
Partial Public Class frmBerichtW
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Rebuilds GridAmt3 from scratch on each call, clearing all rows and columns first, so it can
    ''' be called again after the period, the year or the combo-box selection changes. It returns
    ''' early, leaving the grid untouched, when no parameter is chosen or no usable period can be
    ''' built.
    ''' </summary>
    Public Sub Messprogramm()

        ' Von is the first day of the period. Bis starts as the last day and is later moved one
        ' day on, so that Von to Bis covers every day of the period.
        Dim Von As Date, Bis As Date
        Dim I As Integer
        Dim Zeile As Integer
        Dim MessproTemp As String
        Dim VonKz As Integer

        ' An empty ComboBox1 means no parameter to report, so nothing is built. Past this check
        ' the button btZuDaBay is shown.
        If Me.ComboBox1.Text = "" Then Exit Sub
        If Not ComboBox1.Text = "" Then Me.btZuDaBay.Visible = True


        '--------------------------------------------------------------------------------------------------------------------------------------------------
        'Quartale        '--------------------------------------------------------------------------------------------------------------------------------------------------

        VonKz = CInt(udDTPWeitere.Value)

        ' MessprogZR picks the period. The four quarters and the whole year are built from
        ' day-month text plus the year taken from udDTPWeitere, and the text is turned into a Date
        ' under the current culture's date rules. For example, with VonKz = 2023, Q1 gives Von =
        ' 1.1.2023 and Bis = 31.3.2023.
        If MessprogZR = "Q1" Then
            Von = "1.1." & VonKz       '
            Bis = "31.3." & VonKz
            ' Sprache = "e" selects English captions and, further down, decimal points instead of
            ' commas in the loaded values. Any other value gives German text.
            If Sprache = "e" Then
                GroupBox11.Text = ("Evaluation period  -  Quarter 1 " & VonKz)
            Else
                GroupBox11.Text = ("Auswertungszeitraum  -  1. Quartal " & VonKz)
            End If


        ElseIf MessprogZR = "Q2" Then
            Von = "1.4." & VonKz       '
            Bis = "30.6." & VonKz
            If Sprache = "e" Then
                GroupBox11.Text = ("Evaluation period  -  Quarter 2 " & VonKz)
            Else
                GroupBox11.Text = ("Auswertungszeitraum  -  2. Quartal " & VonKz)
            End If

        ElseIf MessprogZR = "Q3" Then
            Von = "1.7." & VonKz       '
            Bis = "30.9." & VonKz
            If Sprache = "e" Then
                GroupBox11.Text = ("Evaluation period  -  Quarter 3 " & VonKz)
            Else
                GroupBox11.Text = ("Auswertungszeitraum  -  3. Quartal " & VonKz)
            End If

        ElseIf MessprogZR = "Q4" Then
            Von = "1.10." & VonKz       '
            Bis = "31.12." & VonKz
            If Sprache = "e" Then
                GroupBox11.Text = ("Evaluation period  -  Quarter 4 " & VonKz)
            Else
                GroupBox11.Text = ("Auswertungszeitraum  -  4. Quartal " & VonKz)
            End If

        ElseIf MessprogZR = "Jahr" Then
            Von = "1.1." & VonKz       '
            Bis = "31.12." & VonKz
            If Sprache = "e" Then
                GroupBox11.Text = ("Evaluation period  -  Year " & VonKz)
            Else
                GroupBox11.Text = ("Auswertungszeitraum  -  Jahr " & VonKz)
            End If

        ElseIf MessprogZR = "Beliebig" Then
            ' The free range is not taken from the year picker. It is read from the stored user
            ' settings under frmBericht, as text written there by other code, and appending ""
            ' guarantees a non-null string.
            Dim V As String
            Dim B As String
            V = GetSetting("DALTETECBtNet", "frmBericht", "MessprogrammVon", "") & ""
            B = GetSetting("DALTETECBtNet", "frmBericht", "MessprogrammBis", "") & ""
            ' If either bound is missing, MessprogZR is cleared before returning. That clearing
            ' also makes the check after the period block stop later calls until MessprogZR is set
            ' again.
            If V = "" Or B = "" Then MessprogZR = "" : Exit Sub

            ' CDate raises an error on text that is not a date. The Catch below then handles that
            ' the same way as a missing bound, and .Date drops any time part, so whole days are
            ' compared.
            Try
                Von = (CDate(V).Date)
                Bis = (CDate(B).Date)
                If Sprache = "e" Then
                    GroupBox11.Text = ("Evaluation period  -  From " & Von & " to " & Bis)
                Else
                    GroupBox11.Text = ("Auswertungszeitraum   -  vom " & Von & " bis " & Bis)
                End If

            Catch ex As Exception
                ' Clearing MessprogZR here leaves the form in the same "no period" state as a
                ' missing stored bound.
                MessprogZR = ""
                Exit Sub
            End Try
        End If


        ' Catches the cleared value from the free-range branch. After this point Von and Bis hold
        ' a valid range.
        If MessprogZR = "" Then Exit Sub
        '--------------------------------------------------------------------------------------------------------------------------------------------------
        'Ende einlesen Quartale        '--------------------------------------------------------------------------------------------------------------------------------------------------

        Bis = DateAdd(DateInterval.Day, 1, Bis)
        ' Bis has just been moved one day on, so the day count includes the last day. For Q1 2023,
        ' Von = 1.1.2023 and Bis = 1.4.2023 give AnzGesamtTage = 31 + 28 + 31 = 90.
        Dim AnzGesamtTage As Integer = DateDiff(DateInterval.Day, Von, Bis)
        ' Von and Bis are midnight dates, so their OLE Automation day numbers are whole numbers
        ' and survive the conversion to Integer. Datumwert1 is the day number that array slot 0
        ' stands for.
        Dim Datumwert1 As Integer = Von.ToOADate
        Dim Datumwert2 As Integer = Bis.ToOADate


        '=============================================================================================================
        'Kopfdaten
        '=============================================================================================================
        rsKAAdo = dbOpenRsTBL(Cn, "tblKA", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        ' Each Find searches forward from the current record, so the recordset is moved back to
        ' the first record before every lookup. Without this, a key stored above the previous
        ' match would not be found.
        rsKAAdo.MoveFirst()

        ' The tblKA values are stored as name/value pairs, with the name in Grunddaten and the
        ' value in GdWerte. The surrounding quotes and the appended "" turn a null GdWerte into an
        ' empty string.
        rsKAAdo.Find("Grunddaten = 'KläranlagenName' ")
        Dim KA As String = "" & rsKAAdo.Fields("GdWerte").Value & ""
        rsKAAdo.MoveFirst()

        ' PbTypZul names the tblBt parameter whose daily text describes the sampling, and it feeds
        ' the search in the following block.
        rsKAAdo.Find("Grunddaten = 'ProbenahmeTypZul' ")
        Dim PbTypZul As String = "" & rsKAAdo.Fields("GdWerte").Value & ""
        rsKAAdo.MoveFirst()

        rsKAAdo.Find("Grunddaten = 'ProbenahmeSpalteTyp24h' ")
        Dim Pb24 As String = "" & rsKAAdo.Fields("GdWerte").Value & ""
        rsKAAdo.MoveFirst()

        ' Pb2 is the text that a day's sampling entry must contain for that day to appear in the
        ' grid.
        rsKAAdo.Find("Grunddaten = 'ProbenahmeSpalteTyp2h' ")
        Dim Pb2 As String = "" & rsKAAdo.Fields("GdWerte").Value & ""
        rsKAAdo.MoveFirst()

        rsKAAdo.Find("Grunddaten = 'ProbenahmeSpalteTypSP' ")
        Dim PbS As String = "" & rsKAAdo.Fields("GdWerte").Value & ""
        rsKAAdo.MoveFirst()

        rsKAAdo.Find("Grunddaten = 'Amt_ZulTyp' ")
        Dim ZulTyp As String = "" & rsKAAdo.Fields("GdWerte").Value & ""
        rsKAAdo.MoveFirst()

        rsKAAdo.Find("Grunddaten = 'Amt_AblTyp' ")
        Dim AblTyp As String = "" & rsKAAdo.Fields("GdWerte").Value & ""

        ' The tblKA values are now held in local strings, so the recordset is closed and released
        ' before tblBt is opened.
        rsKAAdo.Close()
        rsKAAdo = Nothing
        '=============================================================================================================
        'Ziel  
        '=============================================================================================================
        rsBtAdo = dbOpenRsTBL(Cn, "tblBt", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)


        '-------------------------------------------------------------------------------------------------
        ' Spalte 2
        ' Suchen nach dem Messprogramm 
        '-------------------------------------------------------------------------------------------------
        Dim rsZiele(AnzGesamtTage) As String
        ' The Parameter, KatID and DBNr triple locates the data: KatID is used as the table name
        ' in the query and DBNr as the column read from each row. All three stay empty when the
        ' parameter is not found.
        Dim ZielM As String = ""
        Dim ZielID As String = ""
        Dim ZielDbNr As String = ""

        ' MoveFirst raises an error on an empty ADO recordset, and BOF and EOF are both true only
        ' in that case, so the rewind is skipped when tblBt has no rows.
        If Not (rsBtAdo.BOF And rsBtAdo.EOF) Then rsBtAdo.MoveFirst()
        ' When no row matches, Find leaves the recordset at EOF, the block below is skipped and
        ' rsZiele keeps only Nothing entries, which later read as empty strings.
        rsBtAdo.Find("Parameter = '" & PbTypZul & "'")

        If Not rsBtAdo.EOF Then
            ZielM = "" & rsBtAdo.Fields("Parameter").Value & ""   'speicher tblBt.Parameter
            ZielID = "" & rsBtAdo.Fields("KatID").Value & ""      'speicher tblBt.KatID
            ZielDbNr = "" & rsBtAdo.Fields("DBNr").Value & ""     'tblBt.DBNr

            ' The query selects rows from Datumwert1 up to and including Datumwert2, the day after
            ' the last report day. Rows stamped at exactly midnight of that extra day land in the
            ' last array slot, which the grid loop never reads.
            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " & ZielID & " WHERE Datumwert >= '" & Datumwert1 & "' and " & _
                            "Datumwert <= '" & Datumwert2 & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            I = 0
            ' Every slot of rsZiele is written by its date and not by row order, so a day with no
            ' row keeps Nothing and shows up later as an empty string.
            If Not rsDatenAdo.EOF Then rsDatenAdo.MoveFirst()
            Do While Not rsDatenAdo.EOF

                ' The slot is the whole-day offset from Von, with the time of day cut off. For
                ' example, a row at Datumwert1 + 5.5 goes to slot 5. Rows are ordered by
                ' Datumwert, so when a day has several rows the last one overwrites the others.
                I = CInt(Fix(CDbl(rsDatenAdo.Fields("Datumwert").Value))) - Datumwert1
                ' With English output, decimal commas are turned into points. Otherwise the stored
                ' text is kept unchanged, so later IsNumeric checks run on text in the form the
                ' current language uses.
                If Sprache = "e" Then
                    rsZiele(I) = Replace("" & rsDatenAdo.Fields(ZielDbNr).Value & "", ",", ".")
                Else
                    rsZiele(I) = "" & rsDatenAdo.Fields(ZielDbNr).Value & ""
                End If

                rsDatenAdo.MoveNext()
                I = I + 1

            Loop
            ' rsDatenAdo is reused by every parameter block, so it is closed and cleared here
            ' before the next block opens it again.
            rsDatenAdo.Close()
            rsDatenAdo = Nothing
        End If
        '-------------------------------------------------------------------------------------------------
        ' Ende Spalte 2
        '-------------------------------------------------------------------------------------------------


        '-------------------------------------------------------------------------------------------------
        ' Spalte 88 Ablauf_BSB5
        '-------------------------------------------------------------------------------------------------
        Dim AmtBsbM As String = ""
        ' The effluent parameter blocks look up tblBt by Parameterzuweisung, a fixed role name,
        ' instead of by the Parameter value used for the sampling column. Otherwise they repeat
        ' the same steps: find the row, open its table for the date range and spread the values
        ' over day slots.
        Dim AmtBsbID As String = ""
        Dim AmtBsbDbNr As String = ""
        Dim AmtBsbGrenzW As String = ""

        ' Like every per-day array here, this one is declared with upper bound AnzGesamtTage,
        ' giving AnzGesamtTage + 1 slots. That leaves room for offset AnzGesamtTage, which a row
        ' on the extra day after the period produces.
        Dim rsAmtBsb(AnzGesamtTage) As String
        If Not (rsBtAdo.BOF And rsBtAdo.EOF) Then rsBtAdo.MoveFirst()
        ' Each block first rewinds rsBtAdo, because Find only searches forward from the current
        ' record and the previous block left the cursor on its own match or at EOF.
        rsBtAdo.Find("Parameterzuweisung = 'Ablauf_BSB5'")

        If Not rsBtAdo.EOF Then
            AmtBsbM = "" & rsBtAdo.Fields("Parameter").Value & ""   'speicher tblBt.Parameter
            AmtBsbID = "" & rsBtAdo.Fields("KatID").Value & ""      'speicher tblBt.KatID
            AmtBsbDbNr = "" & rsBtAdo.Fields("DBNr").Value & ""     'tblBt.DBNr
            ' The upper limit from eGrenzwertMax is read into a local string, as it is in the
            ' other effluent blocks.
            AmtBsbGrenzW = "" & rsBtAdo.Fields("eGrenzwertMax").Value & ""     'tblBt.GrenzWert

            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " & AmtBsbID & " WHERE Datumwert >= '" & Datumwert1 & "' and " & _
                            "Datumwert <= '" & Datumwert2 & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)


            I = 0
            If Not rsDatenAdo.EOF Then rsDatenAdo.MoveFirst()
            Do While Not rsDatenAdo.EOF

                I = CInt(Fix(CDbl(rsDatenAdo.Fields("Datumwert").Value))) - Datumwert1
                If Sprache = "e" Then
                    rsAmtBsb(I) = Replace("" & rsDatenAdo.Fields(AmtBsbDbNr).Value & "", ",", ".")
                Else
                    rsAmtBsb(I) = "" & rsDatenAdo.Fields(AmtBsbDbNr).Value & ""
                End If

                rsDatenAdo.MoveNext()
                I = I + 1

            Loop
            rsDatenAdo.Close()
            rsDatenAdo = Nothing
        End If
        '-------------------------------------------------------------------------------------------------

        '-------------------------------------------------------------------------------------------------
        ' Spalte 89 Ablauf_CSB
        '-------------------------------------------------------------------------------------------------
        Dim AmtCsbM As String = ""
        Dim AmtCsbID As String = ""
        Dim AmtCsbDbNr As String = ""
        Dim AmtCsbGrenzW As String = ""

        ' The CSB values fill rsAmtCsb, which the grid loop reads when ComboBox1.SelectedIndex is
        ' 1.
        Dim rsAmtCsb(AnzGesamtTage) As String
        If Not (rsBtAdo.BOF And rsBtAdo.EOF) Then rsBtAdo.MoveFirst()
        rsBtAdo.Find("Parameterzuweisung = 'Ablauf_CSB'")

        If Not rsBtAdo.EOF Then
            AmtCsbM = "" & rsBtAdo.Fields("Parameter").Value & ""   'speicher tblBt.Parameter
            AmtCsbID = "" & rsBtAdo.Fields("KatID").Value & ""      'speicher tblBt.KatID
            AmtCsbDbNr = "" & rsBtAdo.Fields("DBNr").Value & ""     'tblBt.DBNr
            AmtCsbGrenzW = "" & rsBtAdo.Fields("eGrenzwertMax").Value & ""     'tblBt.GrenzWert

            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " & AmtCsbID & " WHERE Datumwert >= '" & Datumwert1 & "' and " & _
                            "Datumwert <= '" & Datumwert2 & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)


            I = 0
            If Not rsDatenAdo.EOF Then rsDatenAdo.MoveFirst()
            Do While Not rsDatenAdo.EOF

                I = CInt(Fix(CDbl(rsDatenAdo.Fields("Datumwert").Value))) - Datumwert1
                If Sprache = "e" Then
                    rsAmtCsb(I) = Replace("" & rsDatenAdo.Fields(AmtCsbDbNr).Value & "", ",", ".")
                Else
                    rsAmtCsb(I) = "" & rsDatenAdo.Fields(AmtCsbDbNr).Value & ""
                End If

                rsDatenAdo.MoveNext()
                I = I + 1

            Loop
            rsDatenAdo.Close()
            rsDatenAdo = Nothing
        End If
        '-------------------------------------------------------------------------------------------------

        '-------------------------------------------------------------------------------------------------
        ' Spalte 98 Ablauf_NH4-N
        '-------------------------------------------------------------------------------------------------
        Dim AmtNh4M As String = ""
        Dim AmtNh4ID As String = ""
        Dim AmtNh4DbNr As String = ""
        Dim AmtNh4GrenzW As String = ""


        ' The NH4-N values fill rsAmtNh4, which the grid loop reads when ComboBox1.SelectedIndex
        ' is 8.
        Dim rsAmtNh4(AnzGesamtTage) As String
        If Not (rsBtAdo.BOF And rsBtAdo.EOF) Then rsBtAdo.MoveFirst()
        rsBtAdo.Find("Parameterzuweisung = 'Ablauf_NH4-N'")

        If Not rsBtAdo.EOF Then
            AmtNh4M = "" & rsBtAdo.Fields("Parameter").Value & ""   'speicher tblBt.Parameter
            AmtNh4ID = "" & rsBtAdo.Fields("KatID").Value & ""      'speicher tblBt.KatID
            AmtNh4DbNr = "" & rsBtAdo.Fields("DBNr").Value & ""     'tblBt.DBNr
            AmtNh4GrenzW = "" & rsBtAdo.Fields("eGrenzwertMax").Value & ""     'tblBt.GrenzWert

            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " & AmtNh4ID & " WHERE Datumwert >= '" & Datumwert1 & "' and " & _
                            "Datumwert <= '" & Datumwert2 & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)


            I = 0
            If Not rsDatenAdo.EOF Then rsDatenAdo.MoveFirst()
            Do While Not rsDatenAdo.EOF

                I = CInt(Fix(CDbl(rsDatenAdo.Fields("Datumwert").Value))) - Datumwert1
                If Sprache = "e" Then
                    rsAmtNh4(I) = Replace("" & rsDatenAdo.Fields(AmtNh4DbNr).Value & "", ",", ".")
                Else
                    rsAmtNh4(I) = "" & rsDatenAdo.Fields(AmtNh4DbNr).Value & ""
                End If

                rsDatenAdo.MoveNext()
                I = I + 1

            Loop
            rsDatenAdo.Close()
            rsDatenAdo = Nothing
        End If
        '-------------------------------------------------------------------------------------------------

        '-------------------------------------------------------------------------------------------------
        ' Spalte 99 Ablauf_NO3-N
        '-------------------------------------------------------------------------------------------------
        Dim AmtNo3M As String = ""
        Dim AmtNo3ID As String = ""
        Dim AmtNo3DbNr As String = ""
        Dim AmtNo3GrenzW As String = ""

        ' The NO3-N values fill rsAmtNo3, which the grid loop reads when ComboBox1.SelectedIndex
        ' is 4.
        Dim rsAmtNo3(AnzGesamtTage) As String
        If Not (rsBtAdo.BOF And rsBtAdo.EOF) Then rsBtAdo.MoveFirst()
        rsBtAdo.Find("Parameterzuweisung = 'Ablauf_NO3-N'")

        If Not rsBtAdo.EOF Then
            AmtNo3M = "" & rsBtAdo.Fields("Parameter").Value & ""   'speicher tblBt.Parameter
            AmtNo3ID = "" & rsBtAdo.Fields("KatID").Value & ""      'speicher tblBt.KatID
            AmtNo3DbNr = "" & rsBtAdo.Fields("DBNr").Value & ""     'tblBt.DBNr
            AmtNo3GrenzW = "" & rsBtAdo.Fields("eGrenzwertMax").Value & ""     'tblBt.GrenzWert

            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " & AmtNo3ID & " WHERE Datumwert >= '" & Datumwert1 & "' and " & _
                            "Datumwert <= '" & Datumwert2 & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)


            I = 0
            If Not rsDatenAdo.EOF Then rsDatenAdo.MoveFirst()
            Do While Not rsDatenAdo.EOF

                I = CInt(Fix(CDbl(rsDatenAdo.Fields("Datumwert").Value))) - Datumwert1
                If Sprache = "e" Then
                    rsAmtNo3(I) = Replace("" & rsDatenAdo.Fields(AmtNo3DbNr).Value & "", ",", ".")
                Else
                    rsAmtNo3(I) = "" & rsDatenAdo.Fields(AmtNo3DbNr).Value & ""
                End If
                rsDatenAdo.MoveNext()
                I = I + 1

            Loop
            rsDatenAdo.Close()
            rsDatenAdo = Nothing
        End If
        '-------------------------------------------------------------------------------------------------

        '-------------------------------------------------------------------------------------------------
        ' Spalte 97 Ablauf_NO2-N
        '-------------------------------------------------------------------------------------------------
        Dim AmtNo2M As String = ""
        Dim AmtNo2ID As String = ""
        Dim AmtNo2DbNr As String = ""
        Dim AmtNo2GrenzW As String = ""

        ' The NO2-N values fill rsAmtNo2, which the grid loop reads when ComboBox1.SelectedIndex
        ' is 5.
        Dim rsAmtNo2(AnzGesamtTage) As String
        If Not (rsBtAdo.BOF And rsBtAdo.EOF) Then rsBtAdo.MoveFirst()
        rsBtAdo.Find("Parameterzuweisung = 'Ablauf_NO2-N'")

        If Not rsBtAdo.EOF Then
            AmtNo2M = "" & rsBtAdo.Fields("Parameter").Value & ""   'speicher tblBt.Parameter
            AmtNo2ID = "" & rsBtAdo.Fields("KatID").Value & ""      'speicher tblBt.KatID
            AmtNo2DbNr = "" & rsBtAdo.Fields("DBNr").Value & ""     'tblBt.DBNr
            AmtNo2GrenzW = "" & rsBtAdo.Fields("eGrenzwertMax").Value & ""     'tblBt.GrenzWert

            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " & AmtNo2ID & " WHERE Datumwert >= '" & Datumwert1 & "' and " & _
                            "Datumwert <= '" & Datumwert2 & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)


            I = 0
            If Not rsDatenAdo.EOF Then rsDatenAdo.MoveFirst()
            Do While Not rsDatenAdo.EOF

                I = CInt(Fix(CDbl(rsDatenAdo.Fields("Datumwert").Value))) - Datumwert1
                If Sprache = "e" Then
                    rsAmtNo2(I) = Replace("" & rsDatenAdo.Fields(AmtNo2DbNr).Value & "", ",", ".")
                Else
                    rsAmtNo2(I) = "" & rsDatenAdo.Fields(AmtNo2DbNr).Value & ""
                End If
                rsDatenAdo.MoveNext()
                I = I + 1

            Loop
            rsDatenAdo.Close()
            rsDatenAdo = Nothing
        End If
        '-------------------------------------------------------------------------------------------------

        '-------------------------------------------------------------------------------------------------
        ' Spalte 105 Ablauf_Nges
        '-------------------------------------------------------------------------------------------------
        Dim AmtNgM As String = ""
        Dim AmtNgID As String = ""
        Dim AmtNgDbNr As String = ""
        Dim AmtNgGrenzW As String = ""

        ' The Nges values fill rsAmtNg, which the grid loop reads when ComboBox1.SelectedIndex is
        ' 2.
        Dim rsAmtNg(AnzGesamtTage) As String
        If Not (rsBtAdo.BOF And rsBtAdo.EOF) Then rsBtAdo.MoveFirst()
        rsBtAdo.Find("Parameterzuweisung = 'Ablauf_Nges'")

        If Not rsBtAdo.EOF Then

            AmtNgM = "" & rsBtAdo.Fields("Parameter").Value & ""   'speicher tblBt.Parameter
            AmtNgID = "" & rsBtAdo.Fields("KatID").Value & ""      'speicher tblBt.KatID
            AmtNgDbNr = "" & rsBtAdo.Fields("DBNr").Value & ""     'tblBt.DBNr
            AmtNgGrenzW = "" & rsBtAdo.Fields("eGrenzwertMax").Value & ""     'tblBt.GrenzWert

            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " & AmtNgID & " WHERE Datumwert >= '" & Datumwert1 & "' and " & _
                            "Datumwert <= '" & Datumwert2 & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)


            I = 0
            If Not rsDatenAdo.EOF Then rsDatenAdo.MoveFirst()
            Do While Not rsDatenAdo.EOF

                I = CInt(Fix(CDbl(rsDatenAdo.Fields("Datumwert").Value))) - Datumwert1
                If Sprache = "e" Then
                    rsAmtNg(I) = Replace("" & rsDatenAdo.Fields(AmtNgDbNr).Value & "", ",", ".")
                Else
                    rsAmtNg(I) = "" & rsDatenAdo.Fields(AmtNgDbNr).Value & ""
                End If

                rsDatenAdo.MoveNext()
                I = I + 1

            Loop
            rsDatenAdo.Close()
            rsDatenAdo = Nothing
        End If
        '-------------------------------------------------------------------------------------------------

        '-------------------------------------------------------------------------------------------------
        ' Spalte 106 Ablauf_GesN_(TN)
        '-------------------------------------------------------------------------------------------------
        Dim AmtGntnM As String = ""
        Dim AmtGntnID As String = ""
        Dim AmtGntnDbNr As String = ""
        Dim AmtGntnGrenzW As String = ""

        ' The values for the role Ablauf_GesN_(TN) fill rsAmtGntn, which the grid loop reads when
        ' ComboBox1.SelectedIndex is 7.
        Dim rsAmtGntn(AnzGesamtTage) As String
        If Not (rsBtAdo.BOF And rsBtAdo.EOF) Then rsBtAdo.MoveFirst()
        rsBtAdo.Find("Parameterzuweisung = 'Ablauf_GesN_(TN)'")

        If Not rsBtAdo.EOF Then

            AmtGntnM = "" & rsBtAdo.Fields("Parameter").Value & ""   'speicher tblBt.Parameter
            AmtGntnID = "" & rsBtAdo.Fields("KatID").Value & ""      'speicher tblBt.KatID
            AmtGntnDbNr = "" & rsBtAdo.Fields("DBNr").Value & ""     'tblBt.DBNr
            AmtGntnGrenzW = "" & rsBtAdo.Fields("eGrenzwertMax").Value & ""     'tblBt.GrenzWert
            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " & AmtGntnID & " WHERE Datumwert >= '" & Datumwert1 & "' and " & _
                            "Datumwert <= '" & Datumwert2 & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)


            I = 0
            If Not rsDatenAdo.EOF Then rsDatenAdo.MoveFirst()
            Do While Not rsDatenAdo.EOF

                I = CInt(Fix(CDbl(rsDatenAdo.Fields("Datumwert").Value))) - Datumwert1
                If Sprache = "e" Then
                    rsAmtGntn(I) = Replace("" & rsDatenAdo.Fields(AmtGntnDbNr).Value & "", ",", ".")
                Else
                    rsAmtGntn(I) = "" & rsDatenAdo.Fields(AmtGntnDbNr).Value & ""
                End If

                rsDatenAdo.MoveNext()
                I = I + 1

            Loop
            rsDatenAdo.Close()
            rsDatenAdo = Nothing
        End If



        '-------------------------------------------------------------------------------------------------
        ' Spalte 107 Ablauf_Pges
        '-------------------------------------------------------------------------------------------------
        Dim AmtPgM As String = ""
        Dim AmtPgID As String = ""
        Dim AmtPgDbNr As String = ""
        Dim AmtPgGrenzW As String = ""

        ' The Pges values fill rsAmtPg, which the grid loop reads when ComboBox1.SelectedIndex is
        ' 3.
        Dim rsAmtPg(AnzGesamtTage) As String
        If Not (rsBtAdo.BOF And rsBtAdo.EOF) Then rsBtAdo.MoveFirst()
        rsBtAdo.Find("Parameterzuweisung = 'Ablauf_Pges'")

        If Not rsBtAdo.EOF Then

            AmtPgM = "" & rsBtAdo.Fields("Parameter").Value & ""   'speicher tblBt.Parameter
            AmtPgID = "" & rsBtAdo.Fields("KatID").Value & ""      'speicher tblBt.KatID
            AmtPgDbNr = "" & rsBtAdo.Fields("DBNr").Value & ""     'tblBt.DBNr
            AmtPgGrenzW = "" & rsBtAdo.Fields("eGrenzwertMax").Value & ""     'tblBt.GrenzWert

            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " & AmtPgID & " WHERE Datumwert >= '" & Datumwert1 & "' and " & _
                            "Datumwert <= '" & Datumwert2 & "'  ORDER BY Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)


            I = 0
            If Not rsDatenAdo.EOF Then rsDatenAdo.MoveFirst()
            Do While Not rsDatenAdo.EOF

                I = CInt(Fix(CDbl(rsDatenAdo.Fields("Datumwert").Value))) - Datumwert1
                If Sprache = "e" Then
                    rsAmtPg(I) = Replace("" & rsDatenAdo.Fields(AmtPgDbNr).Value & "", ",", ".")
                Else
                    rsAmtPg(I) = "" & rsDatenAdo.Fields(AmtPgDbNr).Value & ""
                End If
                rsDatenAdo.MoveNext()
                I = I + 1

            Loop
            rsDatenAdo.Close()
            rsDatenAdo = Nothing
        End If


        '-------------------------------------------------------------------------------------------------
        rsBtAdo.Close()
        ' Every parameter lookup is done once tblBt is closed, so from here on the method works
        ' only on the in-memory day arrays.
        rsBtAdo = Nothing
        'Vorschau      '-------------------------------------------------------------------------------------------------
        Dim vwA As Integer = 0


        Dim vwph_low As Double = -100000000
        Dim vwph_high As Double = -100000000
        Dim vwph As String = ""

        Dim lngZelleI_ABsbK1 As Integer = 0
        Dim lngZelleI_ACsbK1 As Integer = 0
        Dim lngZelleI_ANH4 As Integer = 0
        Dim lngZelleI_ANO3 As Integer = 0
        Dim lngZelleI_ANO2 As Integer = 0
        Dim lngZelleI_ANges As Integer = 0
        Dim lngZelleI_AnKnK As Integer = 0
        Dim lngZelleI_APges As Integer = 0

        Dim vwBsb As Double = -100000000
        Dim vwCsb As Double = -100000000
        Dim vwNh4 As Double = -100000000
        Dim vwNo3 As Double = -100000000
        Dim vwNo2 As Double = -100000000
        Dim vwNg As Double = -100000000
        Dim vwGntn As Double = -100000000
        Dim vwPg As Double = -100000000

        Dim lngZelleI_VBSB5 As Double = -100000000
        Dim lngZelleI_VCSBCr As Double = -100000000
        Dim lngZelleI_VNH4 As Double = -100000000
        Dim lngZelleI_VNO3 As Double = -100000000
        Dim lngZelleI_VNO2 As Double = -100000000
        Dim lngZelleI_VNges As Double = -100000000
        Dim lngZelleI_VNtN As Double = -100000000
        Dim lngZelleI_VPges As Double = -100000000

        Dim dtBsb As Date
        Dim dtCsb As Date
        Dim dtNh4 As Date
        Dim dtNo3 As Date
        Dim dtNo2 As Date
        Dim dtNg As Date
        Dim dtGntn As Date
        Dim dtPg As Date

        Dim vwconduct As Short
        Dim vwRtnstr As String


        ' Clearing rows and columns first makes repeated calls start from an empty grid, so rows
        ' from an earlier period or parameter do not pile up.
        GridAmt3.Rows.Clear()
        GridAmt3.Cols.Clear()
        ' Eight columns, indexed 0 to 7, are added, along with two header rows that are fixed so
        ' they stay in place when the data rows scroll.
        GridAmt3.AddCols(8)     '8 Spalte
        GridAmt3.AddRows(2)     '2 Reihen für Tabelle

        GridAmt3.Rows(0).Fixed = True
        GridAmt3.Rows(1).Fixed = True

        'Kopfzeilen
        GridAmt3.Rows(0).Font = New Font("Microsoft Sans Serif", 9, FontStyle.Bold)
        ' In this grid, Cells takes the column first and the row second, and row 0 carries the
        ' group heading. Its gray and white colours apply through the fixed-row colour properties,
        ' which only take effect because the row was marked fixed above.
        GridAmt3.Rows(0).BackColorFixed = Color.Gray
        GridAmt3.Rows(0).ForeColorFixed = Color.White
        GridAmt3.Rows(0).Height = 25
        ' With cell merging on in row 0, neighbouring cells holding the same text can be shown as
        ' one heading. That is why columns 4 to 6 are given identical text below.
        GridAmt3.Rows(0).CellMerge = True

        GridAmt3.Rows(1).Font = New Font("Microsoft Sans Serif", 9, FontStyle.Bold)
        GridAmt3.Rows(1).BackColorFixed = Color.Gray
        GridAmt3.Rows(1).ForeColorFixed = Color.White
        ' Row 1 is taller than row 0 to leave room for the longer column captions.
        GridAmt3.Rows(1).Height = 45

        'Ausrichtung der Spalte
        GridAmt3.Cols(0).StringAlignHorz = dalneVia.eContentAlign.Center
        ' Every column is centred, including the date and the measured value.
        GridAmt3.Cols(1).StringAlignHorz = dalneVia.eContentAlign.Center
        GridAmt3.Cols(2).StringAlignHorz = dalneVia.eContentAlign.Center
        GridAmt3.Cols(3).StringAlignHorz = dalneVia.eContentAlign.Center
        GridAmt3.Cols(4).StringAlignHorz = dalneVia.eContentAlign.Center
        GridAmt3.Cols(5).StringAlignHorz = dalneVia.eContentAlign.Center
        GridAmt3.Cols(6).StringAlignHorz = dalneVia.eContentAlign.Center
        GridAmt3.Cols(7).StringAlignHorz = dalneVia.eContentAlign.Center


        'Breite der Spalte
        GridAmt3.Cols(0).Width = 50 'Seriennummer
        ' The widths are in pixels and follow the layout given by the captions: serial number,
        ' date, weekday, sampling time, self-monitoring value, and then the authority columns.
        GridAmt3.Cols(1).Width = 80 'Datum
        GridAmt3.Cols(2).Width = 50 'Tag
        GridAmt3.Cols(3).Width = 90 'Uhrzeit der Probenahme
        GridAmt3.Cols(4).Width = 90 'Eigen- überwachung mg/l                 
        GridAmt3.Cols(5).Width = 90 'Behördliche Überwachung Datum
        GridAmt3.Cols(6).Width = 90 'Behördliche Überwachung mg/l
        GridAmt3.Cols(7).Width = 80 'Eintragung der KVB

        ' English caption.
        If Sprache = "e" Then
            'Kopfzeile - Spalte 1

            GridAmt3.Cells(0, 0).Value = ""
            GridAmt3.Cells(1, 0).Value = ""
            GridAmt3.Cells(2, 0).Value = ""
            GridAmt3.Cells(3, 0).Value = ""
            ' Column 4 is the self-monitoring value and columns 5 and 6 are the authority values.
            ' The three of them share the group heading "Measurements" over their own captions in
            ' row 1.
            GridAmt3.Cells(4, 0).Value = "Measurements"
            GridAmt3.Cells(5, 0).Value = "Measurements"
            GridAmt3.Cells(6, 0).Value = "Measurements"
            GridAmt3.Cells(7, 0).Value = ""

            ' Row 1 holds one caption per column. These captions match the values written into
            ' each data row by the loop below.
            GridAmt3.Cells(0, 1).Value = "Ser. No."
            GridAmt3.Cells(1, 1).Value = "Date"
            GridAmt3.Cells(2, 1).Value = "Day"
            GridAmt3.Cells(3, 1).Value = "Time of sampling"
            GridAmt3.Cells(4, 1).Value = "Self- monitoring mg/l"
            GridAmt3.Cells(5, 1).Value = "Authority monitoring Date"
            GridAmt3.Cells(6, 1).Value = "Authority monitoring mg/l"
            GridAmt3.Cells(7, 1).Value = "Registration"

        Else
            'Kopfzeile - Spalte 1
            GridAmt3.Cells(0, 0).Value = ""
            GridAmt3.Cells(1, 0).Value = ""
            GridAmt3.Cells(2, 0).Value = ""
            GridAmt3.Cells(3, 0).Value = ""
            ' The German group heading follows the same layout, with one text repeated over
            ' columns 4 to 6.
            GridAmt3.Cells(4, 0).Value = "Messwerte"
            GridAmt3.Cells(5, 0).Value = "Messwerte"
            GridAmt3.Cells(6, 0).Value = "Messwerte"
            GridAmt3.Cells(7, 0).Value = ""

            GridAmt3.Cells(0, 1).Value = "Lfd. Nr"
            GridAmt3.Cells(1, 1).Value = "Datum"
            GridAmt3.Cells(2, 1).Value = "Tag"
            GridAmt3.Cells(3, 1).Value = "Uhrzeit der Probenahme"
            GridAmt3.Cells(4, 1).Value = "Eigen- überwachung mg/l"
            GridAmt3.Cells(5, 1).Value = "Behördliche Überwachung Datum"
            GridAmt3.Cells(6, 1).Value = "Behördliche Überwachung mg/l"
            GridAmt3.Cells(7, 1).Value = "Eintragung der KVB"
        End If

        'Tabelle füllen - Spalte 1
        Zeile = 1

        ' Walks every day of the period, with I = 0 standing for Von and I = AnzGesamtTage - 1 for
        ' the last day. Zeile, set to 1 just above, is the last used grid row and is raised by one
        ' before each new data row, so the first data row is 2.
        For I = 0 To AnzGesamtTage - 1
            'Tag  
            MessproTemp = ""
            ' Appending "" turns a day with no sampling row, whose slot is still Nothing, into an
            ' empty string. Such a day can then never contain Pb2 and is skipped.
            MessproTemp = rsZiele(I) & ""

            ' When Pb2 is empty, nothing in the loop body runs, so the grid gets only its two
            ' header rows.
            vwph = Pb2
            If Len(vwph) >= 1 Then
                ' The day's sampling text is lowercased before the search, while Pb2 is used as
                ' read from tblKA. The lowercased text is also what appears in column 3.
                MessproTemp = LCase(MessproTemp)       'lcase Kleinbuchstaben
                ' IndexOf returns -1 when Pb2 is absent, so any position from 0 upwards means the
                ' day uses that sampling type.
                vwconduct = MessproTemp.IndexOf(vwph)

                ' Only days whose sampling entry matched Pb2 go on to the parameter check.
                ' ComboBox1.SelectedIndex 1 to 8 chooses which effluent array supplies the value,
                ' and any other index adds no rows.
                If vwconduct >= 0 Then

                    '-------------------------------------------------------------------------------------------------
                    ' Spalte 89 Ablauf_CSB
                    '-------------------------------------------------------------------------------------------------
                    If ComboBox1.SelectedIndex = 1 Then
                        vwRtnstr = ""
                        vwRtnstr = rsAmtCsb(I) & ""

                        ' A day is listed when its value parses as a number or when it is empty,
                        ' so days without a measurement still get a row with a blank value.
                        ' Non-numeric text leaves the day out.
                        If IsNumeric(vwRtnstr) Or vwRtnstr = "" Then

                            ' A row is added only for a listed day, so the grid's row count
                            ' follows the number of listed days and not the number of days in the
                            ' period.
                            GridAmt3.AddRows(1)
                            Zeile = Zeile + 1

                            ' The row's date is rebuilt from the slot index. For example, with Von
                            ' = 1.1.2023 and I = 31, the date is 1.2.2023.
                            dtCsb = DateAdd(DateInterval.Day, (I), Von)
                            'Spalte Lfd. Nr
                            GridAmt3.Cells(0, Zeile).Value = Zeile - 1.ToString  ' Lfd. Nr.
                            'Spalte Datum
                            GridAmt3.Cells(1, Zeile).Value = Format(dtCsb, "dd.MM.yyyy").ToString
                            'Spalte Tag
                            GridAmt3.Cells(2, Zeile).Value = (Format(dtCsb, "ddd")).ToString
                            'Spalte Uhrzeit der Probenahme
                            GridAmt3.Cells(3, Zeile).Value = (MessproTemp).ToString
                            'Spalte Eigen- überwachung mg/l
                            GridAmt3.Cells(4, Zeile).Value = vwRtnstr

                        End If

                        '-------------------------------------------------------------------------------------------------
                        ' Spalte 105 Ablauf_Nges
                        '-------------------------------------------------------------------------------------------------
                    ElseIf ComboBox1.SelectedIndex = 2 Then
                        ' The same listing rule applied to the Nges array, chosen by SelectedIndex
                        ' 2.
                        vwRtnstr = ""
                        vwRtnstr = rsAmtNg(I) & ""

                        If IsNumeric(vwRtnstr) Or vwRtnstr = "" Then

                            GridAmt3.AddRows(1)
                            Zeile = Zeile + 1

                            dtNg = DateAdd(DateInterval.Day, (I), Von)

                            'Spalte Lfd. Nr
                            GridAmt3.Cells(0, Zeile).Value = Zeile - 1.ToString  ' Lfd. Nr.
                            'Spalte Datum
                            GridAmt3.Cells(1, Zeile).Value = Format(dtNg, "dd.MM.yyyy").ToString
                            'Spalte Tag
                            GridAmt3.Cells(2, Zeile).Value = Format(dtNg, "ddd").ToString
                            'Spalte Uhrzeit der Probenahme
                            GridAmt3.Cells(3, Zeile).Value = (MessproTemp).ToString
                            'Spalte Eigen- überwachung mg/l
                            GridAmt3.Cells(4, Zeile).Value = vwRtnstr
                        End If

                        '-------------------------------------------------------------------------------------------------
                        ' Spalte 107 Ablauf_Pges
                        '-------------------------------------------------------------------------------------------------
                    ElseIf ComboBox1.SelectedIndex = 3 Then
                        ' The same listing rule applied to the Pges array, chosen by SelectedIndex
                        ' 3.
                        vwRtnstr = ""
                        vwRtnstr = rsAmtPg(I) & ""

                        If IsNumeric(vwRtnstr) Or vwRtnstr = "" Then

                            GridAmt3.AddRows(1)
                            Zeile = Zeile + 1

                            dtPg = DateAdd(DateInterval.Day, (I), Von)
                            'Spalte Lfd. Nr
                            GridAmt3.Cells(0, Zeile).Value = Zeile - 1.ToString  ' Lfd. Nr.
                            'Spalte Datum
                            GridAmt3.Cells(1, Zeile).Value = Format(dtPg, "dd.MM.yyyy").ToString
                            'Spalte Tag
                            GridAmt3.Cells(2, Zeile).Value = Format(dtPg, "ddd").ToString
                            'Spalte Uhrzeit der Probenahme
                            GridAmt3.Cells(3, Zeile).Value = (MessproTemp).ToString
                            'Spalte Eigen- überwachung mg/l
                            GridAmt3.Cells(4, Zeile).Value = vwRtnstr
                        End If

                        '-------------------------------------------------------------------------------------------------
                        ' Spalte 99 Ablauf_NO3-N
                        '-------------------------------------------------------------------------------------------------
                    ElseIf ComboBox1.SelectedIndex = 4 Then
                        ' The same listing rule applied to the NO3-N array, chosen by
                        ' SelectedIndex 4.
                        vwRtnstr = ""
                        vwRtnstr = rsAmtNo3(I) & ""

                        If IsNumeric(vwRtnstr) Or vwRtnstr = "" Then

                            GridAmt3.AddRows(1)
                            Zeile = Zeile + 1

                            dtNo3 = DateAdd(DateInterval.Day, (I), Von)
                            'Spalte Lfd. Nr
                            GridAmt3.Cells(0, Zeile).Value = Zeile - 1.ToString  ' Lfd. Nr.
                            'Spalte Datum
                            GridAmt3.Cells(1, Zeile).Value = Format(dtNo3, "dd.MM.yyyy").ToString
                            'Spalte Tag
                            GridAmt3.Cells(2, Zeile).Value = Format(dtNo3, "ddd").ToString
                            'Spalte Uhrzeit der Probenahme
                            GridAmt3.Cells(3, Zeile).Value = (MessproTemp).ToString
                            'Spalte Eigen- überwachung mg/l
                            GridAmt3.Cells(4, Zeile).Value = vwRtnstr
                        End If

                        '-------------------------------------------------------------------------------------------------'
                        ' Spalte 97 Ablauf_NO2-N
                        '------------------------------------------------------------------------------------------------- 
                    ElseIf ComboBox1.SelectedIndex = 5 Then
                        ' The same listing rule applied to the NO2-N array, chosen by
                        ' SelectedIndex 5.
                        vwRtnstr = ""
                        vwRtnstr = rsAmtNo2(I) & ""

                        If IsNumeric(vwRtnstr) Or vwRtnstr = "" Then

                            GridAmt3.AddRows(1)
                            Zeile = Zeile + 1

                            dtNo2 = DateAdd(DateInterval.Day, (I), Von)
                            'Spalte Lfd. Nr
                            GridAmt3.Cells(0, Zeile).Value = Zeile - 1.ToString  ' Lfd. Nr.
                            'Spalte Datum
                            GridAmt3.Cells(1, Zeile).Value = Format(dtNo2, "dd.MM.yyyy").ToString
                            'Spalte Tag
                            GridAmt3.Cells(2, Zeile).Value = Format(dtNo2, "ddd").ToString
                            'Spalte Uhrzeit der Probenahme
                            GridAmt3.Cells(3, Zeile).Value = (MessproTemp).ToString
                            'Spalte Eigen- überwachung mg/l
                            GridAmt3.Cells(4, Zeile).Value = vwRtnstr
                        End If

                        '-------------------------------------------------------------------------------------------------'
                        ' Spalte 88 Ablauf_BSB5
                        '------------------------------------------------------------------------------------------------- 
                    ElseIf ComboBox1.SelectedIndex = 6 Then
                        ' The same listing rule applied to the BSB5 array, chosen by SelectedIndex
                        ' 6.
                        vwRtnstr = ""
                        vwRtnstr = rsAmtBsb(I) & ""

                        If IsNumeric(vwRtnstr) Or vwRtnstr = "" Then

                            GridAmt3.AddRows(1)
                            Zeile = Zeile + 1

                            dtBsb = DateAdd(DateInterval.Day, (I), Von)
                            'Spalte Lfd. Nr
                            GridAmt3.Cells(0, Zeile).Value = Zeile - 1.ToString  ' Lfd. Nr.
                            'Spalte Datum
                            GridAmt3.Cells(1, Zeile).Value = Format(dtBsb, "dd.MM.yyyy").ToString
                            'Spalte Tag
                            GridAmt3.Cells(2, Zeile).Value = Format(dtBsb, "ddd").ToString
                            'Spalte Uhrzeit der Probenahme
                            GridAmt3.Cells(3, Zeile).Value = (MessproTemp).ToString
                            'Spalte Eigen- überwachung mg/l
                            GridAmt3.Cells(4, Zeile).Value = vwRtnstr
                        End If

                        '-------------------------------------------------------------------------------------------------'
                        ' Spalte 106 Ablauf_GesN_(TN)
                        '------------------------------------------------------------------------------------------------- 
                    ElseIf ComboBox1.SelectedIndex = 7 Then
                        ' The same listing rule applied to the Ablauf_GesN_(TN) array, chosen by
                        ' SelectedIndex 7.
                        vwRtnstr = ""
                        vwRtnstr = rsAmtGntn(I) & ""

                        If IsNumeric(vwRtnstr) Or vwRtnstr = "" Then

                            GridAmt3.AddRows(1)
                            Zeile = Zeile + 1

                            dtGntn = DateAdd(DateInterval.Day, (I), Von)
                            'Spalte Lfd. Nr
                            GridAmt3.Cells(0, Zeile).Value = Zeile - 1.ToString  ' Lfd. Nr.
                            'Spalte Datum
                            GridAmt3.Cells(1, Zeile).Value = Format(dtGntn, "dd.MM.yyyy").ToString
                            'Spalte Tag
                            GridAmt3.Cells(2, Zeile).Value = Format(dtGntn, "ddd").ToString
                            'Spalte Uhrzeit der Probenahme
                            GridAmt3.Cells(3, Zeile).Value = (MessproTemp).ToString
                            'Spalte Eigen- überwachung mg/l
                            GridAmt3.Cells(4, Zeile).Value = vwRtnstr
                        End If

                        '-------------------------------------------------------------------------------------------------'
                        ' Spalte 98 Ablauf_NH4-N
                        '------------------------------------------------------------------------------------------------- 
                    ElseIf ComboBox1.SelectedIndex = 8 Then
                        ' The same listing rule applied to the NH4-N array, chosen by
                        ' SelectedIndex 8.
                        vwRtnstr = ""
                        vwRtnstr = rsAmtNh4(I) & ""

                        If IsNumeric(vwRtnstr) Or vwRtnstr = "" Then

                            GridAmt3.AddRows(1)
                            Zeile = Zeile + 1

                            dtNh4 = DateAdd(DateInterval.Day, (I), Von)
                            'Spalte Lfd. Nr
                            GridAmt3.Cells(0, Zeile).Value = Zeile - 1.ToString  ' Lfd. Nr.
                            'Spalte Datum
                            GridAmt3.Cells(1, Zeile).Value = Format(dtNh4, "dd.MM.yyyy").ToString
                            'Spalte Tag
                            GridAmt3.Cells(2, Zeile).Value = Format(dtNh4, "ddd").ToString
                            'Spalte Uhrzeit der Probenahme
                            GridAmt3.Cells(3, Zeile).Value = (MessproTemp).ToString
                            'Spalte Eigen- überwachung mg/l
                            GridAmt3.Cells(4, Zeile).Value = vwRtnstr
                        End If

                    End If


                End If

            End If

        Next

        'Schrift und Höhe für übrige Zeilen
        For Zeile = 2 To GridAmt3.Rows.Count - 1

            ' Every row after the two header rows gets a regular font and a height of 21. The loop
            ' reuses Zeile as its counter, so after this point Zeile no longer holds the last row
            ' written.
            GridAmt3.Rows(Zeile).Font = New Font("Microsoft Sans Serif", 9, FontStyle.Regular)
            GridAmt3.Rows(Zeile).Height = 21    'ursprungshöhe
        Next


    End Sub

End Class
