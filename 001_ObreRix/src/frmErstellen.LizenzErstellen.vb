' Links an operating-log database file to one of up to 20 license slots kept in the application's
' VB settings, then rewrites the license INI file from those slots. The connect button's handler
' checks the license number and plant name against the slots, rejects paths already bound to a
' slot, copies demo databases to a plant-specific name, and opens the shared ADO connection Cn on
' the result. When the opened file fails the IstTabelleInDBAdo check, DBUmstellen runs on the
' shared DBDatei path and reports failure through UmstellenFehlerFlag. The matching slot then gets
' the new path, a flag from tblKA, and a daily-report database path. The remaining handlers make
' three checkboxes mutually exclusive.
Imports System.IO
Imports ADODB

Partial Public Class frmErstellen
    Inherits System.Windows.Forms.Form

#Region "Variablen Deklaration"


#End Region

#Region "LizenzErstellen"
    '*****************************************************************
    '*****************************************************************
    '*  Lizenz erstellen                                    *
    '*****************************************************************
    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDBVerbinden.Click
        ' Or evaluates both sides, so an empty license number or the "Demo-Version" plant both
        ' abort before any slot is read.
        If txtLizenzNr.Text = "" Or ComboBox8.Text = "Demo-Version" Then
            If Sprache = "e" Then
                MsgBox("Please enter your license number. This can be obtained from the GARRAVAN", MsgBoxStyle.Critical, "Error")
            Else
                MsgBox("Bitte geben Sie Ihre Lizenznummer ein. Diese erhalten Sie von der GARRAVAN", MsgBoxStyle.Critical, "Lizenzfehler")
            End If
            Exit Sub
        End If

        '-------------------------------------------------------
        'Lizenz prüfen




        Dim TB_BTBtyp As String
        Dim X As Integer
        Dim TB_BTBOPC As String
        Dim LizenzNr As String
        Dim i As Integer
        Dim DBPfad As String
        Dim DBPfadTB As String
        Dim NameAnlage As String
        Dim Objdir2 As System.IO.FileInfo
        Dim Objdir1 As System.IO.FileInfo
        Dim UMSVersion As String

        ' Scans slots 1 to 20 for one whose license number and plant name both match
        ' case-insensitively; on a match the loop leaves TB_BTBtyp and the other values holding
        ' that slot's settings.
        For i = 1 To 20
            DBPfad = GetSetting(AppName:="DALTETECBtNet", Section:="Liz" & i, Key:="DBPfad")
            NameAnlage = GetSetting(AppName:="DALTETECBtNet", Section:="Liz" & i, Key:="NameAnlage")
            LizenzNr = GetSetting(AppName:="DALTETECBtNet", Section:="Liz" & i, Key:="LizenzNr")
            TB_BTBtyp = GetSetting(AppName:="DALTETECBtNet", Section:="Liz" & i, Key:="BTBtyp")
            If LCase(LizenzNr) = LCase(txtLizenzNr.Text) And LCase(NameAnlage) = LCase(ComboBox8.Text) Then
                Exit For
            End If
        Next
        ' A For loop that runs to the end leaves i at 21, so i > 20 means no slot matched.
        If i > 20 Then
            If Sprache = "e" Then
                MsgBox("This operating log has not yet been licensed." & vbNewLine & _
                       "Operation is canceled.", MsgBoxStyle.Exclamation, "Licensing")
            Else
                MsgBox("Dieses Betriebstagebuch ist noch nicht lizenziert." & vbNewLine & _
                       "Vorgang wird abgebrochen.", MsgBoxStyle.Exclamation, "Lizenzierung")
            End If
            Exit Sub
        End If

        'Datenbankpfad auf Vorhanden prüfen
        If txtPfadZurDB.Text = "" Then
            If Sprache = "e" Then
                MsgBox("Please enter the file path to the Operating log database.", 0, "Operating Log")
            Else
                MsgBox("Bitte geben Sie den Pfad zur Betriebstagebuch Datenbank an.", 0)
            End If
            Exit Sub
        End If

        'Test Datenbank in Lizenz vorhanden?
        '------------------------------------
        For i = 1 To 20

            Dim NameAnlagePlusDateiendung As String
            Dim AktuelleDateiVonWindows As String
            Dim IniDatei_NameAnlagePlusDateiendung As String
            DBPfad = GetSetting(AppName:="DALTETECBtNet", Section:="Liz" & i, Key:="DBPfad")
            NameAnlagePlusDateiendung = Path.GetFileName(DBPfad)

            IniDatei_NameAnlagePlusDateiendung = Path.GetFileName(txtPfadZurDB.Text)
            AktuelleDateiVonWindows = txtPfadZurDB.Text

            ' Same file name and same full path means this exact file is already bound, so the
            ' operation stops without asking.
            If LCase(NameAnlagePlusDateiendung) = LCase(IniDatei_NameAnlagePlusDateiendung) And LCase(DBPfad) = LCase(AktuelleDateiVonWindows) Then

                If Sprache = "e" Then
                    MsgBox("This database is already connected to an operating log." & vbNewLine & _
                           "Operation is canceled.", MsgBoxStyle.Exclamation, "Licensing")
                Else
                    MsgBox("Diese Datenbank ist bereits mit einem Betriebstagebuch verbunden." & vbNewLine & vbNewLine & _
                           "Vorgang wird abgebrochen.", MsgBoxStyle.Exclamation, "Lizenzierung")
                End If
                Exit Sub
            End If

            ' Same file name in a different folder only warns; DefaultButton2 makes No the
            ' default, and No aborts.
            If LCase(NameAnlagePlusDateiendung) = LCase(IniDatei_NameAnlagePlusDateiendung) And Not LCase(DBPfad) = LCase(AktuelleDateiVonWindows) Then

                If Sprache = "e" Then
                    If vbNo = MsgBox("This database is already connected to an operating log." & vbNewLine & vbNewLine & _
                           "Continue anyway?", MsgBoxStyle.Critical + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Licensing") Then
                        Exit Sub
                    End If
                Else
                    If vbNo = MsgBox("Hinweis! Diese Datenbank ist bereits mit einem Betriebstagebuch verbunden." & vbNewLine & vbNewLine & _
                           "Die aktuell bei '4...' angegebende Datenbank hat den gleichen Dateinamen jedoch einen anderen Speicherort (Dateipfad) als die aktuell verwendete Datenbank." & vbNewLine & vbNewLine & _
                           "Achtung! Es besteht die Möglichkeit der Verwechslung da folglich Datenbanken mit dem gleichem Dateinamen aktiv sind!" & vbNewLine & vbNewLine & _
                           "Es wird empfohlen den Vorgang abzubrechen!" & vbNewLine & vbNewLine & _
                           "Möchten Sie trotzdem fortfahren?", MsgBoxStyle.Critical + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Betriebstagebuch mit Datenbank verbinden") Then
                        Exit Sub
                    End If

                End If
            End If

        Next

        ' TB_BTBtyp still comes from the slot matched in the first loop; for a value such as
        ' "S1..." Mid takes the second character, giving X = 1.
        X = CInt(Mid(TB_BTBtyp, 2, 1))

        If X = 1 Then
            ' VB string literals have no escapes, so this looks for two literal backslashes, as at
            ' the start of a UNC path.
            If txtPfadZurDB.Text.Contains("\\") Then
                If Sprache = "e" Then

                    MsgBox("Network connections are only available in the PRO version of the operating log." & vbNewLine & vbNewLine & "Operation is canceled.", MsgBoxStyle.Information, "Licensing (Standard version)")
                Else
                    MsgBox("Netzwerkverbindungen sind nur in der PRO-Version des Betriebstagebuchs verfügbar." & vbNewLine & vbNewLine & "Vorgang wird abgebrochen.", MsgBoxStyle.Information, "Lizenzierung (Standardversion)")
                End If
                Exit Sub
            End If
        End If

        '*****Demo-Datenbank vorhanden??
        Dim ComboFileName As String
        Dim ComboFilePath As String
        Dim TxtFileName As String

        'Testen ob die Datenbank in den Installationsordner kopiert werden muss.
        TxtFileName = Path.GetFileName(txtPfadZurDB.Text)

        ' Only these exact demo file names trigger the copy to a plant-specific file.
        If TxtFileName = "Demo_DB_KA.mdb" Or TxtFileName = "Demo_DB_IN.mdb" Or TxtFileName = "Demo_DB_TE.mdb" _
        Or TxtFileName = "Demo_DB_WK.mdb" Or TxtFileName = "Demo_DB_WW.mdb" _
        Or TxtFileName = "eDemo_WasteW.mdb" Or TxtFileName = "eDemo_DrinkW.mdb" Then
            'Datenbank wurde verwendet. ----DANN Datenbank in den Installationsordner kopieren
            If Not ComboBox8.Text = "" Then
                ' ComboFileName starts with a backslash so it can be appended straight to this
                ' folder; for example "D:\BTB\Demo_DB_KA.mdb" with plant "Anlage1" in German gives
                ' "D:\BTB\Datenbank_Anlage1.mdb".
                ComboFilePath = Path.GetDirectoryName(txtPfadZurDB.Text)
                If Sprache = "e" Then
                    ComboFileName = "\Database_" & ComboBox8.Text & ".mdb"
                Else
                    ComboFileName = "\Datenbank_" & ComboBox8.Text & ".mdb"
                End If

                If File.Exists(ComboFilePath & ComboFileName) Then
                    If Sprache = "e" Then
                        MsgBox("The database " & vbNewLine & vbNewLine & ComboFilePath & ComboFileName & vbNewLine & vbNewLine & "already exists in the folder." & "Please use the existing database to connect them with operating log license." & vbNewLine & vbNewLine & "Operation is canceled.", MsgBoxStyle.Exclamation, "Licensing")
                    Else
                        MsgBox("Die Datenbank " & vbNewLine & vbNewLine & ComboFilePath & ComboFileName & vbNewLine & vbNewLine & "ist bereits im Ordner vorhanden. Bitte verwenden Sie die vorhandene Datenbank, um diese mit der Betriebstagebuch-Lizenz zu verbinden." & vbNewLine & vbNewLine & "Vorgang wird abgebrochen.", MsgBoxStyle.Exclamation, "Lizenzierung")
                    End If

                    Exit Sub
                Else
                    'Datenbank kopieren da nicht vorhanden---------------------
                    System.IO.File.Copy(txtPfadZurDB.Text, ComboFilePath & ComboFileName)
                    ' From here on the copied file, not the demo file, is the path that gets
                    ' linked and stored.
                    txtPfadZurDB.Text = ComboFilePath & ComboFileName
                End If
            End If
        End If

        '*****Demo-Datenbank vorhanden??


        '-------------------------------------------------------
        Dim AktuelleAnlageImCombo As String
        Dim AktuelleAnlageImComboAfterReset As String
        Dim AktuelleAnlage As String
        ' Both variables capture the same selection now, before the combo is stepped through later
        ' on; the selection is restored from them at the end.
        AktuelleAnlageImCombo = ComboBox8.SelectedItem
        AktuelleAnlageImComboAfterReset = ComboBox8.SelectedItem
        '-------------------------------------------------------
        '*****************************************************************
        LizenzNr = txtLizenzNr.Text
        DBPfad = txtPfadZurDB.Text


        Dim Versionierung As Boolean

        Dim Objdir3 As System.IO.FileInfo
        Dim Objdir4 As System.IO.FileInfo


        Dim ConnectToSokrates As Boolean = False
        ' Reset here so that a value left over from an earlier run cannot abort this one after
        ' DBUmstellen.
        UmstellenFehlerFlag = 0

        Dim Dbdatei_alterName As String


        ' Keeps the shared DBDatei value so the connection can be reopened on it after conversion.
        Dbdatei_alterName = DBDatei
' From here until On Error GoTo 0, any runtime error jumps to testende, which closes the form.
On Error GoTo testende
        Objdir3 = New System.IO.FileInfo(txtPfadZurDB.Text)
        If Objdir3.Exists = False Then
            Beep()
            If Sprache = "e" Then
                MsgBox("Database was not found.", MsgBoxStyle.OkOnly, "Operating Log NG")
            Else
                MsgBox("Datenbank wurde nicht gefunden.")
            End If

            Exit Sub
        End If

        ' Closing the existing connection may fail if it was never opened; Resume Next ignores
        ' that, and GoTo 0 then turns off error handling, so errors from the new Open propagate to
        ' the caller.
        On Error Resume Next
        Cn.Close()
        Cn = Nothing
        On Error GoTo 0
        Cn = New ConnectionClass
        With Cn
            .Provider = "Microsoft.Jet.OLEDB.4.0"
            .CursorLocation = CursorLocationEnum.adUseClient
            .Properties("Data Source").Value = txtPfadZurDB.Text
            .Open()
        End With


        ' The result picks between converting the file first and opening it directly.
        Versionierung = IstTabelleInDBAdo("tblOPC", Cn)
        'Testen ob die Tabelle zum Betriebstagebuch oder SK gehöre. True = SK Tabelle

        If Versionierung = False Then
            'DB umstellen


            DBDatei = txtPfadZurDB.Text
            ' DBUmstellen works on the shared DBDatei set just above and signals failure by
            ' setting UmstellenFehlerFlag to 1.
            DBUmstellen()

            If UmstellenFehlerFlag = 1 Then
                Exit Sub
            End If

            ConnectToSokrates = True
            ' In VB a string compares equal to Nothing when it is Nothing or empty, so both cases
            ' fall back to the current DBDatei.
            If Dbdatei_alterName = Nothing Then
                Dbdatei_alterName = DBDatei
            End If


            Objdir3 = New System.IO.FileInfo(Dbdatei_alterName)
            If Objdir3.Exists = False Then
                Beep()
                If Sprache = "e" Then
                    MsgBox("Database was not found.", MsgBoxStyle.OkOnly, "Operating Log NG")
                Else
                    MsgBox("Datenbank wurde nicht gefunden.")
                End If

            Else
                DBDatei = Dbdatei_alterName
                Cn = New ConnectionClass
                With Cn
                    .Provider = "Microsoft.Jet.OLEDB.4.0"
                    .CursorLocation = CursorLocationEnum.adUseClient
                    .Properties("Data Source").Value = DBDatei
                    .Open()
                End With
            End If

        Else
            DBDatei = txtPfadZurDB.Text
            Cn = New ConnectionClass
            With Cn
                .Provider = "Microsoft.Jet.OLEDB.4.0"
                .CursorLocation = CursorLocationEnum.adUseClient
                .Properties("Data Source").Value = DBDatei
                .Open()
            End With
        End If

        ' Slots are matched this time by plant name only, against the combo selection captured
        ' earlier; only the first match is processed because of the Exit For at the end of the
        ' block.
        X = 0
        DBPfad = txtPfadZurDB.Text
        For i = 1 To 20
            NameAnlage = GetSetting(AppName:="DALTETECBtNet", Section:="Liz" & i, Key:="NameAnlage")
            AktuelleAnlage = GetSetting(AppName:="DALTETECBtNet", Section:="Liz" & i, Key:="NameAnlage")
            DBPfadTB = GetSetting(AppName:="DALTETECBtNet", Section:="Liz" & i, Key:="DBPfadTB")
            If LCase(NameAnlage) = LCase(AktuelleAnlageImComboAfterReset) Then

                ' The flag is first stored as False, then overwritten from the tblKA lookup below.
                SaveSetting(AppName:="DALTETECBtNet", Section:="Liz" & i, Key:="UMSVersion", Setting:="False")

                rsKAAdo = dbOpenRsTBL(Cn, "tblKA", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                If Not rsKAAdo.EOF Then
                    ' Find searches forward from the current record, so the cursor is moved to the
                    ' first row before searching.
                    rsKAAdo.MoveFirst()
                End If
                rsKAAdo.Find("Grunddaten = 'UMSVersion' ", 0, SearchDirectionEnum.adSearchForward)
                ' A row with Grunddaten = 'UMSVersion' sets the slot's UMSVersion to True; no such
                ' row leaves it False.
                If rsKAAdo.EOF Then
                    SaveSetting(AppName:="DALTETECBtNet", Section:="Liz" & i, Key:="UMSVersion", Setting:="False")
                Else
                    SaveSetting(AppName:="DALTETECBtNet", Section:="Liz" & i, Key:="UMSVersion", Setting:="True")
                End If
                rsKAAdo.Close()
                rsKAAdo = Nothing

                Dim FehlerNrIntervall1 As Integer
                Dim FehlerNrIntervall2 As Integer
                FehlerNrIntervall1 = 70
                FehlerNrIntervall2 = 50

                ' A counter of database changes is kept under a separate settings key, with 0 when
                ' it is missing, and it is raised by one on every link.
                X = GetSetting("Euro Add-in", "DEM", "AL", 0)
                X = X + 1
                SaveSetting("Euro Add-in", "DEM", "AL", CStr(X))
                ' Example: a stored 50 becomes 51 and shows the warning, and so does any value up
                ' to 70; a stored 70 becomes 71 and takes the error branch.
                If X > FehlerNrIntervall2 And X <= FehlerNrIntervall1 Then
                    If Sprache = "e" Then
                        MsgBox("Watch Out! Please note. " & vbNewLine & "The repeated changing the database on a license is not allowed! This procedure was performed over 50 times." & vbNewLine & "The possible number of database change is now almost depleted.", MsgBoxStyle.Critical, "Licensing")

                    Else
                        MsgBox("Achtung! Bitte beachten. " & vbNewLine & "Das wiederholte Wechseln der Datenbank auf eine Lizenz ist nicht erlaubt!  Dieser Vorgang wurde bereits über 50 mal ausgeführt." & vbNewLine & "Die mögliche Anzahl der Datenbankwechsel ist nun fast aufgebraucht.", MsgBoxStyle.Critical, "Lizenzierung")
                    End If


                Else
                    If X > FehlerNrIntervall1 Then
                        If Sprache = "e" Then

                            MsgBox("Error No." & FehlerNrIntervall1, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "Licensing")
                        Else
                            MsgBox("Fehler Nr." & FehlerNrIntervall1, MsgBoxStyle.Critical, "Lizenzierung")
                        End If
                        ' Leaving the loop here skips saving the new path, but the combo refresh
                        ' and the INI rewrite below still run.
                        Exit For
                    End If
                End If
                SaveSetting(AppName:="DALTETECBtNet", Section:="Liz" & i, Key:="DBPfad", Setting:=DBPfad)
                If DBPfadTB <> "" Then
                    Dim DBPfadTBDateiname As String
                    Dim KompletterDBPfad As String
                    Dim UnderlineSokrates As String
                    Dim DateinameMitEndungDemodatenbank As String
                    Dim DateinameDateipfad As String


                    KompletterDBPfad = System.IO.Path.GetDirectoryName(DBPfad)
                    DateinameMitEndungDemodatenbank = System.IO.Path.GetFileName(DBPfad)
                    UnderlineSokrates = System.IO.Path.GetDirectoryName(DBPfadTB)
                    DateinameDateipfad = System.IO.Path.GetFileName(DBPfadTB)

                    ' Drops the first 12 characters of the stored daily-report file name, for
                    ' example "TagesberichtAnlage1.mdb" becomes "Anlage1.mdb", so it can be
                    ' compared with the main database's file name.
                    DBPfadTBDateiname = Strings.Right(DateinameDateipfad, Len(DateinameDateipfad) - 12)
                    If DBPfadTBDateiname <> DateinameMitEndungDemodatenbank Then
                        DBPfadTB = ""
                    End If
                End If

                'TestPruefen ob die DB vom Sokrates System stammt.



                DBPfadTB = txtPfadZurDBTB.Text
                ' An empty daily-report path field means a daily-report database is set up next to
                ' the main database.
                If DBPfadTB = "" Then
                    'Keine Tagesbericht DatenbankAnlegen.
                    'Aus der alten alten Datenbank keine extrahieren und Tabellen übernehmen.
                    'Datenbank in ANWENDUNGSPFAD Kopiern und auf Pfad kopieren!!!!!!
                    Dim KompletterDBPfad21 As String
                    Dim DateinameMitEndungDemodatenbank21 As String
                    Dim DateinameMitEndungDemodatenbankVonDB As String

                    KompletterDBPfad21 = System.IO.Path.GetDirectoryName(DBPfad)
                    DateinameMitEndungDemodatenbank21 = System.IO.Path.GetFileName(DBPfad)
                    ' For a main database "D:\BTB\Anlage1.mdb" this gives
                    ' "\TagesberichtAnlage1.mdb", and joined to the folder it becomes
                    ' "D:\BTB\TagesberichtAnlage1.mdb".
                    DateinameMitEndungDemodatenbankVonDB = "\Tagesbericht" & DateinameMitEndungDemodatenbank21

                    ' The template for the new daily-report file is either the path stored in slot
                    ' 0 or DemoTB_.mdb in the program folder.
                    If TBDemoWeiterVerwenden = True Then
                        DBPfadTB = GetSetting(AppName:="DALTETECBtNet", Section:="Liz" & 0, Key:="DBPfadTB")
                    Else
                        DBPfadTB = System.IO.Path.GetFullPath(System.Windows.Forms.Application.StartupPath & "\DemoTB_.mdb")
                    End If

                    Objdir3 = New System.IO.FileInfo(KompletterDBPfad21 & DateinameMitEndungDemodatenbankVonDB)
                    ' An existing daily-report file beside the main database is linked as it is,
                    ' and no copy is made.
                    If Objdir3.Exists = True Then

                        MsgBox("Eine Tagesbericht Datenbank mit dem Dateinamen" & vbNewLine & KompletterDBPfad21 & DateinameMitEndungDemodatenbankVonDB & vbNewLine & vbNewLine & _
                               "ist bereits vorhanden und wurde an die Hauptdatenbank gekoppelt." & vbNewLine & _
                               "Diese Einstellung kann auf dem TAB 'Datenbank Service' geändert werden.", MsgBoxStyle.Information, "Hinweis")

                        SaveSetting(AppName:="DALTETECBtNet", Section:="Liz" & i, Key:="DBPfadTB", Setting:=KompletterDBPfad21 & DateinameMitEndungDemodatenbankVonDB)

                        Call DBreparieren()

                        Exit For

                    End If


                    Objdir4 = New System.IO.FileInfo(DBPfadTB)
                    ' Without the template file no copy can be made, so the slot keeps no new
                    ' daily-report path.
                    If Objdir4.Exists = False Then
                        MsgBox("Die Tagesbericht Datenbank mit dem Dateinamen" & vbNewLine & DBPfadTB & vbNewLine & _
                               "wurde nicht gefunden. " & vbNewLine & vbNewLine & _
                               "Diese Datenbank wird vom Programm benötigt." & vbNewLine & _
                               "Bitte Installieren oder Updaten Sie das Betriebstagebuch neu." & vbNewLine & vbNewLine & _
                               "Vorgang wird abgebrochen.", MsgBoxStyle.Critical, "Fehler")
                        Exit For
                    Else
                        If TBDemoWeiterVerwenden = True Then


                            ' CnTB is closed before the copy and then reopened on the new copy, so
                            ' afterwards it points at the plant's own daily-report file.
                            CnTB.Close()
                            CnTB = Nothing

                            ' The destination is the same path checked at the existence test
                            ' above, so File.Copy, which does not overwrite, is not stopped by an
                            ' existing file here.
                            System.IO.File.Copy(DBPfadTB, KompletterDBPfad21 & DateinameMitEndungDemodatenbankVonDB)

                            CnTB = New ConnectionClass
                            With CnTB
                                .Provider = "Microsoft.Jet.OLEDB.4.0"

                                .CursorLocation = CursorLocationEnum.adUseClient
                                .Properties("Data Source").Value = KompletterDBPfad21 & DateinameMitEndungDemodatenbankVonDB
                                .Open()
                            End With


                        Else

                            System.IO.File.Copy(DBPfadTB, KompletterDBPfad21 & DateinameMitEndungDemodatenbankVonDB)
                        End If
                        '*****

                        SaveSetting(AppName:="DALTETECBtNet", Section:="Liz" & i, Key:="DBPfadTB", Setting:=KompletterDBPfad21 & DateinameMitEndungDemodatenbankVonDB)
                        ' DBreparieren runs only after the new daily-report path has been saved to
                        ' the slot.
                        Call DBreparieren()
                    End If

                Else
                    Dim DemoTBnewFileName As String
                    Dim KompletterDBTBPfad As String

                    Dim TBDatenbankComboFilePath As String
                    Dim TBDatenbankComboFileName As String
                    KompletterDBTBPfad = System.IO.Path.GetDirectoryName(DBPfad)
                    DemoTBnewFileName = System.IO.Path.GetFileName(DBPfad)

                    ' Builds the same "Tagesbericht" plus main-file-name path beside the main
                    ' database as in the other branch.
                    DemoTBnewFileName = KompletterDBTBPfad & "\Tagesbericht" & DemoTBnewFileName
                    DBPfadTB = System.IO.Path.GetFullPath(System.Windows.Forms.Application.StartupPath & "\DemoTB_.mdb")
                    TBDatenbankComboFilePath = System.IO.Path.GetDirectoryName(DBPfadTB)
                    TBDatenbankComboFileName = System.IO.Path.GetFileName(DBPfadTB)


                    If TBDatenbankComboFileName = "TagesberichtDatenbank_Demo-Version.mdb" Then


                        Objdir2 = New System.IO.FileInfo(DBPfadTB)
                        If Objdir2.Exists = True Then

                            ' AktuelleAnlage holds the plant name read from the current slot, so
                            ' the copy is named after that plant in the template's folder.
                            DemoTBnewFileName = TBDatenbankComboFilePath & "\TagesberichtDatenbank_" & AktuelleAnlage & ".mdb"
                            System.IO.File.Copy(DBPfadTB, DemoTBnewFileName)

                            SaveSetting(AppName:="DALTETECBtNet", Section:="Liz" & i, Key:="DBPfadTB", Setting:=DemoTBnewFileName)

                        End If
                    Else
                        Objdir1 = New System.IO.FileInfo(DBPfadTB)
                        ' An existing template file with UmzugBool False aborts with a message;
                        ' with UmzugBool True nothing is copied and the slot keeps its
                        ' daily-report path.
                        If Objdir1.Exists = True Then
                            If UmzugBool = False Then
                                MsgBox("Eine Tagesbericht Datenbank mit dem Dateinamen" & vbNewLine & DBPfadTB & vbNewLine & _
                                       "wurde gefunden. " & vbNewLine & vbNewLine & _
                                       "Auf TAB 'Datenbank Service' können Sie eine Tagesbericht-Datenbank' " & vbNewLine & _
                                       "NEU an diese Datenbank ankoppeln. " & vbNewLine & vbNewLine & _
                                       "Vorgang wird abgebrochen.", MsgBoxStyle.Critical, "Fehler")
                                Exit For
                            End If
                        Else
                            DemoTBnewFileName = TBDatenbankComboFilePath & "\TagesberichtDatenbank_" & AktuelleAnlage & ".mdb"
                            System.IO.File.Copy(DBPfadTB, DemoTBnewFileName)

                            SaveSetting(AppName:="DALTETECBtNet", Section:="Liz" & i, Key:="DBPfadTB", Setting:=DemoTBnewFileName)

                        End If
                    End If
                End If
                ' Only the first slot whose plant name matches is updated.
                Exit For
            End If
        Next

        frmMain.cbMainAnlage.Items.Clear()
        ' The flag is 1 only while the loop below changes ComboBox8.SelectedIndex, which leaves
        ' ComboBox8 on its last item.
        KlickWegFlag = 1
        For i = 0 To ComboBox8.Items.Count - 1
            ComboBox8.SelectedIndex = i
            frmMain.cbMainAnlage.Items.Add(ComboBox8.SelectedItem)
        Next
        KlickWegFlag = 0

        ' Restores the main form's plant selection to the one captured before the slots were
        ' changed.
        If AktuelleAnlageImCombo = "" Then
            frmMain.cbMainAnlage.SelectedItem = AktuelleAnlageImComboAfterReset
        Else
            frmMain.cbMainAnlage.SelectedItem = AktuelleAnlageImCombo
        End If


        Dim Objdir4b As System.IO.FileInfo
        ' The INI file is deleted and then built again from all 20 slots, so it reflects the
        ' settings written above.
        Objdir4b = New System.IO.FileInfo(INILizenzDatei)
        If Objdir4b.Exists = True Then
            System.IO.File.Delete(INILizenzDatei)
        End If
        For i = 1 To 20
            TB_BTBOPC = GetSetting(AppName:="DALTETECBtNet", Section:="Liz" & i, Key:="BTBOPC")
            TB_BTBtyp = GetSetting(AppName:="DALTETECBtNet", Section:="Liz" & i, Key:="BTBtyp")
            DBPfad = GetSetting(AppName:="DALTETECBtNet", Section:="Liz" & i, Key:="DBPfad")
            DBPfadTB = GetSetting(AppName:="DALTETECBtNet", Section:="Liz" & i, Key:="DBPfadTB")
            NameAnlage = GetSetting(AppName:="DALTETECBtNet", Section:="Liz" & i, Key:="NameAnlage")
            LizenzNr = GetSetting(AppName:="DALTETECBtNet", Section:="Liz" & i, Key:="LizenzNr")
            UMSVersion = GetSetting(AppName:="DALTETECBtNet", Section:="Liz" & i, Key:="UMSVersion")

            ' These header entries are written again on every pass of the loop, always with the
            ' same text.
            INI.iniW("Wichtiger Hinweis", "Bitte in dieser Datei keine Änderungen vornehmen", "", INILizenzDatei)
            INI.iniW("Wichtiger Hinweis", "Eine Änderung deaktiviert die Lizenz !!  ", "", INILizenzDatei)
            INI.iniW("Wichtiger Hinweis", "", "", INILizenzDatei)

            INI.iniW("Liz" & i, "BTBOPC", TB_BTBOPC, INILizenzDatei)
            ' The license type is written under the INI key BTBtyp2, not BTBtyp.
            INI.iniW("Liz" & i, "BTBtyp2", TB_BTBtyp, INILizenzDatei)
            INI.iniW("Liz" & i, "DBPfad", DBPfad, INILizenzDatei)
            INI.iniW("Liz" & i, "DBPfadTB", DBPfadTB, INILizenzDatei)
            INI.iniW("Liz" & i, "LizenzNr", LizenzNr, INILizenzDatei)
            INI.iniW("Liz" & i, "NameAnlage", NameAnlage, INILizenzDatei)
            INI.iniW("Liz" & i, "UMSVersion", UMSVersion, INILizenzDatei)
            INI.iniW("Liz" & i, "", "", INILizenzDatei)
        Next i

' Reached both by errors between the On Error lines and by normal completion; in either case the
' form closes, but the earlier Exit Sub paths leave it open.
testende:
        Me.Close()
    End Sub


    ''' <summary>
    ''' Checking one of the three boxes clears the other two; unchecking changes nothing, so none
    ''' may be checked.
    ''' </summary>
    Private Sub CheckBox40_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox40.CheckedChanged
        If CheckBox40.Checked = True Then
            ' Setting these to False raises their own CheckedChanged handlers, but those act only
            ' on True, so the calls go no further.
            CheckBox39.Checked = False
            cbVerkaufteTrinkwassermenge.Checked = False
        End If
    End Sub

    Private Sub CheckBox39_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox39.CheckedChanged
        ' Same exclusive rule seen from CheckBox39.
        If CheckBox39.Checked = True Then
            CheckBox40.Checked = False
            cbVerkaufteTrinkwassermenge.Checked = False
        End If
    End Sub


    Private Sub cbVerkaufteTrinkwassermenge_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbVerkaufteTrinkwassermenge.CheckedChanged
        ' Same exclusive rule seen from the third box.
        If cbVerkaufteTrinkwassermenge.Checked = True Then
            CheckBox40.Checked = False
            CheckBox39.Checked = False
        End If
    End Sub


#End Region

End Class
