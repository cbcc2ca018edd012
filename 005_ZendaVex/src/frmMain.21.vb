' From 006_FennoTia/src/frmMain.12.vb, which 005 cannot compile whole (its WertHolenAusQuelleTest_MDB differs from 005's):
' the Excel test read and the cell reader that 005 and the linked 006 frmMain.10.vb call. From 006 frmMain.7.vb and .8.vb
' (their ListViewfüllen and ausOPCLaden differ from 005's): the list and source-setting handlers 005 lacks.
Imports System.IO
Imports ADODB
Imports System.Data.OleDb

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

        ' Cleared first so every early exit below leaves no stale value.
        lblErmittelterWertXLS.Text = "" ' Zelleninhalt löschen


        XLSRow_Time = ""
        XLSCol_Used = ""
        ' Kontrolle fehlende Eingaben'
        If txtQuellpfad_XLS.Text = "" Or txtXLStabelle.Text = "" Then
            Exit Sub
        End If
        xls_datenquellePfad = Trim(txtQuellpfad_XLS.Text)
        Tabelle = Trim(txtXLStabelle.Text)

        ' xls_1 and xlsx_1 read two fixed cells; xls_2 and xlsx_2 scan a column for the date. Any
        ' other selection runs no branch and leaves the label empty.
        If CBTypXLS.Text = "xls_1" Or CBTypXLS.Text = "xlsx_1" Then
            'Zellenobjekt
            If Len(Me.txtXLSparameterZelle.Text) < 2 Then : Exit Sub : End If
            If Len(Me.txtXLSdatumZelle.Text) < 2 Then : Exit Sub : End If

            XLSCol_Used = Trim(Me.txtXLSparameterZelle.Text) 'Zelle_akt
            XLSRow_Time = Trim(Me.txtXLSdatumZelle.Text) 'Zelle_akt
            ' Going through ToString and back drops the time part, so the comparison below is by
            ' day only; the cell's time is stripped with .Date the same way.
            Datum_ZeitAkt2 = Me.DateTimePickerXLS.Value.Date.ToString
        ElseIf CBTypXLS.Text = "xls_2" Or CBTypXLS.Text = "xlsx_2" Then
            ' Spaltenobjekt 
            If IsNumeric(Me.txtXLSparameterSpalte.Text) = False Then : Exit Sub : End If
            If IsNumeric(Me.txtXLSdatumSpalte.Text) = False Then : Exit Sub : End If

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
            ' On any failure this returns Nothing, which IsDate rejects, so the label stays empty.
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
            'Verbindung öffnen, weil wir wollen ja von der Datei etwas auslesen
            objConnection.Open()
            Try

                'das sql kann natürlich weitere details enthalten um die auswahl einzugrenzen. welche sqls möglich sind, 
                'hängt wahrscheinlich komplett vom "treiber" ab.
                objCmdSelect = New OleDb.OleDbCommand("Select * From [" & Tabelle & "$]", objConnection)
                objDataReader = objCmdSelect.ExecuteReader
                'while über den Datareader laufen und die spalten erst auszählen ohner zu speichern vorher datum abgleich
                While objDataReader.Read = True
                    ' Column numbers count from 1 in the textbox and from 0 in GetValue, so column
                    ' 3 is read as GetValue(2); 0 or a number past the last column raises an error
                    ' shown by the Catch.
                    ZeitValue = objDataReader.GetValue(XLSCol_Time_No - 1) & ""
                    'Zeitwert in Zelle 2
                    If IsDate(ZeitValue) Then
                        Datum_Azelle = CDate(ZeitValue)
                        ' Datum_Azelle keeps the cell's time of day while Datum_ZeitAkt2 is
                        ' midnight, so a cell holding 05.03.2024 08:00 does not match 05.03.2024;
                        ' only date-only cells match.
                        If Datum_ZeitAkt2 = Datum_Azelle Then

                            lblErmittelterWertXLS.Text = objDataReader.GetValue(XLSCol_Used_No - 1) & ""
                            ' The first row with the chosen date wins; later rows are not read.
                            Exit While
                        Else
                            lblErmittelterWertXLS.Text = "" 'Kein Zeitwert
                        End If
                    End If

                End While
                '=============================================
                ' normales Schließen
                objDataReader.Close()
                objConnection.Close()

            Catch ex As Exception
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
                ' HDR=No exposes every row, including the first, as data.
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
                        ' As in the xls scan, the cell's time is kept, so only cells whose time is
                        ' midnight match the picked day.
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
    ''' Returns the text of a single cell, or Nothing when the file is missing, its name contains
    ''' neither ".xlsx" nor ".xls", or reading fails.
    ''' </summary>
    Public Function GetExcelCellValue(excelfile As String, excelsheet As String, cell As String) As String

        If Not File.Exists(excelfile) Then

            Return Nothing
        End If

        Dim fInfo As New FileInfo(excelfile)

        Dim sheetData As DataTable = New DataTable()
        Dim connection As OleDbConnection = New OleDbConnection
        ' ".xlsx" is tested before ".xls" because every path containing ".xlsx" also contains
        ' ".xls"; in the other order xlsx files would be opened with the Jet Excel 8.0 provider.
        If excelfile.Contains(".xlsx") Then
            connection.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & excelfile & ";Extended Properties=""Excel 12.0 Xml;HDR=No"";"
        ElseIf excelfile.Contains(".xls") Then
            ' IMEX=1 reads mixed-type columns as text.
            connection.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & excelfile & ";Extended Properties=""Excel 8.0;HDR=No;IMEX=1"";"
        Else
            Return Nothing
        End If

        ' Open is outside the Try, so a file that cannot be opened raises the error to the caller
        ' instead of returning Nothing.
        connection.Open()
        ' A range from a cell to itself, for example sheet "Data" and cell "B2" giving
        ' [Data$B2:B2], returns one row with one column; HDR=No keeps that cell from being taken
        ' as a header.
        Dim getData As OleDbCommand = New OleDbCommand("SELECT * FROM [" & excelsheet & "$" & cell & ":" & cell & "]", connection)
        Dim _result As String = Nothing
        ' Read errors are swallowed; the caller then receives whatever was read so far, Nothing if
        ' no row was read.
        Try
            Dim reader As OleDbDataReader = getData.ExecuteReader()

            While reader.Read()

                _result = reader.Item(0)

            End While
            reader.Close()
            connection.Close()

        Catch ex As Exception

        End Try
        Return _result

    End Function

    ' 005's InTBSpeichern reads the parameter's settings from fields (006's loads them itself): it calls this
    ' first to set them from the tblBt row of AusgabeDBNr. The daily table and the category column are named by the DBNr.
    Private Sub TBParameterSetzen()
        rsBtAdo = dbOpenRsTBL(Cn, "tblBt", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        If Not rsBtAdo.EOF Then rsBtAdo.MoveFirst()
        rsBtAdo.Find("DBNr = '" & AusgabeDBNr & "' ")
        If Not rsBtAdo.EOF Then
            PAR = AusgabeDBNr : KATPAR = rsBtAdo.Fields("KatID").Value & "" : MarkParameter = rsBtAdo.Fields("Parameter").Value & ""
            mTyp = rsBtAdo.Fields("eTyp").Value & "" : mKommaStellen = CStr(Val(rsBtAdo.Fields("eKommaStellen").Value & ""))
            mWertebereichMin = rsBtAdo.Fields("eWertebereichMin").Value & "" : mWertebereichMax = rsBtAdo.Fields("eWertebereichMax").Value & ""
            Filter = rsBtAdo.Fields("TBFilter").Value & ""
        End If
        rsBtAdo.Close()
        rsBtAdo = Nothing
    End Sub

    ' Ported from 006_FennoTia/src/frmMain.7.vb and .8.vb: the list and source-setting handlers 005 lacks
    ' (without 006's OPCReset call: 005 has no OPC connection, OpcAktivFlag stays False).
    ' Same as the MouseUp handler, so that keyboard navigation updates the cached selection too.
    Private Sub ListView1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyUp
        ListView1_MouseUp(sender, Nothing)
    End Sub

    ''' <summary>
    ''' The order matters. StartFlag ignores every change. An active OPC connection or
    ''' ListView1SperreFlag reverts the change. After that, the resulting state is stored whether or
    ''' not it was reverted.
    ''' </summary>
    Private Sub ListView1_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles ListView1.ItemCheck

        Dim locidx As Integer
        If StartFlag = True Then
            Exit Sub
        End If
        If OpcAktivFlag = True Then

            If e.CurrentValue <> e.NewValue Then
                If Sprache = "e" Then
                    MsgBox("Action is not possible." & vbCrLf & "The OPC connection must be disconnected first.", vbInformation)
                Else
                    MsgBox("Aktion nicht möglich." & vbCrLf & "Die OPC-Verbindung muss zuerst getrennt werden.", vbInformation)
                End If
                e.NewValue = e.CurrentValue
            Else
                ' Reached when the state does not change while OPC is active. OPCReset still runs
                ' in that case.
                e.NewValue = e.NewValue
            End If
        End If
        If ListView1SperreFlag = True Then
            If e.CurrentValue <> e.NewValue Then
                e.NewValue = e.CurrentValue
            Else
                e.NewValue = e.NewValue
            End If
        End If

        ' e.Index is used rather than the selection, because a row can be ticked without being
        ' selected.
        locidx = e.Index
        selLV1DBNr = ListView1.Items(locidx).SubItems(2).Text

        If e.NewValue = CheckState.Checked Then
            ' Stored as "1" or "0" strings, the same form that ListViewfüllen compares against. A
            ' missing tblOPC row is created with just the DBNr and this flag.
            rsOPCAdo = dbOpenRsTBL(Cn, "tblOPC", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
            If (Not rsOPCAdo.EOF) Then
                rsOPCAdo.MoveFirst()
            End If
            rsOPCAdo.Find("DBNr = '" & selLV1DBNr & "'", 0, SearchDirectionEnum.adSearchForward)
            If Not (rsOPCAdo.EOF = True) Then
                rsOPCAdo.Fields("ExDatenEin").Value = "1"
                rsOPCAdo.Update()
            Else
                rsOPCAdo.AddNew()
                rsOPCAdo.Fields("DBNr").Value = selLV1DBNr
                rsOPCAdo.Fields("ExDatenEin").Value = "1"
                rsOPCAdo.Update()
            End If
            rsOPCAdo.Close()
            rsOPCAdo = Nothing
        Else
            rsOPCAdo = dbOpenRsTBL(Cn, "tblOPC", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
            If (Not rsOPCAdo.EOF) Then
                rsOPCAdo.MoveFirst()
            End If
            rsOPCAdo.Find("DBNr = '" & selLV1DBNr & "'", 0, SearchDirectionEnum.adSearchForward)
            If Not (rsOPCAdo.EOF = True) Then
                rsOPCAdo.Fields("ExDatenEin").Value = "0"
                rsOPCAdo.Update()
            Else
                rsOPCAdo.AddNew()
                rsOPCAdo.Fields("DBNr").Value = selLV1DBNr
                rsOPCAdo.Fields("ExDatenEin").Value = "0"
                rsOPCAdo.Update()
            End If
            rsOPCAdo.Close()
            rsOPCAdo = Nothing
        End If
        ' Set on every stored tick change, including changes that were reverted.
        OPC_LoggerNeustartErforderlich = True
    End Sub

    ''' <summary>
    ''' Switches to another site. The choice is saved, the connection is closed and reopened, and
    ''' any exception is ignored.
    ''' </summary>
    Private Sub LBBTB_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lbBTB.MouseUp
        Try
            Dim AktuBTB As String

            AktuBTB = CStr(lbBTB.SelectedItem)
            AktuBTB2 = AktuBTB
            SaveSetting("DALTETECBtNet", AktuBTB2, "_LoggerIstAktivImTray", CStr(True))
            Cn.Close()
            Cn = Nothing
            ' Set before reloading so that ItemCheck ignores the ticks restored for the new site.
            StartFlag = True

            Start()
            ProgEinstellungenLaden()
            AlleEingabefelderClear()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Shows the stored source file for the selected parameter. The field is cleared when the file
    ''' does not exist.
    ''' </summary>
    Private Sub RBQuelleGleich_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RBQuelleGleich.MouseUp
        Dim unterverz1 As System.IO.FileInfo
        rsOPCAdo = dbOpenRsTBL(Cn, "tblOPC", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        If (Not rsOPCAdo.EOF) Then
            rsOPCAdo.MoveFirst()
        End If
        rsOPCAdo.Find("DBNr = '" & selLV1DBNr & "'", 0, SearchDirectionEnum.adSearchForward)
        If Not (rsOPCAdo.EOF = True) Then
            If RBQuelleGleich.Checked = True Then
                txtQuellpfad_CSV.Text = CType(rsOPCAdo.Fields("EXDatenPfad").Value & "", String)
                If txtQuellpfad_CSV.Text = "" Then
                    ' System.IO.FileInfo throws on an empty path. This non-empty value makes the
                    ' Exists check fail instead, which clears the field.
                    txtQuellpfad_CSV.Text = "xxxxx"
                End If
                unterverz1 = New System.IO.FileInfo(txtQuellpfad_CSV.Text)
                If unterverz1.Exists = False Then
                    txtQuellpfad_CSV.Text = ""
                End If
            Else

            End If
        End If

        rsOPCAdo.Close()
        rsOPCAdo = Nothing
    End Sub

    ''' <summary>
    ''' Reduces an existing stored file to its directory. A stored path whose file is missing stays
    ''' as it is.
    ''' </summary>
    Private Sub RBQuelleNeueste_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RBQuelleNeueste.MouseUp
        Dim locUnterverzeichnis As String
        Dim unterverz1 As System.IO.FileInfo
        rsOPCAdo = dbOpenRsTBL(Cn, "tblOPC", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        If (Not rsOPCAdo.EOF) Then
            rsOPCAdo.MoveFirst()
        End If
        rsOPCAdo.Find("DBNr = '" & selLV1DBNr & "'", 0, SearchDirectionEnum.adSearchForward)
        If Not (rsOPCAdo.EOF = True) Then
            If RBQuelleNeueste.Checked = True Then
                txtQuellpfad_CSV.Text = CType(rsOPCAdo.Fields("EXDatenPfad").Value & "", String)
                ' Checked first because System.IO.FileInfo throws on an empty path.
                If Not txtQuellpfad_CSV.Text = "" Then
                    unterverz1 = New System.IO.FileInfo(txtQuellpfad_CSV.Text)
                    If unterverz1.Exists = False Then

                    Else
                        locUnterverzeichnis = System.IO.Path.GetDirectoryName(txtQuellpfad_CSV.Text)
                        txtQuellpfad_CSV.Text = locUnterverzeichnis
                    End If
                End If
            Else
            End If
        End If
    End Sub

    ''' <summary>
    ''' Does nothing while the text box is empty. Otherwise a missing file clears the field and an
    ''' existing one is reduced to its directory.
    ''' </summary>
    Private Sub RBQuelleMitDatum_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RBQuelleMitDatum.MouseUp
        Dim locUnterverzeichnis As String
        Dim unterverz1 As System.IO.FileInfo
        If txtQuellpfad_CSV.Text = "" Then
        Else
            rsOPCAdo = dbOpenRsTBL(Cn, "tblOPC", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
            If (Not rsOPCAdo.EOF) Then
                rsOPCAdo.MoveFirst()
            End If
            rsOPCAdo.Find("DBNr = '" & selLV1DBNr & "'", 0, SearchDirectionEnum.adSearchForward)
            If Not (rsOPCAdo.EOF = True) Then
                If RBQuelleMitDatum.Checked = True Then
                    txtQuellpfad_CSV.Text = CType(rsOPCAdo.Fields("EXDatenPfad").Value & "", String)
                    unterverz1 = New System.IO.FileInfo(txtQuellpfad_CSV.Text)
                    If unterverz1.Exists = False Then
                        txtQuellpfad_CSV.Text = ""
                    Else
                        locUnterverzeichnis = System.IO.Path.GetDirectoryName(txtQuellpfad_CSV.Text)
                        txtQuellpfad_CSV.Text = locUnterverzeichnis
                    End If
                Else

                End If
            End If

        End If
    End Sub
    ''' <summary>
    ''' TBKennung accepts only x, d, m, y and backspace (Chr(8)).
    ''' </summary>
    Private Sub TextBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TBKennung.KeyPress
        Select Case e.KeyChar
            Case "x"c, "d"c, "m"c, "y"c, Chr(8) 'löschen mit der rücktaste
            Case Else
                e.Handled = True
        End Select
    End Sub
    ''' <summary>
    ''' Digits and backspace only.
    ''' </summary>
    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        Select Case e.KeyChar
            Case "0"c To "9"c, Chr(8) 'löschen mit der rücktaste
            Case Else
                e.Handled = True
        End Select
    End Sub
    Private Sub TextBox3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox3.KeyPress
        Select Case e.KeyChar
            Case "0"c To "9"c, Chr(8) 'löschen mit der rücktaste
            Case Else
                e.Handled = True
        End Select
    End Sub
    Private Sub TextBox4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox4.KeyPress
        ' With type csv_4, any key is accepted in TextBox4.
        If CBTypCSV.Text <> "csv_4" Then
            Select Case e.KeyChar
                Case "0"c To "9"c, Chr(8) 'löschen mit der rücktaste
                Case Else
                    e.Handled = True
            End Select
        End If
    End Sub

  Private Sub TextBox5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox5.KeyPress
    Select Case e.KeyChar
      ' Only Backspace and the digits 0 to 9 get through; any other key is marked handled and
      ' never reaches the box.
      Case ControlChars.Back, "0"c To "9"c
      Case Else : e.Handled = True
    End Select
  End Sub



  Private Sub TextBox3_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox3.Leave
    ' Only the exact text "0" is rejected with a beep; "00" or "05" stay as typed.
    If TextBox3.Text = "0" Then Beep() : TextBox3.Text = ""
  End Sub

  ''' <summary>
  ''' Same rule as TextBox3: a lone "0" is cleared on leaving.
  ''' </summary>
  Private Sub TextBox4_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox4.Leave
    If TextBox4.Text = "0" Then Beep() : TextBox4.Text = ""
  End Sub
  ''' <summary>
  ''' TextBox5 also gets the digits-only filter, so after this rule it holds either nothing or
  ''' digits other than a single zero.
  ''' </summary>
  Private Sub TextBox5_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox5.Leave
    If TextBox5.Text = "0" Then Beep() : TextBox5.Text = ""
  End Sub

End Class
