' Imports a whole month of measurement values into the tblSBW records of the selected setup
' (SBSetupID), with one event per day. For each parameter chosen in the combo boxes, it looks up
' the source table (KatID) and column (DBNr) in tblBt. It then reads that month's rows ordered by
' Datumwert and normalizes them into per-day string arrays indexed by row position. A second loop
' opens each day's tblSBW records, finds or adds the one whose EinstauZeitEin matches the day's
' begin time, and writes end times, durations, volumes and precipitation as OLE-date or number
' text. Days with no record at all only get a bare record, and the handler then calls itself again
' so that those records are filled in the next pass.
Imports ADODB
Imports dalneVia.dalneViaColumn
Imports VB = Microsoft.VisualBasic
Imports dalneVia
Imports ObreRix.GlobalModule
Imports DALTETECModulCollection.ModulFunktionen
Imports DALTETECModulCollection.ModulVariablen
Partial Public Class frmModule
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared state not declared here: SBSetupID selects the setup, SBNochmalEinlesenMeldung_Flag
    ''' suppresses the confirmation and SBNochmalEinlesenAusMB_Flag signals that another pass is
    ''' needed. rsDatenAdo and rsFDAdo are reused by every step, each opened, read and closed before
    ''' the next query opens it again.
    ''' </summary>
    Private Sub btSBWDatenAusMB_Click(sender As Object, e As EventArgs)
        ' 7 is the value MsgBox returns for the No button (MsgBoxResult.No), so answering No to
        ' the confirmation ends the import before anything is read.
        Const DAQdef As Integer = 7
        Dim i As Integer
        Dim i1 As Integer
        Dim s1 As String
        Dim s2 As String
        Dim sHH As String
        Dim sMM As String
        Dim sCh1 As String
        Dim sCh2 As String
        Dim iTage As Integer
        ' iTage, computed from the first day of the chosen month and year, bounds both the
        ' Datumwert query range and the per-day write loop further down.
        iTage = DaysInMonth(CDate("1." & udSBWMonatsZahl.Value & "." & udSBWMonatJahr.Value))
        ''-----------------------------
        Dim Datum_K(31) As String               ''vielliecht 35 zur Sicherheit ??
        ' Each array has 32 slots (indices 0 to 31) and is filled by row position in the source
        ' recordset, and slot i is later treated as day i+1. More than 32 source rows in the month
        ' would run past the end, and a day without a source row moves every later value one slot
        ' down.
        Dim Ende_K(31) As String
        Dim Dauer_K(31) As String
        Dim Menge_K(31) As String
        Dim Bemerkung_K(31) As String
        Dim Status_K(31) As String

        Dim EinlesenAZ_K As String
        Dim EinlesenDBNr As String

        ' Threshold for the Hmax values; an empty box counts as 0, in which case every
        ' non-negative numeric value reaches BE_1.
        Dim sSB_BE_Abm As String = Me.txSB_BE_Abm.Text
        If sSB_BE_Abm = "" Then sSB_BE_Abm = "0"

        ' Same row-position layout for the two overflow groups (KU and BU) and for precipitation;
        ' slots stay Nothing when the matching combo box is empty and are read as empty strings
        ' later.
        Dim Beginn_KU(31) As String
        Dim Ende_KU(31) As String
        Dim Dauer_KU(31) As String
        Dim Menge_KU(31) As String
        Dim Beginn_BU(31) As String
        Dim Ende_BU(31) As String
        Dim Dauer_BU(31) As String
        Dim Menge_BU(31) As String
        Dim Niederschlag(31) As String
        ''---------------------------------

        If SBSetupID = "" Then MsgBox("Keine 'Anlage' ausgewählt", MsgBoxStyle.OkOnly, "Fehler") : Exit Sub
        ' The confirmation is shown only while SBNochmalEinlesenMeldung_Flag is False; this
        ' handler sets it and never clears it, so the recursive second pass, and any later call
        ' while it stays True, starts without asking.
        If SBNochmalEinlesenMeldung_Flag = False Then
            If MsgBox("Datenübernahme gesamter Monat " & Format(CDate("1." & udSBWMonatsZahl.Value.ToString & "." & udSBWMonatJahr.Value.ToString), "MMMM yyy") & " starten?" & vbNewLine & vbNewLine _
            & "Hinweis:  Eventuell schon vorhandene Monatsdaten werden überschrieben!", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton1, "Datenübernahme für SB") = DAQdef Then Exit Sub
            SBNochmalEinlesenMeldung_Flag = True
        End If
        ' Each combo box names a parameter in tblBt. An empty box skips that whole read block and
        ' leaves its arrays empty, except the begin-time box, without which the import stops.
        Dim verBe As String = cbSB_BE_Beginn.Text
        Dim verBa As String = cbSB_BE_Ende.Text
        Dim verBd As String = cbSB_BE_Dauer.Text
        Dim verBy As String = cbSB_BE_Hmax.Text
        Dim verBx As String = cbSB_BE_maxZeitpunkt.Text
        Dim verKBe As String = cbSB_KU_Beginn.Text
        Dim verKBa As String = cbSB_KU_Ende.Text
        Dim verKBd As String = cbSB_KU_Dauer.Text
        Dim verKBm As String = cbSB_KU_m3.Text
        Dim verUBe As String = cbSB_BU_Beginn.Text
        Dim verUBa As String = cbSB_BU_Ende.Text
        Dim verUBd As String = cbSB_BU_Dauer.Text
        Dim verUBm As String = cbSB_BU_m3.Text
        Dim verNS As String = cbSB_Niederschlag.Text
        '-----------------------------------------------------------------

        ''Startzeit und Endzeit für SQL-Abfrage des Monates ermitteln
        Dim StartZeitMonat As Integer = CDate("1." & udSBWMonatsZahl.Value & "." & udSBWMonatJahr.Value).ToOADate
        ' With 31 days, EndeZeitMonat = 45352 + 31 - 1 = 45382, the OLE number of 31.3.2024; both
        ' bounds go into the SQL as quoted text.
        Dim EndeZeitMonat As Integer = CInt(StartZeitMonat) + iTage - 1 '' da erster Tag schon gerecchnet ist, 
        '' die vollen Tage von Startzeit herausrehcnen

        If Not verBy = "" Then
            ''Einlese AZ und DBNr ermitteln
            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM tblBt  WHERE Parameter = '" & Replace(verBy, "'", "''") & "'", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient) '' Abfrage starten
            ' tblBt maps the parameter to the table holding its values (KatID) and to the column
            ' (DBNr). Only the first matching row is read, and a parameter with no row fails here
            ' because the recordset is at EOF.
            EinlesenAZ_K = rsDatenAdo.Fields("KatID").Value & ""
            EinlesenDBNr = rsDatenAdo.Fields("DBNr").Value & ""

            rsDatenAdo.Close()
            rsDatenAdo = Nothing

            ' KatID is inserted as the table name without quoting, and rows come back in Datumwert
            ' order so that row i lines up with day i+1.
            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM  " & EinlesenAZ_K & "  WHERE Datumwert >= '" & StartZeitMonat & "' and Datumwert <= '" & EndeZeitMonat & "' ORDER BY Datumwert asc", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient) '' Abfrage starten

            i = 0
            Do Until rsDatenAdo.EOF
                s1 = rsDatenAdo.Fields(EinlesenDBNr).Value & ""
                Menge_K(i) = s1
                ' Only numeric values get a status, and s1 is converted for the comparison with
                ' the threshold. With a threshold of 5, a value of 7 gives BE_1 and 3 gives BE_0,
                ' while non-numeric text leaves the slot Nothing.
                If IsNumeric(s1) = True Then
                    If s1 >= CDbl(sSB_BE_Abm) Then
                        Status_K(i) = "BE_1"
                    Else
                        Status_K(i) = "BE_0"
                    End If
                End If
                i = i + 1
                rsDatenAdo.MoveNext()
            Loop
            rsDatenAdo.Close()
            rsDatenAdo = Nothing
        End If
        ' The begin time is mandatory: without it there is no start time to match or create tblSBW
        ' records, so the handler ends after the optional Hmax read.
        If verBe = "" Then Exit Sub

        '' Datum-Abfrage

        rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM tblBt  WHERE Parameter = '" & Replace(verBe, "'", "''") & "'", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient) '' Abfrage starten
        EinlesenAZ_K = rsDatenAdo.Fields("KatID").Value & ""
        EinlesenDBNr = rsDatenAdo.Fields("DBNr").Value & ""

        rsDatenAdo.Close()
        rsDatenAdo = Nothing

        rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM  " & EinlesenAZ_K & "  WHERE Datumwert >= '" & StartZeitMonat & "' and Datumwert <= '" & EndeZeitMonat & "' ORDER BY Datumwert asc", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient) '' Abfrage starten
        i = 0
        Do Until rsDatenAdo.EOF
            s1 = rsDatenAdo.Fields(EinlesenDBNr).Value & ""
            '' Problemabfrage 
            s1 = Replace(s1, ",", ".")
            ' Commas become dots, and a value holding a space, a dot and a colon is then treated
            ' as date plus time and cut to the part after the first space. For example,
            ' "05,03,2024 14:30" becomes "14:30"; the day is re-attached later from the slot
            ' index.
            If Not s1 = "" Then
                If s1.Contains(" ") And s1.Contains(".") And s1.Contains(":") Then
                    i1 = s1.IndexOf(" ")
                    s1 = Microsoft.VisualBasic.Right(s1, s1.Length - i1 - 1)
                End If
            End If
            '' Problemabfrage ENDE
            Const BE_Sp1 As String = "BE_1"   '' alle Werte aus der <5 Spalte auswerten sonst nicht
            s2 = Status_K(i)
            ' A begin time is kept only when the same row's Hmax value reached the threshold
            ' (BE_1); otherwise the slot is blank and that day is skipped in the write loop.
            If IsDate(s1) = True And s2 = BE_Sp1 Then
                Datum_K(i) = s1
            Else
                Datum_K(i) = ""
            End If
            i = i + 1
            rsDatenAdo.MoveNext()
        Loop
        rsDatenAdo.Close()
        rsDatenAdo = Nothing
        ''Ende da
        ''-----------------------------------------------------------------------------------

        ''Zeit - Abfrage
        If Not verBa = "" Then
            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM tblBt  WHERE Parameter = '" & Replace(verBa, "'", "''") & "'", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient) '' Abfrage starten
            EinlesenAZ_K = rsDatenAdo.Fields("KatID").Value & ""
            EinlesenDBNr = rsDatenAdo.Fields("DBNr").Value & ""

            rsDatenAdo.Close()
            rsDatenAdo = Nothing

            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM  " & EinlesenAZ_K & "  WHERE Datumwert >= '" & StartZeitMonat & "' and Datumwert <= '" & EndeZeitMonat & "' ORDER BY Datumwert asc", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient) '' Abfrage starten
            i = 0
            Do Until rsDatenAdo.EOF
                s1 = rsDatenAdo.Fields(EinlesenDBNr).Value & ""
                '' Problemabfrage 
                s1 = Replace(s1, ",", ".")

                If Not s1 = "" Then
                    If s1.Contains(" ") And s1.Contains(".") And s1.Contains(":") Then
                        i1 = s1.IndexOf(" ")
                        s1 = Microsoft.VisualBasic.Right(s1, s1.Length - i1 - 1)
                    End If
                End If
                ' Midnight written as 24:00 or 00:00 is moved to 23:59:59, so the end stays on the
                ' same calendar day as the begin once the day is re-attached.
                If s1 = "24:00" Or s1 = "24:00:00" Or s1 = "00:00" Or s1 = "00:00:00" Then s1 = "23:59:59"
                '' Problemabfrage ENDE

                If IsDate(s1) = True Then
                    Ende_K(i) = s1
                Else
                    Ende_K(i) = ""
                End If

                i = i + 1
                rsDatenAdo.MoveNext()
            Loop
            rsDatenAdo.Close()
            rsDatenAdo = Nothing
        End If

        '--------------------------------
        ''Zeitpunkt der maximalen Einstauhöhe
        If Not verBx = "" Then
            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM tblBt  WHERE Parameter = '" & Replace(verBx, "'", "''") & "'", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient) '' Abfrage starten
            EinlesenAZ_K = rsDatenAdo.Fields("KatID").Value & ""
            EinlesenDBNr = rsDatenAdo.Fields("DBNr").Value & ""

            rsDatenAdo.Close()
            rsDatenAdo = Nothing

            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM  " & EinlesenAZ_K & "  WHERE Datumwert >= '" & StartZeitMonat & "' and Datumwert <= '" & EndeZeitMonat & "' ORDER BY Datumwert asc", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient) '' Abfrage starten
            i = 0
            Do Until rsDatenAdo.EOF
                ' Time of the maximum level: unlike the begin and end blocks, it is stored
                ' whatever the value and is only checked with IsDate when it is written to Res1.
                s1 = rsDatenAdo.Fields(EinlesenDBNr).Value & ""
                '' Problemabfrage 
                s1 = Replace(s1, ",", ".")
                If Not s1 = "" Then
                    If s1.Contains(" ") And s1.Contains(".") And s1.Contains(":") Then
                        i1 = s1.IndexOf(" ")
                        s1 = Microsoft.VisualBasic.Right(s1, s1.Length - i1 - 1)
                    End If
                End If
                ''Problemabfrage Ende
                Bemerkung_K(i) = s1
                i = i + 1
                rsDatenAdo.MoveNext()
            Loop
            rsDatenAdo.Close()
            rsDatenAdo = Nothing
        End If

        '--------------------------------
        ''Dauer Einstau
        If Not verBd = "" Then
            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM tblBt  WHERE Parameter = '" & Replace(verBd, "'", "''") & "'", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient) '' Abfrage starten
            EinlesenAZ_K = rsDatenAdo.Fields("KatID").Value & ""
            EinlesenDBNr = rsDatenAdo.Fields("DBNr").Value & ""

            rsDatenAdo.Close()
            rsDatenAdo = Nothing

            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM  " & EinlesenAZ_K & "  WHERE Datumwert >= '" & StartZeitMonat & "' and Datumwert <= '" & EndeZeitMonat & "' ORDER BY Datumwert asc", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient) '' Abfrage starten
            i = 0
            Do Until rsDatenAdo.EOF
                s1 = rsDatenAdo.Fields(EinlesenDBNr).Value & ""
                ' Only the comma is replaced here; the dotted value is checked again in the write
                ' loop, either as a number of hours or as an h:mm time.
                s1 = Replace(s1, ",", ".")
                Dauer_K(i) = s1
                i = i + 1
                rsDatenAdo.MoveNext()
            Loop
            rsDatenAdo.Close()
            rsDatenAdo = Nothing
        End If

        '-----------------------------------------------------------------
        '' Beginn Klärüberlauf
        If Not verKBe = "" Then
            ' The overflow blocks repeat the lookup-and-read pattern. Begin and end times go
            ' through the same trimming and IsDate check, while duration and volume values are
            ' copied as read, without the comma replacement applied to Dauer_K.
            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM tblBt  WHERE Parameter = '" & Replace(verKBe, "'", "''") & "'", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient) '' Abfrage starten
            EinlesenAZ_K = rsDatenAdo.Fields("KatID").Value & ""
            EinlesenDBNr = rsDatenAdo.Fields("DBNr").Value & ""

            rsDatenAdo.Close()
            rsDatenAdo = Nothing

            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM  " & EinlesenAZ_K & "  WHERE Datumwert >= '" & StartZeitMonat & "' and Datumwert <= '" & EndeZeitMonat & "' ORDER BY Datumwert asc", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient) '' Abfrage starten
            i = 0
            Do Until rsDatenAdo.EOF
                s1 = rsDatenAdo.Fields(EinlesenDBNr).Value & ""
                '' Problemabfrage 
                s1 = Replace(s1, ",", ".")
                If Not s1 = "" Then
                    If s1.Contains(" ") And s1.Contains(".") And s1.Contains(":") Then
                        i1 = s1.IndexOf(" ")
                        s1 = Microsoft.VisualBasic.Right(s1, s1.Length - i1 - 1)
                    End If
                End If
                ''Problemabfrage Ende
                If IsDate(s1) = True Then
                    Beginn_KU(i) = s1
                Else
                    Beginn_KU(i) = ""
                End If
                i = i + 1
                rsDatenAdo.MoveNext()
            Loop
            rsDatenAdo.Close()
            rsDatenAdo = Nothing
        End If

        '----------------------------------------------------------------------
        '' Ende Klärüberlauf
        If Not verKBa = "" Then
            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM tblBt  WHERE Parameter = '" & Replace(verKBa, "'", "''") & "'", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient) '' Abfrage starten
            EinlesenAZ_K = rsDatenAdo.Fields("KatID").Value & ""
            EinlesenDBNr = rsDatenAdo.Fields("DBNr").Value & ""

            rsDatenAdo.Close()
            rsDatenAdo = Nothing

            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM  " & EinlesenAZ_K & "  WHERE Datumwert >= '" & StartZeitMonat & "' and Datumwert <= '" & EndeZeitMonat & "' ORDER BY Datumwert asc", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient) '' Abfrage starten
            i = 0
            Do Until rsDatenAdo.EOF
                s1 = rsDatenAdo.Fields(EinlesenDBNr).Value & ""
                '' Problemabfrage Komma in Punkt 
                s1 = Replace(s1, ",", ".")
                If Not s1 = "" Then
                    If s1.Contains(" ") And s1.Contains(".") And s1.Contains(":") Then
                        i1 = s1.IndexOf(" ")
                        s1 = Microsoft.VisualBasic.Right(s1, s1.Length - i1 - 1)
                    End If
                End If
                ' Same midnight rule as for the storage end time, so the overflow end is
                ' re-attached to the same day as its begin.
                If s1 = "24:00" Or s1 = "24:00:00" Or s1 = "00:00" Or s1 = "00:00:00" Then s1 = "23:59:59"
                '' Problemabfrage ENDE
                If IsDate(s1) = True Then
                    Ende_KU(i) = s1
                Else
                    Ende_KU(i) = ""
                End If
                i = i + 1
                rsDatenAdo.MoveNext()
            Loop
            rsDatenAdo.Close()
            rsDatenAdo = Nothing
        End If
        '----------------------------------------------------------------------
        '' Dauer Klärüberlauf
        If Not verKBd = "" Then
            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM tblBt  WHERE Parameter = '" & Replace(verKBd, "'", "''") & "'", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient) '' Abfrage starten
            EinlesenAZ_K = rsDatenAdo.Fields("KatID").Value & ""
            EinlesenDBNr = rsDatenAdo.Fields("DBNr").Value & ""

            rsDatenAdo.Close()
            rsDatenAdo = Nothing

            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM  " & EinlesenAZ_K & "  WHERE Datumwert >= '" & StartZeitMonat & "' and Datumwert <= '" & EndeZeitMonat & "' ORDER BY Datumwert asc", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient) '' Abfrage starten
            i = 0
            Do Until rsDatenAdo.EOF
                s1 = rsDatenAdo.Fields(EinlesenDBNr).Value & ""
                Dauer_KU(i) = s1
                i = i + 1
                rsDatenAdo.MoveNext()
            Loop
            rsDatenAdo.Close()
            rsDatenAdo = Nothing
        End If
        ''-----------------------------------------------------------------------
        ''Menge Klärüberlauf
        If Not verKBm = "" Then
            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM tblBt  WHERE Parameter = '" & Replace(verKBm, "'", "''") & "'", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient) '' Abfrage starten
            EinlesenAZ_K = rsDatenAdo.Fields("KatID").Value & ""
            EinlesenDBNr = rsDatenAdo.Fields("DBNr").Value & ""

            rsDatenAdo.Close()
            rsDatenAdo = Nothing

            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM  " & EinlesenAZ_K & "  WHERE Datumwert >= '" & StartZeitMonat & "' and Datumwert <= '" & EndeZeitMonat & "' ORDER BY Datumwert asc", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient) '' Abfrage starten
            i = 0
            Do Until rsDatenAdo.EOF
                s1 = rsDatenAdo.Fields(EinlesenDBNr).Value & ""
                Menge_KU(i) = s1
                i = i + 1
                rsDatenAdo.MoveNext()
            Loop
            rsDatenAdo.Close()
            rsDatenAdo = Nothing
        End If
        ' ''---------------
        ''Beginn Beckenüberlauf
        If Not verUBe = "" Then
            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM tblBt  WHERE Parameter = '" & Replace(verUBe, "'", "''") & "'", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient) '' Abfrage starten
            EinlesenAZ_K = rsDatenAdo.Fields("KatID").Value & ""
            EinlesenDBNr = rsDatenAdo.Fields("DBNr").Value & ""

            rsDatenAdo.Close()
            rsDatenAdo = Nothing

            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM  " & EinlesenAZ_K & "  WHERE Datumwert >= '" & StartZeitMonat & "' and Datumwert <= '" & EndeZeitMonat & "' ORDER BY Datumwert asc", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient) '' Abfrage starten
            i = 0
            Do Until rsDatenAdo.EOF
                s1 = rsDatenAdo.Fields(EinlesenDBNr).Value & ""
                '' Problemabfrage 
                s1 = Replace(s1, ",", ".")
                If Not s1 = "" Then
                    If s1.Contains(" ") And s1.Contains(".") And s1.Contains(":") Then
                        i1 = s1.IndexOf(" ")
                        s1 = Microsoft.VisualBasic.Right(s1, s1.Length - i1 - 1)
                    End If
                End If
                ''Problemabfrage Ende
                If IsDate(s1) = True Then
                    Beginn_BU(i) = s1
                Else
                    Beginn_BU(i) = ""
                End If
                i = i + 1
                rsDatenAdo.MoveNext()
            Loop
            rsDatenAdo.Close()
            rsDatenAdo = Nothing
        End If
        '' ''----------------------------------------------------------------------
        '' '' Ende Beckenüberlauf
        If Not verUBa = "" Then
            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM tblBt  WHERE Parameter = '" & Replace(verUBa, "'", "''") & "'", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient) '' Abfrage starten
            EinlesenAZ_K = rsDatenAdo.Fields("KatID").Value & ""
            EinlesenDBNr = rsDatenAdo.Fields("DBNr").Value & ""

            rsDatenAdo.Close()
            rsDatenAdo = Nothing

            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM  " & EinlesenAZ_K & "  WHERE Datumwert >= '" & StartZeitMonat & "' and Datumwert <= '" & EndeZeitMonat & "' ORDER BY Datumwert asc", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient) '' Abfrage starten
            i = 0
            Do Until rsDatenAdo.EOF
                s1 = rsDatenAdo.Fields(EinlesenDBNr).Value & ""
                '' Problemabfrage 
                s1 = Replace(s1, ",", ".")
                If Not s1 = "" Then
                    If s1.Contains(" ") And s1.Contains(".") And s1.Contains(":") Then
                        i1 = s1.IndexOf(" ")
                        s1 = Microsoft.VisualBasic.Right(s1, s1.Length - i1 - 1)
                    End If
                End If
                If s1 = "24:00" Or s1 = "24:00:00" Or s1 = "00:00" Or s1 = "00:00:00" Then s1 = "23:59:59"
                '' Problemabfrage ENDE

                If IsDate(s1) = True Then
                    Ende_BU(i) = s1
                Else
                    Ende_BU(i) = ""
                End If
                i = i + 1
                rsDatenAdo.MoveNext()
            Loop
            rsDatenAdo.Close()
            rsDatenAdo = Nothing
        End If
        '' ''----------------------------------------------------------------------
        '' '' Dauer Beckenüberlauf
        If Not verUBd = "" Then
            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM tblBt  WHERE Parameter = '" & Replace(verUBd, "'", "''") & "'", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient) '' Abfrage starten
            EinlesenAZ_K = rsDatenAdo.Fields("KatID").Value & ""
            EinlesenDBNr = rsDatenAdo.Fields("DBNr").Value & ""

            rsDatenAdo.Close()
            rsDatenAdo = Nothing

            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM  " & EinlesenAZ_K & "  WHERE Datumwert >= '" & StartZeitMonat & "' and Datumwert <= '" & EndeZeitMonat & "' ORDER BY Datumwert asc", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient) '' Abfrage starten
            i = 0
            Do Until rsDatenAdo.EOF
                s1 = rsDatenAdo.Fields(EinlesenDBNr).Value & ""
                Dauer_BU(i) = s1
                i = i + 1
                rsDatenAdo.MoveNext()
            Loop
            rsDatenAdo.Close()
            rsDatenAdo = Nothing
        End If
        ''-----------------------------------------------------------------------
        ''Menge Beckenüberlauf

        If Not verUBm = "" Then
            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM tblBt  WHERE Parameter = '" & Replace(verUBm, "'", "''") & "'", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient) '' Abfrage starten
            EinlesenAZ_K = rsDatenAdo.Fields("KatID").Value & ""
            EinlesenDBNr = rsDatenAdo.Fields("DBNr").Value & ""

            rsDatenAdo.Close()
            rsDatenAdo = Nothing

            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM  " & EinlesenAZ_K & "  WHERE Datumwert >= '" & StartZeitMonat & "' and Datumwert <= '" & EndeZeitMonat & "' ORDER BY Datumwert asc", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient) '' Abfrage starten
            i = 0
            Do Until rsDatenAdo.EOF
                s1 = rsDatenAdo.Fields(EinlesenDBNr).Value & ""
                Menge_BU(i) = s1
                i = i + 1
                rsDatenAdo.MoveNext()
            Loop
            rsDatenAdo.Close()
            rsDatenAdo = Nothing
        End If
        '' ''----------------------------------------------------------------------
        ''Niederschlag
        If Not verNS = "" Then
            ' Precipitation values are copied as read and later written to each processed day
            ' record, whatever their content.
            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM tblBt  WHERE Parameter = '" & Replace(verNS, "'", "''") & "'", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient) '' Abfrage starten
            EinlesenAZ_K = rsDatenAdo.Fields("KatID").Value & ""
            EinlesenDBNr = rsDatenAdo.Fields("DBNr").Value & ""

            rsDatenAdo.Close()
            rsDatenAdo = Nothing

            rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM  " & EinlesenAZ_K & "  WHERE Datumwert >= '" & StartZeitMonat & "' and Datumwert <= '" & EndeZeitMonat & "' ORDER BY Datumwert asc", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient) '' Abfrage starten
            i = 0
            Do Until rsDatenAdo.EOF
                s1 = rsDatenAdo.Fields(EinlesenDBNr).Value & ""
                Niederschlag(i) = s1
                i = i + 1
                rsDatenAdo.MoveNext()
            Loop
            rsDatenAdo.Close()
            rsDatenAdo = Nothing
        End If
        '----------------------------------------------------------------------
        Dim vglA As Boolean = False
        Dim vglE As Boolean = False
        Dim Sp1_zt As String = ""
        Dim Sp4_zt As String = ""
        Dim Sp8_zt As String = ""
        Dim Sp9_zt As String = ""
        ' Cleared before the loop; any day that only gets a bare new record sets it again and
        ' triggers another pass at the end.
        SBNochmalEinlesenAusMB_Flag = False
        ' For-loop bounds are evaluated once on entry in Visual Basic, so assignments to iTage
        ' inside the loop do not change how many days are visited.
        For i = 0 To iTage - 1
            vglE = False
            s2 = ""
            ' Sp1_zt and Sp8_zt are reset per day, so a missing overflow begin leaves the derived
            ' duration unwritten instead of using an earlier day's begin.
            Sp1_zt = ""
            Sp8_zt = ""
            ' Opens the setup's tblSBW records whose EinstauzeitEin lies on day i, from
            ' StartZeitMonat+i up to but excluding the next day; for i = 2 in March 2024, that
            ' range is 45354 to 45355.
            rsFDAdo = dbOpenRs(Cn, "SELECT * FROM tblSBW WHERE SetupID = '" & Replace(SBSetupID, "'", "''") & "' and (EinstauzeitEin >= '" & (StartZeitMonat + i) & "' and EinstauzeitEin < '" & (StartZeitMonat + i + 1) & "') ORDER BY EinstauzeitEin asc", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
            If Not Datum_K(i) = "" Then
                ' A value that still has both a dot and a colon is used as a full date and time. A
                ' bare time is prefixed with day i+1 and the chosen month and year, so "14:30"
                ' with i = 2 becomes "3.3.2024 14:30". Anything else leaves s2 empty and the day
                ' is skipped.
                If Datum_K(i).Contains(".") And Datum_K(i).Contains(":") Then
                    s2 = Datum_K(i)
                ElseIf Datum_K(i).Contains(":") Then
                    s2 = CStr(i + 1) & "." & udSBWMonatsZahl.Value & "." & udSBWMonatJahr.Value & " " & Datum_K(i)
                Else
                    s2 = ""
                End If
                If IsDate(s2) = True Then
                    ' A "0:00" begin is stored as the bare day number ("45354"), and any other
                    ' time with eight decimals, so 3.3.2024 14:30 gives 45354.60416667. The search
                    ' below compares text exactly, so a record is only found again if its start
                    ' was stored in the same form.
                    If Datum_K(i) = "0:00" Then
                        sHH = Format(CDate(s2).ToOADate, "00000")
                    Else
                        sHH = Format(CDate(s2).ToOADate, "00000.00000000")
                    End If

                    ' Records already exist on this day, so the code looks for the one whose
                    ' EinstauZeitEin text equals sHH; a stored start with different digits counts
                    ' as no match.
                    If Not rsFDAdo.EOF = True Then
                        rsFDAdo.MoveFirst()
                        iTage = rsFDAdo.RecordCount

                        rsFDAdo.MoveFirst()
                        Do Until rsFDAdo.EOF
                            sMM = rsFDAdo.Fields("EinstauZeitEin").Value & ""
                            If sHH = sMM Then
                                vglA = True
                                Exit Do
                            Else
                                vglA = False
                            End If
                            rsFDAdo.MoveNext()
                        Loop
                        sCh1 = Menge_K(i) & ""
                        ' From here on, fields go to the current record. That is the record whose
                        ' start time matched, or the record just added when no start time matched.
                        If vglA = True Then rsFDAdo.Fields("Einstauhöhe").Value = sCh1 & ""

                        ' sHH is rebuilt in the same format as above before AddNew, so the new
                        ' record's start text matches what the next pass will compare against.
                        If vglA = False Then
                            If Datum_K(i) = "0:00" Then
                                sHH = Format(CDate(s2).ToOADate, "00000")
                            Else
                                sHH = Format(CDate(s2).ToOADate, "00000.00000000")
                            End If
                            rsFDAdo.AddNew()
                            rsFDAdo.Fields("SetupID").Value = SBSetupID
                            rsFDAdo.Fields("EinstauZeitEin").Value = sHH
                            rsFDAdo.Update()
                        End If

                        sCh1 = Ende_K(i) & ""
                        ' End time: an empty or unparsable slot skips end time and duration for
                        ' this record. 0:00 and 24:00 become 23:59:59 on the same day, so 3.3.2024
                        ' 23:59:59 gives 45354.99998843.
                        If IsDate(sCh1) Then
                            If sCh1 = "0:00" Or sCh1 = "24:00" Then
                                sCh1 = "23:59:59"
                                sCh1 = CStr(i + 1) & "." & udSBWMonatsZahl.Value & "." & udSBWMonatJahr.Value & " " & sCh1
                                sCh2 = Format(CDate(sCh1).ToOADate, "00000.00000000")
                            Else
                                sCh1 = CStr(i + 1) & "." & udSBWMonatsZahl.Value & "." & udSBWMonatJahr.Value & " " & sCh1
                                sCh2 = Format(CDate(sCh1).ToOADate, "00000.00000000")
                            End If

                            rsFDAdo.Fields("EinstauZeitAus").Value = sCh2 & ""
                            verBd = Dauer_K(i) & ""
                            ' Without a read duration, the hours are derived from the OLE numbers:
                            ' 14:30 to 17:00 on 3.3.2024 gives (45354.70833333 - 45354.60416667) *
                            ' 24 = 2.50. A "0:00" begin stored as the whole day number counts from
                            ' midnight.
                            If verBd = "" Then
                                If IsNumeric(sHH) And IsNumeric(sCh2) Then
                                    rsFDAdo.Fields("EinstauZeitDauer").Value = Format((CDbl(sCh2) - CDbl(sHH)) * 24, "0.00")
                                End If
                            ElseIf IsNumeric(verBd) Then
                                verBd = Replace(verBd, ".", ",")
                                Try
                                    rsFDAdo.Fields("EinstauZeitDauer").Value = Format(CDbl(verBd), "0.00")
                                Catch ex As Exception

                                End Try
                            ElseIf IsDate(verBd) And Len(verBd) <= 5 Then
                                Try
                                    Dim s_1 As String
                                    Dim s_2 As String
                                    Dim s_3 As String
                                    Dim d_1 As Double
                                    Dim i_1 As Integer
                                    i_1 = InStr(1, verBd, ":")
                                    If i_1 > 0 Then
                                        s_1 = Microsoft.VisualBasic.Left(verBd, i_1 - 1)
                                        s_2 = Microsoft.VisualBasic.Right(verBd, Len(verBd) - i_1)
                                        If IsNumeric(s_2) Then
                                            If CInt(s_2) > 0 Then
                                                d_1 = CInt(s_2) / 60
                                                s_2 = d_1.ToString
                                            Else
                                                s_2 = "0"
                                            End If
                                        End If
                                        d_1 = CInt(s_1) + CDbl(s_2)
                                        s_3 = d_1.ToString
                                        rsFDAdo.Fields("EinstauZeitDauer").Value = Format(CDbl(s_3), "0.00")
                                    End If
                                Catch ex As Exception

                                End Try
                            End If
                            rsFDAdo.Update()
                        End If

                        sCh1 = Menge_K(i) & ""
                        ' The level is written to the matched or newly added record alike; it is
                        ' saved by the next Update, either from a later field block or from the
                        ' final Update of the day.
                        rsFDAdo.Fields("Einstauhöhe").Value = sCh1 & ""

                        sHH = Bemerkung_K(i) & ""
                        ' The time of the maximum level gets the day prepended and is stored in
                        ' Res1 as OLE text like the other times; non-date text leaves Res1
                        ' untouched.
                        If IsDate(sHH) Then
                            sHH = CStr(i + 1) & "." & udSBWMonatsZahl.Value & "." & udSBWMonatJahr.Value & " " & sHH
                            sMM = Format(CDate(sHH).ToOADate, "00000.00000000")
                            rsFDAdo.Fields("Res1").Value = sMM & ""
                        End If

                        verKBe = Beginn_KU(i) & ""
                        ' Clarifier overflow begin follows the same day-prefixing and midnight
                        ' rule as the storage begin; Sp1_zt keeps the result for the duration
                        ' calculation below.
                        If IsDate(verKBe) Then
                            If verKBe = "0:00" Then
                                verKBe = CStr(i + 1) & "." & udSBWMonatsZahl.Value & "." & udSBWMonatJahr.Value & " " & verKBe
                                Sp1_zt = Format(CDate(verKBe).ToOADate, "00000")
                            Else
                                verKBe = CStr(i + 1) & "." & udSBWMonatsZahl.Value & "." & udSBWMonatJahr.Value & " " & verKBe
                                Sp1_zt = Format(CDate(verKBe).ToOADate, "00000.00000000")
                            End If
                            rsFDAdo.Fields("KlärÜberlaufZeitEin").Value = Sp1_zt & ""
                            rsFDAdo.Update()
                        End If
                        verKBa = Ende_KU(i) & ""
                        If IsDate(verKBa) Then
                            ' The overflow end uses the 23:59:59 midnight rule. The duration is
                            ' derived from Sp1_zt and Sp4_zt only when no duration was read and
                            ' both hold numbers; otherwise a numeric read value is stored.
                            If verKBa = "0:00" Or verKBa = "24:00" Then
                                verKBa = "23:59:59"
                                verKBa = CStr(i + 1) & "." & udSBWMonatsZahl.Value & "." & udSBWMonatJahr.Value & " " & verKBa
                                Sp4_zt = Format(CDate(verKBa).ToOADate, "00000.00000000")
                            Else
                                verKBa = CStr(i + 1) & "." & udSBWMonatsZahl.Value & "." & udSBWMonatJahr.Value & " " & verKBa
                                Sp4_zt = Format(CDate(verKBa).ToOADate, "00000.00000000")
                            End If
                            rsFDAdo.Fields("KlärÜberlaufZeitAus").Value = Sp4_zt & ""

                            verKBd = Dauer_KU(i) & ""

                            If verKBd = "" Then
                                If IsNumeric(Sp1_zt) And IsNumeric(Sp4_zt) Then
                                    rsFDAdo.Fields("KlärÜberlaufDauer").Value = Format((CDbl(Sp4_zt) - CDbl(Sp1_zt)) * 24, "0.00")
                                End If
                            ElseIf IsNumeric(verKBd) Then
                                rsFDAdo.Fields("KlärÜberlaufDauer").Value = Format(CDbl(verKBd), "0.00")
                            End If

                            rsFDAdo.Update()
                        Else
                            ' Without an end time, a read duration is still used: a value above 0
                            ' is written, zero or negative leaves the field as it is, and
                            ' non-numeric text, including an empty slot, clears the field.
                            verKBd = Dauer_KU(i) & ""
                            If IsNumeric(verKBd) Then
                                If verKBd > 0 Then
                                    rsFDAdo.Fields("KlärÜberlaufDauer").Value = Format(CDbl(verKBd), "0.00")
                                    rsFDAdo.Update()
                                End If
                            Else
                                rsFDAdo.Fields("KlärÜberlaufDauer").Value = ""
                                rsFDAdo.Update()
                            End If
                        End If

                        verKBm = Menge_KU(i) & ""
                        ' Volume: numbers above 0 are written, zero or negative leave the field as
                        ' it is, and anything non-numeric, including an empty slot, clears it.
                        If IsNumeric(verKBm) Then
                            If verKBm > 0 Then
                                rsFDAdo.Fields("KlärÜberlaufMengeM3").Value = verKBm & ""
                                rsFDAdo.Update()
                            End If
                        Else
                            rsFDAdo.Fields("KlärÜberlaufMengeM3").Value = ""
                            rsFDAdo.Update()
                        End If

                        ' The basin overflow blocks follow the clarifier overflow rules using
                        ' Sp8_zt and Sp9_zt. In the end-time branch, the derived or read duration
                        ' is saved by a later Update rather than one of its own.
                        verUBe = Beginn_BU(i) & ""
                        If IsDate(verUBe) Then
                            If verUBe = "0:00" Then
                                verUBe = CStr(i + 1) & "." & udSBWMonatsZahl.Value & "." & udSBWMonatJahr.Value & " " & verUBe
                                Sp8_zt = Format(CDate(verUBe).ToOADate, "00000")
                            Else
                                verUBe = CStr(i + 1) & "." & udSBWMonatsZahl.Value & "." & udSBWMonatJahr.Value & " " & verUBe
                                Sp8_zt = Format(CDate(verUBe).ToOADate, "00000.00000000")
                            End If
                            rsFDAdo.Fields("BeckenÜberlaufZeitEin").Value = Sp8_zt & ""
                            rsFDAdo.Update()
                        End If

                        verUBa = Ende_BU(i) & ""
                        If IsDate(verUBa) Then
                            If verUBa = "0:00" Or verUBa = "24:00" Then
                                verUBa = "23:59:59"
                                verUBa = CStr(i + 1) & "." & udSBWMonatsZahl.Value & "." & udSBWMonatJahr.Value & " " & verUBa
                                Sp9_zt = Format(CDate(verUBa).ToOADate, "00000.00000000")
                            Else
                                verUBa = CStr(i + 1) & "." & udSBWMonatsZahl.Value & "." & udSBWMonatJahr.Value & " " & verUBa
                                Sp9_zt = Format(CDate(verUBa).ToOADate, "00000.00000000")
                            End If
                            rsFDAdo.Fields("BeckenÜberlaufZeitAus").Value = Sp9_zt & ""
                            verUBd = Dauer_BU(i) & ""
                            If verUBd = "" Then
                                If IsNumeric(Sp8_zt) And IsNumeric(Sp9_zt) Then
                                    rsFDAdo.Fields("BeckenÜberlaufDauer").Value = Format((CDbl(Sp9_zt) - CDbl(Sp8_zt)) * 24, "0.00")
                                End If
                            ElseIf IsNumeric(verUBd) Then
                                rsFDAdo.Fields("BeckenÜberlaufDauer").Value = Format(CDbl(verUBd), "0.00")
                            End If
                        Else
                            verUBd = Dauer_BU(i) & ""
                            If IsNumeric(verUBd) Then
                                If verUBd > 0 Then
                                    rsFDAdo.Fields("BeckenÜberlaufDauer").Value = Format(CDbl(verUBd), "0.00")
                                    rsFDAdo.Update()
                                End If
                            Else
                                rsFDAdo.Fields("BeckenÜberlaufDauer").Value = ""
                                rsFDAdo.Update()
                            End If
                            rsFDAdo.Update()
                        End If

                        verUBm = Menge_BU(i) & ""
                        If IsNumeric(verUBm) Then
                            If verUBm > 0 Then
                                rsFDAdo.Fields("BeckenÜberlaufMengeM3").Value = verUBm & ""
                                rsFDAdo.Update()
                            End If
                        Else
                            rsFDAdo.Fields("BeckenÜberlaufMengeM3").Value = ""
                            rsFDAdo.Update()
                        End If

                        ' Precipitation is overwritten every time, with an empty string when no
                        ' value was read; the Update after it saves all pending changes of this
                        ' day's record.
                        verNS = Niederschlag(i) & ""
                        rsFDAdo.Fields("Niederschlag").Value = verNS & ""

                        rsFDAdo.Update()

                    Else
                        '' Datensatz neu anlegen
                        rsFDAdo.AddNew()
                        ' No record exists on this day yet, so only SetupID and the start time are
                        ' stored and the flag requests another pass. In that pass, the day query
                        ' finds this record and it is filled through the branch above.
                        rsFDAdo.Fields("SetupID").Value = SBSetupID
                        rsFDAdo.Fields("EinstauZeitEin").Value = sHH
                        rsFDAdo.Update()

                        SBNochmalEinlesenAusMB_Flag = True
                    End If
                End If
            End If
            ' Errors from closing are ignored, so the loop continues with the next day.
            Try
                rsFDAdo.Close()
                rsFDAdo = Nothing
            Catch ex As Exception
            End Try
        Next

        ' The recursive call runs the whole import again without the confirmation. When it
        ' finishes, both the inner and the outer call run dtpSBmonat_MouseUp, so it runs twice
        ' after a second pass.
        If SBNochmalEinlesenAusMB_Flag = True Then
            SBNochmalEinlesenAusMB_Flag = False
            btSBWDatenAusMB_Click(Nothing, Nothing)
        End If

        ' Called without a sender or event arguments once the day loop and any recursive pass have
        ' finished.
        dtpSBmonat_MouseUp(Nothing, Nothing)
    End Sub

End Class
