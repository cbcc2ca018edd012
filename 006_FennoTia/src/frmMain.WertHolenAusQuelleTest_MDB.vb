' 006's own Access test read, moved out of frmMain.WertHolenAusQuelleTest_XLS.vb so that 005, which links frmMain.WertHolenAusQuelleTest_XLS.vb and has its own
' WertHolenAusQuelleTest_MDB, compiles that file as it is.
Imports ADODB
Imports System.IO

Partial Public Class frmMain

    Public OPCMBDCn As ADODB.Connection
    Private rsMDBado As Recordset	'ADO

    ''' <summary>
    ''' Reads one value from an Access file for testing. It selects the column named in
    ''' txtMDBparameter from the table in txtMDBtabelle, on the row whose date column (txtMDBdatum)
    ''' equals the picker's date, and shows the value in lblErmittelterWertMDB. CBTypDB decides
    ''' whether ADODB, OleDb or neither reads it.
    ''' </summary>
    Public Sub WertHolenAusQuelleTest_MDB()
        ' Verwendung von ADODB

        ' **************************************************************************************
        If StartFlag = True Then
            ' While StartFlag is set the method returns at once, and the label keeps its text.
            Exit Sub
        End If
        ' **************************************************************************************

        Dim DatenquellePfad As String
        Dim Tabelle As String
        Dim UsedDB_Fld As String
        Dim UsedTime_Fld As String

        DatenquellePfad = txtQuellpfad_MDB.Text
        Tabelle = txtMDBtabelle.Text
        UsedDB_Fld = txtMDBparameter.Text
        UsedTime_Fld = txtMDBdatum.Text
        Dim ZeitAktColum As DateTime
        ZeitAktColum = DateTimePickerMDB.Value
        Dim ZeitAktColum_Short As Date
        ' The time of day is dropped: a picker value of 14.03.2024 15:30 becomes the date
        ' 14.03.2024 at midnight. The Format result is turned back into a Date, and that Date is
        ' what the queries below put in quotes.
        ZeitAktColum_Short = Format(ZeitAktColum.Date, "dd.MM.yyy")

        Dim ZeitAktStr As String
        ZeitAktStr = ZeitAktColum_Short.ToString

        ' If any of the four settings is empty, the method returns without a message and leaves
        ' the label as it is.
        If DatenquellePfad = "" Or Tabelle = "" Or UsedDB_Fld = "" Or UsedTime_Fld = "" Then
            Exit Sub
        End If

        ' The extension chosen in CBTypDB decides the path: mdb reads through ADODB, accdb through
        ' OleDb with the ACE provider, and dBase only checks that the file exists. Any other text
        ' clears the label.
        If CBTypDB.Text = "mdb" Then
            ' ################################################################################
            Dim fInfo As New FileInfo(DatenquellePfad)
            If Not fInfo.Exists Then
                If Sprache = "e" Then
                    MsgBox("Database was not found. Operation is canceled", MsgBoxStyle.Critical, "Database error")
                Else
                    MsgBox("Datenbank wurde nicht gefunden. Vorgang wird abgebrochen", MsgBoxStyle.Critical, "Datenbankfehler")
                End If
                Exit Sub
            Else
            End If


            OPCMBDCn = New Connection

            ' Open() without a string takes the provider and the data source from these
            ' properties, so both must be set before the call.
            OPCMBDCn.Provider = "Microsoft.Jet.OLEDB.4.0"
            OPCMBDCn.CursorLocation = CursorLocationEnum.adUseClient

            'object.Properties (index), wobei Index der Name oder der Index der Property ist, verwendet werden.
            OPCMBDCn.Properties("Data Source").Value = DatenquellePfad

            OPCMBDCn.Open()


            Try
                ' The names go in square brackets so that table and field names with spaces still
                ' work. The date is compared as quoted text.
                rsMDBado = dbOpenRs(OPCMBDCn, "SELECT [" + UsedDB_Fld + "] FROM [" + Tabelle + "]  WHERE [" & UsedTime_Fld & "]  = " & "'" & ZeitAktColum_Short & "' ", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)


                ' Only the first matching row is read. With no match, the label is set to empty.
                If rsMDBado.EOF = False Then
                    ' Appending "" turns a Null field into an empty string.
                    lblErmittelterWertMDB.Text = rsMDBado.Fields(UsedDB_Fld).Value & ""
                Else
                    lblErmittelterWertMDB.Text = ""
                End If

                rsMDBado.Close()
                rsMDBado = Nothing

                ' The connection is closed and dropped after each read, so every call builds a new
                ' one.
                OPCMBDCn.Close()
                OPCMBDCn = Nothing

            Catch ex As Exception
                If Sprache = "e" Then
                    MsgBox(ex.Message & vbCrLf & _
                    "Please check the required settings !", MsgBoxStyle.OkOnly)
                Else
                    MsgBox(ex.Message & vbCrLf & _
                    "Bitte kontrollieren Sie die erforderlichen Einstellungen!", MsgBoxStyle.OkOnly)
                End If

                    lblErmittelterWertMDB.Text = ""

            End Try
            ' ################################################################################
        ElseIf CBTypDB.Text = "accdb" Then
            ' ################################################################################
            Dim fInfo As New FileInfo(DatenquellePfad)
            If Not fInfo.Exists Then
                If Sprache = "e" Then
                    MsgBox("Database was not found. Operation is canceled", MsgBoxStyle.Critical, "Database error")
                Else
                    MsgBox("Datenbank wurde nicht gefunden. Vorgang wird abgebrochen", MsgBoxStyle.Critical, "Datenbankfehler")
                End If
                Exit Sub
            Else
            End If
            Try
                'accdb
                Dim conn As OleDbConnection
                ' The file name is quoted inside the connection string, so a path with ";" stays
                ' one value.
                conn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source='" & DatenquellePfad & "';Jet OLEDB:Database Password=;")
                conn.Open()
                Dim strSQL As String = ""
                strSQL = "SELECT [" & UsedDB_Fld & "] FROM [" + Tabelle + "]  WHERE [" & UsedTime_Fld & "]  = " & "'" & ZeitAktColum_Short & "' "
                Dim cmd As New OleDbCommand(strSQL, conn)

                '-------------------
                'Use executescalar to diplay a single value
                '-------------------
                lblErmittelterWertMDB.Text = cmd.ExecuteScalar

                cmd.Dispose()
                conn.Close()
                Exit Try

            Catch ex As Exception
                If Sprache = "e" Then
                    MsgBox(ex.Message & vbCrLf & _
                    "Please check the required settings !", MsgBoxStyle.OkOnly)
                Else
                    MsgBox(ex.Message & vbCrLf & _
                    "Bitte kontrollieren Sie die erforderlichen Einstellungen!", MsgBoxStyle.OkOnly)
                End If

                lblErmittelterWertMDB.Text = ""

            End Try
            ' ################################################################################
        ElseIf CBTypDB.Text = "dBase" Then
            ' ################################################################################
            Dim fInfo As New FileInfo(DatenquellePfad)
            ' For dBase only the file check runs. No value is read, and the label keeps its text.
            If Not fInfo.Exists Then
                If Sprache = "e" Then
                    MsgBox("Database was not found. Operation is canceled", MsgBoxStyle.Critical, "Database error")
                Else
                    MsgBox("Datenbank wurde nicht gefunden. Vorgang wird abgebrochen", MsgBoxStyle.Critical, "Datenbankfehler")
                End If
            Else
            End If

            ' ################################################################################
        Else
            ' Any other type clears the label and ends the method.
            lblErmittelterWertMDB.Text = ""
            Exit Sub
        End If


    End Sub

End Class
