Imports System.IO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs hidden service codes typed into txBetriebstagebuchTyp and sets up the demo
    ''' installation. DALTETECRettungsring compares the lowercased text with each code in turn; most
    ''' codes are a keyword followed by the two-digit day of the month. A matching code may show
    ''' hidden controls, export registry licence slots to INI files, delete registry settings or
    ''' change flags under "Euro Add-in\DEM". The "typ" code fills and shows cbDemoTyp, whose
    ''' selection btDemoStart_Click turns into a type number and a demo database. btDemoStart_Click
    ''' then writes slot Liz0 and the expiry value dblDateV, which the "reg+" code deletes again.
    ''' </summary>
    Public Sub DALTETECRettungsring()
        'Beispiel: Kürzel+dd
        'Typ     dd...blendet die Auswahlbox für den BTB-Typ ein
        'Brand-  dd...deaktiviert das Branding 
        'Reg-    dd...löscht Registry ohne Dem
        'Reg+    dd...löscht Registry mit Dem
        'de      dd...blendet die Sprache Auswahlbox ein
        'en      dd...blendet die Sprache Auswahlbox ein
        'DALTETEC     dd...alle Module
        'Lizenzini  dd...Erstellt LizenzBackup.ini
        'MultiUserLizenz dd...Erstellt BTBOpenLiz.ini
        '70     dd...löscht DB Wechselzähler
        'ddMMyydd   dd...SBW freischalten - Code=30 Tage gültig
        'ddMMyydd   dd...EH3.1 und EH3.2 freischalten - Code=30 Tage gültig

        Dim TagBE As String = ""
        ' The suffix changes daily: on the 5th of a month every code ends in "05", so "Typ05"
        ' matches "typ05" only on that day.
        TagBE = Format(Now.Day, "00").ToString

        If txBetriebstagebuchTyp.Text.ToLower = LCase("sbsinfo" & TagBE) Or txBetriebstagebuchTyp.Text.ToLower = LCase("sbscode" & TagBE) Then
            ' Matching branches clear the text, so the branches after them see an empty text and
            ' run their Else parts. This hides GroupBox1 and the language box, and stores
            ' SBSallesEin as False.
            txBetriebstagebuchTyp.Text = ""
            MsgBox("Beispiel: Kürzel+dd" & vbCrLf _
                   & "Typ     dd...Blendet die Auswahlbox für den BTB-Typ ein" & vbCrLf _
                   & "Brand-  dd...deaktiviert das Branding" & vbCrLf _
                   & "Reg-  dd...löscht Registry ohne Dem" & vbCrLf _
                   & "Reg+  dd...löscht Registry mit Dem" & vbCrLf _
                   & "de     dd...blendet die Sprachauswahlbox ein" & vbCrLf _
                   & "en     dd...blendet die Sprachauswahlbox ein" & vbCrLf _
                   & "DALTETEC   dd...alle Module" & vbCrLf _
                   & "Lizenzini   dd...Erstellt LizenzBackup.ini" & vbCrLf _
                   & "MultiUserLizenz   dd...Erstellt BTBOpenLiz.ini" & vbCrLf _
                   & "70     dd...löscht DB Wechselzähler" & vbCrLf _
                   & "ddMMyydd    dd...SBW freischalten - Code=30 Tage gültig" & vbCrLf _
                   & "ddMMyydd    dd...EH3.1 und EH3.2 freischalten - Code=30 Tage gültig")
        End If

        ' These variables are shared by the INI export branches; each loop pass overwrites them
        ' with one registry slot.
        Dim Anlage1 As String 'Hashwert mit MultiUserZahl
        Dim Typ1 As String
        Dim DB1 As String
        Dim DBTB1 As String
        Dim NameAnlage1 As String
        Dim LizenzNr1 As String
        Dim UMSVersion1 As String

        If txBetriebstagebuchTyp.Text.ToLower = LCase("lizenzini" & TagBE) Then
            txBetriebstagebuchTyp.Text = ""
            Console.Beep(500, 200)
            Console.Beep(700, 200)
            Console.Beep(900, 200)

            If MsgBoxResult.No = MsgBox("BackupLizenz erstellen?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "DALTETEC") Then
                Exit Sub
            End If

            ' The existence check uses frmErstellen.INILizenzDatei, while the delete and every
            ' write below use INILizenzDatei.
            Dim LizFile As New FileInfo(frmErstellen.INILizenzDatei)
            If (LizFile.Exists) Then
                File.Delete(INILizenzDatei)
            End If
            Dim j As Integer
            ' Slots Liz1 to Liz20 are exported, including empty ones, which get empty values. The
            ' demo slot Liz0 is not exported.
            For j = 1 To 20
                Anlage1 = GetSetting("DALTETECBtNet", "Liz" & j, "BTBOPC", "")
                Typ1 = GetSetting("DALTETECBtNet", "Liz" & j, "BTBtyp", "")
                DB1 = GetSetting("DALTETECBtNet", "Liz" & j, "DBPfad", "")
                DBTB1 = GetSetting("DALTETECBtNet", "Liz" & j, "DBPfadTB", "")
                NameAnlage1 = GetSetting("DALTETECBtNet", "Liz" & j, "NameAnlage", "")
                LizenzNr1 = GetSetting("DALTETECBtNet", "Liz" & j, "LizenzNr", "")
                UMSVersion1 = GetSetting("DALTETECBtNet", "Liz" & j, "UMSVersion", "")

                ' The header entries are rewritten on each pass under the same keys, so the file
                ' holds them once.
                iniW("Wichtiger Hinweis", "Bitte in dieser Datei keine Änderungen vornehmen", "", INILizenzDatei)
                iniW("Wichtiger Hinweis", "Eine Änderung deaktiviert die Lizenz !!  ", "", INILizenzDatei)
                iniW("Wichtiger Hinweis", "", "", INILizenzDatei)
                iniW("Liz" & j, "BTBOPC", Anlage1, INILizenzDatei)
                ' The registry value BTBtyp is written under the key BTBtyp2.
                iniW("Liz" & j, "BTBtyp2", Typ1, INILizenzDatei)
                iniW("Liz" & j, "DBPfad", DB1, INILizenzDatei)
                iniW("Liz" & j, "DBPfadTB", DBTB1, INILizenzDatei)
                iniW("Liz" & j, "LizenzNr", LizenzNr1, INILizenzDatei)
                iniW("Liz" & j, "NameAnlage", NameAnlage1, INILizenzDatei)
                iniW("Liz" & j, "UMSVersion", UMSVersion1, INILizenzDatei)
                iniW("Liz" & j, "", "", INILizenzDatei)
            Next
        End If

        ' This code has no day suffix and does not clear the text, so the later checks still see
        ' "multiuserlizenz".
        If txBetriebstagebuchTyp.Text.ToLower = LCase("MultiUserLizenz") Then
            Console.Beep(500, 200)
            Console.Beep(700, 200)
            Console.Beep(900, 200)

            If MsgBoxResult.No = MsgBox("Multi-User-Lizenz erstellen?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "DALTETEC") Then
                Exit Sub
            End If

            Dim LizFile As New FileInfo(INIOpenLizDatei)
            If (LizFile.Exists) Then
                ' The old file is deleted first, so if no slot matches the selected plant, no file
                ' exists afterwards.
                File.Delete(INIOpenLizDatei)
            End If
            NameAnlage1 = ""
            Dim j As Integer
            For j = 1 To 10
                Anlage1 = GetSetting("DALTETECBtNet", "Liz" & j, "BTBOPC", "")
                Typ1 = GetSetting("DALTETECBtNet", "Liz" & j, "BTBtyp", "")
                DB1 = GetSetting("DALTETECBtNet", "Liz" & j, "DBPfad", "")
                DBTB1 = GetSetting("DALTETECBtNet", "Liz" & j, "DBPfadTB", "")
                NameAnlage1 = GetSetting("DALTETECBtNet", "Liz" & j, "NameAnlage", "")
                LizenzNr1 = GetSetting("DALTETECBtNet", "Liz" & j, "LizenzNr", "")

                ' Only "121" and "221" get readable names; any other type value is written
                ' unchanged.
                If Typ1 = "121" Then
                    Typ1 = "Kläranlage"
                ElseIf Typ1 = "221" Then
                    Typ1 = "Wasserwerk"
                End If

                ' The first slot of Liz1 to Liz10 whose name equals the selected plant's text is
                ' written to [OpenLiz1]. Exit For ensures that at most one slot is exported.
                If NameAnlage1 = cbMainAnlage.Text Then
                    iniW("Hinweis", "Bitte in Rubrik [OpenLiz1] Einstellungen ändern oder eintragen...", "", INIOpenLizDatei)
                    iniW("Hinweis", "BTBtyp2", "Kläranlage oder Wasserwerk", INIOpenLizDatei)
                    iniW("Hinweis", " ", " ", INIOpenLizDatei)
                    iniW("OpenLiz1", "NameAnlage", NameAnlage1, INIOpenLizDatei)
                    iniW("OpenLiz1", "BTBtyp2", Typ1, INIOpenLizDatei)
                    iniW("OpenLiz1", "DBPfad", DB1, INIOpenLizDatei)
                    iniW("OpenLiz1", "DBPfadTB", DBTB1, INIOpenLizDatei)
                    iniW("OpenLiz1", " ", " ", INIOpenLizDatei)
                    Exit For
                End If
            Next
        End If

        ' Same export as the code without suffix. Because that check requires the exact text, only
        ' one of the two branches runs per call.
        If txBetriebstagebuchTyp.Text.ToLower = LCase("MultiUserLizenz" & TagBE) Then
            Console.Beep(500, 200)
            Console.Beep(700, 200)
            Console.Beep(900, 200)

            If MsgBoxResult.No = MsgBox("Multi-User-Lizenz erstellen?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "DALTETEC") Then
                Exit Sub
            End If

            Dim LizFile As New FileInfo(INIOpenLizDatei)
            If (LizFile.Exists) Then
                File.Delete(INIOpenLizDatei)
            End If
            NameAnlage1 = ""
            Dim j As Integer
            For j = 1 To 10
                Anlage1 = GetSetting("DALTETECBtNet", "Liz" & j, "BTBOPC", "")
                Typ1 = GetSetting("DALTETECBtNet", "Liz" & j, "BTBtyp", "")
                DB1 = GetSetting("DALTETECBtNet", "Liz" & j, "DBPfad", "")
                DBTB1 = GetSetting("DALTETECBtNet", "Liz" & j, "DBPfadTB", "")
                NameAnlage1 = GetSetting("DALTETECBtNet", "Liz" & j, "NameAnlage", "")
                LizenzNr1 = GetSetting("DALTETECBtNet", "Liz" & j, "LizenzNr", "")

                If Typ1 = "121" Then
                    Typ1 = "Kläranlage"
                ElseIf Typ1 = "221" Then
                    Typ1 = "Wasserwerk"
                End If

                If NameAnlage1 = cbMainAnlage.Text Then
                    iniW("Hinweis", "Bitte in Rubrik [OpenLiz1] Einstellungen ändern oder eintragen...", "", INIOpenLizDatei)
                    iniW("Hinweis", "BTBtyp2", "Kläranlage oder Wasserwerk", INIOpenLizDatei)
                    iniW("Hinweis", " ", " ", INIOpenLizDatei)
                    iniW("OpenLiz1", "NameAnlage", NameAnlage1, INIOpenLizDatei)
                    iniW("OpenLiz1", "BTBtyp2", Typ1, INIOpenLizDatei)
                    iniW("OpenLiz1", "DBPfad", DB1, INIOpenLizDatei)
                    iniW("OpenLiz1", "DBPfadTB", DBTB1, INIOpenLizDatei)
                    iniW("OpenLiz1", " ", " ", INIOpenLizDatei)
                    Exit For
                End If
            Next
        End If

        If txBetriebstagebuchTyp.Text.ToLower = LCase("typ" & TagBE) Then
            txBetriebstagebuchTyp.Text = ""
            Console.Beep(500, 200)
            Console.Beep(700, 200)
            Console.Beep(900, 200)
            ' The list is filled only once, so repeated codes do not add duplicates. The order of
            ' the items fixes the indexes that btDemoStart_Click maps to type numbers.
            If cbDemoTyp.Items.Count = 0 Then
                cbDemoTyp.Items.Add("Betriebstagebuch für Kläranlagen")
                cbDemoTyp.Items.Add("Betriebstagebuch für Teiche und Kleinkläranlagen")
                cbDemoTyp.Items.Add("Betriebstagebuch für Wasserwerke")
                cbDemoTyp.Items.Add("Betriebstagebuch für Industrieanlagen")
                cbDemoTyp.Items.Add("Wartungskartei")
            End If
            cbDemoTyp.SelectedIndex = 0 ' Default-Anzeigeeinstellung
            GroupBox1.Visible = True
        Else
            GroupBox1.Visible = False
        End If

        If txBetriebstagebuchTyp.Text.ToLower = "brand-" + TagBE Then
            txBetriebstagebuchTyp.Text = ""
            Try
                Console.Beep(500, 200)
                Console.Beep(700, 200)
                Console.Beep(900, 200)
                ' Branding is turned off both in My.Settings and in the registry, and the form
                ' then closes. Errors are ignored.
                My.Settings.BrandAktivieren = False
                My.Settings.BrandFensterFix = False
                My.Settings.Save()
                SaveSetting("DALTETECBtNet", "frmMain", "BrandAktivieren", False)
                SaveSetting("DALTETECBtNet", "frmMain", "BrandFensterFix", False)
                Close()
            Catch ex As Exception
            End Try
        End If

        If txBetriebstagebuchTyp.Text.ToLower = "reg-" + TagBE Then
            txBetriebstagebuchTyp.Text = ""
            Dim LizenzDatei As String
            Try
                Console.Beep(500, 200)
                Console.Beep(700, 200)
                Console.Beep(900, 200)
                ' Answering No leaves the method at once, so none of the later codes are checked
                ' in this call.
                If MsgBoxResult.No = MsgBox("Reset- ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "DALTETEC") Then
                    Exit Sub
                End If
                ' Removes the whole DALTETECBtNet registry tree, including all Liz slots and the
                ' frmMain window settings. If this throws, the Catch skips the deletion of
                ' LizenzBackup.ini.
                DeleteSetting("DALTETECBtNet")
                LizenzDatei = Application.StartupPath & "\LizenzBackup.ini"
                Dim LizFile As New FileInfo(LizenzDatei)
                If (LizFile.Exists) Then
                    File.Delete(LizenzDatei)
                End If
            Catch ex As Exception
            End Try
        End If

        If txBetriebstagebuchTyp.Text.ToLower = LCase("reg+" & TagBE) Then
            txBetriebstagebuchTyp.Text = ""
            Dim LizenzDatei As String
            Try
                Console.Beep(500, 200)
                Console.Beep(700, 200)
                Console.Beep(900, 200)
                If MsgBoxResult.No = MsgBox("Total Reset+ ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "DALTETEC") Then
                    Exit Sub
                End If
                DeleteSetting("DALTETECBtNet")
                ' Unlike "reg-", this also removes dblDateV. As a result, the next demo start no
                ' longer finds an earlier expiry to keep.
                DeleteSetting("Euro Add-in", "DEM", "dblDateV")
                LizenzDatei = Application.StartupPath & "\LizenzBackup.ini"
                Dim LizFile As New FileInfo(LizenzDatei)
                If (LizFile.Exists) Then
                    File.Delete(LizenzDatei)
                End If
            Catch ex As Exception
            End Try
        End If

        If txBetriebstagebuchTyp.Text.ToLower = LCase("70" & TagBE) Then
            txBetriebstagebuchTyp.Text = ""
            Try
                Console.Beep(500, 200)
                Console.Beep(700, 200)
                Console.Beep(900, 200)
                If MsgBoxResult.No = MsgBox("70 Reset ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "DALTETEC") Then
                    Exit Sub
                End If
                ' Sets AL under "Euro Add-in\DEM" back to 0.
                SaveSetting("Euro Add-in", "DEM", "AL", 0)
            Catch ex As Exception
            End Try
        End If

        If txBetriebstagebuchTyp.Text.ToLower = LCase("de" & TagBE) Or txBetriebstagebuchTyp.Text.ToLower = LCase("en" & TagBE) Then
            txBetriebstagebuchTyp.Text = ""
            Console.Beep(500, 200)
            Console.Beep(700, 200)
            Console.Beep(900, 200)
            Label5.Visible = True
            cbSprachAuswahl.Visible = True
        Else
            Label5.Visible = False
            cbSprachAuswahl.Visible = False
        End If


        ' Each evaluation of any other text stores SBSallesEin as False. The value therefore stays
        ' True only until the next call without this code.
        If txBetriebstagebuchTyp.Text.ToLower = LCase("daltetec" & TagBE) Then
            txBetriebstagebuchTyp.Text = ""
            Console.Beep(500, 200)
            Console.Beep(700, 200)
            Console.Beep(900, 200)
            ' On No, nothing is stored, and the previous SBSallesEin value remains.
            If MsgBoxResult.No = MsgBox("Alle Module aktiv?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "DALTETEC") Then
                Exit Sub
            End If
            SaveSetting("Euro Add-in", "DEM", "SBSallesEin", True)
        Else
            SaveSetting("Euro Add-in", "DEM", "SBSallesEin", False)
        End If
    End Sub

    Private Sub txBetriebstagebuchTyp_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Forwards the text to DALTETECRettungsring, which evaluates the whole text against each
        ' code again.
        DALTETECRettungsring()
    End Sub

    Private Sub btDemoStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDemoStart.Click

        ' The flag is set before any check, so it stays True even when the database is missing and
        ' the method exits early.
        ErsterStartDerDemoFlag = True

        Dim TageLaufzeitDouble As Double

        Dim i As Integer = 0
        Dim NameDBVerzeichnis As String = ""
        Dim InstallDat As String = ""
        Dim DemoTage As String = "01"

        ' The default expiry is today plus 30 days, as an OA date number. For example, if today is
        ' 45000, the expiry is 45030.
        Dim LaufzeitDatum As DateTime = DateAdd(DateInterval.Day, 30, Now.Date)
        TageLaufzeitDouble = LaufzeitDatum.ToOADate

        Dim AktuAnlage As String = SerienNummer


        ' In English, only index 1 selects the drinking water demo; every other index uses the
        ' waste water demo with type 422. If nothing is selected, i stays 0 and the name stays
        ' empty. The file check below then fails and the demo is not set up.
        If Sprache = "e" Then
            Try
                If cbDemoTyp.SelectedIndex = 0 Then
                    i = 422
                    NameDBVerzeichnis = "eDemo_WasteW.mdb"
                ElseIf cbDemoTyp.SelectedIndex = 1 Then
                    i = 222
                    NameDBVerzeichnis = "eDemo_DrinkW.mdb"
                ElseIf cbDemoTyp.SelectedIndex = 2 Then
                    i = 422
                    NameDBVerzeichnis = "eDemo_WasteW.mdb"
                ElseIf cbDemoTyp.SelectedIndex = 3 Then
                    i = 422
                    NameDBVerzeichnis = "eDemo_WasteW.mdb"
                ElseIf cbDemoTyp.SelectedIndex = 4 Then
                    i = 422
                    NameDBVerzeichnis = "eDemo_WasteW.mdb"
                End If
            Catch ex As Exception
                ' The Catch path falls back to the German type 122 with Demo_DB_KA.mdb.
                i = 122
                NameDBVerzeichnis = "Demo_DB_KA.mdb"
            End Try
        Else
            If cbDemoTyp.SelectedIndex = 0 Then
                i = 122 'KA
                NameDBVerzeichnis = "Demo_DB_KA.mdb"
            ElseIf cbDemoTyp.SelectedIndex = 1 Then
                i = 222 'WW
                NameDBVerzeichnis = "Demo_DB_WW.mdb"
            ElseIf cbDemoTyp.SelectedIndex = 2 Then
                i = 322 'SBW
                NameDBVerzeichnis = "Demo_DB_TE.mdb"
            ElseIf cbDemoTyp.SelectedIndex = 3 Then
                i = 422
                NameDBVerzeichnis = "Demo_DB_IN.mdb"
            ElseIf cbDemoTyp.SelectedIndex = 4 Then
                i = 522
                NameDBVerzeichnis = "Demo_DB_WK.mdb"
            End If
        End If
        InstallDat = ""

        'Lizenzschlüssel 1/2 erstellen
        Dim AnlageMitKlein As String
        Dim Suchtext As String
        Dim AnlageTmp As String
        ' The key uses the first and last three characters of SerienNummer. For example,
        ' "177476987732" gives "177" and "732".
        If Len(AktuAnlage) >= 3 Then
            AnlageMitKlein = Microsoft.VisualBasic.Left(AktuAnlage, 3)
            AnlageTmp = Microsoft.VisualBasic.Right(AktuAnlage, 3)
        Else
            ' A shorter serial is replaced with this fixed number, giving "895" and "623".
            AktuAnlage = 895623
            AnlageMitKlein = Microsoft.VisualBasic.Left(AktuAnlage, 3)
            AnlageTmp = Microsoft.VisualBasic.Right(AktuAnlage, 3)
        End If

        Dim Suchtext2 As String


        ' dblDateV holds three times the expiry OA date, as written further below.
        Suchtext2 = GetSetting("Euro Add-in", "DEM", "dblDateV", "")

        If IsNumeric(Suchtext2) Then
            ' An earlier expiry is kept, so starting the demo again cannot extend it. For example,
            ' a stored "135090" gives 45030, which beats a new 45040. A stored value of another
            ' length, or one that is not earlier, sets the expiry to ten days ago. An empty or
            ' non-numeric value keeps the 30-day default.
            If Len(Suchtext2) = 6 Then
                Dim dblWert As Double = CDbl(Suchtext2) / 3
                If dblWert < TageLaufzeitDouble Then
                    TageLaufzeitDouble = dblWert
                Else
                    TageLaufzeitDouble = Now.Date.ToOADate - 10
                End If
            Else
                TageLaufzeitDouble = Now.Date.ToOADate - 10
            End If
        End If

        'Lizenzschlüssel 2/2 erstellen
        Dim sOrig As String
        ' The plain text joins serial parts, type, expiry and DemoTage. For example, "177", "732",
        ' 122, 45030 and "01" become "1777321224503001", which is then passed to CryptNG.
        sOrig = CryptNG(AnlageMitKlein & AnlageTmp & i & TageLaufzeitDouble & DemoTage, True)

        Dim AnlageTyp As String
        AnlageTyp = "Demo-Version"
        ' SelectedIndex 0 is the first item in the list, which is "Demo-Version" only if the list
        ' was empty before.
        cbMainAnlage.Items.Add(AnlageTyp)
        cbMainAnlage.SelectedIndex = 0 'Default-Anzeigeeinstellung

        BTBtyp = i
        GroupBox1.Visible = False
        txBetriebstagebuchTyp.Clear()
        cbSprachAuswahl.Visible = False
        Label5.Visible = False
        Dim LongStringDB As String
        LongStringDB = My.Application.Info.DirectoryPath & "\" & NameDBVerzeichnis
        Dim file As New FileInfo(LongStringDB)
        ' FileInfo.Exists is False for a missing file and also for a directory. An empty database
        ' name therefore ends here as well.
        If Not (file.Exists) Then
            Beep()
            If Sprache = "e" Then
                MsgBox("Database was not found. Please install the operating log again.")
            Else
                MsgBox("Datenbank wurde nicht gefunden. Bitte installieren Sie das Betriebstagebuch neu.")
            End If
            Exit Sub
        End If


        ' The demo is stored in slot Liz0, which the licence exports above do not read. DBPfadTB
        ' is not written for this slot.
        SaveSetting("DALTETECBtNet", "Liz0", "NameAnlage", "Demo-Version")
        SaveSetting("DALTETECBtNet", "Liz0", "DBPfad", LongStringDB)
        SaveSetting("DALTETECBtNet", "Liz0", "LizenzNr", sOrig)
        SaveSetting("DALTETECBtNet", "Liz0", "BTBTyp", i)
        SaveSetting("DALTETECBtNet", "Liz0", "BTBOPC", "Demo-Version")

        ' The stored value is three times the final expiry, so any cap applied above persists. For
        ' example, 45030 is stored as "135090".
        SaveSetting("Euro Add-in", "DEM", "dblDateV", (TageLaufzeitDouble * 3).ToString) 'TageLaufzeit-OA2

        SaveSetting("DALTETECBtNet", "frmMain", "EH3", "EH3_V17")
        SaveSetting("DALTETECBtNet", "frmMain", "SBW", "SBW_V17")
        SaveSetting("DALTETECBtNet", "frmMain", "AktuBTB", "Demo-Version")

        MsgBox("Bitte warten Sie einen Moment, es wird eine Datenbanküberprüfung durchgeführt.", MsgBoxStyle.Information, "Betriebstagebuch")
        ' BTBEinlesen runs only after the user closes the notice.
        BTBEinlesen()

        If Sprache = "e" Then
            MsgBox("Installation complete." & vbCrLf & "The operating log needs to be restarted.", MsgBoxStyle.Information)
        Else
            MsgBox("Die Installation ist abgeschlossen." & vbCrLf & "Das Betriebstagebuch muss neu gestartet werden.", MsgBoxStyle.Information)
        End If

        ' The form closes so that the program is restarted with the new Liz0 settings.
        Close()


    End Sub

End Class
