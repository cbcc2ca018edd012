Partial Public Class frmErstellen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Upgrades the open Access database on Cn in place. It drops obsolete columns and one table,
    ''' adds tables and columns, moves old import settings from tblBt into tblOPC, and then repairs
    ''' data in tblWartung, tblBt, tblStörbuchNeu and tblTagebuch. It is meant to run again on a
    ''' database that is already upgraded. Duplicate column appends, deletes of absent columns and
    ''' creation of existing tables all raise errors, which the handler below swallows.
    ''' </summary>
    Public Sub DBreparieren()
        ' These strings carry values from tblKA, tblBt and tblWartung into the writes of the
        ' migration and repair passes below. Declared without a value, each starts as Nothing. A
        ' VB string comparison treats Nothing as equal to "", so a variable that was never set
        ' falls into the empty or Else branches further down.
        Dim VDBNR, vDDEZeileD, VDDEWert2, vDDEZelle, vDDEDatum2, vDDEBlatt, vDDEZeileW, vDDEWert, VDDEZelle2, vDDEDatum, VDDEBlatt2, VParameter As String
        ' VParameter2 and VDBNR2 hold the tblBt side of the second tblWartung pass, and VKategorie
        ' is read in that pass too. VAccessD later holds the Störung text that is copied into the
        ' new Parameter column of tblStörbuchNeu.
        Dim VParameter2, VDBNR2, VKategorie, VAccessD As String
        ' mErg stays 0 while every migrated row saves without an error, and the first row that
        ' fails sets it to 1. Nothing resets it, so one failed row out of, for example, 40 keeps
        ' all twelve tblBt source columns from being deleted.
        Dim mErg As Integer = 0
        ' eEmail holds the table-exists result of IstTabelleInDBAdo.
        Dim eEmail As String

        ' Katalog is created anew and bound again for almost every single schema step. Each step
        ' therefore reads the table list as it stands at that moment, and no step inherits a
        ' catalog from a step that failed.
        Dim Katalog As ADOX.Catalog
        ' t holds one ADOX table at a time. It is first the existing tblBt for the column
        ' deletions, then the new table objects built for tblTB, tblOPC and tblOPCSetup, and
        ' finally tblBt again for removing the migrated columns.
        Dim t As ADOX.Table

        ' This first instance is never configured or appended. The first column block replaces it
        ' through CreateObject before any of its properties is set.
        Dim NeueSpalte As New ADOX.Column
        ' The bar is shown before the error handler is armed. It is advanced by PerformStep once
        ' at the start and once after each of the first two follow-up calls at the end, and then
        ' forced to 100.
        ToolStripProgressBar1.Visible = True

        ' From here on every failing statement is skipped and the next one runs. This is what lets
        ' the routine re-run: a column that already exists or is already gone only costs a
        ' silently ignored error. The same rule means a failure in a data pass leaves no trace and
        ' the routine still ends with the success message.
        On Error Resume Next ' Error-Handler aktivieren
        ' The label keeps this text for the whole run. It is emptied and hidden again only after
        ' the closing message box.
        ToolStripStatusLabel4.Visible = True
        ToolStripStatusLabel4.Text = "Datenbanküberprüfung läuft    ..bitte warten"
        ' PerformStep adds the bar's Step value to its Value, so the bar moves once before the
        ' long run of schema statements starts.
        ToolStripProgressBar1.PerformStep()

        ' The ADOX catalog exposes the schema through its Tables and Columns collections. Every
        ' block below uses these collections to delete, create and append.
        Katalog = New ADOX.Catalog

        ' Once ActiveConnection is set, changes made through the catalog act at once on the
        ' database reached through Cn. No separate save step follows any of the appends or
        ' deletes.
        Katalog.ActiveConnection = Cn

        ' If a column is already gone, its Delete errors and is skipped. If tblBt itself is
        ' absent, t stays Nothing and every Delete below is skipped the same way.
        t = Katalog.Tables("tblBt")
        ' Each Delete names one column and is a statement of its own. A column that is already
        ' gone costs only its own line, and the next Delete still runs.
        t.Columns.Delete("eMonatSpaltenbreite")
        t.Columns.Delete("eMonatSpaltenbreite2")
        t.Columns.Delete("eMonatSpaltenbreite3")

        ' No column deleted in this group is read anywhere later in this routine, so removing them
        ' cannot disturb the data passes at the end.
        t.Columns.Delete("eJahrSpaltenBreite")
        t.Columns.Delete("eJahrSpaltenBreite2")
        t.Columns.Delete("eJahrSpaltenBreite3")
        t.Columns.Delete("eZeilenInLvw2")
        t.Columns.Delete("eZaehlerumschlag")
        t.Columns.Delete("DruckSeite")

        ' These Ck columns are separate from ck39 and ck44. Those two are not deleted here because
        ' the tblOPC migration still reads them, and it removes them only after a copy without
        ' errors.
        t.Columns.Delete("Ck1")
        t.Columns.Delete("Ck2")
        t.Columns.Delete("Ck5")
        t.Columns.Delete("Ck6")
        t.Columns.Delete("Ck7")
        t.Columns.Delete("Ck8")
        t.Columns.Delete("Ck10")
        t.Columns.Delete("Ck15")
        t.Columns.Delete("Ck17")
        t.Columns.Delete("Ck43")

        ' Clearing t drops this tblBt reference. t is next given the new table object built for
        ' tblTB.
        t = Nothing

        ' The DROP TABLE below is plain SQL executed through Cn and needs no catalog, so this one
        ' is released before it.
        Katalog = Nothing


        ' Fails and is skipped when tblPARWeg does not exist.
        Cn.Execute("DROP TABLE [tblPARWeg] ")

        ' A new catalog is bound after the DROP, so its table list is read as it stands after that
        ' statement.
        Katalog = New ADOX.Catalog

        Katalog.ActiveConnection = Cn

        ' Each block builds its own catalog and column and releases both afterwards, so a block
        ' can be added, removed or moved without touching its neighbours. Appending a column that
        ' already exists errors and is skipped. Zero-length strings are allowed on these text
        ' columns because the data passes later in this routine write "" into several of them.
        NeueSpalte = CreateObject("ADOX.Column")

        With NeueSpalte
            ' ParentCatalog is set before the properties because ADOX exposes provider-specific
            ' column properties, such as Jet OLEDB:Allow Zero Length, only once the column is tied
            ' to a catalog. Set in the other order, that property assignment fails, and under
            ' Resume Next the failure passes unnoticed.
            .ParentCatalog = Katalog
            ' eFormelToParameter5 continues the series that the formula passes near the end read
            ' as eFormelToParameter through eFormelToParameter4. Those passes clear any entry that
            ' names no existing tblBt Parameter.
            .Name = "eFormelToParameter5"
            ' adVarWChar is variable-length Unicode text, so a value takes only as many characters
            ' as it has. The tblTB and tblOPC definitions further down use the fixed-length
            ' adWChar type instead for some columns.
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            ' For adVarWChar, DefinedSize counts characters. 150 caps a stored value at 150
            ' characters.
            .DefinedSize = 150
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With

        ' tblBT and tblBt name the same table, since Access object names are not case-sensitive.
        Katalog.Tables("tblBT").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)
        '-----------------------------------------------------------------------
        '                   ADOX - Objekte wieder zerstören 
        '-----------------------------------------------------------------------
        Katalog = Nothing
        ' Once appended, the column object has no further use. The next block gets its own column
        ' through CreateObject, so no setting carries over from one column to the next.
        NeueSpalte = Nothing

        ' Every column below follows the same steps in the same order: new catalog, bind, new
        ' column, ParentCatalog, properties, append, release. Only the name, type, size and target
        ' table change. To add a further column, copy one block and edit those four values.
        Katalog = New ADOX.Catalog
        ' Binding again is needed because the previous catalog was released. Without
        ' ActiveConnection this catalog has no tables for the append to reach.
        Katalog.ActiveConnection = Cn

        ' CreateObject builds the column from its COM ProgID at run time, giving each block a
        ' fresh column that is not yet attached to any table.
        NeueSpalte = CreateObject("ADOX.Column")

        With NeueSpalte
            .ParentCatalog = Katalog
            ' This is the sixth and last formula reference column. The last formula pass near the
            ' end reads it, and when it names a missing Parameter it is cleared together with
            ' eFormel.
            .Name = "eFormelToParameter6"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            ' At 150 characters it matches eFormelToParameter5, so both new reference columns
            ' accept a Parameter name of up to that length.
            .DefinedSize = 150
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With

        ' The target is tblBT again. If that table cannot be found, the append errors and the
        ' column is simply not created.
        Katalog.Tables("tblBT").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        ' Releasing the catalog closes this step. Nothing from it is read again.
        Katalog = Nothing
        NeueSpalte = Nothing


        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn

        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' KatID joins tblBT as text, so a value taken from an integer column has to be written
            ' here in its text form.
            .Name = "KatID"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            ' Ten characters hold the decimal form of any positive 32-bit integer, whose largest
            ' value, 2147483647, has exactly ten digits.
            .DefinedSize = 10
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With

        ' If tblBT already has a KatID column, this append errors. The existing column then keeps
        ' its own type and width, even where they differ from the ones set above. A re-run never
        ' alters an existing column.
        Katalog.Tables("tblBT").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing


        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn

        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' MBSpaltenBr holds at most 15 characters. A write of a longer text to it fails rather
            ' than being shortened.
            .Name = "MBSpaltenBr"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 15
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With

        Katalog.Tables("tblBT").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn

        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' TBFilter is appended to tblBT. It is not appended to tblTB, the table created
            ' further down under a similar name.
            .Name = "TBFilter"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            ' TBFilter holds at most 20 characters.
            .DefinedSize = 20
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With

        Katalog.Tables("tblBT").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn

        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' CK29 opens a run of short text columns on tblBT, each five characters wide. Five
            ' characters fit short values such as "1", "-1" or "True", but not "False0".
            .Name = "CK29"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            ' The same width of 5 is used for every CK column in this run.
            .DefinedSize = 5
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With

        Katalog.Tables("tblBT").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn

        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' CK30 repeats the CK29 block with only the name changed. Columns are later reached by
            ' name, so the order of the appends has no effect.
            .Name = "CK30"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 5
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With

        Katalog.Tables("tblBT").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn

        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' Each CK block appends to tblBT on its own. A failure on one, for example because
            ' CK31 already exists, leaves the others unaffected.
            .Name = "CK31"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 5
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With

        Katalog.Tables("tblBT").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn

        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' CK32 is a five-character text column like its neighbours.
            .Name = "CK32"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 5
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With

        Katalog.Tables("tblBT").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn

        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' CK33 is a five-character text column like its neighbours.
            .Name = "CK33"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 5
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With

        Katalog.Tables("tblBT").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn

        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' CK34 is a five-character text column like its neighbours.
            .Name = "CK34"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 5
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With

        Katalog.Tables("tblBT").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn

        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' CK35 is a five-character text column like its neighbours.
            .Name = "CK35"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 5
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With

        Katalog.Tables("tblBT").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn

        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' CK37 is a five-character text column like its neighbours.
            .Name = "CK37"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 5
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With

        Katalog.Tables("tblBT").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn

        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' CK38 is the last five-character CK column appended to tblBT.
            .Name = "CK38"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 5
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With

        Katalog.Tables("tblBT").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn

        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' WakaWartungsarbeiten and WakaMedien are the only memo columns this routine adds to
            ' tblBT. Every other column it adds to tblBT is length-limited text.
            .Name = "WakaWartungsarbeiten"
            ' adLongVarWChar is a memo column without a length limit, so no DefinedSize is set.
            .Type = ADOX.DataTypeEnum.adLongVarWChar
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With

        ' As a memo column it can take text longer than the 255-character ceiling of Jet text
        ' columns.
        Katalog.Tables("tblBT").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn

        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' Like WakaWartungsarbeiten, WakaMedien gets no DefinedSize, so this code puts no cap
            ' on the length of its text.
            .Name = "WakaMedien"
            .Type = ADOX.DataTypeEnum.adLongVarWChar
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With

        Katalog.Tables("tblBT").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        ' Adds jBericht to tblJahr.
        Katalog = New ADOX.Catalog
        ' The same catalog pattern now moves on from tblBT to other tables, starting with tblJahr.
        Katalog.ActiveConnection = Cn

        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' jBericht is the only column this routine adds to tblJahr.
            .Name = "jBericht"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            ' jBericht holds at most 60 characters.
            .DefinedSize = 60
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With

        ' When tblJahr does not exist, this append errors and is skipped, and the tables that
        ' follow are not affected.
        Katalog.Tables("tblJahr").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        ' Adds columns to tblAmt.
        Katalog = New ADOX.Catalog
        ' From here two columns are added to tblAmt.
        Katalog.ActiveConnection = Cn

        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' AmtTyp holds up to 20 characters.
            .Name = "AmtTyp"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 20
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With

        Katalog.Tables("tblAmt").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn

        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "AmtBemerkungen"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            ' 220 characters stays below the 255-character limit of Jet text columns. A longer
            ' remark would need a memo type like the one used for WakaMedien.
            .DefinedSize = 220
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With

        ' If tblAmt already has AmtBemerkungen with another width, that width is kept, because the
        ' append fails.
        Katalog.Tables("tblAmt").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        ' Adds columns to tblWartungSetup.
        Katalog = New ADOX.Catalog
        ' The next five blocks all extend tblWartungSetup.
        Katalog.ActiveConnection = Cn

        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' VorgabeSicherheit, VorgabeAufgabe, VorgabeMaterial and VorgabeWerkzeug are four
            ' parallel text columns of 200 characters each in tblWartungSetup.
            .Name = "VorgabeSicherheit"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            ' 200 characters per value, the same for all four Vorgabe columns.
            .DefinedSize = 200
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With

        ' Each Vorgabe append is separate, so a table that has only some of the four gets the
        ' missing ones and errors on the rest.
        Katalog.Tables("tblWartungSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)
        '-----------------------------------------------------------------------
        '                   ADOX - Objekte wieder zerstören 
        '-----------------------------------------------------------------------
        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn

        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' Second of the four Vorgabe columns, 200 characters.
            .Name = "VorgabeAufgabe"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 200
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With

        Katalog.Tables("tblWartungSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn

        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' Third of the four Vorgabe columns, 200 characters.
            .Name = "VorgabeMaterial"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 200
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With

        Katalog.Tables("tblWartungSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn

        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' Last of the four Vorgabe columns, 200 characters.
            .Name = "VorgabeWerkzeug"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 200
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With

        Katalog.Tables("tblWartungSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn

        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' WakaListeDBNr gets 200 characters, twenty times the width of the DBNr column that
            ' tblWartung receives below.
            .Name = "WakaListeDBNr"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 200
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With

        Katalog.Tables("tblWartungSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn

        ' This block adds no text column. It sets up an autoincrement integer, so it uses neither
        ' DefinedSize nor Allow Zero Length.
        NeueSpalte = CreateObject("ADOX.Column")
        ' Adds an autoincrement ID to tblWartung. If the table already has an ID column, the
        ' append errors and is skipped.
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "ID"
            ' adInteger is a four-byte signed integer, the type Jet uses for autoincrement
            ' counters.
            .Type = ADOX.DataTypeEnum.adInteger
            ' Autoincrement is a provider property and is reachable only because ParentCatalog was
            ' set just before. Jet allows one autoincrement column per table, so this append also
            ' fails when tblWartung already has such a column under another name.
            .Properties("Autoincrement").Value = True
        End With

        ' Because all errors are skipped, a failed ID append leaves tblWartung without the column,
        ' and the rest of the routine carries on.
        Katalog.Tables("tblWartung").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn

        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            ' DBNr must exist before the first data pass near the end, which writes the matching
            ' tblBt DBNr into it.
            .ParentCatalog = Katalog
            ' The data passes near the end fill this DBNr column by matching tblWartung Parameter
            ' against tblBt.
            .Name = "DBNr"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            ' DBNr in tblWartung holds up to 10 characters, so the tblBt DBNr copied into it has
            ' to fit that width.
            .DefinedSize = 10
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With

        ' On a re-run this append errors, and the DBNr values written by an earlier run stay in
        ' place for the passes below.
        Katalog.Tables("tblWartung").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn

        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' BeiTage and BeiBh are twin text columns of 20 characters each in tblWartung.
            .Name = "BeiTage"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 20
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With

        Katalog.Tables("tblWartung").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn

        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' BeiBh has the same width as BeiTage, 20 characters.
            .Name = "BeiBh"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 20
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With

        Katalog.Tables("tblWartung").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn

        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' Res200 and Res20 are sized as their names say: 200 and 20 characters.
            .Name = "Res200"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 200
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With

        Katalog.Tables("tblWartung").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn

        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' Res20 holds at most 20 characters.
            .Name = "Res20"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 20
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With

        Katalog.Tables("tblWartung").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn

        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            ' The catalog link is needed here as well, for the Allow Zero Length property of this
            ' column in tblStörbuchNeu.
            .ParentCatalog = Katalog
            ' The data pass near the end fills this column from Störung.
            .Name = "Parameter"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            ' 240 characters matches the cut in the tblStörbuchNeu pass, which shortens any longer
            ' Störung text to exactly this length before writing it here.
            .DefinedSize = 240
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With

        ' This append must succeed before the tblStörbuchNeu pass opens the table. Otherwise every
        ' write to Parameter there fails and is skipped.
        Katalog.Tables("tblStörbuchNeu").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        ' Adds columns to tblFD.
        Katalog = New ADOX.Catalog
        ' The next ten blocks extend tblFD.
        Katalog.ActiveConnection = Cn

        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' FDDBNr in tblFD is only 5 characters wide, half the width of DBNr in tblWartung.
            .Name = "FDDBNr"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 5
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With

        Katalog.Tables("tblFD").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn

        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' FDJBTyp holds up to 10 characters.
            .Name = "FDJBTyp"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 10
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With

        Katalog.Tables("tblFD").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn

        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' FDDatumAufBlatt is a text column, not a date column, capped at 10 characters.
            .Name = "FDDatumAufBlatt"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 10
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With

        Katalog.Tables("tblFD").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing


        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn

        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' FDA, FDB and FDC are three equal text columns of 100 characters each.
            .Name = "FDA"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 100
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With

        Katalog.Tables("tblFD").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn

        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' FDB has the same width as FDA.
            .Name = "FDB"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 100
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With

        Katalog.Tables("tblFD").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn

        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' FDC has the same width as FDA and FDB.
            .Name = "FDC"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 100
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With

        Katalog.Tables("tblFD").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing


        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn

        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' As with Res200, the trailing 200 in FDD200 and FDE200 matches their defined size.
            .Name = "FDD200"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 200
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With

        Katalog.Tables("tblFD").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn

        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' FDE200 holds up to 200 characters, like FDD200.
            .Name = "FDE200"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 200
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With

        Katalog.Tables("tblFD").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn

        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' FDDruckSeite is added to tblFD, while a column named DruckSeite is deleted from
            ' tblBt at the start of this routine. The two are separate columns in separate tables.
            .Name = "FDDruckSeite"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            ' FDDruckSeite holds at most 50 characters.
            .DefinedSize = 50
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With

        Katalog.Tables("tblFD").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn

        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' FDID is the autoincrement counter of tblFD.
            .Name = "FDID"
            .Type = ADOX.DataTypeEnum.adInteger
            ' When tblFD already has an autoincrement column under any name, Jet refuses a second
            ' one and this append is skipped.
            .Properties("Autoincrement").Value = True
        End With

        Katalog.Tables("tblFD").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        ' Adds KatID as an autoincrement integer to tblKAT. In tblBT, KatID is a text column of 10
        ' characters.
        Katalog = New ADOX.Catalog
        ' This block and the next extend tblKAT.
        Katalog.ActiveConnection = Cn

        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "KatID"
            .Type = ADOX.DataTypeEnum.adInteger
            ' The Autoincrement property works only on this integer column. In tblBT, KatID is
            ' text and has no counter.
            .Properties("Autoincrement").Value = True
        End With

        Katalog.Tables("tblKAT").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn

        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' KatSort is text, so sorting on it orders by characters. "10" then comes before "9"
            ' unless values are padded, for example as "09".
            .Name = "KatSort"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            ' KatSort holds at most 10 characters.
            .DefinedSize = 10
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With

        Katalog.Tables("tblKAT").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        ' This catalog serves to build tblTB. The new table object gets it as ParentCatalog before
        ' its columns are set.
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn

        ' Creates tblTB. When it already exists, Tables.Append errors and the existing table is
        ' kept unchanged.
        t = New ADOX.Table
        '------------------------------------------------------------    
        '                tblTB
        '------------------------------------------------------------
        With t
            ' The name decides any clash. When a table called tblTB already exists, Tables.Append
            ' below fails and every column defined in this With block is discarded.
            .Name = "tblTB"
            ' ParentCatalog must be set before the column properties below, because Autoincrement,
            ' Description and the Jet OLEDB settings are provider properties.
            .ParentCatalog = Katalog

            ' Columns appended by name and type to a new table object exist only on that object.
            ' They reach the database together when the table itself is appended.
            .Columns.Append("ID", ADOX.DataTypeEnum.adInteger)
            With .Columns("ID")
                ' Description is stored as metadata of the column and does not affect the values
                ' it holds.
                .Properties("Description").Value = "ID Autowert"
                .Properties("Autoincrement").Value = True
            End With

            ' DBDatum is a real date column. dblDatumUhrzeit, DatumWert and DatumZeit are text
            ' columns.
            .Columns.Append("DBDatum", ADOX.DataTypeEnum.adDate)
            With .Columns("DBDatum")
                .Properties("Description").Value = "DatumUhrzeit"
                .Properties("Jet OLEDB:Allow Zero Length").Value = True
                ' Nullable True lets a row leave this column as Null. Every column of tblTB except
                ' ID gets this setting.
                .Properties("Nullable").Value = True
            End With


            ' Columns created here are fixed-length adWChar. The adVarWChar appends to tblTB
            ' further down take effect only for a tblTB that already existed without these
            ' columns.
            .Columns.Append("dblDatumUhrzeit", ADOX.DataTypeEnum.adWChar, 50)
            With .Columns("dblDatumUhrzeit")
                .Properties("Description").Value = "dblDatumUhrzeit"
                .Properties("Jet OLEDB:Allow Zero Length").Value = True
                .Properties("Nullable").Value = True
            End With


            .Columns.Append("DatumWert", ADOX.DataTypeEnum.adWChar, 20)
            With .Columns("DatumWert")
                .Properties("Description").Value = "DatumWert long"
                .Properties("Jet OLEDB:Allow Zero Length").Value = True
                .Properties("Nullable").Value = True
            End With

            .Columns.Append("DatumZeit", ADOX.DataTypeEnum.adWChar, 20)
            With .Columns("DatumZeit")
                .Properties("Description").Value = "DatumUhrzeit double"
                .Properties("Jet OLEDB:Allow Zero Length").Value = True
                .Properties("Nullable").Value = True
            End With

            ' DBNr gets 150 characters here, the same width as the adVarWChar DBNr append below
            ' that brings an older tblTB up to date.
            .Columns.Append("DBNr", ADOX.DataTypeEnum.adWChar, 150)
            With .Columns("DBNr")
                .Properties("Description").Value = "DBNr Parameter"
                .Properties("Jet OLEDB:Allow Zero Length").Value = True
                .Properties("Nullable").Value = True
            End With

            ' Wert is 200 characters wide, the same width the later append gives it on an older
            ' tblTB.
            .Columns.Append("Wert", ADOX.DataTypeEnum.adWChar, 200)
            With .Columns("Wert")
                .Properties("Description").Value = "Wert"
                .Properties("Jet OLEDB:Allow Zero Length").Value = True
                .Properties("Nullable").Value = True
            End With
        End With

        ' The table is written with all seven of its columns in one step, so a new tblTB never
        ' exists with only some of them.
        Katalog.Tables.Append(t)

        t = Nothing
        ' ActiveConnection is cleared before the catalog is released, which detaches it from Cn.
        Katalog.ActiveConnection = Nothing
        Katalog = Nothing


        ' These appends bring an older tblTB up to the column set created above. On a freshly
        ' created tblTB they all error and are skipped.
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn


        ' Four appends follow, for dblDatumUhrzeit, DatumZeit, Wert and DBNr. DatumWert and
        ' DBDatum get no such append, so an older tblTB that lacks them still lacks them
        ' afterwards.
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "dblDatumUhrzeit"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            ' 50 characters, the same width as in the table definition above.
            .DefinedSize = 50
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With

        Katalog.Tables("tblTB").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn


        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "DatumZeit"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            ' DatumZeit is 20 characters in both the creation and this append.
            .DefinedSize = 20
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With

        Katalog.Tables("tblTB").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn


        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "Wert"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            ' Wert is 200 characters in both paths, so the cleanup below reads a column of the
            ' same size whichever path created it.
            .DefinedSize = 200
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With

        Katalog.Tables("tblTB").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn


        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "DBNr"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            ' DBNr is 150 characters in both paths.
            .DefinedSize = 150
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With

        Katalog.Tables("tblTB").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        ' richtig is a scratch string. It serves first the tblTB cleanup, then the table-copy
        ' step, and later the Parameter lookup in the first tblWartung pass.
        Dim richtig As String
        richtig = ""
        ' Removes tblTB rows without a value. The & "" turns a Null Wert into "", so both Null and
        ' empty rows are deleted.
        rsDatenAdo = dbOpenRsTBL(Cn, "tblTB", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

        ' On an empty tblTB, EOF is already true and the loop body never runs, so nothing is
        ' deleted.
        Do While rsDatenAdo.EOF = False
            richtig = rsDatenAdo.Fields("Wert").Value & ""
            If richtig = "" Then
                ' After Delete the cursor stays on the deleted row until MoveNext, so the next row
                ' is not skipped.
                rsDatenAdo.Delete()
            End If
            rsDatenAdo.MoveNext()
        Loop

        ' Closing ends this pass. rsDatenAdo is reused for the tblOPC copy and for the later
        ' repair passes, each of which opens it again.
        rsDatenAdo.Close()

        rsDatenAdo = Nothing


        ' Adds columns to tblÄnderungen. cBerichtName for the same table is appended further down.
        Katalog = New ADOX.Catalog
        '------------------------------------------------
        '              tblÄnderungen
        '------------------------------------------------
        Katalog.ActiveConnection = Cn
        ' tblÄnderungen receives ID, dblAnderungszeitpunkt, cPerson and cDBNr here, and
        ' cBerichtName near the end. Each append stands alone, so the order among them does not
        ' matter.
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "ID"
            .Type = ADOX.DataTypeEnum.adInteger
            ' As with tblWartung and tblFD, the autoincrement ID can be added only if the table
            ' does not already have an autoincrement column.
            .Properties("Autoincrement").Value = True
        End With
        Katalog.Tables("tblÄnderungen").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)
        'ID -Ende

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' dblAnderungszeitpunkt is text of up to 40 characters, so a point in time written
            ' here is kept in string form, not as a date value.
            .Name = "dblAnderungszeitpunkt"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 40
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblÄnderungen").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "cPerson"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            ' cPerson holds up to 200 characters.
            .DefinedSize = 200
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblÄnderungen").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "cDBNr"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            ' cDBNr is 10 characters, the same width as DBNr in tblWartung.
            .DefinedSize = 10
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblÄnderungen").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing
        'tblOPC anlegen, falls nicht vorhanden
        eEmail = IstTabelleInDBAdo("tblOPC", Cn)

        ' When tblOPC already exists, the whole branch is skipped, including the copy of settings
        ' out of tblBt and the deletion of the old tblBt columns. The migration therefore runs
        ' once, on the first upgrade that creates tblOPC.
        If eEmail = True Then

        Else

            ' The new table gets its own catalog. The branch keeps creating, filling and trimming
            ' tblOPC together, so all three steps happen on the same run.
            Katalog = New ADOX.Catalog
            Katalog.ActiveConnection = Cn

            t = New ADOX.Table
            '------------------------------------------------------------    
            '                tblOPC
            '------------------------------------------------------------
            With t
                ' tblOPC is named once here. All later appends reach it by this name, both inside
                ' this branch and after it.
                .Name = "tblOPC"
                .ParentCatalog = Katalog


                ' The table is created with ID and a few base columns only. The remaining columns
                ' are appended one by one afterwards.
                .Columns.Append("ID", ADOX.DataTypeEnum.adInteger)
                With .Columns("ID")
                    .Properties("Description").Value = "ID Autowert"
                    .Properties("Autoincrement").Value = True
                End With


                ' DBNr here is fixed-length text of 20 characters. The copy below fills it from
                ' the tblBt DBNr.
                .Columns.Append("DBNr", ADOX.DataTypeEnum.adWChar, 20)
                With .Columns("DBNr")
                    .Properties("Description").Value = "DBNr Parameter"
                    .Properties("Jet OLEDB:Allow Zero Length").Value = True
                    .Properties("Nullable").Value = True
                End With

                .Columns.Append("DatumWert", ADOX.DataTypeEnum.adWChar, 20)
                With .Columns("DatumWert")
                    .Properties("Description").Value = "DatumWert long"
                    .Properties("Jet OLEDB:Allow Zero Length").Value = True
                    .Properties("Nullable").Value = True
                End With

                .Columns.Append("DatumZeit", ADOX.DataTypeEnum.adWChar, 20)
                With .Columns("DatumZeit")
                    .Properties("Description").Value = "DatumUhrzeit double"
                    .Properties("Jet OLEDB:Allow Zero Length").Value = True
                    .Properties("Nullable").Value = True
                End With

                ' EXDatenEin gets "1" for every migrated row, since a row is migrated only when
                ' ck39 or ck44 is "1".
                .Columns.Append("EXDatenEin", ADOX.DataTypeEnum.adWChar, 20)
                With .Columns("EXDatenEin")
                    .Properties("Description").Value = "EXDatenEin"
                    .Properties("Jet OLEDB:Allow Zero Length").Value = True
                    .Properties("Nullable").Value = True
                End With

            End With

            ' Appending the table commits it to the database. The columns appended next inside
            ' this branch must exist before tblOPC is opened for the copy, because the copy writes
            ' to every one of them.
            Katalog.Tables.Append(t)

            ' Clearing t and detaching the catalog finish the table. The columns below are
            ' appended through fresh catalogs, as elsewhere in this routine.
            t = Nothing
            Katalog.ActiveConnection = Nothing
            Katalog = Nothing


            Katalog = New ADOX.Catalog
            Katalog.ActiveConnection = Cn

            NeueSpalte = CreateObject("ADOX.Column")
            With NeueSpalte
                .ParentCatalog = Katalog
                ' EXDatenTyp receives short codes such as "CSV_1" or "xls_2" from the code table
                ' in the copy loop. 200 characters leave more room than those codes need.
                .Name = "EXDatenTyp"
                .Type = ADOX.DataTypeEnum.adVarWChar '202
                .DefinedSize = 200
                'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
                .Properties("Jet OLEDB:Allow Zero Length").Value = True
            End With

            ' If this append fails, every write to EXDatenTyp in the copy loop fails as well. mErg
            ' then becomes 1 and the old tblBt columns are kept.
            Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                    ADOX.DataTypeEnum.adVarWChar, 0)

            Katalog = Nothing
            NeueSpalte = Nothing

            Katalog = New ADOX.Catalog
            Katalog.ActiveConnection = Cn

            NeueSpalte = CreateObject("ADOX.Column")
            With NeueSpalte
                .ParentCatalog = Katalog
                ' EXDatenPfad takes the DDE_PfadDatei or DDE_PfadDatei2 value from tblKA. Its 250
                ' characters come close to the 255-character limit of Jet text columns.
                .Name = "EXDatenPfad"
                .Type = ADOX.DataTypeEnum.adVarWChar '202
                .DefinedSize = 250
                'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
                .Properties("Jet OLEDB:Allow Zero Length").Value = True
            End With

            Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                    ADOX.DataTypeEnum.adVarWChar, 0)

            Katalog = Nothing
            NeueSpalte = Nothing

            Katalog = New ADOX.Catalog
            Katalog.ActiveConnection = Cn

            NeueSpalte = CreateObject("ADOX.Column")
            With NeueSpalte
                .ParentCatalog = Katalog
                ' The copy loop below writes nothing to EXDatenZiel, so migrated rows leave it
                ' empty.
                .Name = "EXDatenZiel"
                .Type = ADOX.DataTypeEnum.adVarWChar '202
                .DefinedSize = 50
                'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
                .Properties("Jet OLEDB:Allow Zero Length").Value = True
            End With

            Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                    ADOX.DataTypeEnum.adVarWChar, 0)

            Katalog = Nothing
            NeueSpalte = Nothing

            Katalog = New ADOX.Catalog
            Katalog.ActiveConnection = Cn

            NeueSpalte = CreateObject("ADOX.Column")
            With NeueSpalte
                .ParentCatalog = Katalog
                ' EXTrennzeichen and ExRadioButton, like EXDatenZiel, get no value from the copy
                ' loop.
                .Name = "EXTrennzeichen"
                .Type = ADOX.DataTypeEnum.adVarWChar '202
                .DefinedSize = 10
                'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
                .Properties("Jet OLEDB:Allow Zero Length").Value = True
            End With

            Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                    ADOX.DataTypeEnum.adVarWChar, 0)

            Katalog = Nothing
            NeueSpalte = Nothing

            Katalog = New ADOX.Catalog
            Katalog.ActiveConnection = Cn

            NeueSpalte = CreateObject("ADOX.Column")
            With NeueSpalte
                .ParentCatalog = Katalog
                .Name = "ExRadioButton"
                .Type = ADOX.DataTypeEnum.adVarWChar '202
                .DefinedSize = 10
                'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
                .Properties("Jet OLEDB:Allow Zero Length").Value = True
            End With

            Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                    ADOX.DataTypeEnum.adVarWChar, 0)

            Katalog = Nothing
            NeueSpalte = Nothing

            Katalog = New ADOX.Catalog
            Katalog.ActiveConnection = Cn

            NeueSpalte = CreateObject("ADOX.Column")
            With NeueSpalte
                .ParentCatalog = Katalog
                ' EXDaten_DK_ein receives the DDE_DK_Ck11Ein value for ck39 rows and the
                ' DDE_DK_Ck12Ein value for ck44 rows.
                .Name = "EXDaten_DK_ein"
                .Type = ADOX.DataTypeEnum.adVarWChar '202
                .DefinedSize = 20
                'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
                .Properties("Jet OLEDB:Allow Zero Length").Value = True
            End With

            Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                    ADOX.DataTypeEnum.adVarWChar, 0)

            Katalog = Nothing
            NeueSpalte = Nothing

            Katalog = New ADOX.Catalog
            Katalog.ActiveConnection = Cn

            NeueSpalte = CreateObject("ADOX.Column")
            With NeueSpalte
                .ParentCatalog = Katalog
                ' EXDaten_DK_Text takes DDE_DK_Name or DDE_DK_Name2. A tblKA value longer than 100
                ' characters makes that write fail, which sets mErg.
                .Name = "EXDaten_DK_Text"
                .Type = ADOX.DataTypeEnum.adVarWChar '202
                .DefinedSize = 100
                'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
                .Properties("Jet OLEDB:Allow Zero Length").Value = True
            End With

            Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                    ADOX.DataTypeEnum.adVarWChar, 0)

            Katalog = Nothing
            NeueSpalte = Nothing

            Katalog = New ADOX.Catalog
            Katalog.ActiveConnection = Cn

            NeueSpalte = CreateObject("ADOX.Column")
            With NeueSpalte
                .ParentCatalog = Katalog
                ' For ck39 rows this column gets the extension chosen from DDE1_Erw, either "csv"
                ' or "txt". For ck44 rows it gets the value read for DDE2_Erw.
                .Name = "EXDaten_DK_DateiErweiterung"
                .Type = ADOX.DataTypeEnum.adVarWChar '202
                .DefinedSize = 20
                'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
                .Properties("Jet OLEDB:Allow Zero Length").Value = True
            End With

            Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                    ADOX.DataTypeEnum.adVarWChar, 0)

            Katalog = Nothing
            NeueSpalte = Nothing

            Katalog = New ADOX.Catalog
            Katalog.ActiveConnection = Cn

            NeueSpalte = CreateObject("ADOX.Column")
            With NeueSpalte
                .ParentCatalog = Katalog
                ' ExcelBlatt is filled from DDE_ExcelBlatt of the source row. tblBt loses that
                ' column after a copy without errors.
                .Name = "ExcelBlatt"
                .Type = ADOX.DataTypeEnum.adVarWChar '202
                .DefinedSize = 100
                'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
                .Properties("Jet OLEDB:Allow Zero Length").Value = True
            End With

            Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                    ADOX.DataTypeEnum.adVarWChar, 0)

            Katalog = Nothing
            NeueSpalte = Nothing


            Katalog = New ADOX.Catalog
            Katalog.ActiveConnection = Cn

            NeueSpalte = CreateObject("ADOX.Column")
            With NeueSpalte
                .ParentCatalog = Katalog
                ' ExcelZelle takes DDE_ExcelZelle and holds up to 20 characters.
                .Name = "ExcelZelle"
                .Type = ADOX.DataTypeEnum.adVarWChar '202
                .DefinedSize = 20
                'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
                .Properties("Jet OLEDB:Allow Zero Length").Value = True
            End With

            Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                    ADOX.DataTypeEnum.adVarWChar, 0)

            Katalog = Nothing
            NeueSpalte = Nothing

            Katalog = New ADOX.Catalog
            Katalog.ActiveConnection = Cn

            NeueSpalte = CreateObject("ADOX.Column")
            With NeueSpalte
                .ParentCatalog = Katalog
                ' ExcelAusleseDatum is text of 100 characters and is filled from
                ' DDE_ExcelAusleseDatum.
                .Name = "ExcelAusleseDatum"
                .Type = ADOX.DataTypeEnum.adVarWChar '202
                .DefinedSize = 100
                'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
                .Properties("Jet OLEDB:Allow Zero Length").Value = True
            End With

            Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                    ADOX.DataTypeEnum.adVarWChar, 0)

            Katalog = Nothing
            NeueSpalte = Nothing

            Katalog = New ADOX.Catalog
            Katalog.ActiveConnection = Cn

            NeueSpalte = CreateObject("ADOX.Column")
            With NeueSpalte
                .ParentCatalog = Katalog
                ' AccessTabelle is filled from DDE_AccessTabelle.
                .Name = "AccessTabelle"
                .Type = ADOX.DataTypeEnum.adVarWChar '202
                .DefinedSize = 100
                'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
                .Properties("Jet OLEDB:Allow Zero Length").Value = True
            End With

            Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                    ADOX.DataTypeEnum.adVarWChar, 0)

            Katalog = Nothing
            NeueSpalte = Nothing

            Katalog = New ADOX.Catalog
            Katalog.ActiveConnection = Cn

            NeueSpalte = CreateObject("ADOX.Column")
            With NeueSpalte
                .ParentCatalog = Katalog
                ' AccessDatum is filled from DDE_AccessDatum.
                .Name = "AccessDatum"
                .Type = ADOX.DataTypeEnum.adVarWChar '202
                .DefinedSize = 100
                'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
                .Properties("Jet OLEDB:Allow Zero Length").Value = True
            End With

            Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                    ADOX.DataTypeEnum.adVarWChar, 0)

            Katalog = Nothing
            NeueSpalte = Nothing

            Katalog = New ADOX.Catalog
            Katalog.ActiveConnection = Cn

            NeueSpalte = CreateObject("ADOX.Column")
            With NeueSpalte
                .ParentCatalog = Katalog
                ' AccessParameter is filled from DDE_AccessParameter and holds 150 characters, the
                ' width of a formula reference in tblBT.
                .Name = "AccessParameter"
                .Type = ADOX.DataTypeEnum.adVarWChar '202
                .DefinedSize = 150
                'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
                .Properties("Jet OLEDB:Allow Zero Length").Value = True
            End With

            Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                    ADOX.DataTypeEnum.adVarWChar, 0)

            Katalog = Nothing
            NeueSpalte = Nothing

            Katalog = New ADOX.Catalog
            Katalog.ActiveConnection = Cn

            NeueSpalte = CreateObject("ADOX.Column")
            With NeueSpalte
                .ParentCatalog = Katalog
                ' The copy loop writes nothing to AccessFeldName, so migrated rows leave it empty.
                .Name = "AccessFeldName"
                .Type = ADOX.DataTypeEnum.adVarWChar '202
                .DefinedSize = 150
                'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
                .Properties("Jet OLEDB:Allow Zero Length").Value = True
            End With

            Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                    ADOX.DataTypeEnum.adVarWChar, 0)

            Katalog = Nothing
            NeueSpalte = Nothing

            Katalog = New ADOX.Catalog
            Katalog.ActiveConnection = Cn

            NeueSpalte = CreateObject("ADOX.Column")
            With NeueSpalte
                .ParentCatalog = Katalog
                ' CSVZeileDatum is filled from DDE_CSVZeileD.
                .Name = "CSVZeileDatum"
                .Type = ADOX.DataTypeEnum.adVarWChar '202
                .DefinedSize = 30
                'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
                .Properties("Jet OLEDB:Allow Zero Length").Value = True
            End With

            Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                    ADOX.DataTypeEnum.adVarWChar, 0)

            Katalog = Nothing
            NeueSpalte = Nothing

            Katalog = New ADOX.Catalog
            Katalog.ActiveConnection = Cn

            NeueSpalte = CreateObject("ADOX.Column")
            With NeueSpalte
                .ParentCatalog = Katalog
                ' CSVDatum is filled from DDE_CSVDatum.
                .Name = "CSVDatum"
                .Type = ADOX.DataTypeEnum.adVarWChar '202
                .DefinedSize = 30
                'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
                .Properties("Jet OLEDB:Allow Zero Length").Value = True
            End With

            Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                    ADOX.DataTypeEnum.adVarWChar, 0)

            Katalog = Nothing
            NeueSpalte = Nothing

            Katalog = New ADOX.Catalog
            Katalog.ActiveConnection = Cn

            NeueSpalte = CreateObject("ADOX.Column")
            With NeueSpalte
                .ParentCatalog = Katalog
                ' CSVZeileW is filled from DDE_CSVZeileW.
                .Name = "CSVZeileW"
                .Type = ADOX.DataTypeEnum.adVarWChar '202
                .DefinedSize = 30
                'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
                .Properties("Jet OLEDB:Allow Zero Length").Value = True
            End With

            Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                    ADOX.DataTypeEnum.adVarWChar, 0)

            Katalog = Nothing
            NeueSpalte = Nothing

            Katalog = New ADOX.Catalog
            Katalog.ActiveConnection = Cn

            NeueSpalte = CreateObject("ADOX.Column")
            With NeueSpalte
                .ParentCatalog = Katalog
                ' CSVWert is filled from DDE_CSVWert and is the last column appended inside this
                ' branch, right before the copy opens tblOPC.
                .Name = "CSVWert"
                .Type = ADOX.DataTypeEnum.adVarWChar '202
                .DefinedSize = 100
                'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
                .Properties("Jet OLEDB:Allow Zero Length").Value = True
            End With

            Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                    ADOX.DataTypeEnum.adVarWChar, 0)

            Katalog = Nothing
            NeueSpalte = Nothing

            '-----------------------------------------------------------------------------------
            '------------------------------------------------------------------------------------

            richtig = ""
            'tblOPC mit Excel und Accessübertragen
            rsDatenAdo = dbOpenRsTBL(Cn, "tblOPC", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            ' Only tblBt rows with ck39 or ck44 set to '1' are migrated, and each of them yields
            ' exactly one new tblOPC row.
            rsBtAdo = dbOpenRs(Cn, "SELECT * FROM tblBt where ck39 = '1' or ck44 = '1' ", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            ' rsKAAdo reads tblKA, whose rows pair a Grunddaten key with a GdWerte value. The ten
            ' lookups below run once, before the loop, so every migrated row gets the same tblKA
            ' settings.
            rsKAAdo = dbOpenRsTBL(Cn, "tblKA", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

            ' Each lookup rewinds first because Find only searches forward from the current row.
            ' The variable names do not follow the keys: vDDEDatum gets DDETyp, vDDEWert
            ' DDE_PfadDatei, vDDEBlatt DDE_DK_Ck11Ein, vDDEZelle DDE_DK_Name, vDDEZeileD DDE1_Erw.
            ' The second set is VDDEBlatt2 DDETyp2, VDDEZelle2 DDE_PfadDatei2, vDDEZeileW
            ' DDE_DK_Ck12Ein, vDDEDatum2 DDE_DK_Name2, VDDEWert2 DDE2_Erw.
            If Not (rsKAAdo.BOF And rsKAAdo.EOF) Then rsKAAdo.MoveFirst()
            ' If no row matches, the recordset sits at EOF and reading Fields on the next line
            ' errors. That statement is then skipped and vDDEDatum keeps its previous value,
            ' Nothing on this first lookup, which falls to the Else branch and stores "" as the
            ' type.
            rsKAAdo.Find("Grunddaten = 'DDETyp' ", 0, ADODB.SearchDirectionEnum.adSearchForward)
            vDDEDatum = rsKAAdo.Fields("GdWerte").Value & ""

            If Not (rsKAAdo.BOF And rsKAAdo.EOF) Then rsKAAdo.MoveFirst()
            ' The same key-then-value pattern repeats for each setting. Only the Grunddaten key
            ' and the target variable change.
            rsKAAdo.Find("Grunddaten = 'DDE_PfadDatei' ", 0, ADODB.SearchDirectionEnum.adSearchForward)
            ' vDDEWert holds the path setting that ck39 rows write to EXDatenPfad.
            vDDEWert = rsKAAdo.Fields("GdWerte").Value & ""

            If Not (rsKAAdo.BOF And rsKAAdo.EOF) Then rsKAAdo.MoveFirst()
            rsKAAdo.Find("Grunddaten = 'DDE_DK_Ck11Ein' ", 0, ADODB.SearchDirectionEnum.adSearchForward)
            ' vDDEBlatt later goes to EXDaten_DK_ein for ck39 rows.
            vDDEBlatt = rsKAAdo.Fields("GdWerte").Value & ""

            If Not (rsKAAdo.BOF And rsKAAdo.EOF) Then rsKAAdo.MoveFirst()
            rsKAAdo.Find("Grunddaten = 'DDE_DK_Name' ", 0, ADODB.SearchDirectionEnum.adSearchForward)
            ' vDDEZelle later goes to EXDaten_DK_Text for ck39 rows.
            vDDEZelle = rsKAAdo.Fields("GdWerte").Value & ""

            If Not (rsKAAdo.BOF And rsKAAdo.EOF) Then rsKAAdo.MoveFirst()
            rsKAAdo.Find("Grunddaten = 'DDE1_Erw' ", 0, ADODB.SearchDirectionEnum.adSearchForward)
            ' vDDEZeileD first holds the raw DDE1_Erw flag. The If below then replaces it with
            ' extension text, so only "csv" or "txt" ever reaches tblOPC from this variable.
            vDDEZeileD = rsKAAdo.Fields("GdWerte").Value & ""
            ' Maps the stored flag to a file extension. "-1" becomes "csv"; any other value,
            ' including empty, becomes "txt".
            If vDDEZeileD = "-1" Then

                ' Only the exact string "-1" is tested. A stored "1" or "0" therefore gives "txt",
                ' and so does a missing key, whose Nothing falls to the Else branch.
                vDDEZeileD = "csv"
            Else
                vDDEZeileD = "txt"
            End If

            If Not (rsKAAdo.BOF And rsKAAdo.EOF) Then rsKAAdo.MoveFirst()
            rsKAAdo.Find("Grunddaten = 'DDETyp2' ", 0, ADODB.SearchDirectionEnum.adSearchForward)
            ' VDDEBlatt2 holds the second type code, which the ck44 block reads.
            VDDEBlatt2 = rsKAAdo.Fields("GdWerte").Value & ""

            If Not (rsKAAdo.BOF And rsKAAdo.EOF) Then rsKAAdo.MoveFirst()
            rsKAAdo.Find("Grunddaten = 'DDE_PfadDatei2' ", 0, ADODB.SearchDirectionEnum.adSearchForward)
            ' VDDEZelle2 holds the DDE_PfadDatei2 value and goes to EXDatenPfad for ck44 rows.
            VDDEZelle2 = rsKAAdo.Fields("GdWerte").Value & ""

            If Not (rsKAAdo.BOF And rsKAAdo.EOF) Then rsKAAdo.MoveFirst()
            rsKAAdo.Find("Grunddaten = 'DDE_DK_Ck12Ein' ", 0, ADODB.SearchDirectionEnum.adSearchForward)
            ' vDDEZeileW goes to EXDaten_DK_ein for ck44 rows.
            vDDEZeileW = rsKAAdo.Fields("GdWerte").Value & ""

            If Not (rsKAAdo.BOF And rsKAAdo.EOF) Then rsKAAdo.MoveFirst()
            rsKAAdo.Find("Grunddaten = 'DDE_DK_Name2' ", 0, ADODB.SearchDirectionEnum.adSearchForward)
            ' vDDEDatum2 goes to EXDaten_DK_Text for ck44 rows.
            vDDEDatum2 = rsKAAdo.Fields("GdWerte").Value & ""

            If Not (rsKAAdo.BOF And rsKAAdo.EOF) Then rsKAAdo.MoveFirst()
            rsKAAdo.Find("Grunddaten = 'DDE2_Erw' ", 0, ADODB.SearchDirectionEnum.adSearchForward)
            ' VDDEWert2 is written to EXDaten_DK_DateiErweiterung for ck44 rows exactly as read,
            ' with no csv or txt step in between.
            VDDEWert2 = rsKAAdo.Fields("GdWerte").Value & ""

            ' The loop walks only the flagged tblBt rows the query selected. With no flagged rows,
            ' EOF is true at once, no tblOPC row is added, mErg stays 0, and the source columns
            ' are dropped right away.
            Do While rsBtAdo.EOF = False

                If Not rsBtAdo.EOF Then

                    ' Err.Clear resets the error state, so the check after Update sees only errors
                    ' raised while this row was built and saved.
                    Err.Clear()
                    ' AddNew starts a blank row in tblOPC. The writes below fill it, and Update
                    ' saves it.
                    rsDatenAdo.AddNew()
                    ' The ck39 block fills the row from the first settings set and the ck44 block
                    ' from the second. When a row has both flags, the ck44 block runs last and its
                    ' values overwrite the ck39 ones in the same tblOPC row.
                    If rsBtAdo.Fields("ck39").Value & "" = "1" Then
                        ' Either flag sets EXDatenEin to "1". When both flags are set, the ck44
                        ' block writes the same value a second time.
                        rsDatenAdo.Fields("EXDatenEin").Value = "1"
                        ' DBNr ties the new tblOPC row to its tblBt row. A Null DBNr arrives as
                        ' "".
                        rsDatenAdo.Fields("DBNr").Value = rsBtAdo.Fields("DBNr").Value & ""
                        ' The type code maps as 1 xls_1, 2 mdb_1, 3 mdb_2, 4 CSV_1, 5 CSV_2, 8
                        ' xls_2 and 9 CSV_3. Codes 6 and 7, empty and anything else store "". For
                        ' example, DDETyp "4" gives "CSV_1" and "10" gives "".
                        If vDDEDatum = "1" Then
                            ' For example, with DDETyp "1" in tblKA, every ck39 row gets "xls_1".
                            rsDatenAdo.Fields("EXDatenTyp").Value = "xls_1"
                        ElseIf vDDEDatum = "2" Then
                            rsDatenAdo.Fields("EXDatenTyp").Value = "mdb_1"
                        ElseIf vDDEDatum = "3" Then
                            rsDatenAdo.Fields("EXDatenTyp").Value = "mdb_2"
                        ElseIf vDDEDatum = "4" Then
                            rsDatenAdo.Fields("EXDatenTyp").Value = "CSV_1"
                        ElseIf vDDEDatum = "5" Then
                            rsDatenAdo.Fields("EXDatenTyp").Value = "CSV_2"
                        ElseIf vDDEDatum = "6" Then
                            rsDatenAdo.Fields("EXDatenTyp").Value = ""
                        ElseIf vDDEDatum = "7" Then
                            rsDatenAdo.Fields("EXDatenTyp").Value = ""
                        ElseIf vDDEDatum = "8" Then
                            rsDatenAdo.Fields("EXDatenTyp").Value = "xls_2"
                        ElseIf vDDEDatum = "9" Then
                            rsDatenAdo.Fields("EXDatenTyp").Value = "CSV_3"
                        Else
                            rsDatenAdo.Fields("EXDatenTyp").Value = ""
                        End If

                        ' Path, DK settings and extension all come from the first tblKA set, so
                        ' every ck39 row gets identical values here.
                        rsDatenAdo.Fields("EXDatenPfad").Value = vDDEWert
                        rsDatenAdo.Fields("EXDaten_DK_ein").Value = vDDEBlatt
                        rsDatenAdo.Fields("EXDaten_DK_Text").Value = vDDEZelle
                        rsDatenAdo.Fields("EXDaten_DK_DateiErweiterung").Value = vDDEZeileD

                    End If
                    ' This test stands apart from the ck39 test rather than being an ElseIf, so a
                    ' row with both flags passes through both blocks.
                    If rsBtAdo.Fields("ck44").Value & "" = "1" Then
                        rsDatenAdo.Fields("EXDatenEin").Value = "1"
                        rsDatenAdo.Fields("DBNr").Value = rsBtAdo.Fields("DBNr").Value & ""
                        ' Uses the same code table as the ck39 block above, but reads the code
                        ' from DDETyp2.
                        If VDDEBlatt2 = "1" Then
                            ' For example, DDETyp2 "9" gives "CSV_3", and DDETyp2 "6" gives "".
                            rsDatenAdo.Fields("EXDatenTyp").Value = "xls_1"
                        ElseIf VDDEBlatt2 = "2" Then
                            rsDatenAdo.Fields("EXDatenTyp").Value = "mdb_1"
                        ElseIf VDDEBlatt2 = "3" Then
                            rsDatenAdo.Fields("EXDatenTyp").Value = "mdb_2"
                        ElseIf VDDEBlatt2 = "4" Then
                            rsDatenAdo.Fields("EXDatenTyp").Value = "CSV_1"
                        ElseIf VDDEBlatt2 = "5" Then
                            rsDatenAdo.Fields("EXDatenTyp").Value = "CSV_2"
                        ElseIf VDDEBlatt2 = "6" Then
                            rsDatenAdo.Fields("EXDatenTyp").Value = ""
                        ElseIf VDDEBlatt2 = "7" Then
                            rsDatenAdo.Fields("EXDatenTyp").Value = ""
                        ElseIf VDDEBlatt2 = "8" Then
                            rsDatenAdo.Fields("EXDatenTyp").Value = "xls_2"
                        ElseIf VDDEBlatt2 = "9" Then
                            rsDatenAdo.Fields("EXDatenTyp").Value = "CSV_3"
                        Else
                            rsDatenAdo.Fields("EXDatenTyp").Value = ""
                        End If

                        ' These four writes use the second tblKA set. The lookup comment above
                        ' lists which key each variable holds.
                        rsDatenAdo.Fields("EXDatenPfad").Value = VDDEZelle2
                        rsDatenAdo.Fields("EXDaten_DK_ein").Value = vDDEZeileW
                        rsDatenAdo.Fields("EXDaten_DK_Text").Value = vDDEDatum2
                        rsDatenAdo.Fields("EXDaten_DK_DateiErweiterung").Value = VDDEWert2


                    End If


                    ' The Excel, Access and CSV fields are copied for every migrated row,
                    ' whichever flag caused the migration.
                    rsDatenAdo.Fields("ExcelBlatt").Value = rsBtAdo.Fields("DDE_ExcelBlatt").Value & ""

                    ' Each source value is turned into "" when it is Null before writing, so these
                    ' copies never put Null into tblOPC.
                    rsDatenAdo.Fields("ExcelZelle").Value = rsBtAdo.Fields("DDE_ExcelZelle").Value & ""
                    ' The & "" applies to each of these copies, so Null source values always
                    ' arrive as empty strings.
                    rsDatenAdo.Fields("ExcelAusleseDatum").Value = rsBtAdo.Fields("DDE_ExcelAusleseDatum").Value & ""
                    rsDatenAdo.Fields("AccessTabelle").Value = rsBtAdo.Fields("DDE_AccessTabelle").Value & ""
                    ' AccessParameter receives the source value in full. A value over 150
                    ' characters would make this write fail and set mErg.
                    rsDatenAdo.Fields("AccessParameter").Value = rsBtAdo.Fields("DDE_AccessParameter").Value & ""

                    rsDatenAdo.Fields("AccessDatum").Value = rsBtAdo.Fields("DDE_AccessDatum").Value & ""
                    ' The target name CSVZeileDatum differs from its source DDE_CSVZeileD, so a
                    ' search by name across both tables needs both spellings.
                    rsDatenAdo.Fields("CSVZeileDatum").Value = rsBtAdo.Fields("DDE_CSVZeileD").Value & ""
                    rsDatenAdo.Fields("CSVZeileW").Value = rsBtAdo.Fields("DDE_CSVZeileW").Value & ""
                    rsDatenAdo.Fields("CSVDatum").Value = rsBtAdo.Fields("DDE_CSVDatum").Value & ""
                    ' This is the last field of the row. Every field is set before Update, so one
                    ' Update call saves the complete row.
                    rsDatenAdo.Fields("CSVWert").Value = rsBtAdo.Fields("DDE_CSVWert").Value & ""
                    ' Commits the row added by AddNew. Without this call the row would not be
                    ' saved.
                    rsDatenAdo.Update()
                    ' Under Resume Next the Err object keeps the last error until it is cleared. A
                    ' failure in any statement since Err.Clear therefore still shows here, even
                    ' when the statements after it succeeded.
                    If Err.Number <> 0 Then mErg = 1

                End If

                ' MoveNext runs even when the row failed, so one bad row does not stop the copy of
                ' the rest.
                rsBtAdo.MoveNext()
            Loop

            ' Both recordsets are closed before the column deletions below touch tblBt.
            rsDatenAdo.Close()
            rsDatenAdo = Nothing
            rsBtAdo.Close()
            rsBtAdo = Nothing
            ' These tblBt columns are the source of the copy above. They may only be dropped after
            ' the copy has run without any failed row, and only in this branch, so a re-run never
            ' deletes them before they are read.
            Katalog = New ADOX.Catalog
            Katalog.ActiveConnection = Cn
            ' t points at tblBt again, this time to remove the twelve columns the copy has just
            ' read.
            t = Katalog.Tables("tblBt")
            ' mErg = 0 means every migrated row saved. After a single failure the deletions are
            ' skipped and the twelve columns stay. Later runs skip this whole branch once tblOPC
            ' exists, so no later run deletes them.
            If mErg = 0 Then
            ' ck39 and ck44 go first. They are the flags the copy query selected on.
            t.Columns.Delete("ck39")
            t.Columns.Delete("ck44")
            t.Columns.Delete("DDE_ExcelBlatt")
            t.Columns.Delete("DDE_ExcelZelle")
            t.Columns.Delete("DDE_ExcelAusleseDatum")
            t.Columns.Delete("DDE_AccessTabelle")
            t.Columns.Delete("DDE_AccessParameter")
            t.Columns.Delete("DDE_AccessDatum")
            t.Columns.Delete("DDE_CSVZeileD")
            t.Columns.Delete("DDE_CSVZeileW")
            t.Columns.Delete("DDE_CSVDatum")
            t.Columns.Delete("DDE_CSVWert")
            End If
            t = Nothing
            ' The catalog is released before the appends that follow for tblOPC. Those appends run
            ' whether or not this branch was taken.
            Katalog = Nothing
        End If


        ' These tblOPC columns sit outside the If. They are therefore appended both to a tblOPC
        ' created just above and to one that already existed.
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' Like every column added in this routine, OPCTyp is text, so settings that look
            ' numeric are stored as strings.
            .Name = "OPCTyp"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 200
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "OPCBTBZiel"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 200
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing


        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "OPCServerName"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 200
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing


        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' OPCUpdateRate exists in tblOPCSetup as well, appended further down with the same
            ' width of 20. The two columns are independent.
            .Name = "OPCUpdateRate"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 20
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing


        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' OPCItemName holds up to 200 characters.
            .Name = "OPCItemName"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 200
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing


        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' OPCAusgabeOpt holds up to 10 characters.
            .Name = "OPCAusgabeOpt"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 10
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing


        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "OPCSummeOpt"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 20
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing


        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' A factor is kept as text of up to 30 characters, for example "0,001", so any reader
            ' has to convert it to a number itself.
            .Name = "OPCFaktorOpt"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 30
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' The ck and tx variants pair a 20-character column with a 100-character one,
            ' OPCtxNegIstNull below.
            .Name = "OPCckNegIstNull"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 20
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' OPCtxNegIstNull is the 100-character partner of OPCckNegIstNull.
            .Name = "OPCtxNegIstNull"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 100
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' OPCBemerkungen at 250 characters is close to the ceiling of Jet text columns.
            .Name = "OPCBemerkungen"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 250
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing


        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "OPCBoolInvert"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 20
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' csvVerdichtungTB and csvVerdichtungsArtTB are two 20-character columns added side by
            ' side.
            .Name = "csvVerdichtungTB"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 20
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "csvVerdichtungsArtTB"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 20
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing


        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' SQLPort is text of 20 characters, so a port number is stored as a string.
            .Name = "SQLPort"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 20
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing


        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' SQLBenName holds up to 100 characters.
            .Name = "SQLBenName"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 100
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing


        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "SQLPW"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 100
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing


        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' The two alias columns share the 150-character width of AccessParameter and
            ' AccessFeldName.
            .Name = "SQLFeldParameterAlias"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 150
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' SQLParameterAlias is 150 characters, like SQLFeldParameterAlias.
            .Name = "SQLParameterAlias"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 150
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing


        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' SQLVerdichtungsArt holds up to 50 characters, SQLVerdichtung up to 20.
            .Name = "SQLVerdichtungsArt"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 50
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "SQLVerdichtung"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 20
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing


        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' SQLErgebnisMalFaktor is 10 characters, narrower than the 30-character OPCFaktorOpt.
            .Name = "SQLErgebnisMalFaktor"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 10
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing


        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' The Niveau settings come in KU and BU pairs of equal width: 10 characters for the cb
            ' columns, 150 for the ParName columns.
            .Name = "SBW4cbNiveauKU"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 10
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "SBW4cbNiveauBU"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 10
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' SBW4ParNameNiveauKU holds 150 characters. The SBW4ParNameKU column further down is a
            ' separate column of 200 characters.
            .Name = "SBW4ParNameNiveauKU"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 150
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "SBW4ParNameNiveauBU"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 150
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing


        '-------------------------------------------------

        '-----------------------------------------------------------------------------
        '                Tabelle tblOPCSetup
        '----------------------------------------------------------------------------

        eEmail = IstTabelleInDBAdo("tblOPCSetup", Cn)

        ' Creates tblOPCSetup with only its ID column. All other columns are appended after the
        ' If, so they reach both a new and an existing tblOPCSetup.
        If eEmail = True Then

        Else

            ' Like tblOPC above, this table gets its own catalog for the creation and a fresh
            ' catalog for each later column.
            Katalog = New ADOX.Catalog
            Katalog.ActiveConnection = Cn

            t = New ADOX.Table
            With t
                .Name = "tblOPCSetup"
                .ParentCatalog = Katalog

                ' ID is set up as an autoincrement integer, the same way as in tblTB and tblOPC.
                .Columns.Append("ID", ADOX.DataTypeEnum.adInteger)
                With .Columns("ID")
                    .Properties("Description").Value = "ID Autowert"
                    .Properties("Autoincrement").Value = True
                End With

            End With

            ' Appending commits tblOPCSetup to the database, so the appends below find it by name
            ' even on the first run.
            Katalog.Tables.Append(t)

            t = Nothing
            Katalog.ActiveConnection = Nothing
            ' Both branches end here, and the appends below run either way.
            Katalog = Nothing
        End If


        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' The settings without a suffix have copies ending in TB and SB further down, each as
            ' wide as the original. For example, CBZeitsteuerungEin, CBZeitsteuerungEinTB and
            ' CBZeitsteuerungEinSB are all 30 characters.
            .Name = "CBZeitsteuerungEin"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 30
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPCSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' CBAufVortag holds 30 characters, as do its TB and SB copies.
            .Name = "CBAufVortag"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 30
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPCSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing


        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' AbfrageUhrzeit holds a time as text of up to 30 characters.
            .Name = "AbfrageUhrzeit"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 30
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPCSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing


        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' AbfrageAlleMinuten holds up to 20 characters.
            .Name = "AbfrageAlleMinuten"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 20
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPCSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' The RB columns for a single parameter or all parameters are only 10 characters,
            ' enough for a "True" or "False" string.
            .Name = "RBEinParameter"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 10
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPCSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' RBAlleParameter has the same width as RBEinParameter.
            .Name = "RBAlleParameter"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 10
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPCSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' RBUhrzeit and RBAlleMinuten are 20 characters each.
            .Name = "RBUhrzeit"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 20
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPCSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "RBAlleMinuten"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 20
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPCSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' CBWertÜberschreiben holds up to 20 characters. Its TB and SB copies have the same
            ' width.
            .Name = "CBWertÜberschreiben"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 20
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPCSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing


        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' CBEinzelParameter holds up to 20 characters.
            .Name = "CBEinzelParameter"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 20
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPCSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing


        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' rbOPCistTrueMB carries the MB suffix although it sits among the settings without a
            ' suffix. Its TB and SB twins come later in the same order.
            .Name = "rbOPCistTrueMB"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 20
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPCSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing


        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' CopyDBNr holds up to 20 characters.
            .Name = "CopyDBNr"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 20
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPCSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing


        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' This OPCUpdateRate belongs to tblOPCSetup. It has the same name and width as the
            ' column in tblOPC but is a separate column.
            .Name = "OPCUpdateRate"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 20
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPCSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' The TB copies start here and follow in the same order as the settings without a
            ' suffix.
            .Name = "CBZeitsteuerungEinTB"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 30
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPCSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "CBAufVortagTB"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 30
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPCSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing


        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "AbfrageUhrzeitTB"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 30
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPCSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing


        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "AbfrageAlleMinutenTB"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 20
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPCSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "RBEinParameterTB"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 10
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPCSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' RBAlleParameterTB is 10 characters, like RBAlleParameter.
            .Name = "RBAlleParameterTB"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 10
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPCSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "RBUhrzeitTB"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 20
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPCSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "RBAlleMinutenTB"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 20
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPCSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "CBWertÜberschreibenTB"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 20
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPCSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "CBEinzelParameterTB"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 20
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPCSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing


        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' rbOPCistTrueTB closes the TB set.
            .Name = "rbOPCistTrueTB"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 20
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPCSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing


        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' The SB copies start here, again in the same order and with the same widths.
            .Name = "CBZeitsteuerungEinSB"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 30
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPCSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "CBAufVortagSB"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 30
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPCSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing


        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "AbfrageUhrzeitSB"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 30
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPCSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing


        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "AbfrageAlleMinutenSB"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 20
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPCSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "RBEinParameterSB"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 10
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPCSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "RBAlleParameterSB"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 10
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPCSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "RBUhrzeitSB"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 20
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPCSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "RBAlleMinutenSB"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 20
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPCSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' rbOPCistTrueSB closes the SB set.
            .Name = "rbOPCistTrueSB"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 20
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPCSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "CBWertÜberschreibenSB"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 20
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPCSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "CBEinzelParameterSB"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 20
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPCSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' The three cbOPCistTrue columns are 200 characters wide, ten times the width of the
            ' rbOPCistTrue columns.
            .Name = "cbOPCistTrueSB"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 200
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPCSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "cbOPCistTrueTB"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 200
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPCSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "cbOPCistTrueMB"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 200
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPCSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' The three lbOPCistTrueDBNr columns are 10 characters, the width of DBNr in
            ' tblWartung.
            .Name = "lbOPCistTrueDBNrMB"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 10
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPCSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "lbOPCistTrueDBNrTB"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 10
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPCSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "lbOPCistTrueDBNrSB"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 10
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPCSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)
        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' txOPCistTrueDelaySB holds up to 20 characters.
            .Name = "txOPCistTrueDelaySB"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 20
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPCSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' The AbfrageUhrzeitZyklus columns come in MB, TB and SB variants of 30 characters
            ' each.
            .Name = "AbfrageUhrzeitZyklusMB"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 30
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPCSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "AbfrageUhrzeitZyklusTB"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 30
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPCSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "AbfrageUhrzeitZyklusSB"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 30
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPCSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing


        '----------------------------------------------

        Katalog = New ADOX.Catalog
        ' Adds columns to tblAnalyseSetup.
        Katalog.ActiveConnection = Cn
        ' The next four blocks extend tblAnalyseSetup.
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' AProbenbehandlung holds up to 200 characters.
            .Name = "AProbenbehandlung"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 200
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblAnalyseSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' ASprache holds up to 20 characters.
            .Name = "ASprache"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 20
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblAnalyseSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' resA and resB are two 200-character text columns in tblAnalyseSetup.
            .Name = "resA"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 200
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblAnalyseSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "resB"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 200
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblAnalyseSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' FWAnteilGM_JSM holds up to 40 characters.
            .Name = "FWAnteilGM_JSM"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 40
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        ' Adds columns to tblFW.
        Katalog.Tables("tblFW").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' The five FW_Res columns widen in steps: 40, 50, 50, 200 and 200 characters.
            .Name = "FW_Res1"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 40
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblFW").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' FW_Res2 holds 50 characters.
            .Name = "FW_Res2"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 50
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblFW").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "FW_Res3"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 50
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblFW").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' FW_Res4 and FW_Res5 hold 200 characters each.
            .Name = "FW_Res4"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 200
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblFW").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "FW_Res5"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 200
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblFW").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' PersonA and PersonB are two 200-character columns in tblTagebuch.
            .Name = "PersonA"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 200
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        ' Adds columns to tblTagebuch. TagTextMemo must exist before the move pass at the end of
        ' the routine.
        Katalog.Tables("tblTagebuch").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "PersonB"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 200
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblTagebuch").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing


        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' A memo column has no 255-character ceiling, so moving TagText into it in the last
            ' pass cannot cut the text short.
            .Name = "TagTextMemo"
            .Type = ADOX.DataTypeEnum.adLongVarWChar
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        ' If this append fails, the tblTagebuch pass finds no TagTextMemo. Its reads and writes
        ' then fail and are skipped, and TagText is kept as it is.
        Katalog.Tables("tblTagebuch").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' TBVorlage holds up to 250 characters.
            .Name = "TBVorlage"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 250
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        ' Adds TBVorlage to tblTagebuchSetup.
        Katalog.Tables("tblTagebuchSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' FeldA and FeldB are two 200-character columns in tblArbeit.
            .Name = "FeldA"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 200
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        ' Adds columns to tblArbeit.
        Katalog.Tables("tblArbeit").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "FeldB"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 200
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblArbeit").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' PlanerBemerkungen is a memo column with no length cap set here.
            .Name = "PlanerBemerkungen"
            .Type = ADOX.DataTypeEnum.adLongVarWChar
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblArbeit").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' cBerichtName is the fifth column this routine adds to tblÄnderungen. It comes late
            ' in the routine, but it does not depend on anything that runs before it.
            .Name = "cBerichtName"

            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 200
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblÄnderungen").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' DBNr in tblSBW holds up to 20 characters.
            .Name = "DBNr"
            .Type = ADOX.DataTypeEnum.adVarWChar
            .DefinedSize = 20
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        ' Adds DBNr to tblSBW.
        Katalog.Tables("tblSBW").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' AlleSBWDBNr holds up to 80 characters.
            .Name = "AlleSBWDBNr"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 80
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        ' Adds columns to tblSBWSetup.
        Katalog.Tables("tblSBWSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' tblSBWSetup gets its own DBNr column of 20 characters, the same width as the one in
            ' tblSBW.
            .Name = "DBNr"
            .Type = ADOX.DataTypeEnum.adVarWChar
            .DefinedSize = 20
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblSBWSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)

        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' AnlagenNr holds up to 200 characters.
            .Name = "AnlagenNr"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 200
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblSBWSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)
        Katalog = Nothing
        NeueSpalte = Nothing
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' The Name columns come in BE, BU and KU groups. Each group has Beginn, Ende and
            ' Dauer, with Dauer at 50 characters and most others at 200.
            .Name = "NameBEBeginn"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 200
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblSBWSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)
        Katalog = Nothing
        NeueSpalte = Nothing
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "NameBEEnde"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 200
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblSBWSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)
        Katalog = Nothing
        NeueSpalte = Nothing
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "NameBEDauer"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 50
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblSBWSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)
        Katalog = Nothing
        NeueSpalte = Nothing
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' Only the BE group gets Hmax columns here. BU and KU get an m3 column instead.
            .Name = "NameBEHmax"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 200
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblSBWSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)
        Katalog = Nothing
        NeueSpalte = Nothing
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "NameBEHmaxZeitpunkt"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 200
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblSBWSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)
        Katalog = Nothing
        NeueSpalte = Nothing
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "NameBUBeginn"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 200
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblSBWSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)
        Katalog = Nothing
        NeueSpalte = Nothing
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "NameBUEnde"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 200
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblSBWSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)
        Katalog = Nothing
        NeueSpalte = Nothing
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "NameBUDauer"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 50
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblSBWSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)
        Katalog = Nothing
        NeueSpalte = Nothing
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' NameBUm3 holds up to 200 characters. NameKUm3 below matches it.
            .Name = "NameBUm3"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 200
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblSBWSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)
        Katalog = Nothing
        NeueSpalte = Nothing
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "NameKUBeginn"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 200
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblSBWSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)
        Katalog = Nothing
        NeueSpalte = Nothing
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "NameKUEnde"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 200
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblSBWSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)
        Katalog = Nothing
        NeueSpalte = Nothing
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "NameKUDauer"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 50
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblSBWSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)
        Katalog = Nothing
        NeueSpalte = Nothing
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "NameKUm3"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 200
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblSBWSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)
        Katalog = Nothing
        NeueSpalte = Nothing
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' NameNiederschlag holds up to 200 characters.
            .Name = "NameNiederschlag"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 200
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblSBWSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)
        '--------------------------------------------------------------
        '                  Messprüfung tblSBWSetup
        '------------------------------------------------------------------

        Katalog = Nothing
        NeueSpalte = Nothing
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' AllMessPrüfung opens a run of four 200-character columns whose names start with All.
            .Name = "AllMessPrüfung"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 200
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblSBWSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)
        '------------------------------------------
        '------------------------------------------------------------------

        Katalog = Nothing
        NeueSpalte = Nothing
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' AllWRErlaubnis holds up to 200 characters.
            .Name = "AllWRErlaubnis"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 200
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblSBWSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)
        Katalog = Nothing
        NeueSpalte = Nothing
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' AllRÜoberhalb and AllRÜBoberhalb differ in one letter and are separate columns.
            .Name = "AllRÜoberhalb"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 200
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblSBWSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)
        Katalog = Nothing
        NeueSpalte = Nothing
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "AllRÜBoberhalb"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 200
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblSBWSetup").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)
        Katalog = Nothing
        NeueSpalte = Nothing
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' The SBW_ columns follow the BE, BU and KU grouping of the Name columns in
            ' tblSBWSetup. All of them are 30 characters.
            .Name = "SBW_BEBeginn"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 30
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        ' These SBW columns go to tblOPC, not to tblSBWSetup. Like the other tblOPC appends
        ' outside the If, they apply whether or not the table was just created.
        Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)
        Katalog = Nothing
        NeueSpalte = Nothing
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "SBW_BEEnde"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 30
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)
        Katalog = Nothing
        NeueSpalte = Nothing
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "SBW_BEDauer"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 30
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)
        Katalog = Nothing
        NeueSpalte = Nothing
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "SBW_BEHmaxM"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 30
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)
        Katalog = Nothing
        NeueSpalte = Nothing
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "SBW_BEHmaxZeit"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 30
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)
        Katalog = Nothing
        NeueSpalte = Nothing
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "SBW_BUBeginn"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 30
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)
        Katalog = Nothing
        NeueSpalte = Nothing
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "SBW_BUEnde"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 30
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)
        Katalog = Nothing
        NeueSpalte = Nothing
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "SBW_BUDauer"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 30
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)
        Katalog = Nothing
        NeueSpalte = Nothing
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' The BU and KU groups each get an ls column and an m3 column here.
            .Name = "SBW_BUls"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 30
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)
        Katalog = Nothing
        NeueSpalte = Nothing
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "SBW_BUm3"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 30
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)
        Katalog = Nothing
        NeueSpalte = Nothing
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "SBW_KUBeginn"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 30
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)
        Katalog = Nothing
        NeueSpalte = Nothing
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "SBW_KUEnde"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 30
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)
        Katalog = Nothing
        NeueSpalte = Nothing
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "SBW_KUDauer"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 30
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)
        Katalog = Nothing
        NeueSpalte = Nothing
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "SBW_KUls"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 30
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)
        Katalog = Nothing
        NeueSpalte = Nothing
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "SBW_KUm3"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 30
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)
        Katalog = Nothing
        NeueSpalte = Nothing
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' SBW4Niederschlag holds up to 200 characters, far wider than the 10-character SBW4
            ' columns that follow.
            .Name = "SBW4Niederschlag"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 200
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)
        Katalog = Nothing
        NeueSpalte = Nothing
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' SBW4Zeitstempel is text of 10 characters, not a date column.
            .Name = "SBW4Zeitstempel"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 10
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)
        Katalog = Nothing
        NeueSpalte = Nothing
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "SBW4Nutzwert"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 10
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)
        Katalog = Nothing
        NeueSpalte = Nothing
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' SBW4PAR holds up to 10 characters.
            .Name = "SBW4PAR"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 10
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)
        Katalog = Nothing
        NeueSpalte = Nothing
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' SBW4Faktor holds up to 20 characters.
            .Name = "SBW4Faktor"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 20
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)
        Katalog = Nothing
        NeueSpalte = Nothing
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' SBW4BENullM, SBW4KUm and SBW4BUm are three 30-character columns.
            .Name = "SBW4BENullM"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 30
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)
        Katalog = Nothing
        NeueSpalte = Nothing
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "SBW4KUm"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 30
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)
        Katalog = Nothing
        NeueSpalte = Nothing
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "SBW4BUm"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 30
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)
        Katalog = Nothing
        NeueSpalte = Nothing
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' SBW4ParNameHöhenstand, SBW4ParNameKU and SBW4ParNameBU are 200 characters each. That
            ' is wider than the 150-character Niveau name columns added earlier.
            .Name = "SBW4ParNameHöhenstand"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 200
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)
        Katalog = Nothing
        NeueSpalte = Nothing
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "SBW4ParNameKU"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 200
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)
        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "SBW4ParNameBU"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 200
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)
        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' The SBW4rb columns are only 6 characters, the narrowest columns added to tblOPC,
            ' enough for "True" or "False".
            .Name = "SBW4rbUberlaufMengeLS"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 6
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)
        Katalog = Nothing
        NeueSpalte = Nothing
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "SBW4rbUberlaufMengeM3"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 6
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)
        Katalog = Nothing
        NeueSpalte = Nothing
        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            .Name = "SBW4rbM"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 6
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)
        Katalog = Nothing
        NeueSpalte = Nothing

        Katalog = New ADOX.Catalog
        Katalog.ActiveConnection = Cn
        NeueSpalte = CreateObject("ADOX.Column")
        With NeueSpalte
            .ParentCatalog = Katalog
            ' SBW4rbCM is the last schema change of the routine. Everything after it reads or
            ' writes data.
            .Name = "SBW4rbCM"
            .Type = ADOX.DataTypeEnum.adVarWChar '202
            .DefinedSize = 6
            'Erlaubt Text mit leerer Länge, d.h. leere Zeichenfolgen.
            .Properties("Jet OLEDB:Allow Zero Length").Value = True
        End With
        Katalog.Tables("tblOPC").Columns.Append(NeueSpalte, _
                                ADOX.DataTypeEnum.adVarWChar, 0)
        Katalog = Nothing
        NeueSpalte = Nothing


        ' From here on the routine repairs data. Every column these passes write was added earlier
        ' in this routine, so this section has to stay after the schema blocks.
        richtig = ""
        ' rsBtAdo serves only for lookups in this pass. The pass writes only to tblWartung.
        rsBtAdo = dbOpenRsTBL(Cn, "tblBt", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

        ' tblWartung is opened for editing because DBNr is written back row by row.
        rsDatenAdo = dbOpenRsTBL(Cn, "tblWartung", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)


        ' First pass: gives each tblWartung row the DBNr of the tblBt row whose Parameter matches
        ' its own Parameter. Rows without a match keep their current DBNr.
        Do While rsDatenAdo.EOF = False

            ' Null becomes "" here, so the search criteria built below is always a valid string.
            richtig = rsDatenAdo.Fields("Parameter").Value & ""

            ' The lookup rewinds before each search, since Find only searches forward from the
            ' current row.
            rsBtAdo.MoveFirst()

            ' The tblWartung text is compared with the whole tblBt Parameter, so only that
            ' parameter matches.
            rsBtAdo.Find("Parameter = '" & Replace(richtig, "'", "''") & "' ", 0, ADODB.SearchDirectionEnum.adSearchForward)
            ' EOF after Find means no tblBt row has this Parameter. The row is then left as it is,
            ' and its DBNr may still come from an earlier run.
            If rsBtAdo.EOF = False Then

                ' For example, a tblWartung row with Parameter "Pumpe 2" and a tblBt row with
                ' Parameter "Pumpe 2" and DBNr "17" gives the tblWartung row DBNr "17". When
                ' several tblBt rows share the Parameter, the first in recordset order wins.
                rsDatenAdo.Fields("DBNr").Value = rsBtAdo.Fields("DBNr").Value & ""
                ' Update saves the change to this row before the cursor moves on.
                rsDatenAdo.Update()

            End If

            rsDatenAdo.MoveNext()
        Loop
        ' Both recordsets are closed so the second pass can open the tables again with its own
        ' sort order.
        rsDatenAdo.Close()
        rsDatenAdo = Nothing
        rsBtAdo.Close()
        rsBtAdo = Nothing
        ' Second pass: tblBt now wins. Every tblWartung row with a DBNr takes the current
        ' Parameter of the tblBt row with that DBNr, so renamed parameters carry over.
        rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM tblWartung ORDER BY DBNr ASC ", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        ' Sorting tblBt by ParKatSort decides which row Find meets first when two tblBt rows share
        ' a DBNr. With unique DBNr values the order has no effect.
        rsBtAdo = dbOpenRs(Cn, "SELECT * FROM tblBt ORDER BY ParKatSort ASC ", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

        ' On an empty tblBt this MoveFirst errors and is skipped. Every Find below then ends at
        ' EOF, and no Parameter changes.
        rsBtAdo.MoveFirst()

        Do While rsDatenAdo.EOF = False

            ' DBNr is read as text with Null turned into "", so a row that never got a DBNr takes
            ' the empty branch below.
            VDBNR = rsDatenAdo.Fields("DBNr").Value & ""
            VParameter = rsDatenAdo.Fields("Parameter").Value & ""

            ' Rows without a DBNr are left out of this pass.
            If VDBNR = "" Then
                'Darüber kümmert sich DBreparieren
            Else

                ' Rewinding before each Find is needed because the previous search left the cursor
                ' on its match or at EOF.
                rsBtAdo.MoveFirst()

                ' The match on DBNr is exact. Rows that found no Parameter match in the first pass
                ' still have an empty DBNr and were skipped above.
                rsBtAdo.Find("DBNr = '" & VDBNR & "' ", 0, ADODB.SearchDirectionEnum.adSearchForward)
                ' A DBNr with no tblBt row leaves the tblWartung Parameter unchanged.
                If rsBtAdo.EOF = False Then
                    VKategorie = rsBtAdo.Fields("Kategorien").Value & ""
                    VParameter2 = rsBtAdo.Fields("Parameter").Value & ""
                    VDBNR2 = rsBtAdo.Fields("DBNr").Value & ""
                    ' If DBNr is unique in tblBt, rows matched in the first pass already carry
                    ' that row's Parameter and are not written. For example, DBNr "12" with
                    ' Parameter "Pumpe A", where tblBt now holds "Pumpe 1" for DBNr "12", is
                    ' rewritten to "Pumpe 1".
                    If VParameter2 <> VParameter And VDBNR = VDBNR2 Then
                        rsDatenAdo.Fields("Parameter").Value = VParameter2
                        rsDatenAdo.Update()
                    End If
                End If

            End If

            ' MoveNext follows every row, whether it was written or not.
            rsDatenAdo.MoveNext()
        Loop
        ' VDBNR is emptied so the last tblWartung DBNr does not stay in the variable after this
        ' pass.
        VDBNR = ""
        rsBtAdo.Close()
        rsBtAdo = Nothing
        rsDatenAdo.Close()
        rsDatenAdo = Nothing

        '-----------------------------------------------------------------------
        '             tblBt: Formelbezüge auf nicht vorhandene Parameter entfernen
        '-----------------------------------------------------------------------
        rsDatenAdo = dbOpenRsTBL(Cn, "tblBt", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        ' This is a second, independent recordset on tblBt used only for lookups, so that moving
        ' it does not move the row being edited in rsDatenAdo.
        rsBtAdo = dbOpenRsTBL(Cn, "tblBt", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        ' rsDatenAdo walks every tblBt row once for each reference column. After each full pass it
        ' is rewound with MoveFirst for the next column.
        rsDatenAdo.MoveFirst()
        Do While rsDatenAdo.EOF = False
            ' VParameter is emptied first, so if the read below errors, no value left from the
            ' previous row gets checked.
            VParameter = ""
            ' This is the first of six identical passes, one for each of eFormelToParameter
            ' through eFormelToParameter6. The check is an exact match against existing tblBt
            ' Parameter values.
            VParameter = rsDatenAdo.Fields("eFormelToParameter").Value & ""

            ' An empty reference means the row has no formula link in this column and needs no
            ' check.
            If VParameter <> "" Then
                ' rsBtAdo is the lookup copy and is rewound before each Find.
                rsBtAdo.MoveFirst()

                ' Doubling single quotes keeps a Parameter with an apostrophe inside the quoted
                ' criteria. For example, Kessel 'A' becomes Kessel ''A''.
                rsBtAdo.Find("Parameter = '" & Replace(VParameter, "'", "''") & "' ", 0, ADODB.SearchDirectionEnum.adSearchForward)
                ' EOF means no tblBt row carries the referenced Parameter, so the reference points
                ' at nothing.
                If rsBtAdo.EOF = True Then
                    ' A single unresolved reference clears the whole formula of the row and resets
                    ' its factor to "1". The other reference columns of that row stay as they are
                    ' in this pass.
                    rsDatenAdo.Fields("eFormelToParameter").Value = ""
                    rsDatenAdo.Fields("eFormel").Value = ""
                    rsDatenAdo.Fields("eFormelFaktor").Value = "1"
                    ' Update saves the cleared row right away. Rows whose reference resolves are
                    ' never written.
                    rsDatenAdo.Update()
                End If
            End If

            rsDatenAdo.MoveNext()
        Loop
        ' Rewinding here lets the next pass start again at the first tblBt row. Without it, that
        ' loop would find EOF at once and check nothing.
        rsDatenAdo.MoveFirst()



        ' The second pass, for eFormelToParameter2, works like the first. Besides eFormel and
        ' eFormelFaktor it clears only eFormelToParameter2.
        Do While rsDatenAdo.EOF = False
            VParameter = ""
            VParameter = rsDatenAdo.Fields("eFormelToParameter2").Value & ""
            If VParameter <> "" Then
                rsBtAdo.MoveFirst()
                rsBtAdo.Find("Parameter = '" & Replace(VParameter, "'", "''") & "' ", 0, ADODB.SearchDirectionEnum.adSearchForward)
                ' A row whose eFormel an earlier pass already cleared is still checked here. If
                ' this reference is missing too, eFormel is written "" again.
                If rsBtAdo.EOF = True Then
                    rsDatenAdo.Fields("eFormelToParameter2").Value = ""
                    rsDatenAdo.Fields("eFormel").Value = ""
                    rsDatenAdo.Fields("eFormelFaktor").Value = "1"
                    rsDatenAdo.Update()
                End If
            End If

            rsDatenAdo.MoveNext()
        Loop
        rsDatenAdo.MoveFirst()

        ' The third pass, for eFormelToParameter3, follows the same pattern.
        Do While rsDatenAdo.EOF = False
            VParameter = ""
            VParameter = rsDatenAdo.Fields("eFormelToParameter3").Value & ""

            If VParameter <> "" Then
                rsBtAdo.MoveFirst()
                rsBtAdo.Find("Parameter = '" & Replace(VParameter, "'", "''") & "' ", 0, ADODB.SearchDirectionEnum.adSearchForward)
                If rsBtAdo.EOF = True Then
                    rsDatenAdo.Fields("eFormelToParameter3").Value = ""
                    rsDatenAdo.Fields("eFormel").Value = ""
                    rsDatenAdo.Fields("eFormelFaktor").Value = "1"
                    rsDatenAdo.Update()
                End If
            End If

            rsDatenAdo.MoveNext()
        Loop
        rsDatenAdo.MoveFirst()

        ' The fourth pass, for eFormelToParameter4, follows the same pattern.
        Do While rsDatenAdo.EOF = False
            VParameter = ""
            VParameter = rsDatenAdo.Fields("eFormelToParameter4").Value & ""

            If VParameter <> "" Then
                rsBtAdo.MoveFirst()
                rsBtAdo.Find("Parameter = '" & Replace(VParameter, "'", "''") & "' ", 0, ADODB.SearchDirectionEnum.adSearchForward)
                If rsBtAdo.EOF = True Then
                    rsDatenAdo.Fields("eFormelToParameter4").Value = ""
                    rsDatenAdo.Fields("eFormel").Value = ""
                    rsDatenAdo.Fields("eFormelFaktor").Value = "1"
                    rsDatenAdo.Update()
                End If
            End If

            rsDatenAdo.MoveNext()
        Loop
        rsDatenAdo.MoveFirst()

        ' eFormelToParameter5 and eFormelToParameter6 are appended to tblBT at the start of this
        ' routine, so on an older database these two passes read the newly added, still empty
        ' columns.
        Do While rsDatenAdo.EOF = False
            ' VParameter is emptied again before the read, for the same reason as in the first
            ' pass.
            VParameter = ""
            VParameter = rsDatenAdo.Fields("eFormelToParameter5").Value & ""


            If VParameter <> "" Then
                rsBtAdo.MoveFirst()
                rsBtAdo.Find("Parameter = '" & Replace(VParameter, "'", "''") & "' ", 0, ADODB.SearchDirectionEnum.adSearchForward)
                If rsBtAdo.EOF = True Then
                    rsDatenAdo.Fields("eFormelToParameter5").Value = ""
                    rsDatenAdo.Fields("eFormel").Value = ""
                    rsDatenAdo.Fields("eFormelFaktor").Value = "1"
                    rsDatenAdo.Update()
                End If
            End If

            rsDatenAdo.MoveNext()
        Loop
        rsDatenAdo.MoveFirst()

        ' The sixth and last pass checks eFormelToParameter6.
        Do While rsDatenAdo.EOF = False
            VParameter = ""
            VParameter = rsDatenAdo.Fields("eFormelToParameter6").Value & ""


            If VParameter <> "" Then
                rsBtAdo.MoveFirst()
                rsBtAdo.Find("Parameter = '" & Replace(VParameter, "'", "''") & "' ", 0, ADODB.SearchDirectionEnum.adSearchForward)
                If rsBtAdo.EOF = True Then
                    rsDatenAdo.Fields("eFormelToParameter6").Value = ""
                    rsDatenAdo.Fields("eFormel").Value = ""
                    rsDatenAdo.Fields("eFormelFaktor").Value = "1"
                    rsDatenAdo.Update()
                End If
            End If

            rsDatenAdo.MoveNext()
        Loop

        ' Both recordsets are closed only after all six passes, since the passes share them.
        rsBtAdo.Close()
        rsBtAdo = Nothing
        rsDatenAdo.Close()
        rsDatenAdo = Nothing


        '-----------------------------------------------------------------------
        '               tblStörbuchNeu: Spalte Parameter aus Störung einfügen 
        '-----------------------------------------------------------------------

        Dim Vparameter4 As String
        ' The Parameter column of tblStörbuchNeu is appended earlier in this routine, so on the
        ' first run it is empty for every row.
        rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM tblStörbuchNeu ORDER by Parameter asc", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        ' The EOF test avoids a MoveFirst on an empty result. With no rows, the loop below does
        ' not run.
        If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
        Do While rsDatenAdo.EOF = False
            ' Parameter is read first, so rows that already hold a value can be left alone.
            Vparameter4 = rsDatenAdo.Fields("Parameter").Value & ""
            ' Störung is the source text for the new Parameter column, with Null turned into "".
            VAccessD = rsDatenAdo.Fields("Störung").Value & ""
            ' A longer Störung is cut before copying. A 300-character text becomes its first 240
            ' characters.
            If Len(VAccessD) > 240 Then VAccessD = Microsoft.VisualBasic.Left(VAccessD, 240)

            ' Only an empty Parameter is filled. Rows that already hold a value are left alone, so
            ' a re-run changes nothing here.
            If Vparameter4 = "" And VAccessD <> "" Then
                ' For example, an empty Parameter with Störung "Pumpe steht" becomes "Pumpe
                ' steht". A row whose Störung is empty keeps its empty Parameter.
                rsDatenAdo.Fields("Parameter").Value = VAccessD
                rsDatenAdo.Update()
            End If

            ' MoveNext follows every row, whether it was changed or not.
            rsDatenAdo.MoveNext()
        Loop


        ' Closing frees rsDatenAdo for the tblTagebuch pass.
        rsDatenAdo.Close()
        rsDatenAdo = Nothing

        '-----------------------------------------------------------------------
        '               tblTagebuch: Spalte TagtextMemo füllen 
        '-----------------------------------------------------------------------


        Dim TAGText2, vNeuD As String
        ' Sorting by Uhrzeit only sets the order in which rows are visited. Each row is handled on
        ' its own, so the order does not change the result.
        rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM tblTagebuch ORDER by Uhrzeit asc", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        If rsDatenAdo.EOF = False Then rsDatenAdo.MoveFirst()
        Do While rsDatenAdo.EOF = False
            TAGText2 = rsDatenAdo.Fields("TagText").Value & ""
            ' TagTextMemo is read so that a row that already has memo text is never overwritten.
            vNeuD = rsDatenAdo.Fields("TagTextMemo").Value & ""

            ' Moves the text into the memo column TagTextMemo, which is appended earlier in this
            ' routine, and then empties TagText. After one run TagText is empty, so a re-run skips
            ' the row.
            If vNeuD = "" And TAGText2 <> "" Then
                ' For example, TagText "Filter gewechselt" with an empty TagTextMemo gives
                ' TagTextMemo "Filter gewechselt" and TagText "".
                rsDatenAdo.Fields("TagTextMemo").Value = TAGText2
                rsDatenAdo.Fields("TagText").Value = ""
                ' One Update saves both column changes of the row together.
                rsDatenAdo.Update()
            End If

            rsDatenAdo.MoveNext()
        Loop


        rsDatenAdo.Close()
        rsDatenAdo = Nothing

        ' These three follow-up calls run only after every schema and data step above has been
        ' attempted. The progress bar moves between them.
        TB_DatenbankErstellen()
        ToolStripProgressBar1.PerformStep()
        ' This call runs after TB_DatenbankErstellen, and the bar advances once more after it.
        TB_AlteDatenInNeueTBDatenbankKopieren()
        ToolStripProgressBar1.PerformStep()
        ' DatumInDBkorrigieren is the last call before the bar is set to full.
        DatumInDBkorrigieren()
        ' Sets the bar to full at the end, however many steps ran before.
        ToolStripProgressBar1.Value = 100
        ' Sprache "e" selects the English message; any other value selects German.
        If Sprache = "e" Then
            ' vbInformation shows the information icon. The English and German texts differ in
            ' both wording and title.
            MsgBox("Database has been updated", vbInformation, "Update database")
        Else
            MsgBox("Überprüfung der Datenbank abgeschlossen", vbInformation, "Datenbank Service")
        End If
        ' Hides the status label and the progress bar again after the message box is closed.
        ToolStripStatusLabel4.Text = ""
        ' Hiding the label and the bar returns the form to its state before the routine started.
        ToolStripStatusLabel4.Visible = False
        ToolStripProgressBar1.Visible = False
        ' Exit Sub keeps control from running into the Err_DBreparieren block below, which would
        ' show a second message after the success message.
        Exit Sub
Err_DBreparieren:
        ' This block shows the description of the current error and chooses English or German by
        ' Sprache, the same way as the success message.
        If Sprache = "e" Then
            MsgBox(Err.Description, vbExclamation, "Error")
        Else
            MsgBox(Err.Description, vbExclamation, "Datenbankfehler")
        End If

    End Sub
End Class
