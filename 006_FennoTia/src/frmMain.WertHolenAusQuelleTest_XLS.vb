' Reads one value from an Excel workbook for a chosen day and shows it in a label, so the
' spreadsheet source settings on the form can be tested. WertHolenAusQuelleTest_XLS takes the path
' and sheet from the form. Types ending "_1" take two cell addresses and read each cell through
' GetExcelCellValue. Types ending "_2" take 1-based column numbers and scan the sheet row by row
' over an OLE DB reader until the date column matches the picker's date. GetExcelCellValue and
' xls2Datatable both choose the ACE or Jet provider from the file name; xls2Datatable copies a
' whole sheet into a DataTable built from the reader's schema.
Imports ADODB
Imports System
Imports System.IO

Imports OpcLabs.EasyOpc.DataAccess
Imports OpcLabs.EasyOpc.DataAccess.Generic
Imports OpcLabs.EasyOpc.UA.OperationModel
Imports OpcLabs.BaseLib.ComInterop

Imports OpcLabs.EasyOpc.Internal
Imports OpcLabs.EasyOpc.UA
Imports OpcLabs.EasyOpc.UA.Extensions
Imports OpcLabs.EasyOpc.UA.Internal

Imports System.Data.OleDb
Imports System.Data
Imports System.Data.SqlClient
Imports MSScriptControl


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Public Sub WertHolenAusQuelleTest_XLS()

        '######################################################################################
        If StartFlag = True Then
            Exit Sub
        End If
        '######################################################################################
        Dim Datum_ZeitAkt2 As Date
        Dim XLSCol_Time_No As Integer
        Dim XLSCol_Used_No As Integer
        Dim xls_datenquellePfad As String
        Dim XLSCol_Used As String
        Dim XLSRow_Time As String
        Dim Tabelle As String
        Dim Datum_Azelle_akt As Date

        ' The label is cleared first so that every early exit below leaves it empty rather than
        ' showing a stale value.
        lblErmittelterWertXLS.Text = "" ' Zelleninhalt löschen


        XLSRow_Time = ""
        XLSCol_Used = ""
        ' Kontrolle fehlende Eingaben'
        If txtQuellpfad_XLS.Text = "" Or txtXLStabelle.Text = "" Then
            Exit Sub
        End If
        xls_datenquellePfad = Trim(txtQuellpfad_XLS.Text)
        Tabelle = Trim(txtXLStabelle.Text)

        ' The type box decides how the inputs are read: "_1" needs cell addresses of at least two
        ' characters such as B2, "_2" needs numeric column positions. Any other text sets neither,
        ' and none of the reading branches below runs.
        If CBTypXLS.Text = "xls_1" Or CBTypXLS.Text = "xlsx_1" Then
            'Zellenobjekt
            If Len(Me.txtXLSparameterZelle.Text) < 2 Then : Exit Sub : End If
            If Len(Me.txtXLSdatumZelle.Text) < 2 Then : Exit Sub : End If

            XLSCol_Used = Trim(Me.txtXLSparameterZelle.Text) 'Zelle_akt
            XLSRow_Time = Trim(Me.txtXLSdatumZelle.Text) 'Zelle_akt
            ' The picker's date is turned into text and implicitly parsed back into a Date, so the
            ' time of day is midnight; every comparison below is against this value.
            Datum_ZeitAkt2 = Me.DateTimePickerXLS.Value.Date.ToString
        ElseIf CBTypXLS.Text = "xls_2" Or CBTypXLS.Text = "xlsx_2" Then
            ' Spaltenobjekt 
            If IsNumeric(Me.txtXLSparameterSpalte.Text) = False Then : Exit Sub : End If
            If IsNumeric(Me.txtXLSdatumSpalte.Text) = False Then : Exit Sub : End If

            ' The trimmed text is implicitly converted to Integer. The numbers are 1-based sheet
            ' columns and are reduced by one when read, so column 3 reads reader index 2.
            XLSCol_Used_No = Trim(Me.txtXLSparameterSpalte.Text) 'Zelle_akt
            XLSCol_Time_No = Trim(Me.txtXLSdatumSpalte.Text) 'Zelle_akt

            Datum_ZeitAkt2 = Me.DateTimePickerXLS.Value.Date.ToString
        End If

        '-----------------------------------------------------------------------------
        If CBTypXLS.Text = "xls_1" Or CBTypXLS.Text = "xlsx_1" Then
            ' Zellenobjekt Variante 1
            Dim fInfo As New FileInfo(xls_datenquellePfad)
            If Not fInfo.Exists Then
                If Sprache = "e" Then
                    MsgBox("File was not found. Operation is canceled", MsgBoxStyle.Critical, "Error")
                Else
                    MsgBox("Datei wurde nicht gefunden. Vorgang wird abgebrochen", MsgBoxStyle.Critical, "Fehler")
                End If
                Exit Sub
            Else
            End If
            Dim UsedValue As String
            Dim ZeitValue As String
            ' Each call opens its own connection; a missing file, an unknown extension or a read
            ' error gives Nothing.
            UsedValue = GetExcelCellValue(xls_datenquellePfad, Tabelle, XLSCol_Used)
            ZeitValue = GetExcelCellValue(xls_datenquellePfad, Tabelle, XLSRow_Time)

            'Zeitwert in Zelle 2
            If IsDate(ZeitValue) Then
                Datum_Azelle_akt = CDate(ZeitValue).Date
                If Datum_ZeitAkt2 = Datum_Azelle_akt Then
                    lblErmittelterWertXLS.Text = UsedValue
                Else
                    lblErmittelterWertXLS.Text = "" 'Kein Zeitwert
                End If
            End If

        ElseIf CBTypXLS.Text = "xls_2" Then
            ' Zellenobjekt Variante 2
            Dim objConnection As OleDb.OleDbConnection
            Dim objCmdSelect As OleDb.OleDbCommand
            Dim objDataReader As OleDb.OleDbDataReader

            Dim strCnn As String
            Dim fInfo As New FileInfo(xls_datenquellePfad)
            If Not fInfo.Exists Then
                If Sprache = "e" Then
                    MsgBox("File was not found. Operation is canceled", MsgBoxStyle.Critical, "Error")
                Else
                    MsgBox("Datei wurde nicht gefunden. Vorgang wird abgebrochen", MsgBoxStyle.Critical, "Fehler")
                End If
                Exit Sub
            Else
            End If

            Dim ZeitValue As String
            Dim Datum_Azelle As Date

            ' QuellDetei auf Variable ( xls datei )
            strCnn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source='" & xls_datenquellePfad & "';Extended Properties=""Excel 8.0;HDR=YES"""

            'Strin as Reference speicher in Variable
            objConnection = New OleDb.OleDbConnection(strCnn)
            Try
                'Verbindung öffnen, weil wir wollen ja von der Datei etwas auslesen
                objConnection.Open()

                'das sql kann natürlich weitere details enthalten um die auswahl einzugrenzen. welche sqls möglich sind, 
                'hängt wahrscheinlich komplett vom "treiber" ab.
                objCmdSelect = New OleDb.OleDbCommand("Select * From [" & Tabelle & "$]", objConnection)
                objDataReader = objCmdSelect.ExecuteReader
                'while über den Datareader laufen und die spalten erst auszählen ohner zu speichern vorher datum abgleich
                While objDataReader.Read = True
                    ' Appending "" turns a DBNull cell into an empty string, which IsDate rejects,
                    ' so empty rows are skipped.
                    ZeitValue = objDataReader.GetValue(XLSCol_Time_No - 1) & ""
                    'Zeitwert in Zelle 2
                    If IsDate(ZeitValue) Then
                        Datum_Azelle = CDate(ZeitValue)
                        ' Here the full value is compared, not just the day, so a date cell that
                        ' carries a time never equals the midnight picker value. The first
                        ' matching row wins because of Exit While.
                        If Datum_ZeitAkt2 = Datum_Azelle Then

                            lblErmittelterWertXLS.Text = objDataReader.GetValue(XLSCol_Used_No - 1) & ""
                            Exit While
                        Else
                            ' A row with a non-matching date clears the label; a row without a
                            ' date leaves it unchanged.
                            lblErmittelterWertXLS.Text = "" 'Kein Zeitwert
                        End If
                    End If

                End While
                '=============================================
                ' normales Schließen
                objDataReader.Close()
                objConnection.Close()

            Catch ex As Exception
                ' Any failure, such as a missing sheet or a column number beyond the row's width,
                ' is shown as a message box, and the label keeps what was set before the failure.
                MessageBox.Show(ex.Message)

            End Try

        ElseIf CBTypXLS.Text = "xlsx_2" Then
            ' Zellenobjekt Variante 2
            Dim fInfo As New FileInfo(xls_datenquellePfad)
            If Not fInfo.Exists Then
                If Sprache = "e" Then
                    MsgBox("File was not found. Operation is canceled", MsgBoxStyle.Critical, "Error")
                Else
                    MsgBox("Datei wurde nicht gefunden. Vorgang wird abgebrochen", MsgBoxStyle.Critical, "Fehler")
                End If

                Exit Sub
            End If
            Dim ZeitValue As String
            Dim Datum_Azelle As Date

            Try
                ' ACE with HDR=No returns row 1 as data, unlike the xls_2 branch, so a date in the
                ' first row can match here.
                Dim ConnString As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & xls_datenquellePfad & ";Extended Properties=""Excel 12.0 Xml;HDR=No"";"
                Dim objConnection As New OleDb.OleDbConnection(ConnString)


                objConnection.Open()

                Dim cmd As New OleDb.OleDbCommand("Select * From [" & Tabelle & "$]", objConnection)

                Dim reader As OleDb.OleDbDataReader = cmd.ExecuteReader
                While reader.Read()
                    ZeitValue = reader.GetValue(XLSCol_Time_No - 1) & ""

                    'Zeitwert in Zelle 2
                    If IsDate(ZeitValue) Then
                        Datum_Azelle = CDate(ZeitValue)
                        If Datum_ZeitAkt2 = Datum_Azelle Then
                            lblErmittelterWertXLS.Text = reader.GetValue(XLSCol_Used_No - 1) & ""
                            Exit While
                        Else
                            lblErmittelterWertXLS.Text = "" 'Kein Zeitwert
                        End If
                    End If
                End While
                reader.Close()
                objConnection.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If
        '-------------------------------------------------------------
    End Sub

    ''' <summary>
    ''' Returns the text of one cell by querying a one-cell range such as Sheet$B2:B2. With HDR=No
    ''' that cell is column 0 of the only row. The ".xlsx" test must come before ".xls", because
    ''' ".xlsx" also contains ".xls"; both tests match anywhere in the path.
    ''' </summary>
    Public Function GetExcelCellValue(excelfile As String, excelsheet As String, cell As String) As String

        If Not File.Exists(excelfile) Then

            Return Nothing
        End If

        Dim fInfo As New FileInfo(excelfile)

        Dim sheetData As DataTable = New DataTable()
        Dim connection As OleDbConnection = New OleDbConnection
        If excelfile.Contains(".xlsx") Then
            connection.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & excelfile & ";Extended Properties=""Excel 12.0 Xml;HDR=No"";"
        ElseIf excelfile.Contains(".xls") Then
            ' IMEX=1 makes the Jet provider read mixed-type columns as text.
            connection.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & excelfile & ";Extended Properties=""Excel 8.0;HDR=No;IMEX=1"";"
        Else
            Return Nothing
        End If

        Dim getData As OleDbCommand = New OleDbCommand("SELECT * FROM [" & excelsheet & "$" & cell & ":" & cell & "]", connection)
        Dim _result As String = Nothing
        ' Open and read errors are swallowed; the caller then receives whatever was read so far,
        ' Nothing if the file could not be opened or no row was read.
        Try
            connection.Open()
            Dim reader As OleDbDataReader = getData.ExecuteReader()

            While reader.Read()

                ' An empty cell comes back as DBNull, which cannot be assigned to a String; the
                ' exception is swallowed and the result stays Nothing. A one-cell range yields at
                ' most one row, so the loop keeps that single value.
                _result = reader.Item(0)

            End While
            reader.Close()
            connection.Close()

        Catch ex As Exception

        End Try
        Return _result

    End Function
    ''' <summary>
    ''' Copies a whole sheet into a new DataTable whose column names come from the header row
    ''' (HDR=Yes on both providers). Only a missing file returns Nothing; open and read errors are
    ''' not caught and reach the caller.
    ''' </summary>
    Public Function xls2Datatable(ByVal Dateiname As String, _
                                 ByVal Blattname As String) As DataTable

        If Not File.Exists(Dateiname) Then
            Return Nothing
        End If

        Dim fInfo As New FileInfo(Dateiname)

        Dim dt_work As DataTable = New DataTable()
        Dim connection As OleDbConnection = New OleDbConnection

        If Dateiname.Contains(".xlsx") Then
            connection.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Dateiname & ";Extended Properties=""Excel 12.0 Xml;HDR=YES"";"
        Else
            connection.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Dateiname & ";Extended Properties=""Excel 8.0;HDR=Yes;IMEX=1"";"
        End If


        connection.Open()
        Dim sheetData As OleDbCommand = New OleDbCommand("SELECT * FROM [" & Blattname & "$]", connection)
        ' CloseConnection closes the connection together with the reader. KeyInfo asks the
        ' provider for the key and uniqueness columns read into the schema below.
        Dim reader As OleDbDataReader = sheetData.ExecuteReader(CommandBehavior.CloseConnection Or CommandBehavior.KeyInfo)
        Dim schema As DataTable = reader.GetSchemaTable

        ' One DataColumn is created per schema row, that is per sheet column, in reader order, so
        ' index j below addresses the same column in both.
        Dim colums(schema.Rows.Count - 1) As DataColumn

        For i As Integer = 0 To colums.GetUpperBound(0)
            Dim col As New DataColumn
            With col
                .AllowDBNull = CType(schema.Rows(i).Item("AllowDBNull"), Boolean)
                .AutoIncrement = CType(schema.Rows(i).Item("IsAutoIncrement"), Boolean)
                .ColumnName = CType(schema.Rows(i).Item("ColumnName"), String)
                .DataType = CType(schema.Rows(i).Item("DataType"), Type)
                If .DataType Is GetType(String) Then
                    ' MaxLength is taken from ColumnSize only for string columns, where DataColumn
                    ' uses it.
                    .MaxLength = CType(schema.Rows(i).Item("ColumnSize"), Integer)
                End If
                .ReadOnly = CType(schema.Rows(i).Item("IsReadOnly"), Boolean)
                .Unique = CType(schema.Rows(i).Item("IsUnique"), Boolean)
            End With
            colums(i) = col
        Next

        Dim rval As DataTable = New DataTable
        rval.Columns.AddRange(colums)

        While reader.Read
            Dim row As DataRow = rval.NewRow()
            For j As Integer = 0 To colums.GetUpperBound(0)
                ' Values are copied by position, so the DataTable columns must stay in the same
                ' order as the reader's.
                row(j) = reader(j)
            Next
            rval.Rows.Add(row)
        End While

        reader.Close()
        connection.Close()

        Return rval

    End Function

End Class
