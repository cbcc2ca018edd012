' Validates the value typed into TextEditBox for the focused grid cell, shows it in the grid and
' stores it in the database table and column set up for that parameter. It first reads settings
' from tblKA and the parameter rows of tblBt: the table and column, decimal places, unit, value
' ranges, limits, formula and flags. It also reads the day's weather value from the weather table.
' The entry is then checked, scaled, rounded and normalised; a breach of the hard range ends the
' save, while a breach of a certified limit only warns and marks the cell. The method then updates
' or inserts the data row keyed by the date's OLE Automation number, writes a log row to
' tblÄnderungen and refreshes the column through MB_SpalteAktualisieren. It shares the form-level
' recordsets, Cn, Sprache and AlterAenderungswert with the rest of the form; AlterAenderungswert
' is read here and cleared at the end.
Imports System.Reflection
Imports ADODB

Partial Public Class frmBericht
    Inherits Form

#Region "Manage input data"
    ''' <summary>
    ''' Each early exit closes rsBtAdo and rsDatenAdo before leaving, so later code can reopen them.
    ''' Those exits are the non-numeric entry, the hard range breaches and a failed update of an
    ''' existing row, and none of them writes to the grid or the log.
    ''' </summary>
    Private Sub MBSpeichern()
        'Wert in Tablle schreiben
        Dim AktuWetterwert As String = ""
        Dim Zeit As String = ""
        Dim ParaZeitName As String = ""
        Dim LastDateWert As String

        Dim Parameter As String
        Dim Datum As String
        Dim CK3 As String
        Dim CK41 As String
        Dim HZ As String
        Dim KA_ID As String
        Dim ParaName As String
        Dim HZ_Fremdwasser As String
        Dim KA_ID_Fremdwasser As String
        Dim Parameter_Fremdwasserzufluss As String
        Dim Fremdwasser14TageAbstand As String

        Dim Wetterschluessel As String
        Dim Wetterzuweisung As String
        Dim Schl_Wetter As String
        Dim Parameter_Wetter As String

        Dim eKommaStellen As String
        Dim eEinheitKrzl As String
        Dim eWertemin As String
        Dim eWertemax As String
        Dim eGrenzwertmin As String
        Dim eGrenzwertmax As String
        Dim eGrenzwertmaxTW As String
        Dim eMarkierung As String
        Dim iTyp As String
        Dim eFormelFaktor As String

        Dim Formel As String
        Dim FormelToParameter As String
        Dim FormelToParameter2 As String
        Dim FormelToParameter3 As String
        Dim FormelToParameter4 As String
        Dim ParameterZuweisung As String

        Dim Pos As Point
        Dim LWDate As DateTime
        Dim blGrenzwert As Boolean = False

        ' The focused cell is captured once, and every later colour and value change uses this
        ' position.
        Pos = Grid1.FocusCell
        ' The column header value is the parameter name; it is the key for the tblBt lookup at 134
        ' and appears in every message.
        Parameter = ColWert(2)

        ' Only the first ten characters of the row value are kept as the date text, so anything
        ' after them is dropped before CDate parses it at 111.
        Datum = Strings.Left(RowWert(0), 10)

        ParaName = ""
        KA_ID_Fremdwasser = ""
        HZ_Fremdwasser = ""
        Parameter_Wetter = ""

        'Fremdwasser-Abstand setzen
        rsKAAdo = dbOpenRsTBL(Cn, "tblKA", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        ' MoveFirst is guarded because it fails on an empty recordset, and Find searches forward
        ' from the current record.
        If rsKAAdo.EOF = False Then
            rsKAAdo.MoveFirst()
        End If
        ' Only the exact text "True" in GdWerte turns on the spacing check at 192; a missing row
        ' gives "False".
        rsKAAdo.Find("Grunddaten = '" & "FW_14TageAbstand" & "' ", 0, SearchDirectionEnum.adSearchForward, Missing.Value)
        If rsKAAdo.EOF = False Then
            Fremdwasser14TageAbstand = CStr(rsKAAdo.Fields("GdWerte").Value)
        Else
            Fremdwasser14TageAbstand = "False"
        End If
        rsKAAdo.Close()
        rsKAAdo = Nothing

        'Prüfung auf Abstand zu letzten Fremdwasset-Eintrag
        rsBtAdo = dbOpenRsTBL(Cn, "tblBt", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

        ' ADO Find searches forward from the current record, so each lookup in tblBt starts with
        ' MoveFirst; without it, a later Find could miss rows above an earlier hit.
        rsBtAdo.MoveFirst()
        ' The extraneous-water row gives its table (KatID) and column (DBNr); at 192 these are
        ' compared with the current parameter's table and column to tell whether the entry is that
        ' parameter.
        rsBtAdo.Find("Parameterzuweisung = '" & "Fremdwasserzufluss_l/s" & "' ", 0, SearchDirectionEnum.adSearchForward, Missing.Value)
        If rsBtAdo.EOF = False Then
            ParaName = (rsBtAdo.Fields("Parameterzuweisung").Value & "")
            KA_ID_Fremdwasser = (rsBtAdo.Fields("KatID").Value & "")
            HZ_Fremdwasser = (rsBtAdo.Fields("DBNr").Value & "")
            Parameter_Fremdwasserzufluss = (rsBtAdo.Fields("Parameter").Value & "")
        End If

        Wetterschluessel = ""
        Wetterzuweisung = ""
        Schl_Wetter = ""
        Parameter_Wetter = ""

        rsBtAdo.MoveFirst()
        ' The weather-key row gives the table and column from which the day's weather value is
        ' read at 121.
        rsBtAdo.Find("Parameterzuweisung = '" & "Wetterschlüssel" & "' ", 0, SearchDirectionEnum.adSearchForward, Missing.Value)
        If rsBtAdo.EOF = False Then
            Wetterschluessel = (rsBtAdo.Fields("Parameterzuweisung").Value & "")
            Wetterzuweisung = (rsBtAdo.Fields("KatID").Value & "")
            Schl_Wetter = (rsBtAdo.Fields("DBNr").Value & "")
            Parameter_Wetter = (rsBtAdo.Fields("Parameter").Value & "")
        End If

        rsBtAdo.MoveFirst()
        ' The parameter name assigned to "Uhrzeit" is kept so that its entries are treated as
        ' times at 420.
        rsBtAdo.Find("Parameterzuweisung = '" & "Uhrzeit" & "' ", 0, SearchDirectionEnum.adSearchForward, Missing.Value)
        If rsBtAdo.EOF = False Then
            ParaZeitName = (rsBtAdo.Fields("Parameter").Value & "")
        End If

        LWDate = CDate(Datum)

        ' ToOADate gives a day number whose whole part grows by 1 per day, and a date-only value
        ' has no fraction. This text is the DatumWert key of the data tables, and subtracting two
        ' keys at 206 gives the days between them.
        LastDateWert = CStr(LWDate.ToOADate)            'Datumswert

        ' The weather value is looked up only when a weather-key parameter is configured;
        ' otherwise AktuWetterwert stays empty and all TW checks and colouring are skipped.
        If Not Wetterzuweisung = "" Then
            rsDatenAdo = dbOpenRsTBL(Cn, Wetterzuweisung, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
            If rsDatenAdo.EOF = False Then
                rsDatenAdo.MoveFirst()
            End If

            rsDatenAdo.Find("Datumwert " & "= '" & LastDateWert & "' ", 0, SearchDirectionEnum.adSearchForward, Missing.Value)
            If rsDatenAdo.EOF = False Then
                AktuWetterwert = (rsDatenAdo.Fields(Schl_Wetter).Value & "")
            End If
            rsDatenAdo.Close()
            rsDatenAdo = Nothing

            ' When the entry is the weather key itself and is 1 or 2, the typed value replaces the
            ' stored one, so the TW limit and colouring below use the value being saved.
            If Parameter_Wetter = Parameter And (TextEditBox.Text = "1" Or TextEditBox.Text = "2") Then
                AktuWetterwert = "1"
            End If
        End If

        rsBtAdo.MoveFirst()
        ' This row describes the parameter being entered: DBNr (HZ) is the column and KatID the
        ' table that receive the value.
        rsBtAdo.Find("Parameter = '" & Parameter & "' ", 0, SearchDirectionEnum.adSearchForward, Missing.Value)
        HZ = (rsBtAdo.Fields("DBNr").Value & "")
        KA_ID = (rsBtAdo.Fields("KatID").Value & "")
        eKommaStellen = (rsBtAdo.Fields("eKommaStellen").Value & "")

        ' Empty decimal places become 0, so CInt at 263 gets a number and the value is rounded to
        ' a whole number.
        If eKommaStellen = "" Then
            eKommaStellen = "0"
        End If

        eEinheitKrzl = (rsBtAdo.Fields("eEinheit").Value & "")
        eWertemin = (rsBtAdo.Fields("eWertebereichMin").Value & "")
        eWertemax = (rsBtAdo.Fields("eWertebereichMax").Value & "")
        eGrenzwertmin = (rsBtAdo.Fields("eGrenzwertMin").Value & "")
        eGrenzwertmax = (rsBtAdo.Fields("eGrenzwertMax").Value & "")
        eGrenzwertmaxTW = (rsBtAdo.Fields("eGrenzwertMaxTW").Value & "")
        eMarkierung = (rsBtAdo.Fields("eMarkierung").Value & "")
        ' Empty marking and type fields default to "0"; type 0 or 1 is treated below as a numeric
        ' entry.
        If eMarkierung = "" Then
            eMarkierung = "0"
        End If
        iTyp = (rsBtAdo.Fields("eTyp").Value & "")
        If iTyp = "" Then
            iTyp = "0"
        End If
        eFormelFaktor = (rsBtAdo.Fields("eFormelFaktor").Value & "")
        ' An empty or zero factor becomes 1, so the factor step at 231 leaves the value unchanged
        ' instead of zeroing it.
        If eFormelFaktor = "" Or eFormelFaktor = "0" Then
            eFormelFaktor = "1"
        End If

        ' In English mode the stored limits and factor, and numeric entries, use a decimal point;
        ' in other modes a point in a numeric entry becomes a comma.
        If Sprache = "e" Then
            eWertemin = Replace(eWertemin, ",", ".")
            eWertemax = Replace(eWertemax, ",", ".")
            eGrenzwertmin = Replace(eGrenzwertmin, ",", ".")
            eGrenzwertmax = Replace(eGrenzwertmax, ",", ".")
            eGrenzwertmaxTW = Replace(eGrenzwertmaxTW, ",", ".")
            eFormelFaktor = Replace(eFormelFaktor, ",", ".")
            If iTyp = 0 Or iTyp = 1 Then
                TextEditBox.Text = Replace(TextEditBox.Text, ",", ".")
            End If
        Else
            If iTyp = 0 Or iTyp = 1 Then
                TextEditBox.Text = Replace(TextEditBox.Text, ".", ",")
            End If
        End If

        Formel = (rsBtAdo.Fields("eFormel").Value & "")
        FormelToParameter = (rsBtAdo.Fields("eFormelToParameter").Value & "")
        FormelToParameter2 = (rsBtAdo.Fields("eFormelToParameter2").Value & "")
        FormelToParameter3 = (rsBtAdo.Fields("eFormelToParameter3").Value & "")
        FormelToParameter4 = (rsBtAdo.Fields("eFormelToParameter4").Value & "")
        ParameterZuweisung = (rsBtAdo.Fields("ParameterZuweisung").Value & "")
        ' When ck3 is "1", values entered on TW days get a background colour at 408 and 460.
        CK3 = (rsBtAdo.Fields("ck3").Value & "")

        'werte von senkrechter Achse anderer Berichte
        CK41 = "0"
        ' When ck41 is "1", the saved value is also written to the application settings at 614.
        CK41 = (rsBtAdo.Fields("ck41").Value & "")

        ' The parameter's data table stays open until the end; it serves the factor lookup, the
        ' final Find and the write, and every exit path closes it.
        rsDatenAdo = dbOpenRsTBL(Cn, KA_ID, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        'Check Abstand zu letztem Fremdwasserzufluss von der aktull einzugebenen Messung 
        If KA_ID_Fremdwasser = KA_ID And HZ_Fremdwasser = HZ And Fremdwasser14TageAbstand = "True" And IsNumeric(TextEditBox.Text) Then
            Dim myResult As Integer
            Dim newDWert As String
            Dim FremdwasserDatumWert As String

            newDWert = ""
            ' Earlier rows are sorted ascending, so the loop below starts at the last row and
            ' walks backwards to the latest day with a value in column HZ.
            rsDatenAdo2 = dbOpenRs(Cn, "SELECT DatumWert, [" & HZ & "] FROM " & KA_ID & " WHERE DatumWert < '" & LastDateWert & "' order by DatumWert", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
            If rsDatenAdo2.EOF = False Then rsDatenAdo2.MoveLast()
            ' The loop stops at the first non-empty value or when MovePrevious passes the first
            ' row and BOF becomes true; an empty result starts with BOF true, so the loop does not
            ' run.
            Do While rsDatenAdo2.BOF = False
                If rsDatenAdo2.EOF = False Then
                    newDWert = (rsDatenAdo2.Fields(HZ).Value & "")
                    If newDWert <> "" Then
                        FremdwasserDatumWert = (rsDatenAdo2.Fields("Datumwert").Value & "")
                        If IsNumeric(LastDateWert) And IsNumeric(FremdwasserDatumWert) Then
                            ' For example, keys 44300 and 44290 give 10 days, which is below 14
                            ' and triggers the warning.
                            myResult = CInt(CLng(LastDateWert) - CLng(FremdwasserDatumWert))
                        End If
                        Exit Do
                    Else
                        rsDatenAdo2.MovePrevious()
                    End If
                End If
            Loop
            rsDatenAdo2.Close()
            rsDatenAdo2 = Nothing

            ' myResult keeps its default of 0 when no earlier value exists, so in that case the
            ' warning is shown too.
            If myResult < 14 Then
                Console.Beep(500, 200)
                Console.Beep(600, 200)
                Console.Beep(800, 200)

                If Sprache = "e" Then
                    MsgBox("Note:" & vbCrLf & "The distance to the last extraneous water measurement is less than 14 days. ", vbInformation, "Input monitoring")
                Else
                    MsgBox("Hinweis:" & vbCrLf & "Der Abstand zu letzten Fremdwasser-Messung ist weniger als 14 Tage. ", vbInformation, "Eingabeüberwachung")
                End If
            End If
        End If

        'Faktor anwenden 
        If Formel = "Faktor anwenden" Then
            Dim zWert As String 'aktuell eingegebener Zellinhalt
            Dim nWert As Double  'neuer Wert
            Dim ciW As String

            zWert = Nothing
            zWert = Grid1.Cells(Pos).Value

            ciW = ""
            If KA_ID <> "" Then
                If Not rsDatenAdo.EOF Then
                    rsDatenAdo.MoveFirst()
                End If
                ' LIKE without a wildcard matches the key text exactly, like the "=" search used
                ' elsewhere.
                rsDatenAdo.Find("DatumWert LIKE " & "'" & LastDateWert & "'", 0, SearchDirectionEnum.adSearchForward, Missing.Value)
                If rsDatenAdo.EOF = False Then
                    ciW = (rsDatenAdo.Fields(HZ).Value & "")
                End If
            End If

            If ciW = "" And IsNumeric(TextEditBox.Text) Then
                If Sprache = "e" Then
                    TextEditBox.Text = Replace(TextEditBox.Text, ",", ".")
                    nWert = CDbl(TextEditBox.Text)
                    TextEditBox.Text = CStr(nWert * CDbl(eFormelFaktor))
                Else
                    nWert = CDbl(TextEditBox.Text)
                    TextEditBox.Text = CStr(nWert * CDbl(eFormelFaktor))
                End If
            End If
        End If

        ' Numeric entries are rounded to the configured decimal places, for example 3.14159 with 2
        ' places becomes 3.14; settings outside 0 to 4 leave the text unchanged.
        If IsNumeric(TextEditBox.Text) And (iTyp = "0" Or iTyp = 1) Then
            Select Case CInt(eKommaStellen)
                Case 0
                    TextEditBox.Text = Format(CDbl(TextEditBox.Text), "0")
                Case 1
                    TextEditBox.Text = Format(CDbl(TextEditBox.Text), "0.0")
                Case 2
                    TextEditBox.Text = Format(CDbl(TextEditBox.Text), "0.00")
                Case 3
                    TextEditBox.Text = Format(CDbl(TextEditBox.Text), "0.000")
                Case 4
                    TextEditBox.Text = Format(CDbl(TextEditBox.Text), "0.0000")
            End Select
        End If

        ' For numeric types, text that is not a number ends the save after an error message; the
        ' grid and the database are left untouched.
        If (iTyp = "0" Or iTyp = "1") And TextEditBox.Text <> "" And IsNumeric(TextEditBox.Text) = False Then
            If Sprache = "e" Then
                MsgBox(Parameter & " = " & TextEditBox.Text & " " & vbLf & "Input error           ", MsgBoxStyle.Critical)
            Else
                MsgBox(Parameter & " = " & TextEditBox.Text & " " & vbLf & "Eingabefehler           ", MsgBoxStyle.Critical)
            End If

            rsBtAdo.Close()
            rsBtAdo = Nothing
            rsDatenAdo.Close()
            rsDatenAdo = Nothing
            Exit Sub
        End If

        ' The absolute range is a hard check: a value below the minimum clears the entry and ends
        ' the save.
        If IsNumeric(TextEditBox.Text) And IsNumeric(eWertemin) Then
            If Sprache = "e" Then
                TextEditBox.Text = Replace(TextEditBox.Text, ",", ".")
            End If

            If CSng(TextEditBox.Text) < CSng(eWertemin) Then
                TextEditBox.BackColor = Color.LightCoral
                Beep()
                If Sprache = "e" Then
                    MsgBox(Parameter & " = " & TextEditBox.Text & " " & eEinheitKrzl & vbLf & "Absolute lower limit violation:         " & vbLf & "range of values MIN = " & eWertemin & " " & eEinheitKrzl, MsgBoxStyle.Critical, "Input monitoring!")
                Else
                    MsgBox(Parameter & " = " & TextEditBox.Text & " " & eEinheitKrzl & vbLf & "Absolute Grenzwertunterschreitung:         " & vbLf & "Wertebereich MIN = " & eWertemin & " " & eEinheitKrzl, MsgBoxStyle.Critical, "Eingabeüberwachung!")
                End If
                TextEditBox.Text = ""
                TextEditBox.BackColor = Color.LightCyan
                rsBtAdo.Close()
                rsBtAdo = Nothing
                rsDatenAdo.Close()
                rsDatenAdo = Nothing
                Exit Sub
            End If
        Else
            TextEditBox.BackColor = Color.LightCyan
            Grid1(Pos).ForeColorCell = Color.Black
        End If

        ' A value above the absolute maximum is rejected in the same way as one below the minimum.
        If IsNumeric(TextEditBox.Text) And IsNumeric(eWertemax) Then
            If Sprache = "e" Then
                TextEditBox.Text = Replace(TextEditBox.Text, ",", ".")
            End If

            If CSng(TextEditBox.Text) > CSng(eWertemax) Then
                TextEditBox.BackColor = Color.LightCoral
                Beep()
                If Sprache = "e" Then
                    MsgBox(Parameter & " = " & TextEditBox.Text & " " & eEinheitKrzl & vbLf & "Absolute upper limit violation:         " & vbLf & "range of values MAX = " & eWertemax & " " & eEinheitKrzl, MsgBoxStyle.Critical, "Input monitoring")
                Else
                    MsgBox(Parameter & " = " & TextEditBox.Text & " " & eEinheitKrzl & vbLf & "Absolute Grenzwertüberschreitung:         " & vbLf & "Wertebereich MAX = " & eWertemax & " " & eEinheitKrzl, MsgBoxStyle.Critical, "Eingabeüberwachung")
                End If
                TextEditBox.Text = ""
                TextEditBox.BackColor = Color.LightCyan
                rsBtAdo.Close()
                rsBtAdo = Nothing
                rsDatenAdo.Close()
                rsDatenAdo = Nothing
                Exit Sub
            End If
        Else
            TextEditBox.BackColor = Color.LightCyan
            Grid1(Pos).ForeColorCell = Color.Black
        End If

        ' Certified limits only warn: the cell is turned red and the value is still saved, and
        ' blGrenzwert skips the later limit checks so only one warning appears.
        If IsNumeric(TextEditBox.Text) And IsNumeric(eGrenzwertmin) Then
            If Sprache = "e" Then
                TextEditBox.Text = Replace(TextEditBox.Text, ",", ".")
            End If

            If CSng(TextEditBox.Text) < CSng(eGrenzwertmin) Then
                TextEditBox.BackColor = Color.LightCoral
                Beep()
                If Sprache = "e" Then
                    MsgBox(Parameter & " = " & TextEditBox.Text & " " & eEinheitKrzl & vbLf & "Certified MIN limit  = " & eGrenzwertmin & " " & eEinheitKrzl, MsgBoxStyle.Critical, "Input monitoring")
                Else
                    MsgBox(Parameter & " = " & TextEditBox.Text & " " & eEinheitKrzl & vbLf & "Zugelassener MIN Grenzwert  = " & eGrenzwertmin & " " & eEinheitKrzl, MsgBoxStyle.Critical, "Eingabeüberwachung")
                End If

                TextEditBox.BackColor = Color.LightCyan
                Grid1(Pos).ForeColorCell = Color.Red
                blGrenzwert = True
            End If
        Else
            TextEditBox.BackColor = Color.LightCyan
            Grid1(Pos).ForeColorCell = Color.Black
        End If

        If Not blGrenzwert Then
            If IsNumeric(TextEditBox.Text) And IsNumeric(eGrenzwertmax) Then
                If Sprache = "e" Then
                    TextEditBox.Text = Replace(TextEditBox.Text, ",", ".")
                End If

                If CSng(TextEditBox.Text) > CSng(eGrenzwertmax) Then
                    TextEditBox.BackColor = Color.LightCoral
                    Beep()
                    If Sprache = "e" Then
                        MsgBox(Parameter & " = " & TextEditBox.Text & " " & eEinheitKrzl & vbLf & "Certified MAX limit  = " & eGrenzwertmax & " " & eEinheitKrzl, MsgBoxStyle.Critical, "Input monitoring")
                    Else
                        MsgBox(Parameter & " = " & TextEditBox.Text & " " & eEinheitKrzl & vbLf & "Zugelassener MAX Grenzwert  = " & eGrenzwertmax & " " & eEinheitKrzl, MsgBoxStyle.Critical, "Eingabeüberwachung")
                    End If

                    TextEditBox.BackColor = Color.LightCyan
                    Grid1(Pos).ForeColorCell = Color.Red
                    blGrenzwert = True
                End If
            Else
                TextEditBox.BackColor = Color.LightCyan
                Grid1(Pos).ForeColorCell = Color.Black
            End If
        End If

        If Not blGrenzwert Then
            ' The TW maximum applies only when the day's weather value is 1 or 2.
            If IsNumeric(TextEditBox.Text) And IsNumeric(eGrenzwertmaxTW) And (AktuWetterwert = "1" Or AktuWetterwert = "2") Then
                If Sprache = "e" Then
                    TextEditBox.Text = Replace(TextEditBox.Text, ",", ".")
                End If

                If CSng(TextEditBox.Text) > CSng(eGrenzwertmaxTW) Then
                    TextEditBox.BackColor = Color.LightCoral
                    Beep()

                    If Sprache = "e" Then
                        MsgBox(Parameter & " = " & TextEditBox.Text & " " & eEinheitKrzl & vbLf & "Certified MAX limit at DW  = " & eGrenzwertmaxTW & " " & eEinheitKrzl, MsgBoxStyle.Critical, "Input monitoring!")
                    Else
                        MsgBox(Parameter & " = " & TextEditBox.Text & " " & eEinheitKrzl & vbLf & "Zugelassener MAX Grenzwert bei TW  = " & eGrenzwertmaxTW & " " & eEinheitKrzl, MsgBoxStyle.Critical, "Eingabeüberwachung!")
                    End If

                    TextEditBox.BackColor = Color.LightCyan
                    If CK3 = "1" Then
                        Grid1(Pos).BackColorCell = Color.LightGoldenrodYellow
                    End If
                    Grid1(Pos).ForeColorCell = Color.Red
                End If
            Else
                TextEditBox.BackColor = Color.LightCyan
                TextEditBox.BackColor = Color.LightCyan
                Grid1(Pos).ForeColorCell = Color.Black
            End If
        End If

        ' Entries for the time parameter, or of type 3, become HH:mm: "7" becomes "7:00" and then
        ' "07:00", and "14.30" becomes "14:30". Text that does not parse as a time is cleared
        ' after a beep.
        If (ParaZeitName = Parameter Or iTyp = "3") And IsNumeric(TextEditBox.Text) Then
            Zeit = TextEditBox.Text
            If (Len(Zeit) <= 2) Then Zeit = Zeit & ":00"
            Zeit = Replace(Zeit, ",", ":", 1)
            Zeit = Replace(Zeit, ".", ":", 1)
            Zeit = Replace(Zeit, "/", ":", 1)
            Zeit = Replace(Zeit, " ", ":", 1)
            If IsDate(Zeit) Then
                TextEditBox.Text = Format(CDate(Zeit), "HH:mm")
            Else
                Beep()
                TextEditBox.Text = ""
            End If
        End If

        'neue Summenbildung Akkumulieren Differieren Pos2 
        If (Formel = "Monatssumme aus Einzelwerten" Or Formel = "Monatsergebnis") And BtnFlag = "Monat" Then

            Dim i2 As Integer
            Dim AnzahlTage As Integer
            Dim Dat As String
            i2 = Grid1.FocusCell.X
            AnzahlTage = DaysInMonth(CDate(Datum))
            Dat = AnzahlTage & "." & CDate(Datum).Month & "." & CDate(Datum).Year

            If IsDate(Dat) Then
                Datum = Dat
            End If

            ' The placeholder "n. def." is stored as an empty value.
            If TextEditBox.Text = "n. def." Then
                TextEditBox.Text = ""
            End If

            Grid1.Cells(i2, AnzahlTage + 3).Value = TextEditBox.Text

        Else
            Grid1(Pos).Value = TextEditBox.Text
        End If

        '#### Hintergrundfarbe definieren (Werte der TW farblich markieren)
        If (CK3 = "1") And (AktuWetterwert = "1" Or AktuWetterwert = "2") And TextEditBox.Text <> "" Then
            Grid1(Pos).BackColorCell = TWFarbe
        Else
            If Formel <> "" Then
                Grid1(Pos).BackColorCell = FormelFarbe
            Else
                Grid1(Pos).BackColorCell = System.Drawing.Color.White
            End If

        End If

        ' The weather value is cleared here because the colouring above is its last use.
        AktuWetterwert = ""

        ' The key is computed again because Datum may have moved to the month's last day at 446.
        LWDate = CDate(Datum)
        LastDateWert = CStr(LWDate.ToOADate)            'Datumswert

        If rsDatenAdo.EOF = False Then
            rsDatenAdo.MoveFirst()
        End If
        rsDatenAdo.Find("Datumwert " & "= '" & LastDateWert & "' ", 0, SearchDirectionEnum.adSearchForward, Missing.Value)

        'bestehende Werte in DB-Tabelle
        If rsDatenAdo.EOF = False Then
            ' From here to the end of the procedure, runtime errors are skipped and execution
            ' continues with the next statement. A failed field write or Update on an existing
            ' row is reported and ends the save.
            On Error Resume Next
            ' Decimal points are turned back into commas before storing, so the database holds the
            ' same comma notation in every language mode.
            If Sprache = "e" Then
                TextEditBox.Text = Replace(TextEditBox.Text, ".", ",")
            End If

            rsDatenAdo.Fields(HZ).Value = TextEditBox.Text
            rsDatenAdo.Update()
            If Err.Number <> 0 Then
                MsgBox(Parameter & " = " & TextEditBox.Text & " " & vbLf & Err.Description, MsgBoxStyle.Critical)
                rsDatenAdo.CancelUpdate()
                rsBtAdo.Close()
                rsBtAdo = Nothing
                rsDatenAdo.Close()
                rsDatenAdo = Nothing
                Exit Sub
            End If

        Else
            'noch keine Werte in DB-Tabelle
            rsDatenAdo.AddNew(Missing.Value, Missing.Value)
            ' A new row gets both the readable date and the numeric DatumWert key that every
            ' lookup uses.
            rsDatenAdo.Fields("Datum").Value = Format(Datum, "dd.MM.yyyy").ToString
            rsDatenAdo.Fields("DatumWert").Value = LastDateWert                 'Datumswert

            If Sprache = "e" Then
                TextEditBox.Text = Replace(TextEditBox.Text, ".", ",")
            End If

            rsDatenAdo.Fields(HZ).Value = TextEditBox.Text
            rsDatenAdo.Update()

        End If
        ' A "Neu" log row is written when there was no old value and the entry is not empty, or
        ' whenever the date is today. Otherwise a changed value is logged as "Änderung" and a
        ' cleared one as "Gelöscht"; an unchanged value gets no log row.
        If (AlterAenderungswert = "" And TextEditBox.Text <> "") Or CDate(Datum).Date = Now.Date Then
            'Änderungen für rückwirkende Werte aufzeichnen, Neueingabe 

            rsAenderung = dbOpenRs(Cn, "tblÄnderungen", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

            rsAenderung.AddNew(Missing.Value, Missing.Value)
            rsAenderung.Fields("cDatum").Value = Format(CDate(Datum), "dd.MM.yyyy").ToString
            rsAenderung.Fields("cDatumWert").Value = LastDateWert.ToString
            rsAenderung.Fields("dblAnderungszeitpunkt").Value = Now.ToOADate.ToString
            rsAenderung.Fields("cDBNr").Value = HZ
            rsAenderung.Fields("cParameter").Value = Parameter
            rsAenderung.Fields("cBerichtName").Value = AktuBerichtName & ""

            If Sprache = "e" Then
                TextEditBox.Text = Replace(TextEditBox.Text, ".", ",")
                AlterAenderungswert = Replace(AlterAenderungswert, ".", ",")
            End If

            rsAenderung.Fields("cAlterWert").Value = AlterAenderungswert
            rsAenderung.Fields("cNeuerWert").Value = TextEditBox.Text
            rsAenderung.Fields("cPerson").Value = frmMain.ZugangPerson & ""
            rsAenderung.Fields("cVorgang").Value = CStr("Neu")
            rsAenderung.Update(Missing.Value, Missing.Value)

            rsAenderung.Close()
            rsAenderung = Nothing
        Else
            'Änderungen für rückwirkende Werte aufzeichnen, Änderungen
            If AlterAenderungswert <> "" And TextEditBox.Text <> "" Then
                ' Only a real change is logged; re-saving the same text adds no row.
                If AlterAenderungswert <> TextEditBox.Text Then
                    rsAenderung = dbOpenRsTBL(Cn, "tblÄnderungen", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

                    rsAenderung.AddNew(Missing.Value, Missing.Value)
                    rsAenderung.Fields("cDatum").Value = Datum.ToString
                    rsAenderung.Fields("cDatumWert").Value = LastDateWert.ToString
                    rsAenderung.Fields("dblAnderungszeitpunkt").Value = Now.ToOADate.ToString
                    rsAenderung.Fields("cDBNr").Value = HZ
                    rsAenderung.Fields("cParameter").Value = Parameter
                    rsAenderung.Fields("cBerichtName").Value = AktuBerichtName & ""

                    If Sprache = "e" Then
                        TextEditBox.Text = Replace(TextEditBox.Text, ".", ",")
                        AlterAenderungswert = Replace(AlterAenderungswert, ".", ",")
                    End If

                    rsAenderung.Fields("cAlterWert").Value = AlterAenderungswert
                    rsAenderung.Fields("cNeuerWert").Value = TextEditBox.Text
                    rsAenderung.Fields("cPerson").Value = frmMain.ZugangPerson & ""
                    rsAenderung.Fields("cVorgang").Value = CStr("Änderung")
                    rsAenderung.Update(Missing.Value, Missing.Value)

                    rsAenderung.Close()
                    rsAenderung = Nothing
                End If
                'Änderungen für rückwirkende Werte aufzeichnen, löschen
            ElseIf AlterAenderungswert <> "" And TextEditBox.Text = "" Then
                rsAenderung = dbOpenRsTBL(Cn, "tblÄnderungen", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

                rsAenderung.AddNew(Missing.Value, Missing.Value)
                rsAenderung.Fields("cDatum").Value = Datum.ToString
                rsAenderung.Fields("cDatumWert").Value = LastDateWert.ToString
                rsAenderung.Fields("dblAnderungszeitpunkt").Value = Now.ToOADate.ToString
                rsAenderung.Fields("cDBNr").Value = HZ
                rsAenderung.Fields("cParameter").Value = Parameter
                rsAenderung.Fields("cBerichtName").Value = AktuBerichtName & ""

                If Sprache = "e" Then
                    TextEditBox.Text = Replace(TextEditBox.Text, ".", ",")
                    AlterAenderungswert = Replace(AlterAenderungswert, ".", ",")
                End If

                rsAenderung.Fields("cAlterWert").Value = AlterAenderungswert
                rsAenderung.Fields("cNeuerWert").Value = TextEditBox.Text
                rsAenderung.Fields("cPerson").Value = frmMain.ZugangPerson & ""
                rsAenderung.Fields("cVorgang").Value = CStr("Gelöscht")
                rsAenderung.Update(Missing.Value, Missing.Value)

                rsAenderung.Close()
                rsAenderung = Nothing
            End If
        End If

        ' The old value is form state and is cleared, so the next save starts without one.
        AlterAenderungswert = ""
        rsBtAdo.Close()
        rsBtAdo = Nothing
        rsDatenAdo.Close()
        rsDatenAdo = Nothing

        ' In English mode a decimal point is shown again after storage used commas.
        If Sprache = "e" Then
            TextEditBox.Text = Replace(TextEditBox.Text, ",", ".")
        End If

        'Spalteninhalte aktualisieren 
        MB_SpalteAktualisieren()

        'ExportDatei 
        If CK41 = "1" And Not TextEditBox.Text = "" Then
            SaveSetting("DALTETECBtNet", "AlleBTB", Parameter, LastDateWert & TextEditBox.Text)
        End If
    End Sub
#End Region
End Class
