' Stores one incoming measurement in a per-day data table through ADO recordsets on the connection
' Cn. The value is in AusgabeWert, the day is in AusgabeDatum and the channel number is in
' AusgabeDBNr. The matching parameter row in tblBt supplies the target table (KatID) and column
' (DBNr). It also supplies the rules applied before writing: an optional factor, decimal
' formatting, a value range and clock-time conversion. For the foreign-water inflow parameter, a
' 14-day spacing setting from tblKA also applies. Rows are matched by the date as a whole-day OLE
' Automation number, so one row holds one day.
Imports System.IO.Ports
' Imports MethodInvoker = System.Windows.Forms.MethodInvoker
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports ADODB
Imports System.Windows.Forms.Form

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Recordsets shared by the storing routine: tblBt holds the parameter definitions, rsDatenAdo
    ''' the target data table, rsDatenAdo3 the history query for the 14-day check, and rsKAAdo the
    ''' tblKA settings. Each is opened and closed within one call.
    ''' </summary>
    Public rsBtAdo As Recordset
    Public rsDatenAdo As Recordset
    Public rsDatenAdo3 As Recordset
    Public rsKAAdo As Recordset

    ''' <summary>
    ''' Inputs of InMBSpeichern: the raw value, its date as text and the DBNr that selects the
    ''' parameter row in tblBt. AusgabeWert is rewritten in place as the value is blanked, scaled
    ''' and formatted.
    ''' </summary>
    Private AusgabeWert As String
    Private AusgabeDatum As String
    Private AusgabeDBNr As String

    Private Sub InMBSpeichern()

        ' When the gate flag is False, a call only sets it to True and stores nothing. Every call
        ' while it is True does the actual storing.
        If Not eeBolWertInDbSchreiben Then
            eeBolWertInDbSchreiben = True
        Else
            eeBolWertInDbSchreiben = True

            Dim DBWert As String = ""
            Dim DBLängeZeitwert As Integer = 0
            Dim ZeitwertOriginal As String
            Dim ParameterZuordnung As String = ""
            Dim ParameterUhrzeit As String = ""
            Dim Parameter As String = ""
            Dim DBWetter As String = ""
            Dim DBKatIDWetter As String = ""
            Dim DBNrWetter As String = ""
            Dim ParameterWetter As String = ""
            Dim GdWerte14TageAbstand As String = ""
            Dim DBDatum As Date

            ' Looks up the parameter name belonging to the incoming DBNr. If no row matches,
            ' Parameter stays empty.
            rsBtAdo = dbOpenRsTBL(Cn, "tblBt", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
            If Not rsBtAdo.EOF Then rsBtAdo.MoveFirst()
            rsBtAdo.Find("DBNr = '" & AusgabeDBNr & "' ")
            If Not rsBtAdo.EOF Then
                Parameter = rsBtAdo.Fields("Parameter").Value & ""
            End If

            ' Only the date part is kept, so a time inside AusgabeDatum does not change which day
            ' row is used. Text that is not a date ends the call without writing.
            If IsDate(AusgabeDatum) Then
                Dim AusgabeDatumdate As Date = CDate(AusgabeDatum)
                DBDatum = AusgabeDatumdate.Date
            Else
                rsBtAdo.Close()
                rsBtAdo = Nothing
                Exit Sub
            End If

            Dim DBWertFremdwasserzufluss As String = ""
            Dim DBKatIDFremdwasserzufluss As String = ""
            Dim DBNrFremdwasserzufluss As String = ""
            Dim ParameterFremdwasserzufluss As String
            ParameterWetter = ""

            rsKAAdo = dbOpenRsTBL(Cn, "tblKA", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
            If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
            ' A missing setting counts as "False", and only the exact text "True" enables the
            ' 14-day check below.
            rsKAAdo.Find("Grunddaten = 'FW_14TageAbstand' ")
            If Not rsKAAdo.EOF Then
                GdWerte14TageAbstand = rsKAAdo.Fields("GdWerte").Value
            Else
                GdWerte14TageAbstand = "False"
            End If
            rsKAAdo.Close()
            rsKAAdo = Nothing

            rsBtAdo.Close()
            ' tblBt is searched three times, each time starting from the first row, because ADO
            ' Find only searches forward from the current record. Each search records the table,
            ' column and parameter that carry a role: foreign-water inflow, weather key and time
            ' of day.
            rsBtAdo = dbOpenRsTBL(Cn, "tblBt", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
            rsBtAdo.MoveFirst()
            rsBtAdo.Find("Parameterzuweisung = 'Fremdwasserzufluss_l/s' ")
            If Not rsBtAdo.EOF Then
                DBWertFremdwasserzufluss = rsBtAdo.Fields("Parameterzuweisung").Value & ""
                DBKatIDFremdwasserzufluss = rsBtAdo.Fields("KatID").Value & ""
                DBNrFremdwasserzufluss = rsBtAdo.Fields("DBNr").Value & ""
                ParameterFremdwasserzufluss = rsBtAdo.Fields("Parameter").Value & ""
            End If
            rsBtAdo.MoveFirst()
            rsBtAdo.Find("Parameterzuweisung = 'Wetterschlüssel' ")
            If Not rsBtAdo.EOF Then
                DBWetter = rsBtAdo.Fields("Parameterzuweisung").Value & ""
                DBKatIDWetter = rsBtAdo.Fields("KatID").Value & ""
                DBNrWetter = rsBtAdo.Fields("DBNr").Value & ""
                ParameterWetter = rsBtAdo.Fields("Parameter").Value & ""
            End If
            rsBtAdo.MoveFirst()
            rsBtAdo.Find("Parameterzuweisung = 'Uhrzeit' ")
            If Not rsBtAdo.EOF Then
                ParameterUhrzeit = rsBtAdo.Fields("Parameter").Value & ""
            End If
            ' The date has no time part, so this is a whole number of days as text. It is the key
            ' matched against Datumwert in every data table.
            Dim CSVDatum As String = CDate(DBDatum).ToOADate()

            ' Reads the stored weather key for the same day, but only when the weather parameter's
            ' table name is numeric.
            If IsNumeric(DBKatIDWetter) Then
                rsDatenAdo = dbOpenRsTBL(Cn, DBKatIDWetter, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                If Not rsDatenAdo.EOF Then rsDatenAdo.MoveFirst()
                rsDatenAdo.Find("Datumwert = '" & CSVDatum & "' ")
                If Not rsDatenAdo.EOF Then
                    DBWert = rsDatenAdo.Fields(DBNrWetter).Value & ""
                End If
                rsDatenAdo.Close()
                rsDatenAdo = Nothing
            End If

            ' And binds tighter than Or, so the condition is (same parameter as the weather key
            ' and value "1") or value "2".
            If ParameterWetter = Parameter And AusgabeWert = "1" Or AusgabeWert = "2" Then
                DBWert = "1"
            End If

            rsBtAdo.MoveFirst()
            ' The parameter row found here decides the target table, the column and every check
            ' below. An unknown parameter ends the call without writing.
            rsBtAdo.Find("Parameter = '" & Parameter & "' ")
            If rsBtAdo.EOF Then
                rsBtAdo.Close()
                rsBtAdo = Nothing
                Exit Sub
            End If
            Dim DBKatID As String = rsBtAdo.Fields("KatID").Value & ""
            Dim DBNr As String = rsBtAdo.Fields("DBNr").Value & ""
            Dim DBkommastellen As String = rsBtAdo.Fields("eKommaStellen").Value & ""
            ' Blank settings get defaults: 0 decimals, factor 1 (also when the factor is 0, so
            ' scaling never zeroes a value) and type 0.
            If DBkommastellen = "" Then DBkommastellen = "0"
            Dim Einheit As String = rsBtAdo.Fields("eEinheit").Value & ""
            Dim DBWertebereichMin As String = rsBtAdo.Fields("eWertebereichMin").Value & ""
            Dim DBWertebereichMax As String = rsBtAdo.Fields("eWertebereichMax").Value & ""
            Dim DBGrenzwertMin As String = rsBtAdo.Fields("eGrenzwertMin").Value & ""
            Dim DBGrenzwertMax As String = rsBtAdo.Fields("eGrenzwertMax").Value & ""
            Dim DBGrenzwertMaxTw As String = rsBtAdo.Fields("eGrenzwertMaxTW").Value & ""
            Dim DBFaktor As String = rsBtAdo.Fields("eFormelFaktor").Value & ""
            If DBFaktor = "" Or DBFaktor = "0" Then DBFaktor = "1"

            ' For the English language setting, stored comma decimals become dots so that
            ' IsNumeric, CSng and CDbl read them as numbers.
            If Sprache = "e" Then
                DBWertebereichMin = Replace(DBWertebereichMin, ",", ".")
                DBWertebereichMax = Replace(DBWertebereichMax, ",", ".")
                DBGrenzwertMin = Replace(DBGrenzwertMin, ",", ".")
                DBGrenzwertMax = Replace(DBGrenzwertMax, ",", ".")
                DBGrenzwertMaxTw = Replace(DBGrenzwertMaxTw, ",", ".")
                DBFaktor = Replace(DBFaktor, ",", ".")
            End If

            Dim DBTyp As String = rsBtAdo.Fields("eTyp").Value & ""
            If DBTyp = "" Then DBTyp = "0"
            Dim DBFormel As String = rsBtAdo.Fields("eFormel").Value & ""
            Dim DBParameterzuweisung1 As String = rsBtAdo.Fields("eFormelToParameter").Value & ""
            Dim DBParameterzuweisung2 As String = rsBtAdo.Fields("eFormelToParameter2").Value & ""
            Dim DBParameterzuweisung3 As String = rsBtAdo.Fields("eFormelToParameter3").Value & ""
            Dim DBParameterzuweisung4 As String = rsBtAdo.Fields("eFormelToParameter4").Value & ""
            Dim DB_ParameterZuordnung As String = rsBtAdo.Fields("ParameterZuweisung").Value & ""

            rsDatenAdo = dbOpenRsTBL(Cn, DBKatID, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

            ' For the foreign-water inflow column with the 14-day setting on, a value is kept only
            ' if the nearest earlier non-empty value is at least 14 days older.
            If DBKatIDFremdwasserzufluss = DBKatID And DBNrFremdwasserzufluss = DBNr And GdWerte14TageAbstand = "True" Then

                Dim DBWertFremdwasserzufluss14Tage As String = ""
                Dim DBDatumwertdiff As Integer
                ' Earlier rows come in date order, and walking back from the last row finds the
                ' most recent non-empty cell. Example: day 45000 with the last filled day at 44990
                ' gives 10, so the value is blanked, while 44980 gives 20 and the value is kept.
                ' With no earlier filled value the difference stays 0, which also blanks the
                ' value.
                rsDatenAdo3 = dbOpenRs(Cn, "SELECT DatumWert, [" & DBNr & "] FROM " & DBKatID & " WHERE DatumWert < '" & CSVDatum & "' order by DatumWert", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                If Not rsDatenAdo3.EOF Then rsDatenAdo3.MoveLast()
                Do While Not rsDatenAdo3.BOF
                    If Not rsDatenAdo3.EOF Then
                        DBWertFremdwasserzufluss14Tage = rsDatenAdo3.Fields(DBNr).Value & ""
                        If DBWertFremdwasserzufluss14Tage <> "" Then
                            Dim DBDatumWert As String = rsDatenAdo3.Fields("Datumwert").Value & ""
                            If IsNumeric(CSVDatum) And IsNumeric(DBDatumWert) Then DBDatumwertdiff = CLng(CSVDatum) - CLng(DBDatumWert)
                            Exit Do
                        Else
                            ' MovePrevious past the first row sets BOF, which ends the loop.
                            rsDatenAdo3.MovePrevious()
                        End If
                    End If
                Loop

                rsDatenAdo3.Close()
                rsDatenAdo3 = Nothing

                If DBDatumwertdiff < 14 Then
                    AusgabeWert = ""
                End If
            End If

            ' Example: a value of 2.5 with factor 4 becomes 10. Blank or non-numeric values are
            ' left unchanged.
            If DBFormel = "Faktor anwenden" Then
                Dim DBWertFaktor As String = Nothing
                DBWertFaktor = AusgabeWert
                If DBKatID <> "" Then
                    If Not rsDatenAdo.EOF Then rsDatenAdo.MoveFirst()
                    rsDatenAdo.Find("DatumWert LIKE '" & CSVDatum & "'")
                    If Not rsDatenAdo.EOF Then
                        ZeitwertOriginal = rsDatenAdo.Fields(DBNr).Value & ""
                    End If
                End If
                If DBWertFaktor <> "" And IsNumeric(AusgabeWert) And IsNumeric(DBFaktor) Then
                    Dim dblWert As Double = CDbl(AusgabeWert)
                    AusgabeWert = dblWert * CDbl(DBFaktor)
                End If
            End If


            'Format und Eigenschaften prüfen
            If IsNumeric(AusgabeWert) And (DBTyp = "0" Or CDbl(DBTyp) = 1) Then
                ' Numeric values of types 0 and 1 are rounded to the configured 0 to 4 decimals,
                ' using the current culture's decimal separator. For example, 3.456 with 2
                ' decimals becomes 3.46. Any other decimal count leaves the text as it is.
                If CInt(DBkommastellen) = 0 Then
                    AusgabeWert = Format(CDbl(AusgabeWert), "0")
                ElseIf CInt(DBkommastellen) = 1 Then
                    AusgabeWert = Format(CDbl(AusgabeWert), "0.0")
                ElseIf CInt(DBkommastellen) = 2 Then
                    AusgabeWert = Format(CDbl(AusgabeWert), "0.00")
                ElseIf CInt(DBkommastellen) = 3 Then
                    AusgabeWert = Format(CDbl(AusgabeWert), "0.000")
                ElseIf CInt(DBkommastellen) = 4 Then
                    AusgabeWert = Format(CDbl(AusgabeWert), "0.0000")
                End If
            End If
            ' Text in a numeric type, or a number outside the configured range, ends the call
            ' before anything is written.
            If (DBTyp = "0" Or DBTyp = "1") And AusgabeWert <> "" And Not IsNumeric(AusgabeWert) Then
                rsBtAdo.Close()
                rsBtAdo = Nothing
                rsDatenAdo.Close()
                rsDatenAdo = Nothing
                Exit Sub
            End If
            If IsNumeric(AusgabeWert) And IsNumeric(DBWertebereichMin) Then
                If CSng(AusgabeWert) < CSng(DBWertebereichMin) Then
                    rsBtAdo.Close()
                    rsBtAdo = Nothing
                    rsDatenAdo.Close()
                    rsDatenAdo = Nothing
                    Exit Sub
                End If
            End If
            If IsNumeric(AusgabeWert) And IsNumeric(DBWertebereichMax) Then
                If CSng(AusgabeWert) > CSng(DBWertebereichMax) Then
                    rsBtAdo.Close()
                    rsBtAdo = Nothing
                    rsDatenAdo.Close()
                    rsDatenAdo = Nothing
                    Exit Sub
                End If
            End If

            ' Time-of-day values are turned into HH:mm. A value of at most two characters gets
            ' ":00" and separators become colons, so "8" becomes "08:00" and "14.30" becomes
            ' "14:30". Text that still does not read as a time is stored as empty.
            If (ParameterUhrzeit = Parameter Or DBTyp = "3") And IsNumeric(AusgabeWert) Then
                ParameterZuordnung = AusgabeWert   '08.12.2015 Parameterzuordnung gleicht Parameter, dann den Wert übernehmen
                DBLängeZeitwert = Len(ParameterZuordnung)
                If DBLängeZeitwert <= 2 Then ParameterZuordnung = ParameterZuordnung & ":00"
                ParameterZuordnung = Replace(ParameterZuordnung, ",", ":")
                ParameterZuordnung = Replace(ParameterZuordnung, ".", ":")
                ParameterZuordnung = Replace(ParameterZuordnung, "/", ":")
                ParameterZuordnung = Replace(ParameterZuordnung, " ", ":")
                If IsDate(ParameterZuordnung) Then
                    AusgabeWert = Format(CDate(ParameterZuordnung), "HH:mm")
                Else
                    AusgabeWert = ""
                End If
            End If

            DBWert = ""

            CSVDatum = CDate(DBDatum).ToOADate()
            If Not rsDatenAdo.EOF Then rsDatenAdo.MoveFirst()
            ' Searches from the first row for the record of this day.
            rsDatenAdo.Find("Datumwert = '" & CSVDatum & "' ")
            If Not rsDatenAdo.EOF Then
                ZeitwertOriginal = rsDatenAdo.Fields(DBNr).Value & ""
                ' An existing non-empty cell is replaced only when the overwrite checkbox is
                ' ticked, while an empty cell is always filled. Values are stored with a comma as
                ' decimal separator, and InDBGeschriebenFlagMB records that a write happened.
                If ZeitwertOriginal <> "" Then
                    If CBWertÜberschreiben.Checked = True Then
                        rsDatenAdo.Fields(DBNr).Value = Replace(AusgabeWert, ".", ",")
                        InDBGeschriebenFlagMB = True
                        rsDatenAdo.Update()
                    End If
                Else
                    rsDatenAdo.Fields(DBNr).Value = Replace(AusgabeWert, ".", ",")
                    InDBGeschriebenFlagMB = True
                    rsDatenAdo.Update()
                End If
                ZeitwertOriginal = ""
            Else
                ' No row exists for the day yet, so a new one is created holding the display date,
                ' the OADate key and the value.
                rsDatenAdo.AddNew()
                Dim StringDatumDT64 As String = Format(CDate(DBDatum), "dd.MM.yyyy")
                ' If the formatted date contains a slash, it is rebuilt from the OADate key. If
                ' that conversion fails, the code only beeps and keeps the first text.
                If StringDatumDT64.Contains("/") Then
                    Try 'Fehlerbehandlung für falsche Datumsfomate
                        Dim rsDatumDT64 As Date = DateTime.FromOADate(CSVDatum)
                        StringDatumDT64 = Format(rsDatumDT64, "dd.MM.yyy")
                    Catch ex As Exception
                        Beep()
                    End Try
                End If
                rsDatenAdo.Fields("Datum").Value = StringDatumDT64
                rsDatenAdo.Fields("DatumWert").Value = CSVDatum
                rsDatenAdo.Fields(DBNr).Value = Replace(AusgabeWert, ".", ",")
                InDBGeschriebenFlagMB = True
                rsDatenAdo.Update()
            End If
            ' Both recordsets are released here on the normal path, just as on each early exit.
            rsBtAdo.Close()
            rsBtAdo = Nothing
            rsDatenAdo.Close()
            rsDatenAdo = Nothing
        End If

    End Sub

End Class
