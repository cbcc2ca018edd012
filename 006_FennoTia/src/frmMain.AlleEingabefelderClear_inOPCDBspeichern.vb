' Resets and saves the settings for one import parameter, which can come from CSV, database, Excel
' or OPC sources. AlleEingabefelderClear blanks the input fields of all four source tabs and sets
' each target combo to the monthly-report label in the current language. inOPCDBspeichern first
' counts the tblOPC rows that feed csv_1 or csv_4 data into the daily report. If there are more
' than 100, it only shows a notice. Otherwise it finds the row whose DBNr equals selLV1DBNr,
' writes the fields of the tab whose type combo is filled, and for csv_4 daily entries also fills
' an empty TBFilter in tblBt. The shared rsOPCAdo recordset is opened, closed and set to Nothing
' within each step, so it holds no open recordset between calls.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reused for three separate opens in inOPCDBspeichern: the counting pass, the save, and the
    ''' tblBt update.
    ''' </summary>
    Public rsOPCAdo As ADODB.Recordset

    ''' <summary>
    ''' Key of the parameter row to edit. It is placed inside single quotes in the DBNr criteria of
    ''' both Find calls, in tblOPC and tblBt.
    ''' </summary>
    Private selLV1DBNr As String

    ''' <summary>
    ''' Only the fields listed here are reset; for example txBEDauer, txBÜDauer, txBemerkungen, the
    ''' compression combos and the OPC option buttons keep their values.
    ''' </summary>
    Sub AlleEingabefelderClear()

        CBTypCSV.Text = ""
        ' Sprache "e" gives the English label; any other value gives the German one. The save
        ' routine accepts either spelling for the monthly report.
        If Sprache = "e" Then
            CBZielCSV.Text = "Monthly Report"
        Else
            CBZielCSV.Text = "Monatsbericht"
        End If
        ' The separator defaults to semicolon, and the CSV source option defaults to the button
        ' that the save stores as "1".
        CBTrenner.Text = ";"
        txtQuellpfad_CSV.Text = ""
        RBQuelleGleich.Checked = True
        TBKennung.Text = ""
        TextBox1.Text = ""
        TextBox3.Text = ""
        TextBox4.Text = ""
        TextBox5.Text = ""
        LabelErmittelterWert.Text = ""
        txBEBeginn.Text = ""
        txBEEnde.Text = ""
        txBEHmaxM.Text = ""
        txBEHmaxZeit.Text = ""
        txBÜBeginn.Text = ""
        txBÜEnde.Text = ""
        txBÜls.Text = ""
        txBÜm3.Text = ""
        txKÜm3.Text = ""

        CBTypDB.Text = ""
        If Sprache = "e" Then
            CBZielDB.Text = "Monthly Report"
        Else
            CBZielDB.Text = "Monatsbericht"
        End If

        txtQuellpfad_MDB.Text = ""
        txtMDBtabelle.Text = ""
        txtMDBparameter.Text = ""
        txtMDBdatum.Text = ""
        lblErmittelterWertMDB.Text = ""

        CBTypXLS.Text = ""
        If Sprache = "e" Then
            CBZielXLS.Text = "Monthly Report"
        Else
            CBZielXLS.Text = "Monatsbericht"
        End If

        txtQuellpfad_XLS.Text = ""
        txtXLStabelle.Text = ""
        txtXLSdatumSpalte.Text = ""
        txtXLSparameterSpalte.Text = ""
        txtXLSdatumZelle.Text = ""
        txtXLSparameterZelle.Text = ""
        lblErmittelterWertXLS.Text = ""

        CBTypOPC.Text = ""
        If Sprache = "e" Then
            CBZielOPC.Text = "Monthly Report"
        Else
            CBZielOPC.Text = "Monatsbericht"
        End If

        txtServerName.Text = ""
        txtUpdateRate.Text = ""
        txtValue.Text = ""
        txtItemName.Text = ""
        txtAusgabeWert.Text = ""
    End Sub

    ''' <summary>
    ''' Reads the form, not the arguments, so the type combo of the intended tab must be filled and
    ''' selLV1DBNr must name an existing row before calling.
    ''' </summary>
    Sub inOPCDBspeichern()
        Dim OPCTyp As String = ""
        Dim ZählerTagesParameter As Integer = 0
        Dim TBFilterAlt As String = ""

        ' The first pass scans the whole table only to count daily-report parameters; nothing is
        ' changed here.
        rsOPCAdo = dbOpenRsTBL(Cn, "tblOPC",
                               ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClientBatch)
        If rsOPCAdo.EOF = False Then rsOPCAdo.MoveFirst()
        Dim sTyp As String = ""
        Dim sZiel As String = ""
        While rsOPCAdo.EOF = False
            sTyp = ""
            sZiel = ""
            ' Appending "" turns a DBNull field into an empty string, so ToLower below cannot fail
            ' on empty columns.
            sTyp = rsOPCAdo.Fields("EXDatenTyp").Value & ""
            sZiel = rsOPCAdo.Fields("EXDatenZiel").Value & ""
            ' The match ignores case, so a stored "CSV_4" with "tagesbericht" counts as well.
            If (sTyp.ToLower = "csv_1".ToLower Or sTyp.ToLower = "csv_4".ToLower) And sZiel.ToLower = "Tagesbericht".ToLower Then
                ZählerTagesParameter = ZählerTagesParameter + 1
            End If
            rsOPCAdo.MoveNext()
        End While
        rsOPCAdo.Close()
        rsOPCAdo = Nothing
        ' The count reflects the rows already stored, not the values being saved now. With 101
        ' matching rows the notice appears and nothing at all is written.
        If ZählerTagesParameter > 100 Then
            MsgBox("Bitte beachten:" & vbNewLine &
                   "Die Datenbank des Betriebstagebuchs ist nicht für übergroße Datenmengen ausgelegt. " &
                   " " & vbNewLine &
                   "Deshalb ist das Automatische Einlesen in den Tagesbericht auf 100 Parameter beschränkt." & vbNewLine &
                   "Je Parameter können 96 Datensätze pro Tag (15 min Werte) eingelesen werden." & vbNewLine & vbNewLine &
                   "Bitte deaktivieren Sie bei nicht unbedingt benötigten Tagesbericht-Parameter den Haken, oder lesen Sie dessen Tageswert alternativ in den Monatsbericht ein.",
                   vbInformation, "Wichtiger Hinweis")
        Else

            rsOPCAdo = dbOpenRsTBL(Cn, "tblOPC",
                                   ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClientBatch)
            If rsOPCAdo.EOF = False Then rsOPCAdo.MoveFirst()
            ' Searches from the first row. If no row has this DBNr, EOF is true and the branch at
            ' the end closes the recordset and leaves without a message.
            rsOPCAdo.Find("DBNr = '" & selLV1DBNr & "'", , ADODB.SearchDirectionEnum.adSearchForward)
            If rsOPCAdo.EOF = False Then
                ' The first non-empty type combo in the order CSV, database, Excel, OPC decides
                ' which tab is saved. If both CSV and OPC are set, only the CSV settings are
                ' written.
                If CBTypCSV.Text <> "" Then
                    OPCTyp = CBTypCSV.Text
                ElseIf CBTypDB.Text <> "" Then
                    OPCTyp = CBTypDB.Text
                ElseIf CBTypXLS.Text <> "" Then
                    OPCTyp = CBTypXLS.Text
                ElseIf CBTypOPC.Text <> "" Then
                    OPCTyp = CBTypOPC.Text
                End If

                ' Remarks are set before the type branch, so the cancel paths below discard them
                ' together with the other edits.
                rsOPCAdo.Fields("OPCBemerkungen").Value = txBemerkungen.Text

                ' Compares the first three characters with lowercase "csv", so a type such as
                ' "csv_1" selects this branch.
                If Strings.Left(OPCTyp, 3) = LCase("CSV") Then
                    ' With an empty path the pending remarks edit is cancelled and nothing is
                    ' saved, with no message to the user.
                    If txtQuellpfad_CSV.Text = "" Then 'Exit sub, wenn Pfad leer
                        rsOPCAdo.CancelUpdate()
                        rsOPCAdo.Close()
                        rsOPCAdo = Nothing
                        Exit Sub
                    End If
                    rsOPCAdo.Fields("EXDatenTyp").Value = CBTypCSV.Text
                    rsOPCAdo.Fields("EXDatenZiel").Value = CBZielCSV.Text
                    rsOPCAdo.Fields("EXTrennzeichen").Value = CBTrenner.Text
                    Dim fi As New System.IO.FileInfo(txtQuellpfad_CSV.Text)
                    ' The path is stored only if the file exists. Otherwise the previous
                    ' EXDatenPfad stays, while all other CSV fields are still saved.
                    If fi.Exists = True Then rsOPCAdo.Fields("EXDatenPfad").Value = txtQuellpfad_CSV.Text
                    ' The source options are stored as "1", "2" or "3"; if none is checked, the
                    ' stored value is left unchanged.
                    If RBQuelleGleich.Checked = True Then
                        rsOPCAdo.Fields("ExRadioButton").Value = "1"
                    ElseIf RBQuelleNeueste.Checked = True Then
                        rsOPCAdo.Fields("ExRadioButton").Value = "2"
                    ElseIf RBQuelleMitDatum.Checked = True Then
                        rsOPCAdo.Fields("ExRadioButton").Value = "3"
                    End If
                    rsOPCAdo.Fields("EXDaten_DK_Text").Value = TBKennung.Text
                    rsOPCAdo.Fields("CSVZeileDatum").Value = TextBox1.Text
                    rsOPCAdo.Fields("CSVDatum").Value = TextBox3.Text
                    rsOPCAdo.Fields("CSVWert").Value = TextBox5.Text
                    If CBTypCSV.Text = "csv_4" Then
                        'Ident bei Datensatzerstellung mit "CSV_4" wird die Spalte OPCItemName mitverwendet für den Ident. 
                        rsOPCAdo.Fields("OPCItemName").Value = TextBox4.Text
                    Else
                        rsOPCAdo.Fields("CSVZeileW").Value = TextBox4.Text
                    End If
                    ' For a csv_4 parameter going to the monthly report, this forces the
                    ' compression to "1440". The control itself is changed, so the form shows the
                    ' forced value before it is written.
                    If (CBZielCSV.Text = "Monatsbericht" Or CBZielCSV.Text = "Monthly Report") And CBTypCSV.Text = "csv_4" And cbVerdichtungTB.Text <> "1440" Then cbVerdichtungTB.Text = "1440"
                    rsOPCAdo.Fields("csvVerdichtungTB").Value = cbVerdichtungTB.Text
                    rsOPCAdo.Fields("csvVerdichtungsArtTB").Value = cbVerdichtungsArtTB.Text

                    rsOPCAdo.Fields("EXDaten_DK_ein").Value = txErgMalFaktor.Text
                    rsOPCAdo.Fields("SBW_BEBeginn").Value = txBEBeginn.Text
                    rsOPCAdo.Fields("SBW_BEEnde").Value = txBEEnde.Text
                    rsOPCAdo.Fields("SBW_BEDauer").Value = txBEDauer.Text
                    rsOPCAdo.Fields("SBW_BEHmaxM").Value = txBEHmaxM.Text
                    rsOPCAdo.Fields("SBW_BEHmaxZeit").Value = txBEHmaxZeit.Text

                    rsOPCAdo.Fields("SBW_BUBeginn").Value = txBÜBeginn.Text
                    rsOPCAdo.Fields("SBW_BUEnde").Value = txBÜEnde.Text
                    rsOPCAdo.Fields("SBW_BUDauer").Value = txBÜDauer.Text
                    rsOPCAdo.Fields("SBW_BUls").Value = txBÜls.Text
                    rsOPCAdo.Fields("SBW_BUm3").Value = txBÜm3.Text
                    rsOPCAdo.Fields("SBW_KUm3").Value = txKÜm3.Text
                    rsOPCAdo.Update()

                ElseIf OPCTyp = "mdb" Or OPCTyp = "accdb" Or OPCTyp = "dBase" Then
                    ' The database types must match "mdb", "accdb" or "dBase" exactly; other
                    ' spellings fall through to the later branches.
                    rsOPCAdo.Fields("EXDatenTyp").Value = CBTypDB.Text
                    rsOPCAdo.Fields("EXDatenZiel").Value = CBZielDB.Text
                    rsOPCAdo.Fields("EXDatenPfad").Value = txtQuellpfad_MDB.Text
                    rsOPCAdo.Fields("AccessTabelle").Value = txtMDBtabelle.Text
                    rsOPCAdo.Fields("AccessDatum").Value = txtMDBdatum.Text
                    rsOPCAdo.Fields("AccessParameter").Value = txtMDBparameter.Text
                    rsOPCAdo.Update()

                ElseIf Strings.Left(OPCTyp, 3) = "xls" Then
                    ' The Excel branch covers types whose first three characters are "xls", which
                    ' includes both xls and xlsx variants.
                    rsOPCAdo.Fields("EXDatenTyp").Value = CBTypXLS.Text
                    rsOPCAdo.Fields("EXDatenZiel").Value = CBZielXLS.Text
                    rsOPCAdo.Fields("EXDatenPfad").Value = txtQuellpfad_XLS.Text
                    rsOPCAdo.Fields("ExcelBlatt").Value = txtXLStabelle.Text
                    'Wenn Zellen-Typ
                    If CBTypXLS.Text = "xls_1" Or CBTypXLS.Text = "xlsx_1" Then
                        ' Cell types xls_1 and xlsx_1 take the cell fields. Every other xls type
                        ' takes the column fields, but both are written to the same two columns,
                        ' ExcelAusleseDatum and ExcelZelle.
                        rsOPCAdo.Fields("ExcelAusleseDatum").Value = txtXLSdatumZelle.Text
                        rsOPCAdo.Fields("ExcelZelle").Value = txtXLSparameterZelle.Text
                    Else 'Wenn Spalte
                        rsOPCAdo.Fields("ExcelAusleseDatum").Value = txtXLSdatumSpalte.Text
                        rsOPCAdo.Fields("ExcelZelle").Value = txtXLSparameterSpalte.Text
                    End If
                    rsOPCAdo.Update()


                ElseIf Strings.Left(OPCTyp, 3) = "OPC" Then

                    rsOPCAdo.Fields("EXDatenTyp").Value = CBTypOPC.Text
                    rsOPCAdo.Fields("EXDatenZiel").Value = CBZielOPC.Text

                    ' Writes the same remarks value as before the branch.
                    rsOPCAdo.Fields("OPCBemerkungen").Value = txBemerkungen.Text
                    rsOPCAdo.Fields("OPCServerName").Value = txtServerName.Text

                    rsOPCAdo.Fields("OPCItemName").Value = txtItemName.Text

                    ' The update rate goes into the application settings, not into the record.
                    My.Settings.OPCUpdateRate = OPCUpdateRate

                    ' Each output option is stored as a fixed code string; if no option button is
                    ' checked, OPCAusgabeOpt keeps its stored value.
                    If RBOPCmin.Checked = True Then
                        rsOPCAdo.Fields("OPCAusgabeOpt").Value = "OptMin"
                    ElseIf RBOPCmittel.Checked = True Then
                        rsOPCAdo.Fields("OPCAusgabeOpt").Value = "OptMittel"
                    ElseIf RBOPCmax.Checked = True Then
                        rsOPCAdo.Fields("OPCAusgabeOpt").Value = "OptMax"
                    ElseIf RBOPCsum.Checked = True Then
                        rsOPCAdo.Fields("OPCAusgabeOpt").Value = "OptSum"
                    ElseIf RBOPCmomentan.Checked = True Then
                        rsOPCAdo.Fields("OPCAusgabeOpt").Value = "OptMom"
                    End If

                    ' Check boxes are stored as the text "True" or "False", not as a boolean.
                    If ckNegIstNull.Checked = True Then
                        rsOPCAdo.Fields("OPCckNegIstNull").Value = "True"
                    Else
                        rsOPCAdo.Fields("OPCckNegIstNull").Value = "False"
                    End If
                    rsOPCAdo.Fields("OPCtxNegIstNull").Value = txNegIstNull.Text

                    If cbBoolinvert.Checked = True Then
                        rsOPCAdo.Fields("OPCBoolInvert").Value = "True"
                    Else
                        rsOPCAdo.Fields("OPCBoolInvert").Value = "False"
                    End If

                    ' Stores the position of the selected item, not its text; with nothing
                    ' selected this is -1.
                    rsOPCAdo.Fields("OPCSummeOpt").Value = cbOPCsummeEinheit.SelectedIndex
                    rsOPCAdo.Fields("OPCFaktorOpt").Value = txtOPCfaktor.Text

                    rsOPCAdo.Update()
                Else
                    ' An empty or unrecognised type discards the edits and warns the user; control
                    ' then goes on to the shared close below.
                    rsOPCAdo.CancelUpdate()
                    If Sprache = "e" Then
                        MsgBox("No selected 'Parameter'.")
                    Else
                        MsgBox("Es wurde kein 'Parameter' ausgewählt.")
                    End If

                End If

            Else
                ' Errors from closing are ignored. Exiting here also skips the tblBt step.
                Try
                    rsOPCAdo.Close()
                    rsOPCAdo = Nothing
                Catch ex As Exception

                End Try
                Exit Sub
            End If

            ' Runs after every branch except the early exits, so the recordset is released whether
            ' the save succeeded or was cancelled.
            Try
                rsOPCAdo.Close()
                rsOPCAdo = Nothing
            Catch ex As Exception

            End Try

            ' The tblBt step runs only for a csv_4 daily-report parameter whose compression type
            ' is neither empty nor "Momentwert". The daily target is matched only by its German
            ' label here.
            If cbVerdichtungsArtTB.Text <> "" And cbVerdichtungsArtTB.Text <> "Momentwert" And CBTypCSV.Text.ToLower = "csv_4".ToLower And CBZielCSV.Text = "Tagesbericht" Then
                'wenn csv_4 (tbl_BV), muss neuer eintrag auch bei Betriebstagebuch->Parameters erstellt werden
                'ausnahmen: bei leerem verdichtungsart (-> mom.werte werden nicht in BT übernommen), bei Verdichtung "Momentwert"
                rsOPCAdo = dbOpenRsTBL(Cn, "tblBt",
                                           ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClientBatch)
                If rsOPCAdo.EOF = False Then rsOPCAdo.MoveFirst()
                ' The same DBNr key links the tblOPC row to its row in tblBt; if no tblBt row
                ' matches, nothing is written.
                rsOPCAdo.Find("DBNr = '" & selLV1DBNr & "'", , ADODB.SearchDirectionEnum.adSearchForward)
                If rsOPCAdo.EOF = False Then
                    TBFilterAlt = rsOPCAdo.Fields("TBFilter").Value & ""
                    ' A filter already stored is never overwritten, even if the form now shows a
                    ' different compression type.
                    If TBFilterAlt = "" Then  'nur bei Leerem eintrag -> eintragen
                        rsOPCAdo.Fields("TBFilter").Value = cbVerdichtungsArtTB.Text
                        rsOPCAdo.Update()
                        TBFilterAlt = ""
                    End If

                End If
                ' Closes the tblBt recordset whether or not a matching row was found.
                rsOPCAdo.Close()
                rsOPCAdo = Nothing
            End If


        End If
    End Sub

End Class
