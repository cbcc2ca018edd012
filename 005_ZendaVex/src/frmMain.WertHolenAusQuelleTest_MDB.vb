' Reads one value from a user-chosen data source for the day picked in DateTimePickerMDB and shows
' it in lblErmittelterWertMDB. WertHolenAusQuelleTest_MDB reads the path or server, table, value
' column and date column from text boxes, then branches on CBTypDB.Text: Jet through ADODB for
' "mdb", ACE through OleDb for "accdb", only a file check for "dBase", and ADODB to SQL Server for
' "SQL_Server". The fields CnSQL, rsSQL, OPCMBDCn and rsMDBado hold a connection and recordset
' during a call and are set to Nothing after a successful read. Errors are shown in message boxes,
' in English or German depending on Sprache.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Public CnSQL As ADODB.Connection
    Public rsSQL As ADODB.Recordset
    Public OPCMBDCn As ADODB.Connection ' für Ausgabe an Datenbank
    Private rsMDBado As ADODB.Recordset
    ''' <summary>
    ''' While this is True the method does nothing; this file only reads it.
    ''' </summary>
    Private StartFlag As Boolean

    Public Sub WertHolenAusQuelleTest_MDB()
        Dim IntZaehler As Integer = 0
        If StartFlag = True Then
        Else
            Dim DbName As String
            Dim TableName As String
            Dim ColName As String
            Dim BedingungWert As Date
            Dim BedingungDatum As DateTime
            Dim BedingungWertAsString As String
            Dim DatumsSpalteDB As String

            DbName = txtQuellpfad_MDB.Text
            TableName = txtMDBtabelle.Text
            ColName = txtMDBparameter.Text
            DatumsSpalteDB = txtMDBdatum.Text
            BedingungDatum = DateTimePickerMDB.Value
            ' Formatting to "dd.MM.yyy" and converting back with CDate drops the time of day. For
            ' example, 5 March 2024 14:30 becomes the string 05.03.2024 and then midnight of that
            ' day. The CDate parse follows the current culture.
            BedingungWert = CDate(Format(BedingungDatum.Date, "dd.MM.yyy"))
            BedingungWertAsString = BedingungWert.ToString
            ' If any of the four settings is empty, the method leaves silently: there is no
            ' message and the label keeps its old text.
            If DbName = "" Or TableName = "" Or ColName = "" Or DatumsSpalteDB = "" Then
                Exit Sub
            End If
            If CBTypDB.Text = "mdb" Then
                ' Limitationen beachten....
                ' Sehr eingeschränkt:
                ' 1. nicht größer als 2 GB, typischer Weise max 500 MB.
                ' 2. max. 50 gleichzeitig mit einer DB verbundene Prozesse
                ' 3. nicht fehlertolerant

                Dim dBaseFile As New IO.FileInfo(DbName)
                ' The file is checked before any connection is attempted, so a missing file gives
                ' a clear message instead of a provider error.
                If dBaseFile.Exists = False Then
                    If Sprache = "e" Then
                        MsgBox("Database was not found. Operation is canceled", 0 + 0 + 16, "Database error")
                    Else
                        MsgBox("Datenbank wurde nicht gefunden. Vorgang wird abgebrochen", 0 + 0 + 16, "Datenbankfehler")
                    End If
                    Exit Sub
                End If

                OPCMBDCn = New ADODB.Connection
                With OPCMBDCn
                    .Provider = "Microsoft.Jet.OLEDB.4.0"
                    ' 3 selects a client-side cursor, matching the cursor location passed to
                    ' dbOpenRs below.
                    .CursorLocation = 3 'adUseClient = 3
                    .Properties("Data Source").Value = DbName
                    ' Open runs before the Try, so a failure to open is not handled by the message
                    ' box below and reaches the caller.
                    .Open()
                End With

                Try
                    ' The date is embedded as a quoted literal using its default string
                    ' conversion. Only rows whose date column equals that value match.
                    rsMDBado = dbOpenRs(OPCMBDCn, "SELECT [" + ColName + "] FROM [" & TableName & "]  WHERE [" & DatumsSpalteDB & "]  = '" & BedingungWert & "' ", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
                    If rsMDBado.EOF = False Then
                        ' Only the first matching row is read. Appending "" turns a database null
                        ' into an empty label.
                        lblErmittelterWertMDB.Text = rsMDBado.Fields(ColName).Value & ""
                    Else
                        lblErmittelterWertMDB.Text = ""
                    End If
                    rsMDBado.Close()
                    rsMDBado = Nothing
                    OPCMBDCn.Close()
                    OPCMBDCn = Nothing
                Catch ex As Exception
                    If Sprache = "e" Then
                        MsgBox(ex.Message & vbCrLf & "Please check the required settings !")
                    Else
                        MsgBox(ex.Message & vbCrLf & "Bitte kontrollieren Sie die erforderlichen Einstellungen!")
                    End If
                    lblErmittelterWertMDB.Text = ""
                End Try

            ElseIf CBTypDB.Text = "accdb" Then
                ' neuer Treiber

                Dim dBaseFile As New IO.FileInfo(DbName)
                If dBaseFile.Exists = False Then
                    If Sprache = "e" Then
                        MsgBox("Database was not found. Operation is canceled", 0 + 0 + 16, "Database error")
                    Else
                        MsgBox("Datenbank wurde nicht gefunden. Vorgang wird abgebrochen", 0 + 0 + 16, "Datenbankfehler")
                    End If
                    Exit Sub
                End If

                Try
                    ' The ACE provider is used for accdb files, which the Jet provider in the mdb
                    ' branch cannot open.
                    Dim Conn As New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source='" & DbName & "';Jet OLEDB:Database Password=;")
                    Dim Cmd As OleDb.OleDbCommand
                    Conn.Open()
                    Dim SQLstatement As String = ""
                    SQLstatement = "SELECT [" + ColName + "] FROM [" & TableName & "]  WHERE [" & DatumsSpalteDB & "]  = '" & BedingungWert & "' "
                    Cmd = New OleDb.OleDbCommand(SQLstatement, Conn)
                    ' ExecuteScalar returns the first column of the first row, so with several
                    ' matches only one value is shown.
                    lblErmittelterWertMDB.Text = Cmd.ExecuteScalar
                    Cmd.Dispose()
                    Conn.Close()
                Catch ex As Exception
                    If Sprache = "e" Then
                        MsgBox(ex.Message & vbCrLf & "Please check the required settings !")
                    Else
                        MsgBox(ex.Message & vbCrLf & "Bitte kontrollieren Sie die erforderlichen Einstellungen!")
                    End If
                    lblErmittelterWertMDB.Text = ""
                End Try

            ElseIf CBTypDB.Text = "dBase" Then
                ' The dBase branch only reports a missing file; it reads no value and leaves the
                ' label unchanged.
                Dim dBaseFile As New IO.FileInfo(DbName)
                If dBaseFile.Exists = False Then
                    If Sprache = "e" Then
                        MsgBox("Database was not found. Operation is canceled", 0 + 0 + 16, "Database error")
                    Else
                        MsgBox("Datenbank wurde nicht gefunden. Vorgang wird abgebrochen", 0 + 0 + 16, "Datenbankfehler")
                    End If
                Else
                End If
            ElseIf CBTypDB.Text = "SQL_Server" Then
                Dim asServer As String
                Dim asUSerName As String
                Dim asPassword As String
                Dim asCOnnection As String
                Dim rsresult As String
                Dim Tabelle As String
                Dim FeldnameMD As String
                Dim MeldePunktNameMD As String
                Dim Datum As String
                Dim txt As String
                Dim Stunde As DateTime
                Dim Datum1 As DateTime
                Dim Datum2 As DateTime
                asServer = txtQuellpfad_MDB.Text
                asUSerName = txSQLBenName.Text
                asPassword = txSQLPW.Text
                Try
                    ' The SQL Server connection uses the server name from the path box plus the
                    ' user and password boxes.
                    asCOnnection = "PROVIDER=SQLOLEDB;SERVER=" & asServer & ";UID=" & asUSerName & ";pwd=" & asPassword
                    CnSQL = New ADODB.Connection
                    CnSQL.Open(asCOnnection)
                Catch ex As Exception
                    MsgBox(ex.Message)
                    ' On connection failure the provider message and a German notice are shown
                    ' regardless of Sprache, and nothing else runs.
                    MsgBox("SQL Server Verbindung nicht verfügbar")
                    Exit Sub
                End Try
                Tabelle = txtMDBtabelle.Text
                ' Here the table box names the table, txFeldnamePARalias names the column filtered
                ' with LIKE, and txSQLParameterAlias supplies the pattern.
                FeldnameMD = txFeldnamePARalias.Text
                MeldePunktNameMD = txtMDBparameter.Text
                Datum = txtMDBdatum.Text
                Txt = txSQLParameterAlias.Text
                Stunde = DateTimePickerMDB.Value
                Datum1 = Stunde.Date
                ' Datum2 is midnight of the next day, so the range Datum1 <= date < Datum2 covers
                ' the whole picked day. For example, a pick of 5 March 14:30 gives 5 March 00:00
                ' to 6 March 00:00.
                Datum2 = DateAdd(DateInterval.Day, 1, DateTimePickerMDB.Value.Date)

                Try
                    Me.Cursor = Cursors.WaitCursor
                    lblErmittelterWertMDB.Text = ""
                    ' Doubling single quotes in Txt keeps the LIKE pattern inside its string
                    ' literal. Rows come back oldest first within the day.
                    rsSQL = dbOpenRs(CnSQL, "SELECT [" + FeldnameMD + "],[" + MeldePunktNameMD + "],[" + Datum + "] FROM [" + Tabelle + "] " & _
                                        "WHERE [" + FeldnameMD + "] Like '" & Replace(Txt, "'", "''") + "' AND [" + Datum + "] >= '" & Datum1 & "' and [" + Datum + "] < '" & Datum2 & "'  " & _
                                        "order by [" + Datum + "] asc", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

                    ' With the client cursor, RecordCount gives the row count that Label51 shows.
                    IntZaehler = rsSQL.RecordCount
                    Label51.Text = "Anzahl Datensätze: " & IntZaehler.ToString
                    If rsSQL.EOF = False Then
                        rsSQL.MoveFirst()
                    End If
                    ' The loop stops at the first row whose date falls on the picked day. Rows
                    ' whose date text is not a valid date are skipped and do not clear the label.
                    Do While rsSQL.EOF = False
                        rsresult = rsSQL.Fields(Datum).Value & ""
                        If IsDate(rsresult) = True Then
                            If CDate(rsresult).Date = DateTimePickerMDB.Value.Date Then
                                ' ColName and MeldePunktNameMD both come from
                                ' txtMDBparameter.Text, so this field is among the selected
                                ' columns.
                                lblErmittelterWertMDB.Text = rsSQL.Fields(ColName).Value & ""
                                Exit Do
                            Else
                                lblErmittelterWertMDB.Text = ""
                            End If
                        End If
                        rsSQL.MoveNext()
                    Loop
                Catch ex As Exception
                    ' The wait cursor is reset before leaving, so the form is not left busy.
                    Me.Cursor = Cursors.Default
                    MsgBox(ex.Message)
                    Exit Sub
                End Try

                ' Fallback when nothing was found: the date range is dropped and all rows matching
                ' the pattern are scanned newest first. The picked-day check is then done
                ' client-side, so rows the string-formatted range did not match can still be
                ' found.
                If lblErmittelterWertMDB.Text = "" Then
                    Try
                        Me.Cursor = Cursors.WaitCursor
                        lblErmittelterWertMDB.Text = ""
                        rsSQL = dbOpenRs(CnSQL, "SELECT [" + FeldnameMD + "],[" + MeldePunktNameMD + "],[" + Datum + "] FROM [" + Tabelle + "] " & _
                                            "WHERE [" + FeldnameMD + "] Like '" & Replace(Txt, "'", "''") + "' order by [" + Datum + "] desc", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

                        IntZaehler = rsSQL.RecordCount
                        Label51.Text = "Anzahl Datensätze: " & IntZaehler.ToString
                        If rsSQL.EOF = False Then
                            rsSQL.MoveFirst()
                        End If
                        Do While rsSQL.EOF = False
                            rsresult = rsSQL.Fields(Datum).Value & ""
                            If IsDate(rsresult) = True Then
                                If CDate(rsresult).Date = DateTimePickerMDB.Value.Date Then
                                    lblErmittelterWertMDB.Text = rsSQL.Fields(ColName).Value & ""
                                    Exit Do
                                Else
                                    lblErmittelterWertMDB.Text = ""
                                End If
                            End If
                            rsSQL.MoveNext()
                        Loop
                    Catch ex As Exception
                        Me.Cursor = Cursors.Default
                        MsgBox(ex.Message)
                        Exit Sub
                    End Try
                End If
                Me.Cursor = Cursors.Default
                ' Recordset and connection are closed in separate Try blocks, so a failure closing
                ' one does not stop the other from closing.
                Try
                    rsSQL.Close()
                    rsSQL = Nothing
                Catch ex As Exception
                End Try
                Try
                    CnSQL.Close()
                    CnSQL = Nothing
                Catch ex As Exception
                End Try
            Else
                ' An unrecognised database type clears the result label.
                lblErmittelterWertMDB.Text = ""
            End If
        End If
    End Sub

End Class
