' Fields, declarations and the methods that the other frmMain parts call and that were missing.
Imports System.ComponentModel
Imports System.IO

Partial Public Class frmMain
    Private components As IContainer
    Private rsDatenAdo2 As ADODB.Recordset, rsWakaAdo As ADODB.Recordset, rsOPC2Ado As ADODB.Recordset, rsPWAdo As ADODB.Recordset
    Private strOPCStörungItem As String, strOPCStörungDatum As String, strOPCStörungText As String
    ''' <summary>
    ''' Set when ListViewfüllen fills the OPC lists from tblOPC; butStartQuickOPC_Click refuses to
    ''' start the capture while it is zero.
    ''' </summary>
    Friend OPCAnzahl As Integer
    ''' <summary>
    ''' Filled from the selected ListView1 row: the item text, then sub-items 1 and 3.
    ''' </summary>
    Private selLV1Idx As Integer, selLV1Kategorie As String, selLV1KatID As String
    Private btnConnectFlag As Boolean

    ' IsWow64Process (kernel32): no WOW64 layer here, so the call succeeds with False.
    Private Shared Function IsWow64Process(ByVal hProcess As IntPtr, ByRef wow64Process As Boolean) As Boolean
        ' The ByRef result is set before returning True, so a caller that checks the return value
        ' and then reads wow64Process always takes the non-WOW64 path.
        wow64Process = False
        Return True
    End Function

    ' Monthly report write: AusgabeWert for AusgabeDatum into table <KatID>, column <DBNr> of Cn (after 005's version).
    Private Sub InMBSpeichern()
        ' Reads AusgabeDBNr, AusgabeDatum and AusgabeWert, resolves the target table (KatID) and
        ' column (DBNr) through tblBt, then may clear, scale, round, reject or convert AusgabeWert
        ' before writing it to the row for that day; InDBGeschriebenFlagMB is set only when a
        ' write happens.
        Dim DBWert As String = "", ZeitwertOriginal As String, ParameterZuordnung As String = "", ParameterUhrzeit As String = ""
        Dim Parameter As String = "", DBKatIDWetter As String = "", DBNrWetter As String = "", ParameterWetter As String = ""
        Dim GdWerte14TageAbstand As String = "", DBDatum As Date
        Dim DBKatIDFremdwasserzufluss As String = "", DBNrFremdwasserzufluss As String = ""
        ' The same tblBt recordset serves several lookups; each Find follows a MoveFirst because
        ' Find searches forward from the current record.
        rsBtAdo = dbOpenRsTBL(Cn, "tblBt", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        If Not rsBtAdo.EOF Then rsBtAdo.MoveFirst()
        rsBtAdo.Find("DBNr = '" & AusgabeDBNr & "' ")
        ' If no tblBt row has this DBNr, Parameter stays empty.
        If Not rsBtAdo.EOF Then Parameter = rsBtAdo.Fields("Parameter").Value & ""
        ' A value with a time of day is cut to that day's midnight; a non-date ends the call with
        ' nothing written.
        If IsDate(AusgabeDatum) Then DBDatum = CDate(AusgabeDatum).Date Else rsBtAdo.Close() : rsBtAdo = Nothing : Exit Sub
        Dim rsKA = dbOpenRsTBL(Cn, "tblKA", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        If Not rsKA.EOF Then rsKA.MoveFirst()
        rsKA.Find("Grunddaten = 'FW_14TageAbstand' ")
        ' When tblKA has no FW_14TageAbstand entry, the text "False" is used; the 14-day rule
        ' below only runs when this is exactly the text "True".
        GdWerte14TageAbstand = If(rsKA.EOF, "False", rsKA.Fields("GdWerte").Value & "")
        rsKA.Close()
        rsBtAdo.MoveFirst()
        rsBtAdo.Find("Parameterzuweisung = 'Fremdwasserzufluss_l/s' ")
        ' KatID and DBNr of the infiltration-inflow parameter, compared with the target so that
        ' the 14-day rule touches only that one column.
        If Not rsBtAdo.EOF Then DBKatIDFremdwasserzufluss = rsBtAdo.Fields("KatID").Value & "" : DBNrFremdwasserzufluss = rsBtAdo.Fields("DBNr").Value & ""
        rsBtAdo.MoveFirst()
        rsBtAdo.Find("Parameterzuweisung = 'Wetterschlüssel' ")
        If Not rsBtAdo.EOF Then DBKatIDWetter = rsBtAdo.Fields("KatID").Value & "" : DBNrWetter = rsBtAdo.Fields("DBNr").Value & "" : ParameterWetter = rsBtAdo.Fields("Parameter").Value & ""
        rsBtAdo.MoveFirst()
        rsBtAdo.Find("Parameterzuweisung = 'Uhrzeit' ")
        ' The parameter assigned to "Uhrzeit"; when it is the current one, the value is turned
        ' into an HH:mm time further down.
        If Not rsBtAdo.EOF Then ParameterUhrzeit = rsBtAdo.Fields("Parameter").Value & ""
        ' DBDatum has no time part, so ToOADate gives a whole day count with no decimal separator,
        ' which can be matched by text against DatumWert and subtracted with CLng; the next day is
        ' this count plus 1.
        Dim CSVDatum As String = CDate(DBDatum).ToOADate()
        rsBtAdo.MoveFirst()
        rsBtAdo.Find("Parameter = '" & Parameter & "' ")
        ' Without a tblBt row for the parameter, only tblBt is open at this point, so only it is
        ' closed.
        If rsBtAdo.EOF Then rsBtAdo.Close() : rsBtAdo = Nothing : Exit Sub
        Dim DBKatID As String = rsBtAdo.Fields("KatID").Value & "", DBNr As String = rsBtAdo.Fields("DBNr").Value & ""
        Dim DBkommastellen As String = rsBtAdo.Fields("eKommaStellen").Value & ""
        ' Empty decimals mean 0, which rounds to whole numbers.
        If DBkommastellen = "" Then DBkommastellen = "0"
        Dim DBWertebereichMin As String = rsBtAdo.Fields("eWertebereichMin").Value & "", DBWertebereichMax As String = rsBtAdo.Fields("eWertebereichMax").Value & ""
        Dim DBFaktor As String = rsBtAdo.Fields("eFormelFaktor").Value & ""
        ' An empty or zero factor becomes 1, so "Faktor anwenden" can never turn a value into 0.
        If DBFaktor = "" Or DBFaktor = "0" Then DBFaktor = "1"
        ' With Sprache "e", commas in min, max and factor become points before they are tested and
        ' converted, e.g. "0,5" becomes "0.5".
        If Sprache = "e" Then DBWertebereichMin = Replace(DBWertebereichMin, ",", ".") : DBWertebereichMax = Replace(DBWertebereichMax, ",", ".") : DBFaktor = Replace(DBFaktor, ",", ".")
        Dim DBTyp As String = rsBtAdo.Fields("eTyp").Value & ""
        ' An empty type counts as "0", so the numeric checks and rounding below apply to it.
        If DBTyp = "" Then DBTyp = "0"
        Dim DBFormel As String = rsBtAdo.Fields("eFormel").Value & ""
        rsDatenAdo = dbOpenRsTBL(Cn, DBKatID, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        If DBKatIDFremdwasserzufluss = DBKatID And DBNrFremdwasserzufluss = DBNr And GdWerte14TageAbstand = "True" Then
            Dim diff As Integer
            ' Sorting by DatumWert makes MovePrevious step back one day-row at a time.
            rsDatenAdo3 = dbOpenRs(Cn, "SELECT DatumWert, [" & DBNr & "] FROM " & DBKatID & " order by DatumWert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            ' The days before this one, backwards from the last: the row before the first on or after it (or the last row).
            If Not rsDatenAdo3.EOF Then
                rsDatenAdo3.Find("DatumWert >= '" & CSVDatum & "'")
                If rsDatenAdo3.EOF Then rsDatenAdo3.MoveLast() Else rsDatenAdo3.MovePrevious()
            End If
            ' Stops at the latest earlier row whose column holds a value; diff is the gap in days,
            ' e.g. day 45000 against a value at 44990 gives 10.
            Do While Not rsDatenAdo3.BOF AndAlso Not rsDatenAdo3.EOF
                If rsDatenAdo3.Fields(DBNr).Value & "" <> "" Then
                    ' diff stays 0 when no earlier row has a value or its DatumWert is not
                    ' numeric, so the value is then cleared as well.
                    If IsNumeric(rsDatenAdo3.Fields("Datumwert").Value & "") Then diff = CLng(CSVDatum) - CLng(rsDatenAdo3.Fields("Datumwert").Value)
                    Exit Do
                End If
                rsDatenAdo3.MovePrevious()
            Loop
            rsDatenAdo3.Close()
            ' A cleared value is not skipped: the empty string passes the checks below and is
            ' written.
            If diff < 14 Then AusgabeWert = ""
        End If
        ' The product becomes the new text value, e.g. 12.5 with factor 2 gives 25.
        If DBFormel = "Faktor anwenden" AndAlso IsNumeric(AusgabeWert) AndAlso IsNumeric(DBFaktor) Then AusgabeWert = CDbl(AusgabeWert) * CDbl(DBFaktor)
        ' Types 0 and 1 with 0 to 4 decimals are rounded; with 3 decimals the format is "0.000",
        ' so 2.34567 becomes "2.346". Other decimal counts leave the value as it is.
        If IsNumeric(AusgabeWert) And (DBTyp = "0" Or DBTyp = "1") AndAlso CInt(DBkommastellen) >= 0 AndAlso CInt(DBkommastellen) <= 4 Then
            AusgabeWert = Format(CDbl(AusgabeWert), If(CInt(DBkommastellen) = 0, "0", "0." & New String("0"c, CInt(DBkommastellen))))
        End If
        ' Non-numeric text for a numeric type ends the call without a write; an empty value is let
        ' through.
        If (DBTyp = "0" Or DBTyp = "1") And AusgabeWert <> "" And Not IsNumeric(AusgabeWert) Then rsBtAdo.Close() : rsBtAdo = Nothing : rsDatenAdo.Close() : rsDatenAdo = Nothing : Exit Sub
        ' A bound that is empty or not numeric skips its check; with min 0 and max 100 a value of
        ' 120 is dropped without any write.
        If IsNumeric(AusgabeWert) And IsNumeric(DBWertebereichMin) Then If CSng(AusgabeWert) < CSng(DBWertebereichMin) Then rsBtAdo.Close() : rsBtAdo = Nothing : rsDatenAdo.Close() : rsDatenAdo = Nothing : Exit Sub
        If IsNumeric(AusgabeWert) And IsNumeric(DBWertebereichMax) Then If CSng(AusgabeWert) > CSng(DBWertebereichMax) Then rsBtAdo.Close() : rsBtAdo = Nothing : rsDatenAdo.Close() : rsDatenAdo = Nothing : Exit Sub
        If (ParameterUhrzeit = Parameter Or DBTyp = "3") And IsNumeric(AusgabeWert) Then
            ParameterZuordnung = AusgabeWert
            ' A whole hour such as "7" or "14" gets ":00" appended before parsing.
            If Len(ParameterZuordnung) <= 2 Then ParameterZuordnung = ParameterZuordnung & ":00"
            For Each c In {",", ".", "/", " "} : ParameterZuordnung = Replace(ParameterZuordnung, c, ":") : Next
            ' Commas, points, slashes and spaces all become colons, so "7,30" gives "7:30" and
            ' then "07:30"; text that still does not parse becomes an empty string, which is
            ' written.
            AusgabeWert = If(IsDate(ParameterZuordnung), Format(CDate(ParameterZuordnung), "HH:mm"), "")
        End If
        If Not rsDatenAdo.EOF Then rsDatenAdo.MoveFirst()
        ' The day row is found by its day count.
        rsDatenAdo.Find("Datumwert = '" & CSVDatum & "' ")
        If Not rsDatenAdo.EOF Then
            ZeitwertOriginal = rsDatenAdo.Fields(DBNr).Value & ""
            ' An existing value is replaced only when it is empty or overwriting is checked;
            ' otherwise the row and the written flag stay unchanged.
            If ZeitwertOriginal = "" OrElse CBWertÜberschreiben.Checked Then
                ' Points become commas, so "2.346" is stored as "2,346".
                rsDatenAdo.Fields(DBNr).Value = Replace(AusgabeWert, ".", ",")
                InDBGeschriebenFlagMB = True
                rsDatenAdo.Update()
            End If
        Else
            ' A day without a row gets a new one holding the Datum text, the day count and the
            ' value.
            rsDatenAdo.AddNew()
            rsDatenAdo.Fields("Datum").Value = Format(CDate(DBDatum), "dd.MM.yyyy").Replace("/", ".")
            rsDatenAdo.Fields("DatumWert").Value = CSVDatum
            rsDatenAdo.Fields(DBNr).Value = Replace(AusgabeWert, ".", ",")
            InDBGeschriebenFlagMB = True
            rsDatenAdo.Update()
        End If
        rsBtAdo.Close() : rsBtAdo = Nothing
        rsDatenAdo.Close() : rsDatenAdo = Nothing
    End Sub

    ' Waits pau seconds while the form keeps handling events.
    Sub Pause(ByVal pau As Single)
        ' Busy-waits on the clock; a zero or negative pau returns at once. Because DoEvents runs
        ' inside the loop, clicks and timer ticks can run other handlers during the wait.
        Dim time2 As Date = Now.AddSeconds(pau)
        Do While Now < time2
            Application.DoEvents()
        Loop
    End Sub

    ' Read now into the daily report (TB).
    Private Sub ButtonSofortTB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSofortTB.Click
        Me.Cursor = Cursors.WaitCursor
        ' The shared read below runs with only the TB output flag set.
        AusgabeTBFlag = True : AusgabeSBFlag = False : AusgabeMBFlag = False
        SofortAuslesenTagesbericht()
        Me.Cursor = Cursors.Default
        ' These are cleared afterwards, so the next read does not inherit this run's written flag
        ' or move approval.
        InDBGeschriebenFlagTB = False : QuelldateiVerschiebenGenehmigungTB = False : AusgabeTBFlag = False
        ToolStripStatusLabel3.Text = "" : ToolStripStatusLabel3.Visible = False
    End Sub

    Sub SofortAuslesenTagesbericht()
        ' Without a day range one pass reads the day in DTPAbfrageDatumTB; with a range there is
        ' one pass per day up to today.
        Dim Tage As Integer = 1
        ' The refresh timer stays stopped for the whole read and is started again on both exits.
        TimerOPCaktualisieren.Stop()
        RowZeitTBMBSB = Format(Now, "HH:mm:ss")
        If Not ListView1.Items.Cast(Of ListViewItem).Any(Function(li) li.Checked) Then
            MsgBox(If(Sprache = "e", "No parameter enabled !", "Es wurde kein Parameter aktiviert !"), MsgBoxStyle.Information)
            TimerOPCaktualisieren.Start()
            Exit Sub
        End If
        ' SchleifeExit is checked before each day; the DoEvents in the loop lets a stop click set
        ' it in the middle of a range.
        SchleifeExit = False
        If cbAbDatumEinlesenTB.Checked Then
            ' Time control is switched off for the range and remembered in ZeitsteuerungTB_Merker,
            ' so it can be switched on again at the end.
            If CBZeitsteuerungTB.Checked Then ZeitsteuerungTB_Merker = True : CBZeitsteuerungTB.Checked = False
            ' From the chosen day up to today, both read (as ZendaVex's day range).
            Tage = Math.Max(DateDiff(DateInterval.Day, DTPAbfrageDatumTB.Value.Date, Now.Date) + 1, 0)
            ' Maximum is at least 1, so the bar stays valid when there are 0 days.
            ProgressBarTB.Visible = True : ProgressBarTB.Minimum = 0 : ProgressBarTB.Value = 0 : ProgressBarTB.Maximum = Math.Max(Tage, 1)
            Button11.Visible = True
        End If
        For d As Integer = 1 To Tage
            If SchleifeExit Then Exit For
            If cbAbDatumEinlesenTB.Checked Then ProgressBarTB.PerformStep() : Application.DoEvents()
            ' With the previous-and-current-day option, reading starts one day earlier and runs
            ' twice: first the day before, then the chosen day.
            DatumFürVortagUndAktutagTB = DateAdd(DateInterval.Day, If(cbWerteVortagUndAktutagTB.Checked, -1, 0), DTPAbfrageDatumTB.Value.Date)
            For i As Integer = 1 To If(cbWerteVortagUndAktutagTB.Checked, 2, 1)
                WertHolenAusQuelleAuto_WertInDBspeichern()
                If cbTagInMonat.Checked Then MB_FehlendeFormelnBerechnen()
                DatumFürVortagUndAktutagTB = DateAdd(DateInterval.Day, 1, DatumFürVortagUndAktutagTB)
            Next
            ' The source file is archived only when something was written, the archive option is
            ' on and the move was approved.
            If InDBGeschriebenFlagTB And cbInArchivTB.Checked And QuelldateiVerschiebenGenehmigungTB Then
                Dim ArchivPfad As String = Path.GetDirectoryName(AktuellAusgeleseneDateiTB) & "\Archiv"
                Try
                    Directory.CreateDirectory(ArchivPfad)
                    ' The copy overwrites an earlier copy of the same name. Because the copy and
                    ' the delete share one Try, a failed copy leaves the source file in place, and
                    ' errors are not reported.
                    File.Copy(AktuellAusgeleseneDateiTB, ArchivPfad & "\" & Path.GetFileName(AktuellAusgeleseneDateiTB), True)
                    File.Delete(AktuellAusgeleseneDateiTB)
                Catch ex As Exception
                End Try
                ' Cleared so that the next day must write again before its file is archived.
                InDBGeschriebenFlagTB = False
            End If
            ' After a full range the picker stands on the day after the last day read.
            If cbAbDatumEinlesenTB.Checked Then DTPAbfrageDatumTB.Value = DateAdd(DateInterval.Day, 1, DTPAbfrageDatumTB.Value)
        Next
        TimerOPCaktualisieren.Start()
        Button11.Visible = False : ProgressBarTB.Visible = False
        ' Unchecking the range makes the next click read a single day again.
        cbAbDatumEinlesenTB.Checked = False
        ToolStripStatusLabel3.Visible = False
        If ZeitsteuerungTB_Merker Then CBZeitsteuerungTB.Checked = True : ZeitsteuerungTB_Merker = False
    End Sub

    ' Read now into the special-structure report (SB), for dtpAbfrageDatumSB.
    Private Sub ButtonSofortSB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSofortSB.Click
        AusgabeSBFlag = True : AusgabeMBFlag = False : AusgabeTBFlag = False
        SofortAuslesenSBW()
        AusgabeSBFlag = False
        ToolStripStatusLabel3.Text = "" : ToolStripStatusLabel3.Visible = False
    End Sub

    Sub SofortAuslesenSBW()
        TimerOPCaktualisieren.Stop()
        RowZeitTBMBSB = Format(Now, "HH:mm:ss")
        If Not ListView1.Items.Cast(Of ListViewItem).Any(Function(li) li.Checked) Then
            MsgBox(If(Sprache = "e", "No parameter enabled !", "Es wurde kein Parameter aktiviert !"), MsgBoxStyle.Information)
            TimerOPCaktualisieren.Start()
            Exit Sub
        End If
        ' A single read for the SB date, with no day loop.
        WertHolenAusQuelleAuto_WertInDBspeichern()
        If File.Exists(OPCDateiSB) Then File.Delete(OPCDateiSB)
        If File.Exists(OPCDateiSB2) Then File.Delete(OPCDateiSB2)
        ' The SB output files and the copied value list are cleared after the read, so the next
        ' read starts from nothing.
        OPCAusgabeWertArrLCopySB.Clear()
        TimerOPCaktualisieren.Start()
    End Sub

    ' Start/Stop of the live OPC capture (frmQuickOPCDA or frmQuickOPCUA).
    Private Sub butStartQuickOPC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btStartQuickOPC.Click
        ' The button caption holds the running state: "Stop" means a capture form is open.
        If btStartQuickOPC.Text = "Stop" Then
            ' ToList takes a snapshot first, because closing forms changes Application.OpenForms
            ' while it is being enumerated.
            For Each f In Application.OpenForms.OfType(Of Form).Where(Function(x) TypeOf x Is frmQuickOPCDA OrElse TypeOf x Is frmQuickOPCUA).ToList : f.Close() : Next
            OpcAktivFlag = False
            ' The off state is stored with SaveSetting, so it is kept after a restart.
            SaveSetting("DALTETECBtNet", "frmMain", "LoggerOPCEinAus", "0")
            btStartQuickOPC.Text = "Start"
            Exit Sub
        End If
        ' The OPC lists and OPCAnzahl made by ListViewfüllen from tblOPC as it is now, so a source saved since the start is captured.
        StartFlag = True
        ListViewfüllen()
        ' And binds tighter than Or, so this reads as: the type is neither DA nor UA, or no OPC
        ' parameter is counted.
        If CBTypOPC.Text <> "OPC(DA)" And CBTypOPC.Text <> "OPC(UA)" Or OPCAnzahl = 0 Then
            MsgBox(If(Sprache = "e", "No OPC parameter is set up and enabled.", "Es ist kein OPC-Parameter eingerichtet und aktiviert."), MsgBoxStyle.Information)
            Exit Sub
        End If
        ' Type, parameter, server and item are stored under the AktuBTB2 section.
        SaveSetting("DALTETECBtNet", AktuBTB2, "OPCTyp", CBTypOPC.Text)
        SaveSetting("DALTETECBtNet", AktuBTB2, "OPCParameter", selLV1Parameter & "")
        SaveSetting("DALTETECBtNet", AktuBTB2, "OPCServer", txtServerName.Text)
        SaveSetting("DALTETECBtNet", AktuBTB2, "OPCItem", txtItemName.Text)
        SaveSetting("DALTETECBtNet", "frmMain", "LoggerOPCEinAus", "1")
        OpcAktivFlag = True
        ' Only DA and UA get this far, so any type other than DA opens the UA form.
        If CBTypOPC.Text = "OPC(DA)" Then frmQuickOPCDA.Show() Else frmQuickOPCUA.Show()
        btStartQuickOPC.Text = "Stop"
        TimerOPCaktualisieren.Start()
    End Sub
    ' Stop button of the monthly-report day range.
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        ' Sets the shared stop flag that the day loops check before each day.
        SchleifeExit = True
        cbAbDatumEinlesen.Checked = False
    End Sub

    ' Resets all settings: every tblOPC row is deleted.
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' DefaultButton2 makes No the default, so pressing Enter cancels the reset.
        If MsgBoxResult.No = MsgBox(If(Sprache = "e", "Do you want to reset all data logger settings ?" & vbCrLf & "The settings of all parameters will be deleted.", "Achtung !" & vbCrLf & "Möchten Sie alle Datenlogger-Einstellungen der ausgewählten Betriebstagebuch Datenbank zurücksetzen ?" & vbCrLf & "Die Einstellungen aller Parameter werden gelöscht."), MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Achtung !") Then Exit Sub
        rsOPCAdo = dbOpenRsTBL(Cn, "tblOPC", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        If Not rsOPCAdo.EOF Then rsOPCAdo.MoveFirst()
        Do While Not rsOPCAdo.EOF
            ' After Delete the current record is gone; MoveNext steps on, so the loop runs until
            ' EOF and removes every row.
            rsOPCAdo.Delete()
            rsOPCAdo.MoveNext()
        Loop
        rsOPCAdo.Close() : rsOPCAdo = Nothing
        ' The list is rebuilt so the cleared settings show at once.
        ListViewfüllen()
    End Sub

    Private Sub CBTypCSV_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBTypCSV.SelectedIndexChanged
        ' A value found for the previous source type no longer applies.
        LabelErmittelterWert.Text = ""
    End Sub

    ' The item info (butOpcInfo, property value) is for OPC(DA) only.
    Private Sub CBTypOPC_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBTypOPC.SelectedIndexChanged
        butOpcInfo.Visible = (CBTypOPC.Text = "OPC(DA)")
        propertyValueTextBox.Visible = butOpcInfo.Visible
    End Sub

    Private Sub CBZielCSV_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBZielCSV.SelectionChangeCommitted
        ' Choosing Tagesbericht enables the interval box; other targets do not disable it here.
        If CBZielCSV.Text = "Tagesbericht" Then cbVerdichtungTB.Enabled = True
        ' Sonderbauwerk shows tab 1; every other target shows tab 0.
        TabControl2.SelectTab(If(CBZielCSV.Text = "Sonderbauwerk", 1, 0))
    End Sub

    Private Sub Label81_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label81.Click
    End Sub

    Private Sub txBEHmaxZeit_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txBEHmaxZeit.TextChanged
    End Sub

    ' Caches the selected row (the source setup itself loads on MouseUp/KeyUp).
    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        ' With nothing selected, the values cached for the last selection stay in place.
        If ListView1.SelectedItems.Count = 0 Then Exit Sub
        ' Column order: Parameter in the item text, Kategorie in sub-item 1, DBNr in sub-item 2
        ' and KatID in sub-item 3.
        selLV1Idx = ListView1.SelectedItems(0).Index
        selLV1Parameter = ListView1.SelectedItems(0).Text
        selLV1Kategorie = ListView1.SelectedItems(0).SubItems(1).Text
        selLV1DBNr = ListView1.SelectedItems(0).SubItems(2).Text
        selLV1KatID = ListView1.SelectedItems(0).SubItems(3).Text
        For Each l In {Label6, Label25, Label26, Label27, Label28} : l.Text = "Parameter: " & selLV1Parameter : Next
    End Sub

    ' Help and tutorial videos.
    Private Sub HilfeÖffnen(ByVal Datei As String)
        Try
            ' Process.Start opens a file or URL with the program registered for it.
            Process.Start(Datei)
        Catch
            ' A .chm gets a help message in the current language; any other file gets the German
            ' video message whatever Sprache is.
            MsgBox(If(Datei.EndsWith(".chm"), If(Sprache = "e", "Help could not be loaded.", "Hilfe konnte nicht geladen werden."), "Lernvideo konnte nicht geladen werden."))
        End Try
    End Sub
    Private Sub PictureBox15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox15.Click
        HilfeÖffnen(My.Application.Info.DirectoryPath & "\Hilfe\opc.swf")
    End Sub
    Private Sub PictureBox16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox16.Click
        HilfeÖffnen(My.Application.Info.DirectoryPath & "\Hilfe\opc.swf.html")
    End Sub
    Private Sub PictureBox17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox17.Click
        HilfeÖffnen(My.Application.Info.DirectoryPath & "\Hilfe\csv.swf")
    End Sub
    Private Sub PictureBox18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox18.Click
        HilfeÖffnen(My.Application.Info.DirectoryPath & "\Hilfe\csv.swf.html")
    End Sub
    Private Sub PictureBox25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox25.Click
        HilfeÖffnen("http://www.vendor.example/downloadNG/csv.swf")
    End Sub
    Private Sub PictureBox26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox26.Click
        HilfeÖffnen("http://www.vendor.example/downloadNG/opc.swf")
    End Sub
    Private Sub PictureBox5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox5.Click
        Dim PfadZu As String = GetSetting("DALTETECBtNet", "frmMain", "PfadZumBTB", "")
        ' If no path is stored, the default "" means nothing opens. English opens the file under
        ' Help, any other language the one under Hilfe.
        If PfadZu <> "" Then HilfeÖffnen(PfadZu & If(Sprache = "e", "\Help\OLNG_Help.chm", "\Hilfe\BTNG_Hilfe.chm"))
    End Sub

    ' Start-up reads (TB, MB, SB), going back nudStartTage days when asked.
    Private Sub TimerAusleseverzBeimStart_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerAusleseverzBeimStart.Tick
        ToolStripStatusLabel1.Text = ""
        ' The timer is stopped first so these start-up reads run only once.
        TimerAusleseverzBeimStart.Stop()
        If cbLoggerBeimStartAuslesenTB.Checked Then
            If cbBeiStart3TageVorherAuslesen.Checked Then
                ' Moving the date back nudStartTage days and turning on the range reads through
                ' today, e.g. 3 gives 4 days.
                DTPAbfrageDatumTB.Value = DateAdd(DateInterval.Day, -CInt(nudStartTage.Value), DTPAbfrageDatumTB.Value)
                cbAbDatumEinlesenTB.Checked = True
            End If
            ButtonSofortTB_Click(Nothing, Nothing)
        End If
        If cbLoggerBeimStartAuslesen.Checked Then
            ' Ten seconds pass between the start-up reads while the form keeps handling events.
            Pause(10)
            ButtonSofort_Click(Nothing, Nothing)
        End If
        If cbLoggerBeimStartAuslesenSB.Checked Then
            Pause(10)
            ButtonSofortSB_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub TimerLoggerEinAusInRegistry_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerLoggerEinAusInRegistry.Tick
        ' Each tick writes the on state again.
        SaveSetting("DALTETECBtNet", "frmMain", "LoggerEinAus", "1")
    End Sub

    ' A day-range read and time control exclude each other (as cbAbDatumEinlesenTB_MouseUp).
    Private Sub cbAbDatumEinlesen_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbAbDatumEinlesen.MouseUp
        If cbAbDatumEinlesen.Checked AndAlso CBZeitsteuerung.Checked Then
            ZeitsteuerungMB_Merker = True
            ' The flag remembers that time control was on before the day range switched it off.
            CBZeitsteuerung.Checked = False
        End If
    End Sub

    Private Sub cbAbDatumEinlesen_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbAbDatumEinlesen.CheckedChanged
        If Not cbAbDatumEinlesen.Checked Then ProgressBar2.Visible = False
    End Sub

    Private Sub cbOPCAutostart_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbOPCAutostart.MouseUp
        ' Saved at once on each click, so the choice is kept even if the program ends abnormally.
        My.Settings.cbOPCAutostart = cbOPCAutostart.Checked
        My.Settings.Save()
    End Sub

    ' Operating-hours offset: digits, "," and Backspace; stored in My.Settings.OPCoffset.
    Private Sub txOffsetBh_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txOffsetBh.KeyPress
        ' Pasted text is not filtered here; the Validating handler restores the saved value when
        ' the text is not numeric.
        If Not (Char.IsDigit(e.KeyChar) OrElse e.KeyChar = ","c OrElse e.KeyChar = ChrW(8)) Then e.Handled = True
    End Sub
    Private Sub txOffsetBh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txOffsetBh.Validating
        ' A numeric text such as "1,5" is saved; any other text is replaced by the last saved
        ' offset.
        If IsNumeric(txOffsetBh.Text) Then My.Settings.OPCoffset = txOffsetBh.Text : My.Settings.Save() Else txOffsetBh.Text = My.Settings.OPCoffset
    End Sub

    ' Digits and Backspace only.
    Private Sub NurZiffern(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMinutenTB.KeyPress, txtUpdateRate.KeyPress
        ' Shared by both boxes and also called for txtMinutenSB.
        If Not (Char.IsDigit(e.KeyChar) OrElse e.KeyChar = ChrW(8)) Then e.Handled = True
    End Sub
    Private Sub txtMinutenTB_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMinutenTB.Validated
        ' Clamped to 15 through 1440 minutes, e.g. "5" gives "15" and "2000" gives "1440"; empty
        ' or non-numeric text gives "60".
        txtMinutenTB.Text = If(IsNumeric(txtMinutenTB.Text), Math.Min(Math.Max(CLng(txtMinutenTB.Text), 15), 1440).ToString, "60")
    End Sub
    Private Sub txtMinutenSB_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMinutenSB.KeyPress
        TimerAbfrageZeitenSB.Start()
        ' Uses the same digit-and-Backspace filter as the other minute boxes.
        NurZiffern(sender, e)
    End Sub
    Private Sub txtMinutenSB_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMinutenSB.Validated
        ' Only "0" and empty are replaced with "60"; other values are kept.
        If txtMinutenSB.Text = "0" Or txtMinutenSB.Text = "" Then txtMinutenSB.Text = "60"
    End Sub

    ' OPC update rate in ms (at least 1, else 1000), used by the capture forms and the unit conversions.
    Private Sub txtUpdateRate_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUpdateRate.TextChanged, txtUpdateRate.Validated
        ' Runs on both TextChanged and Validated; e.g. "250" gives 250, while "0", empty text or a
        ' value above Integer.MaxValue gives 1000, so CInt cannot overflow.
        OPCUpdateRate = If(IsNumeric(txtUpdateRate.Text) AndAlso Val(txtUpdateRate.Text) >= 1 AndAlso Val(txtUpdateRate.Text) <= Integer.MaxValue, CInt(txtUpdateRate.Text), 1000)
    End Sub

    ' OPC server and item browsing, on the simulated server.
    Private Sub btOPCServerDialog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btOPCServerDialog.Click
        If CBTypOPC.Text = "OPC(UA)" Then
            ' For UA the endpoint URL becomes the server name; for DA it is the ProgID.
            If UaHostAndEndpointDialog1.ShowDialog(Me) = DialogResult.OK Then txtServerName.Text = UaHostAndEndpointDialog1.EndpointDescriptor.EndpointUrlString
        ElseIf OpcServerDialog1.ShowDialog(Me) = DialogResult.OK Then
            txtServerName.Text = OpcServerDialog1.ServerElement.ProgId
        End If
    End Sub
    Private Sub btOPCItemDialog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btOPCItemDialog.Click
        If CBTypOPC.Text = "OPC(UA)" Then
            ' The browse dialog starts from whatever server is in the text box at that moment.
            UaBrowseDialog1.EndpointDescriptor.EndpointUrlString = txtServerName.Text
            If UaBrowseDialog1.ShowDialog(Me) = DialogResult.OK Then txtItemName.Text = UaBrowseDialog1.NodeDescriptor.NodeId.ExpandedText
        Else
            OpcBrowseDialog1.ServerDescriptor.ServerClass = txtServerName.Text
            If OpcBrowseDialog1.ShowDialog(Me) = DialogResult.OK Then txtItemName.Text = OpcBrowseDialog1.NodeElement.ItemId
        End If
    End Sub

    ' One read of the DA item: value, time, quality or the error, in frmOPCInfo; plus the property propertyIdMaskedTextBox names.
    Private Sub butOpcInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOpcInfo.Click
        Dim info As New frmOPCInfo
        Try
            ' A single synchronous read; any failure, such as an unreachable server, goes to the
            ' Catch and its message is shown in the error field.
            Dim vtq = EasyDAClient1.ReadItem(txtServerName.Text, txtItemName.Text)
            info.Zeigen(vtq.Value & "", vtq.TimestampLocal.ToString, vtq.Quality.NumericalValue & "", "")
            ' The property is read only when the ID box holds a number.
            If IsNumeric(propertyIdMaskedTextBox.Text) Then propertyValueTextBox.Text = EasyDAClient1.GetPropertyValue("", txtServerName.Text, txtItemName.Text, CLng(propertyIdMaskedTextBox.Text)) & ""
        Catch ex As Exception
            info.Zeigen("", "", "", ex.Message)
        End Try
        ' The dialog opens both after a successful read and after an error.
        info.ShowDialog(Me)
    End Sub
End Class
