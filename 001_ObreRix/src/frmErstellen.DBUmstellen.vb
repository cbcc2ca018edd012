' Converts an existing Jet database to a new layout by copying the file next to the original and
' then rewriting only the copy through the shared connection CN. DBUmstellen first checks that the
' source exists, is not already converted and is not too old, then asks for confirmation, copies
' the file and reopens CN on the copy. Next it trims and pads the date table tblDaten and reshapes
' tblBt, tblKat and several other tables through ADOX. It then creates one table per category,
' named by its KatID, and moves each parameter's values from tblDaten into those tables before
' tblDaten is dropped. The order of the steps matters, because later stages read columns and
' tables that earlier stages add and that the closing stages delete.
Imports ADODB
Imports System.IO

Partial Public Class frmErstellen
    Inherits System.Windows.Forms.Form

#Region "UmstellenOLE"
    ''' <summary>
    ''' Works on shared form state rather than arguments: txtPfadZurDB gives the source path,
    ''' ComboBox8 gives the new name, CN is the connection, and rsDatenAdo, rsBtAdo, rsKatAdo,
    ''' rsFDAdo and rsWartungAdo are recordsets it reopens again and again. Sprache = "e" selects
    ''' the English message texts and any other value selects the German ones. Every early exit sets
    ''' UmstellenFehlerFlag to 1; the success path leaves it unchanged.
    ''' </summary>
    Private Sub DBUmstellen()

        ' Indexed as (category position, parameter position). The first index follows tblKat
        ' sorted by KatID descending and the second follows ParKatSort inside that category. Each
        ' cell holds a DBNr, and an empty cell ends a category's list. The bounds allow 501
        ' categories with 501 parameters each.
        Dim bArray(500, 500) As String
        ' Scratch list of the Parameter values of one category while its tblBt rows receive their
        ' KatID.
        Dim t1Array(500) As String
        ' Holds the KatID for each first index of bArray, filled in the same pass, so kArray(n)
        ' names the table that receives the columns listed in bArray(n, ...).
        Dim kArray(500) As String
        Dim DateiExist As Boolean
        Dim Datum As String
        Dim DatumD As Date
        Dim Datumsformat As String
        Dim Datumwer As String
        Dim BBing As String
        Dim BBStart As Integer
        Dim BBend As Integer
        Dim BBstring As String
        Dim BBlength As Integer
        Dim iRec As Integer
        ' Number of day rows written into each category table. It is derived from 1 January of the
        ' earliest used year up to today plus 90 days.
        Dim iJBTage As Long
        Dim BBwert As String
        Dim BBing1 As String
        Dim jJahrEinlesen As Integer
        Dim iKat As Integer
        Dim Keyword As String
        Dim F1 As FileInfo
        Dim fnr As Integer
        Dim i, ii As Integer
        ' Several of these strings change role along the way. DBText first holds the new file name
        ' and later a tblBt Parameter value. DateiNr first holds date text and later the source
        ' column for Bemerkungen2. Keyword and dbNr_Old likewise hold the source columns for
        ' Bemerkungen1 and Bemerkungen3 in the copy stage.
        Dim dbNr_Old, Kat_Parameter, Dbnr, Kat_ID, KatID, Kategorie, Sort, DateiNr, DBText, exDatenbank As String
        Dim Col As New ADOX.Column
        ' With Resume Next in force, any failing statement is skipped and execution continues.
        ' Deleting a column that is missing or appending one that already exists therefore does
        ' not stop the conversion, and a failed step is only noticed where the code checks the
        ' result itself.
        On Error Resume Next
        exDatenbank = Nothing
        ' Checks that the source database file exists before the connection is used for anything.
        F1 = New FileInfo(txtPfadZurDB.Text)
        If F1.Exists = False Then
            Beep()
            If Sprache = "e" Then
                MsgBox("Database was not found. ", MsgBoxStyle.OkOnly, "Operating Log NG")
            Else
                MsgBox("Datenbank wurde nicht gefunden. ")
            End If
            UmstellenFehlerFlag = 1
            Exit Sub
        End If

        ' A table named "1" in the source counts as proof that it has already been converted, so a
        ' second conversion is refused.
        exDatenbank = IstTabelleInDBAdo("1", Cn)

        If exDatenbank Then


            If sprache = "e" Then
                MsgBox("The database has already been converted!" & vbNewLine & "The re-switching is not possible.", MsgBoxStyle.Critical, "database conversion")
            Else
                MsgBox("Die Datenbank wurde bereits umgestellt !" & vbNewLine & "Das erneute Umstellen ist nicht möglich.", MsgBoxStyle.Critical, "Datenbank Konvertierung")
            End If
            UmstellenFehlerFlag = 1
            Exit Sub
        End If
        exDatenbank = ""
        ' The source must contain tblSBW. Without it the database counts as too old to convert,
        ' and the user is told to update it first.
        exDatenbank = IstTabelleInDBAdo("tblSBW", Cn)
        If exDatenbank = False Then
            If sprache = "e" Then
                MsgBox("Upgrading the operating log is not possible because the database is out of date." & vbNewLine & "Please contact 'kontakt@softwarehaus.example'", MsgBoxStyle.Critical, "Database conversion")
            Else
                MsgBox("Das Aktualisieren des Betriebstagebuchs ist nicht möglich" & vbNewLine &
                "da die umzustellende Datenbankversion veraltet ist. " & vbNewLine & vbNewLine &
                "Bitte aktualisieren Sie zuerst Ihr DALTETEC Betriebstagebuch XP" & vbNewLine &
                "auf die Version Rentetix DALTETEC Betriebstagebuch Version 14!" & vbNewLine & vbNewLine &
                "Das benötigte Update können Sie von unserer Internetseite" & vbNewLine &
                "'www.softwarehaus.example/Downloads'  kostenlos herunterladen. [Umstellen auf Version 14]" & vbNewLine &
                "Vielen Dank.", MsgBoxStyle.Critical, "Datenbank Konvertierung")
            End If
            UmstellenFehlerFlag = 1
            Exit Sub
        End If
        ' The leading backslash lets this be appended directly to the source folder. For example,
        ' folder C:\Daten with ComboBox8 text "Werk" gives C:\Daten\Datenbank_Werk.mdb.
        DBText = "\Datenbank_" & ComboBox8.Text & ".mdb"
        If sprache = "e" Then
            ' Answering No to the English confirmation cancels before anything is copied.
            If MsgBoxResult.No = MsgBox("Database conversion(Update)" & vbNewLine & vbNewLine &
                          "Your current database must be updated to the new version." & vbNewLine &
                          "It therefore made some necessary changes." & vbNewLine &
                          "- Your current original database remains unchanged. " & vbNewLine &
                          "- The new database is created in the same folder where you will also find the current database." & vbNewLine & vbNewLine &
                          "- The new database receives the file name:" & vbNewLine &
                          "Datenbank_" & ComboBox8.Text & ".mdb" & vbNewLine & vbNewLine &
                          "Please do not interrupt the process!" & vbNewLine &
                          "Depending on the PC processing power or database size rearranging the DB may take some time." & vbNewLine & vbNewLine &
                          "Start now?", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "Important note. ") Then
                UmstellenFehlerFlag = 1
                Exit Sub
            End If
        Else
            ' German form of the same confirmation; No cancels here as well.
            If MsgBoxResult.No = MsgBox("Datenbank Konvertierung (Update)" & vbNewLine & vbNewLine & _
                            "Ihre bisherige Datenbank muss an die neue Version angepasst werden." & vbNewLine & _
                            "Es werden deshalb einige notwendige Änderungen vorgenommen." & vbNewLine & _
                            "- Ihre bisherige Originaldatenbank bleibt unverändert. " & vbNewLine & _
                            "- Die neue Datenbank wird im gleichen Ordner erstellt, in dem sich auch die bisherige Datenbank befindet." & vbNewLine & vbNewLine & _
                            "- Die neue Datenbank erhält den Dateinamen: " & vbNewLine &
                            "Datenbank_" & ComboBox8.Text & ".mdb" & vbNewLine & vbNewLine &
                            "Bitte unterbrechen Sie den Vorgang nicht!" & vbNewLine &
                            "Je nach PC-Rechenleistung oder Datenbankgröße kann das Umstellen der DB einige Zeit dauern." & vbNewLine & vbNewLine &
                            "Vorgang starten?", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "Wichtiger Hinweis. ") Then
                UmstellenFehlerFlag = 1
                Exit Sub

            End If
        End If


        ' GetDirectoryName returns the folder without a trailing backslash, which is why DBText
        ' starts with one.
        Dim ddi As String = System.IO.Path.GetDirectoryName(txtPfadZurDB.Text)
        ' An existing file with the target name is never overwritten; the conversion stops
        ' instead.
        DateiExist = File.Exists(ddi & DBText)
        If DateiExist Then
            If sprache = "e" Then
                MsgBox("The new file name " & " (" & DBText & ")" & vbNewLine &
               "of the database to be converted already exists." & vbNewLine &
                "Please enter a DIFFERENT operating log name.", MsgBoxStyle.Exclamation, "operating is canceled.")
            Else
                MsgBox("Der neue Dateiname" & " (" & DBText & ")" & vbNewLine &
                   "der umzustellenden Datenbank ist bereits vorhanden." & vbNewLine &
                   "Bitte vergeben Sie einen ANDEREN Betriebstgagebuch-Namen.", MsgBoxStyle.Exclamation, "Vorgang wird abgebrochen.")
            End If
            ' The rejected name is removed from ComboBox8's list before aborting, so the user must
            ' pick or type another one.
            ComboBox8.Items.Remove(ComboBox8.SelectedItem)
            UmstellenFehlerFlag = 1
            Exit Sub
        End If

        ' Only the new file is written. The original is just read here, and every later change
        ' goes through CN reopened on the copy.
        File.Copy(txtPfadZurDB.Text, ddi & DBText, True)
        ' Because errors are suppressed, checking that the file now exists is the only way this
        ' code notices a failed copy.
        DateiExist = File.Exists(ddi & DBText)

        If DateiExist = False Then
            If sprache = "e" Then
                MsgBox("The new database file    " & DBText & vbNewLine &
                "could not be created. Bitte prüfen Sie, ob der Ordner der " & vbNewLine &
                "Please check the folder permissions." & vbNewLine &
                 "You may need to restart the OD as an administrator and run this process again.", MsgBoxStyle.Critical, "Error!  operation is canceled.")
            Else
                MsgBox("Die neue Datenbankdatei   " & DBText & vbNewLine &
                    "konnte nicht erstellt werden. Bitte prüfen Sie, ob der Ordner der " & vbNewLine &
                    "Quelldatenbank 'LESE UND SCHREIBRECHTE' hat." & vbNewLine &
                     "Eventuell müssen Sie das BTB als Administrator starten und diesen Vorgang noch einmal ausführen.", MsgBoxStyle.Critical, "Fehler!  Vorgang wird abgebrochen.")
            End If
            UmstellenFehlerFlag = 1
            Exit Sub
        End If


        '''''Neu Aufmachen Adodb

        txtPfadZurDB.Text = ddi & DBText
        ' The old connection is dropped so that CN can be rebuilt against the copy. Any code still
        ' holding the old connection object would stay on the original file.
        CN.Close()
        CN = Nothing
        ToolStripProgressBar1.Visible = True
        ToolStripProgressBar1.Value = 4
        Me.Refresh()
        'Die neue DB braucht kein Backup.

        lbWarnHinweis.Visible = True
        Me.Refresh()


        ' From here on, DBDatei and txtPfadZurDB both point at the new file.
        DBDatei = txtPfadZurDB.Text
        CN = New ADODB.Connection
        With CN

            ' Jet 4.0 provider with client-side cursors. Every recordset opened below also asks
            ' for a client cursor, and the code relies on Find, Move and RecordCount on those
            ' recordsets.
            .Provider = "Microsoft.Jet.OLEDB.4.0"
            .CursorLocation = CursorLocationEnum.adUseClient
            .Properties("Data Source").Value = DBDatei

            .Open()
        End With

        ' Fixed first day, as an OLE Automation date serial, of the window that tblDaten must
        ' cover. BBstring keeps this start value because BBStart itself advances in the fill loop.
        BBStart = 39083
        BBstring = BBStart.ToString
        ' Enddatum ist heute
        BBend = Format(Date.Now.Date.ToOADate, "00000")
        ' Number of days between the fixed start and today.
        BBlength = BBend - BBStart

        rsDatenAdo = dbOpenRs(CN, "SELECT DatumWert, Datum FROM tblDaten order by Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        If rsDatenAdo.EOF = False Then
            rsDatenAdo.MoveFirst()
        End If

        ' Covers every day from the fixed start through today plus 35. For example, if today's
        ' serial is 39183, BBlength is 100, the loop runs 136 times and checks serials 39083 to
        ' 39218.
        For iRec = 0 To BBlength + 35 'Vorschau

            rsDatenAdo.MoveFirst()
            'Benötigten Zeitraum auffüllen
            rsDatenAdo.Find("Datumwert = '" & BBStart & "'")
            If rsDatenAdo.EOF Then
                rsDatenAdo.AddNew()
                rsDatenAdo.Fields("DatumWert").Value = BBStart.ToString 'Weitere Werte hinzufügen
                DatumD = Date.FromOADate(BBStart)
                ' The Datum text is the first 10 characters of the date's ToString. Its exact form
                ' therefore follows the current culture's date format.
                DateiNr = Strings.Left(DatumD.ToString, 10)
                rsDatenAdo.Fields("Datum").Value = DateiNr
                rsDatenAdo.Update()
            End If
            BBStart = BBStart + 1
        Next
        rsDatenAdo.Close()
        rsDatenAdo = Nothing

        ' Second pass over tblDaten that keeps only the window just filled. Rows before the fixed
        ' start, rows after today plus 35, and rows whose DatumWert is not numeric are deleted.
        rsDatenAdo = dbOpenRs(CN, "SELECT DatumWert, Datum FROM tblDaten order by Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        If rsDatenAdo.EOF = False Then
            rsDatenAdo.MoveFirst()
        End If
        While rsDatenAdo.EOF = False
            BBwert = rsDatenAdo.Fields("DatumWert").Value & ""
            If IsNumeric(BBwert) Then
                If CInt(BBwert) < CInt(BBstring) Then
                    rsDatenAdo.Delete(AffectEnum.adAffectCurrent)
                End If
                If CInt(BBwert) > (CInt(BBend) + 35) Then
                    rsDatenAdo.Delete(AffectEnum.adAffectCurrent)
                End If
            Else
                rsDatenAdo.Delete(AffectEnum.adAffectCurrent)
            End If
            rsDatenAdo.MoveNext()
        End While
        rsDatenAdo.Close()
        rsDatenAdo = Nothing

        '' Aufrufen der Prozedur zur Anlage (Kategorien und Parameter)        
        KategorieBemerkungenNeu()
        ParameterBemerkungenNeu()
        'Das kleinste Datum der aktiven Parameter ermitteln
        BBing = "80000"
        iRec = 0
        ' A parameter counts as active when ck1 or ck4 is "1". Ck1 must still exist at this point,
        ' because it is only deleted near the end.
        rsBtAdo = dbOpenRs(CN, "SELECT DBNr FROM tblBt where ck1 = '1' or ck4 = '1' ", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        If rsBtAdo.EOF = False Then
            rsBtAdo.MoveFirst()
        End If
        While rsBtAdo.EOF = False

        Kat_Parameter = rsBtAdo.Fields("DBNr").Value & ""
        ' The parameter with DBNr "36" never takes part in finding the earliest date.
        If Kat_Parameter = "36" Then
        Else
        ' Concatenating the column with '' and comparing it to '' selects only rows where the
        ' column has text. Ordering by Datumwert makes the first row the earliest date that has a
        ' value for this parameter.
        rsDatenAdo = dbOpenRs(CN, "SELECT Datumwert,[" & Kat_Parameter & "] FROM tblDaten where '' & [" & _
                              Kat_Parameter & "] > '' order by Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        If rsDatenAdo.EOF = False Then
            Datum = rsDatenAdo.Fields("DatumWert").Value & ""
            If Not Datum = "" Then
                If IsNumeric(Datum) And IsNumeric(BBing) Then
                    ' BBing ends as the smallest such first date over all active parameters. If no
                    ' active parameter has a value, it stays "80000".
                    If CInt(Datum) < CInt(BBing) Then
                        BBing = Datum
                    End If
                End If
            End If
            ''Hilfszähler 
            iRec = iRec + 1

        End If
         
            rsDatenAdo.Close()
             rsDatenAdo = Nothing
        End If
        rsBtAdo.MoveNext()
        End While
        rsBtAdo.Close()


        ' Third pass: drops every tblDaten row dated before BBing, and any row with a non-numeric
        ' DatumWert. With BBing still at "80000", every numeric row in the window is removed.
        rsDatenAdo = dbOpenRs(CN, "SELECT DatumWert, Datum FROM tblDaten order by Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        If rsDatenAdo.EOF = False Then
            rsDatenAdo.MoveFirst()
        End If
        While rsDatenAdo.EOF = False
            BBwert = rsDatenAdo.Fields("DatumWert").Value & ""
            If IsNumeric(BBwert) Then
                If CInt(BBwert) < CInt(BBing) Then
                    rsDatenAdo.Delete(AffectEnum.adAffectCurrent)
                End If
                Else
                rsDatenAdo.Delete(AffectEnum.adAffectCurrent)
            End If
            rsDatenAdo.MoveNext()
        End While
        rsDatenAdo.Close()
        rsDatenAdo = Nothing
        ' Umbauen der Tabelle tblBT alte und neue spalten bereinigen

        Dim Cat As ADOX.Catalog
        Dim tbldel As ADOX.Table
        Cat = New ADOX.Catalog
        Cat.ActiveConnection = CN
        ' Removes settings columns from tblBt that the new layout does not keep. A column that is
        ' already missing is skipped under Resume Next.
        tbldel = Cat.Tables.Item("tblBt")

        tbldel.Columns.Delete("eMonatSpaltenbreite")
        tbldel.Columns.Delete("eMonatSpaltenbreite2")
        tbldel.Columns.Delete("eMonatSpaltenbreite3")
        tbldel.Columns.Delete("eJahrSpaltenBreite")
        tbldel.Columns.Delete("eJahrSpaltenBreite2")
        tbldel.Columns.Delete("eJahrSpaltenBreite3")
        tbldel.Columns.Delete("eZeilenInLvw2")
        tbldel.Columns.Delete("eZaehlerumschlag")
        tbldel.Columns.Delete("DruckSeite")
        tbldel.Columns.Delete("Ck5")
        tbldel.Columns.Delete("Ck6")
        tbldel.Columns.Delete("Ck7")
        tbldel.Columns.Delete("Ck8")
        tbldel.Columns.Delete("Ck17")
        tbldel.Columns.Delete("Ck43")

        tbldel = Nothing
        Cat = Nothing
        'neue Zellen für tblBT anlegen.
        Cat = New ADOX.Catalog
        Cat.ActiveConnection = CN
        ' Each new column follows the same pattern. A fresh catalog is bound to CN, and the
        ' column's ParentCatalog is set first, because ADOX needs that link before
        ' provider-specific properties such as Jet OLEDB:Allow Zero Length can be set. The column
        ' is then appended to the table named in the Append line.
        Col = CreateObject("ADOX.Column", "")

        With Col
            .ParentCatalog = Cat
            .Name = "eFormelToParameter5"
            .Type = ADOX.DataTypeEnum.adVarWChar
            .DefinedSize = 150
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        ' Appending to Cat.Tables changes the database file at once; later recordsets can use the
        ' new column without reopening CN.
        Cat.Tables("tblBT").Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar, 0)
        Cat = Nothing
        Col = Nothing
        '
        Cat = New ADOX.Catalog
        Cat.ActiveConnection = CN
        Col = CreateObject("ADOX.Column", "")
        With Col
            .ParentCatalog = Cat
            .Name = "eFormelToParameter6"
            .Type = ADOX.DataTypeEnum.adVarWChar
            .DefinedSize = 150
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Cat.Tables("tblBT").Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar, 0)
        Cat = Nothing
        Col = Nothing
        '
        Cat = New ADOX.Catalog
        Cat.ActiveConnection = CN
        Col = CreateObject("ADOX.Column", "")
        With Col
            .ParentCatalog = Cat
            .Name = "KatID"
            .Type = ADOX.DataTypeEnum.adVarWChar
            .DefinedSize = 10
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Cat.Tables("tblBT").Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar, 0)
        Cat = Nothing
        Col = Nothing
        '
        Cat = New ADOX.Catalog
        Cat.ActiveConnection = CN
        Col = CreateObject("ADOX.Column", "")
        With Col
            .ParentCatalog = Cat
            .Name = "MBSpaltenBr"
            .Type = ADOX.DataTypeEnum.adVarWChar
            .DefinedSize = 15
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Cat.Tables("tblBT").Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar, 0)
        Cat = Nothing
        Col = Nothing
        '
        Cat = New ADOX.Catalog
        Cat.ActiveConnection = CN
        Col = CreateObject("ADOX.Column", "")
        With Col
            .ParentCatalog = Cat
            .Name = "WakaWartungsarbeiten"
            ' Long text column, so it is given no DefinedSize.
            .Type = ADOX.DataTypeEnum.adLongVarWChar
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Cat.Tables("tblBT").Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar, 0)
        Cat = Nothing
        Col = Nothing
        '
        Cat = New ADOX.Catalog
        Cat.ActiveConnection = CN
        Col = CreateObject("ADOX.Column", "")
        With Col
            .ParentCatalog = Cat
            .Name = "LabdüsNr"
            .Type = ADOX.DataTypeEnum.adVarWChar
            .DefinedSize = 15
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Cat.Tables("tblBT").Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar, 0)
        Cat = Nothing
        Col = Nothing
        '
        Cat = New ADOX.Catalog
        Cat.ActiveConnection = CN
        Col = CreateObject("ADOX.Column", "")
        With Col
            .ParentCatalog = Cat
            .Name = "LabdüsDimNr"
            .Type = ADOX.DataTypeEnum.adVarWChar
            .DefinedSize = 15
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Cat.Tables("tblBT").Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar, 0)
        Cat = Nothing
        Col = Nothing
        '''''''''''''
        'Jahres BT
        Cat = New ADOX.Catalog
        Cat.ActiveConnection = CN
        Col = CreateObject("ADOX.Column", "")
        Cat = New ADOX.Catalog
        Cat.ActiveConnection = CN
        Col = CreateObject("ADOX.Column", "")
        With Col
            .ParentCatalog = Cat
            .Name = "jBericht"
            .Type = ADOX.DataTypeEnum.adVarWChar
            .DefinedSize = 60
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        ' New report column in tblJahr, using the same pattern as the tblBt columns above.
        Cat.Tables("tblJahr").Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar, 0)
        Cat = Nothing
        Col = Nothing
        '
        'Neu am 13.03.2014
        '''''''''''''''''''  Wartung''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''  
        Cat = New ADOX.Catalog
        Cat.ActiveConnection = CN
        Col = CreateObject("ADOX.Column", "")
        With Col
            .ParentCatalog = Cat
            .Name = "VorgabeSicherheit"
            .Type = ADOX.DataTypeEnum.adVarWChar
            .DefinedSize = 200
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        ' The next five columns extend tblWartungSetup. WakaListeDBNr is filled further down from
        ' tblBt rows with ck16 = "1".
        Cat.Tables("tblWartungSetup").Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar, 0)
        Cat = Nothing
        Col = Nothing
        '
        Cat = New ADOX.Catalog
        Cat.ActiveConnection = CN
        Col = CreateObject("ADOX.Column", "")
        With Col
            .ParentCatalog = Cat
            .Name = "VorgabeAufgabe"
            .Type = ADOX.DataTypeEnum.adVarWChar
            .DefinedSize = 200
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Cat.Tables("tblWartungSetup").Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar, 0)
        Cat = Nothing
        Col = Nothing

        '
        Cat = New ADOX.Catalog
        Cat.ActiveConnection = CN
        Col = CreateObject("ADOX.Column", "")
        With Col
            .ParentCatalog = Cat
            .Name = "VorgabeMaterial"
            .Type = ADOX.DataTypeEnum.adVarWChar
            .DefinedSize = 200
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Cat.Tables("tblWartungSetup").Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar, 0)
        Cat = Nothing
        Col = Nothing

        '
        Cat = New ADOX.Catalog
        Cat.ActiveConnection = CN
        Col = CreateObject("ADOX.Column", "")
        With Col
            .ParentCatalog = Cat
            .Name = "VorgabeWerkzeug"
            .Type = ADOX.DataTypeEnum.adVarWChar
            .DefinedSize = 200
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Cat.Tables("tblWartungSetup").Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar, 0)
        Cat = Nothing
        Col = Nothing

        '
        Cat = New ADOX.Catalog
        Cat.ActiveConnection = CN
        Col = CreateObject("ADOX.Column", "")
        With Col
            .ParentCatalog = Cat
            .Name = "WakaListeDBNr"
            .Type = ADOX.DataTypeEnum.adVarWChar
            .DefinedSize = 200
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Cat.Tables("tblWartungSetup").Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar, 0)
        Cat = Nothing
        Col = Nothing
        '
        Cat = New ADOX.Catalog
        Cat.ActiveConnection = CN
        Col = CreateObject("ADOX.Column", "")
        With Col
            .ParentCatalog = Cat
            .Name = "ID"
            ' Autoincrement integer ID for tblWartung, numbered by the database.
            .Type = ADOX.DataTypeEnum.adInteger
            .Properties("Autoincrement").Value = True
        End With
        Cat.Tables("tblWartung").Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar, 0)
        Cat = Nothing
        Col = Nothing

        '
        Cat = New ADOX.Catalog
        Cat.ActiveConnection = CN
        Col = CreateObject("ADOX.Column", "")
        With Col
            .ParentCatalog = Cat
            .Name = "DBNr"
            .Type = ADOX.DataTypeEnum.adVarWChar
            .DefinedSize = 10
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Cat.Tables("tblWartung").Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar, 0)
        Cat = Nothing
        Col = Nothing

        '
        Cat = New ADOX.Catalog
        Cat.ActiveConnection = CN
        Col = CreateObject("ADOX.Column", "")
        With Col
            .ParentCatalog = Cat
            .Name = "Parameter"
            .Type = ADOX.DataTypeEnum.adVarWChar
            .DefinedSize = 240
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        ' Adds a Parameter text column to tblStörbuchNeu.
        Cat.Tables("tblStörbuchNeu").Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar, 0)
        Cat = Nothing
        Col = Nothing
        '
        'Neu FOrdrruck
        Cat = New ADOX.Catalog
        Cat.ActiveConnection = CN
        Col = CreateObject("ADOX.Column", "")
        With Col
            .ParentCatalog = Cat
            .Name = "FDDBNr"
            .Type = ADOX.DataTypeEnum.adVarWChar
            .DefinedSize = 5
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        ' The following columns extend tblFD, the print settings table, with fields between 5 and
        ' 200 characters long.
        Cat.Tables("tblFD").Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar, 0)
        Cat = Nothing
        Col = Nothing

        '
        Cat = New ADOX.Catalog
        Cat.ActiveConnection = CN
        Col = CreateObject("ADOX.Column", "")
        With Col
            .ParentCatalog = Cat
            .Name = "FDJBTyp"
            .Type = ADOX.DataTypeEnum.adVarWChar
            .DefinedSize = 10
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Cat.Tables("tblFD").Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar, 0)
        Cat = Nothing
        Col = Nothing

        '
        Cat = New ADOX.Catalog
        Cat.ActiveConnection = CN
        Col = CreateObject("ADOX.Column", "")
        With Col
            .ParentCatalog = Cat
            .Name = "FDDatumAufBlatt"
            .Type = ADOX.DataTypeEnum.adVarWChar
            .DefinedSize = 10
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Cat.Tables("tblFD").Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar, 0)
        Cat = Nothing
        Col = Nothing

        '
        Cat = New ADOX.Catalog
        Cat.ActiveConnection = CN
        Col = CreateObject("ADOX.Column", "")
        With Col
            .ParentCatalog = Cat
            .Name = "FDA"
            .Type = ADOX.DataTypeEnum.adVarWChar
            .DefinedSize = 100
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Cat.Tables("tblFD").Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar, 0)
        Cat = Nothing
        Col = Nothing

        '
        Cat = New ADOX.Catalog
        Cat.ActiveConnection = CN
        Col = CreateObject("ADOX.Column", "")
        With Col
            .ParentCatalog = Cat
            .Name = "FDB"
            .Type = ADOX.DataTypeEnum.adVarWChar
            .DefinedSize = 100
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Cat.Tables("tblFD").Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar, 0)
        Cat = Nothing
        Col = Nothing

        '
        Cat = New ADOX.Catalog
        Cat.ActiveConnection = CN
        Col = CreateObject("ADOX.Column", "")
        With Col
            .ParentCatalog = Cat
            .Name = "FDC"
            .Type = ADOX.DataTypeEnum.adVarWChar
            .DefinedSize = 100
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Cat.Tables("tblFD").Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar, 0)
        Cat = Nothing
        Col = Nothing

        '
        Cat = New ADOX.Catalog
        Cat.ActiveConnection = CN
        Col = CreateObject("ADOX.Column", "")
        With Col
            .ParentCatalog = Cat
            .Name = "FDD200"
            .Type = ADOX.DataTypeEnum.adVarWChar
            .DefinedSize = 200
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Cat.Tables("tblFD").Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar, 0)
        Cat = Nothing
        Col = Nothing

        '
        Cat = New ADOX.Catalog
        Cat.ActiveConnection = CN
        Col = CreateObject("ADOX.Column", "")
        With Col
            .ParentCatalog = Cat
            .Name = "FDE200"
            .Type = ADOX.DataTypeEnum.adVarWChar
            .DefinedSize = 200
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Cat.Tables("tblFD").Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar, 0)
        Cat = Nothing
        Col = Nothing

        '
        Cat = New ADOX.Catalog
        Cat.ActiveConnection = CN
        Col = CreateObject("ADOX.Column", "")
        With Col
            .ParentCatalog = Cat
            .Name = "FDDruckSeite"
            .Type = ADOX.DataTypeEnum.adVarWChar
            .DefinedSize = 50
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Cat.Tables("tblFD").Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar, 0)
        Cat = Nothing
        Col = Nothing
        ''''''''''''''''''''''''''
        'Neu Kat ID 
        Cat = New ADOX.Catalog
        Cat.ActiveConnection = CN
        Col = CreateObject("ADOX.Column", "")

        '
        With Col
            .ParentCatalog = Cat
            .Name = "KatID"
            ' Autoincrement KatID for tblKat. Later steps read KatID from each tblKat row, write
            ' it into tblBt and use it as a table name, so this column must exist before those
            ' steps.
            .Type = ADOX.DataTypeEnum.adInteger
            .Properties("Autoincrement").Value = True
        End With
        Cat.Tables("tblKAT").Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar, 0)
        Cat = Nothing
        Col = Nothing
        '
        Cat = New ADOX.Catalog
        Cat.ActiveConnection = CN
        Col = CreateObject("ADOX.Column", "")
        With Col
            .ParentCatalog = Cat
            .Name = "KatSort"
            .Type = ADOX.DataTypeEnum.adVarWChar
            .DefinedSize = 10
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        ' KatSort is filled below in the order in which categories first appear in tblBt.
        Cat.Tables("tblKAT").Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar, 0)
        Cat = Nothing
        Col = Nothing
        '
        '
        ' Neu tblKat ID einfügen und füllen inkl. dem zugehörigen Kategorienamen   
        'tblBT
        'Zukünftig in der Datenbank sind tblBt KatID und tblKat KatID statt Kategorien gekoppelt.
        'Hole BT Datensätze sortiert nach Kategorie
        rsBtAdo = dbOpenRs(CN, "SELECT * FROM tblBt order by ParKatSort", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)


        'Hole Kat Datensätze 
        rsKatAdo = dbOpenRsTBL(CN, "tblKat", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)


        iRec = 0
        iKat = 0
        ' Status text shown while categories are matched.
        ToolStripStatusLabel3.Text = "Bitte warten:  ...Datenbank wird überprüft."

        rsBtAdo.MoveFirst()
        While rsBtAdo.EOF = False

            'Hole Kategorienamen aus tblBt
            Kategorie = rsBtAdo.Fields("Kategorien").Value & ""

            'Suche den gleichen in KAT
            rsKatAdo.MoveFirst()
            ' Single quotes in the name are doubled so that the name can be placed inside the
            ' quoted Find criterion.
            rsKatAdo.Find("KategorieName = '" & Replace(Kategorie, "'", "''") & "'") 'finde kat
            If rsKatAdo.EOF Then
                'Wenn nicht vorhanden
                If Not Kategorie = "Intern_Data" Then
                    rsKatAdo.AddNew() 'erstelle 
                    rsKatAdo.Fields("KategorieName").Value = Kategorie
                    rsKatAdo.Update()
                End If
            End If
            rsKatAdo.MoveFirst()
            ' Finds the category again and numbers it only when its KatSort is still empty, so a
            ' category is numbered once however many tblBt rows share it. For example, tblBt rows
            ' in categories A, A, B give A "000" and B "001".
            While rsKatAdo.EOF = False
                Sort = rsKatAdo.Fields("KategorieName").Value & ""
                If Sort = Kategorie Then
                    If rsKatAdo.Fields("KatSort").Value & "" = "" Then
                        rsKatAdo.Fields("KatSort").Value = Format(iRec, "000")
                        rsKatAdo.Update()
                        iRec = iRec + 1
                        rsKatAdo.MoveFirst()
                        Exit While
                    End If
                End If
                rsKatAdo.MoveNext()
            End While
            rsBtAdo.MoveNext()
        End While
        rsBtAdo.Close()
        ' Writes each category's KatID into all tblBt rows of that category. Parameter names are
        ' collected first and each row is then reached by its position; t1Array holds at most 501
        ' names per category. Rows of one category that share a Parameter value are each updated.
        rsKatAdo.MoveFirst()
        While rsKatAdo.EOF = False
            Sort = rsKatAdo.Fields("KategorieName").Value & ""
            KatID = rsKatAdo.Fields("KatID").Value & ""
            ' Only the tblBt rows whose Kategorien text equals this tblKat name are opened.
            rsBtAdo = dbOpenRs(CN, "SELECT KatID, Kategorien, Parameter FROM tblBt where Kategorien = '" & Replace(Sort, "'", "''") & "'", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
            If rsBtAdo.EOF = False Then
                ' MoveLast followed by MoveFirst walks the whole set before RecordCount is read
                ' into fnr.
                rsBtAdo.MoveLast()
            End If
            If rsBtAdo.EOF = False Then
                rsBtAdo.MoveFirst()
            End If
            fnr = rsBtAdo.RecordCount
            iRec = 0

            While rsBtAdo.EOF = False
                Dbnr = rsBtAdo.Fields("Parameter").Value & ""
                t1Array(iRec) = Dbnr
                iRec = iRec + 1
                rsBtAdo.MoveNext()
            End While
            For iRec = 0 To fnr - 1
                Dbnr = t1Array(iRec)
                rsBtAdo.MoveFirst()
                ' Move counts from the first row, so Move(iRec) reaches the row at position iRec
                ' and that row receives the category's KatID.
                rsBtAdo.Move(iRec)
                If rsBtAdo.EOF = False Then
                    rsBtAdo.Fields("KatID").Value = KatID
                    rsBtAdo.Update()
                End If
            Next
            rsBtAdo.Close()
            rsBtAdo = Nothing
            rsKatAdo.MoveNext()
        End While
        rsKatAdo.Close()
        rsKatAdo = Nothing

        ' Categories in descending KatID order set the first index of kArray and bArray.
        rsKatAdo = dbOpenRs(CN, "SELECT * FROM tblKAT order by KatID desc", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)


        iKat = 0
        iRec = 0

        rsKatAdo.MoveFirst()
        While rsKatAdo.EOF = False
            Kat_ID = rsKatAdo.Fields("KatID").Value & ""
            kArray(iKat) = Kat_ID
            ' KatID is compared as quoted text. This query only finds the tblBt rows that received
            ' their KatID in the loop above.
            rsBtAdo = dbOpenRs(CN, "SELECT * FROM tblBt where KatID = '" & Kat_ID & "' order by ParKatSort", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
            While rsBtAdo.EOF = False
                Dbnr = rsBtAdo.Fields("DBNr").Value & ""
                ' Parameters are stored in ParKatSort order, which becomes the column order of the
                ' category's table.
                bArray(iKat, iRec) = Dbnr

                iRec = iRec + 1
                rsBtAdo.MoveNext()
            End While
            iKat = iKat + 1
            ' iRec is reset so that each category's list starts at column 0 of bArray.
            iRec = 0
            rsBtAdo.Close()
            rsBtAdo = Nothing
            rsKatAdo.MoveNext()
        End While
        rsKatAdo.Close()
        rsKatAdo = Nothing

        'tblTB für Bediener hintüfügen schreiben
        cat = New ADOX.Catalog
        cat.ActiveConnection = CN
        Dim tblTtn As String = "tblTB"
        Dim tbl68 As New ADOX.Table
        With tbl68
            .Name = tblTtn
            .ParentCatalog = cat
            '
            .Columns.Append("ID", ADOX.DataTypeEnum.adInteger)
            With .Columns("ID")
                .Properties("Description").Value = "ID Autowert"
                .Properties("Autoincrement").Value = True
            End With
            '
            .Columns.Append("DBDatum", ADOX.DataTypeEnum.adDate)
            With .Columns("DBDatum")
                .Properties("Description").Value = "DatumUhrzeit"
                .Properties("Jet OLEDB:Allow Zero Length").Value = True
                .Properties("Nullable").Value = True
            End With
            '
            .Columns.Append("DatumWert", ADOX.DataTypeEnum.adWChar, 20)
            With .Columns("DatumWert")
                .Properties("Description").Value = "DatumWert long"
                .Properties("Jet OLEDB:Allow Zero Length").Value = True
                .Properties("Nullable").Value = True
            End With
            '
            .Columns.Append("DBNr", ADOX.DataTypeEnum.adWChar, 150)
            With .Columns("DBNr")
                .Properties("Description").Value = "DBNr Parameter"
                .Properties("Jet OLEDB:Allow Zero Length").Value = True
                .Properties("Nullable").Value = True
            End With
            '
            .Columns.Append("Wert", ADOX.DataTypeEnum.adWChar, 200)
            With .Columns("Wert")
                .Properties("Description").Value = "Wert"
                .Properties("Jet OLEDB:Allow Zero Length").Value = True
                .Properties("Nullable").Value = True
            End With
        End With
        ' The table is created in the file only when it is appended to the catalog; the column
        ' properties set above take effect at that point.
        cat.Tables.Append(tbl68)
        tbl68 = Nothing
        cat.ActiveConnection = Nothing
        cat = Nothing

        'Wie oben können verschiedene Kategorien die selben Parameter haben.
        'Darum mui´ss eine Tabelle für die jeweilige Kategorie gemacht werden.
        For iRec = 0 To iKat
            i = 0
            fnr = 0
            Dbnr = bArray(iRec, 0)
            Kat_ID = kArray(iRec)
            ' Counts the filled entries in this category's row of bArray. For example, entries
            ' "5", "7", "9" followed by an empty cell give fnr = 3.
            While Dbnr <> ""

                Dbnr = bArray(iRec, fnr) & ""

                If Dbnr = "" Then
                    Exit While
                End If
                fnr = fnr + 1
            End While
            ' Stops at the first category position without a KatID. kArray(iKat) itself is never
            ' filled by the collection loop, so the last pass of this loop ends here.
            If Kat_ID = "" Then
                Exit For
            End If
            cat = New ADOX.Catalog
            cat.ActiveConnection = CN
            ' The table name is the KatID text, for example "3" for KatID 3.
            tblTtn = Kat_ID
            tbl68 = New ADOX.Table
            With tbl68
                .Name = tblTtn
                .ParentCatalog = cat
                '
                .Columns.Append("Datum", ADOX.DataTypeEnum.adWChar, 20)
                With .Columns("Datum")
                    .Properties("Description").Value = "Datum"
                    .Properties("Jet OLEDB:Allow Zero Length").Value = True
                    .Properties("Nullable").Value = True
                End With

                '
                .Columns.Append("DatumWert", ADOX.DataTypeEnum.adWChar, 20)
                With .Columns("DatumWert")
                    .Properties("Description").Value = "DatumWert"
                    .Properties("Jet OLEDB:Allow Zero Length").Value = True
                    .Properties("Nullable").Value = True
                End With
                '

                For ii = 0 To fnr - 1
                    Keyword = bArray(iRec, ii)
                    .Columns.Append(Keyword, ADOX.DataTypeEnum.adWChar, 150)
                    With .Columns(Keyword)
                        .Properties("Description").Value = Keyword
                        .Properties("Jet OLEDB:Allow Zero Length").Value = True
                        .Properties("Nullable").Value = True
                    End With
                Next
            End With
            cat.Tables.Append(tbl68)
            tbl68 = Nothing
            cat.ActiveConnection = Nothing
            cat = Nothing
        Next

        ''''''''''''''''''
        'end With Datenaufzeichung blatt.
        '''Fülle tblTB kopiere die DAten von tblDaten nach tblTB

        rsDatenAdo = dbOpenRs(CN, "SELECT * FROM tblDaten order by Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        If rsDatenAdo.EOF = False Then
            rsDatenAdo.MoveFirst()
        End If
        'Umstellung 2016 bei einer aktiven Parameter wird über ein ganzes Jahr ein leeres Feld geschrieben.
        Datum = BBing
        ' Works out the year of the earliest used date BBing and moves Datum back to 1 January of
        ' that year, as a five-digit serial.
        DatumD = Date.FromOADate(BBing)
        jJahrEinlesen = DatePart("yyyy", DatumD)

        Datum = "1.1." & CStr(jJahrEinlesen)
        Datum = Format(CDate(Datum).ToOADate, "00000")

        BBing1 = Date.Now.Date.ToString
        BBing1 = Format(CDate(BBing1).ToOADate, "00000")
        ' Number of days from that 1 January to today, plus 90. For example, a 1 January serial of
        ' 40000 and a today serial of 40100 give 190 rows, serials 40000 to 40189.
        iJBTage = CLng(BBing1) - CLng(Datum) 'Jetzt 
        iJBTage = iJBTage + 90
        rsKatAdo = dbOpenRs(CN, "SELECT * FROM tblKAT order by KatSort", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        rsKatAdo.MoveFirst()
        While rsKatAdo.EOF = False
            Kat_ID = rsKatAdo.Fields("KatID").Value & ""

            ' Opens the whole category table by its KatID name.
            rsFDAdo = dbOpenRsTBL(CN, Kat_ID, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

            ' If a category table already has rows, the whole fill loop stops, and later
            ' categories in KatSort order get no rows.
            If rsFDAdo.EOF = False Then
                Exit While
            End If
            For i = 1 To iJBTage

                ' Each row gets the serial in DatumWert and the same day as dd.MM.yyyy text in
                ' Datum.
                rsFDAdo.AddNew()
                rsFDAdo.Fields("Datumwert").Value = Datum
                DatumD = Date.FromOADate(Datum)
                Datumsformat = Format(DatumD, "dd.MM.yyyy")
                rsFDAdo.Fields("Datum").Value = Datumsformat
                rsFDAdo.Update()
                ' Datum is a String. Datum + 1 is evaluated as a number, and the result is turned
                ' back into text for the next row.
                Datum = CInt(Datum + 1).ToString
            Next
            ' Every category starts again at 1 January with iJBTage rows.
            Datum = Format(CDate("1.1." & CStr(jJahrEinlesen)).ToOADate, "00000")
            ' Datum is reset to 1 January of the same year, so every category receives the same
            ' date range.
            rsFDAdo.Close()
            rsFDAdo = Nothing
            rsKatAdo.MoveNext()
        End While
        rsKatAdo.Close()
        rsKatAdo = Nothing

        ''''''''
        'Grundwerte tblFD für Bediener kopieren FD Ausdruck!
        '

        rsBtAdo = dbOpenRs(CN, "SELECT DBNr,KatID,Parameter,ParameterZuweisung FROM tblBt order by Kategorien, ParKatSort", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        If rsBtAdo.EOF = False Then
            rsBtAdo.MoveLast()
        End If
        If rsBtAdo.EOF = False Then
            rsBtAdo.MoveFirst()
        End If
        fnr = rsBtAdo.RecordCount

        ToolStripProgressBar1.Visible = True
        ToolStripProgressBar1.Maximum = fnr
        iRec = 1
        Keyword = ""
        DateiNr = ""
        dbNr_Old = ""
        While rsBtAdo.EOF = False
            DBText = rsBtAdo.Fields("Parameter").Value & ""

            ' Rows whose Parameter is ParameterKopieren are skipped entirely and do not advance
            ' the progress counter.
            If DBText = "ParameterKopieren" Then
            Else
                Dbnr = rsBtAdo.Fields("DBNr").Value & ""
                ' The three remark parameters read from the tblDaten columns Tagesbemerkungen,
                ' Tagesbemerkungen2 and Tagesbemerkungen3 instead of a column named by their DBNr.
                ' Their ParameterZuweisung is set to "Bemerkungen".
                If DBText = "Bemerkungen1" Then
                    Keyword = "Tagesbemerkungen"
                    rsBtAdo.Fields("ParameterZuweisung").Value = "Bemerkungen"
                    rsBtAdo.Update()
                Else
                    If DBText = "Bemerkungen2" Then
                        DateiNr = "Tagesbemerkungen2"
                        rsBtAdo.Fields("ParameterZuweisung").Value = "Bemerkungen"
                        rsBtAdo.Update()
                    Else
                        If DBText = "Bemerkungen3" Then
                            DBNr_Old = "Tagesbemerkungen3"
                            rsBtAdo.Fields("ParameterZuweisung").Value = "Bemerkungen"
                            rsBtAdo.Update()
                        End If
                    End If
                End If
                Kat_ID = rsBtAdo.Fields("KatID").Value & ""

                ' Rows without a KatID, such as those of Intern_Data, have no category table, so
                ' they are skipped without a copy.
                If Kat_ID = "" Then
                    GoTo WeiterEinlesen
                End If
                ''Hilfszähler
                ToolStripProgressBar1.Value = iRec
                ToolStripStatusLabel3.Text = "Bitte warten: " & CInt(iRec) & " / " & CInt(fnr)
                ToolStripProgressBar1.Value = iRec
                ToolStripProgressBar1.Value = iRec

                Me.Refresh()
                iRec = iRec + 1
                rsFDAdo = dbOpenRsTBL(CN, Kat_ID, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                If DBText = "Bemerkungen1" Then
                    ' Selects only the tblDaten rows where the source column has text, in date
                    ' order. The source column is the remark column for Bemerkungen1 to 3 and the
                    ' DBNr column for all other parameters.
                    rsDatenAdo = dbOpenRs(CN, "SELECT Datumwert,[" & Keyword & "] FROM tblDaten where '' & [" & _
                                    Keyword & "] > '' order by Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                Else
                    If DBText = "Bemerkungen2" Then
                        rsDatenAdo = dbOpenRs(CN, "SELECT Datumwert,[" & DateiNr & "] FROM tblDaten where '' & [" & _
                                         DateiNr & "] > '' order by Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                    Else
                        If DBText = "Bemerkungen3" Then
                            rsDatenAdo = dbOpenRs(CN, "SELECT Datumwert,[" & DBNr_Old & "] FROM tblDaten where '' & [" & _
                                  DBNr_Old & "] > '' order by Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                        Else
                            rsDatenAdo = dbOpenRs(CN, "SELECT Datumwert,[" & Dbnr & "] FROM tblDaten where '' & [" & _
                                  Dbnr & "] > '' order by Datumwert", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                        End If

                    End If
                End If

                Datumwer = ""
                While rsDatenAdo.EOF = False
                    Datumwer = rsDatenAdo.Fields("Datumwert").Value & ""
                    If IsNumeric(Datumwer) Then
                        ' Values dated before BBing are not copied.
                        If CInt(Datumwer) < CInt(BBing) Then
                        Else
                            If rsFDAdo.EOF = False Then
                                rsFDAdo.MoveFirst()
                            End If
                            ' Looks for the day row with the same serial in the category table.
                            ' Days outside the range written above have no row and are skipped.
                            rsFDAdo.Find("Datumwert = '" & Datumwer & "' ")
                            If rsFDAdo.EOF Then
                                GoTo WeiterDatenEingeben
                            End If
                            ' The target column is always named by DBNr. Only the source column
                            ' differs, depending on which remark parameter this is.
                            If DBText = "Bemerkungen1" Then
                                rsFDAdo.Fields(Dbnr).Value = rsDatenAdo.Fields(Keyword).Value & ""
                                rsFDAdo.Update()
                            Else
                                If DBText = "Bemerkungen2" Then
                                    rsFDAdo.Fields(Dbnr).Value = rsDatenAdo.Fields(DateiNr).Value & ""
                                    rsFDAdo.Update()
                                Else
                                    If DBText = "Bemerkungen3" Then
                                        rsFDAdo.Fields(Dbnr).Value = rsDatenAdo.Fields(DBNr_Old).Value & ""
                                        rsFDAdo.Update()
                                    Else
                                        rsFDAdo.Fields(Dbnr).Value = rsDatenAdo.Fields(Dbnr).Value & ""
                                        rsFDAdo.Update()
                                    End If
                                End If
                            End If
WeiterDatenEingeben:
                        End If
                    End If
                    rsDatenAdo.MoveNext()
                End While

                rsFDAdo.Close()
                rsFDAdo = Nothing
                rsDatenAdo.Close()
                rsDatenAdo = Nothing
            End If
WeiterEinlesen:
            rsBtAdo.MoveNext()
        End While
        rsBtAdo.Close()
        rsBtAdo = Nothing

        'WAKA Einbauen 30.08.2014
        rsBtAdo = dbOpenRs(CN, "SELECT DBNr, ck16, ParKatSort FROM tblBt order by ParKatSort", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        rsWartungAdo = dbOpenRsTBL(CN, "tblWartungSetup", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

        If rsBtAdo.EOF = False Then
            rsBtAdo.MoveFirst()
        End If
        If rsWartungAdo.EOF = False Then
            rsWartungAdo.MoveFirst()
        End If
        While rsBtAdo.EOF = False
            If rsBtAdo.Fields("ck16").Value & "" = "1" Then
                rsWartungAdo.AddNew()
                rsWartungAdo.Fields("WakaListeDBNr").Value = rsBtAdo.Fields("DBNr").Value & ""
                rsWartungAdo.Update()
            End If
            rsBtAdo.MoveNext()
        End While
        rsWartungAdo.Close()
        rsWartungAdo = Nothing
        rsBtAdo.Close()
        rsBtAdo = Nothing

        'Neue spalten übernehmen MBB jBer usw.
        MBJBgenerieren()
        ' Einame d cks rausnehmen

        Cat = New ADOX.Catalog
        Cat.ActiveConnection = CN
        tbldel = Cat.Tables.Item("tblBt")
        ' These check columns are removed only now, because the active-parameter query above still
        ' needed Ck1.
        tbldel.Columns.Delete("Ck1")
        tbldel.Columns.Delete("Ck2")
        tbldel.Columns.Delete("Ck10") 'Ck10 ist nicht verwendbar als 10 ist andere binden.
        tbldel.Columns.Delete("Ck15")
        tbldel = Nothing
        Cat = Nothing

        ' tblDaten is dropped last, once every parameter value has been copied into the category
        ' tables.
        CN.Execute("DROP TABLE [tblDaten] ")
        OptionenEinlesen()

        DBreparieren()

        ' The conversion ends with CN closed and set to Nothing, the progress bar hidden and the
        ' status text cleared.
        CN.Close()
        CN = Nothing
        ToolStripProgressBar1.Visible = False
        ToolStripStatusLabel3.Text = ""

        Exit Sub


        If Err.Number = 3211 Or _
        Err.Number = 3093 Or Err.Number = 3191 _
        Or Err.Number = 3367 Or Err.Number = 3219 Then
            Err.Clear()
            Resume Next
        End If
        If Err.Number = 3010 Then
            'KeinZugriff auf DB
            Exit Sub
        End If
        If Err.Number = 3265 Then
            Err.Clear()
            Resume Next
        End If
        Resume Next

    End Sub
#End Region

End Class
