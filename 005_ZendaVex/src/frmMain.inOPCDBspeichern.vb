' Saves the settings of the import entry selected on the form into its tblOPC row, but only after
' a capacity check. First it walks every tblOPC row and subtracts from a budget of 10000 the
' number of values per day that each active "Tagesbericht" csv_1 or csv_4 entry produces, using
' the form's values for the selected row; if the result is negative, a warning is shown and the
' save stops. Otherwise it reopens tblOPC, finds the row by selLV1DBNr, and writes the fields of
' the source group (CSV, database, xlsx or xls) whose type combo is filled. Finally, for csv_4 or
' SQL_Server "Tagesbericht" entries, it fills an empty TBFilter in the matching tblBt row.
Imports System.Runtime.InteropServices
Imports System.Windows
Imports System.Windows.Forms
Imports Microsoft
Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.IO
Imports System.IO.Ports
Imports ADODB
Imports System.ComponentModel.Design
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Expects the connection Cn to be open and selLV1DBNr to hold the DBNr of the row to save. The
    ''' recordset field rsOPCAdo is reused for three successive tables, so each open must be closed
    ''' before the next one. Nothing is returned; every outcome shows up as a database write, a
    ''' message box, a beep or an early exit.
    ''' </summary>
    Public Sub inOPCDBspeichern()
        'in tblOPC - alle Eingaben speichern
        Dim Datentyp As String = ""
        Dim intZähler As Integer = 0
        ' Used only to hold the TBFilter text read from tblBt in the final steps.
        Dim TBFilterAlt As String = ""
        ' Daily record budget; each qualifying entry subtracts its values per day, and the save is
        ' refused once the budget drops below zero.
        Dim fehlerTB As Integer = 10000
        Dim csvVerdichtungTB As String = ""
        Dim EXDatenTyp As String = ""
        Dim EXDatenZiel As String = ""
        Dim EXDatenEIN As String = ""
        ' Opens the whole table so that every entry can be counted against the budget, not just
        ' the selected one.
        rsOPCAdo = dbOpenRsTBL(Cn, "tblOPC", CursorTypeEnum.adOpenDynamic, _
                                   LockTypeEnum.adLockOptimistic, _
                                   CursorLocationEnum.adUseClient)
        ' Guards MoveFirst against an empty recordset. With no rows the loop never runs and the
        ' budget stays at 10000.
        If Not rsOPCAdo.EOF Then
            rsOPCAdo.MoveFirst()
        End If
        Do Until rsOPCAdo.EOF
            ' Reset per row so that no value from the previous row survives if a field read fails.
            EXDatenTyp = ""
            EXDatenZiel = ""
            EXDatenEIN = ""
            csvVerdichtungTB = ""
            ' Appending "" turns a DBNull field into an empty string, so the comparisons below
            ' never see a null.
            EXDatenTyp = rsOPCAdo.Fields("EXDatenTyp").Value & ""
            EXDatenZiel = rsOPCAdo.Fields("EXDatenZiel").Value & ""
            csvVerdichtungTB = rsOPCAdo.Fields("csvVerdichtungTB").Value & ""
            ' EXDatenEIN is always taken from the stored row, even for the row being saved, so the
            ' form cannot switch an entry on or off for the budget.
            EXDatenEIN = rsOPCAdo.Fields("EXDatenEin").Value & ""
            ' The row being saved counts with the values from this form, not the stored ones.
            If rsOPCAdo.Fields("DBNr").Value & "" = selLV1DBNr & "" Then
                EXDatenTyp = CBTypCSV.Text
                EXDatenZiel = CBZielCSV.Text
                csvVerdichtungTB = cbVerdichtungTB.Text
            End If

            ' Type and target are compared case-insensitively, but the enable flag must be exactly
            ' "1" and an aggregation value must be present.
            If (EXDatenTyp.ToLower = "csv_1".ToLower Or EXDatenTyp.ToLower = "csv_4".ToLower) And EXDatenZiel.ToLower = "Tagesbericht".ToLower And EXDatenEIN = "1" And csvVerdichtungTB <> "" Then
                ' Each interval in minutes subtracts 1440 divided by that interval, which is the
                ' number of values per day. For example, 15 gives 96 and 60 gives 24. At 15
                ' minutes, 104 entries use 9984 and still pass, while 105 use 10080 and abort. A
                ' numeric value not in this list subtracts nothing.
                If IsNumeric(csvVerdichtungTB) Then
                    If csvVerdichtungTB = "15" Then
                        fehlerTB = fehlerTB - 96
                    ElseIf csvVerdichtungTB = "30" Then
                        fehlerTB = fehlerTB - 48
                    ElseIf csvVerdichtungTB = "60" Then
                        fehlerTB = fehlerTB - 24
                    ElseIf csvVerdichtungTB = "120" Then
                        fehlerTB = fehlerTB - 12
                    ElseIf csvVerdichtungTB = "720" Then
                        fehlerTB = fehlerTB - 2
                    ElseIf csvVerdichtungTB = "1440" Then
                        fehlerTB = fehlerTB - 1
                    End If
                End If
                intZähler = intZähler + 1
            End If
            rsOPCAdo.MoveNext()
        Loop
        ' Closed before the same variable is reopened for the write pass.
        rsOPCAdo.Close()
        rsOPCAdo = Nothing

        ' The budget is computed from the rows in tblOPC, with this form's values in place of the
        ' row being saved. Exactly 10000 rows still passes; only a negative remainder aborts.
        If fehlerTB < 0 Then
            ' The German warning states that automatic reading into the daily report is limited to
            ' 10000 records per day. It suggests disabling parameters or choosing a coarser
            ' aggregation, and says the save is cancelled. Nothing is written to either table in
            ' this case.
            MsgBox("Bitte beachten:" & vbCrLf &
                    "Die Tagesberichtdatenbank des Betriebstagebuchs ist nicht für übergroße Datenmengen ausgelegt.  " _
                    & vbCrLf & "Deshalb ist das Automatische Einlesen in den Tagesbericht auf 10000 Datensätze pro Tag begrenzt." & vbCrLf _
                    & vbCrLf & "Lösung:" & vbCrLf & "Schalten Sie nicht unbedingt benötigte Tagesbericht-Parameter ab (Haken deaktivieren), " & vbCrLf & "oder reduzieren Sie die Rohdatenverdichtung z.B. von 15min auf 60min in den Parametereinstellungen." & vbCrLf _
                    & vbCrLf & "Speichernvorgang wird abgebrochen", MsgBoxStyle.Exclamation, "Wichtiger Hinweis zur Datenbankkapazität")
        Else

            ' A fresh recordset is opened for writing, because the counting pass ran it to EOF and
            ' closed it.
            rsOPCAdo = dbOpenRsTBL(Cn, "tblOPC", CursorTypeEnum.adOpenDynamic, _
                                   LockTypeEnum.adLockOptimistic, _
                                   CursorLocationEnum.adUseClient)
            If Not rsOPCAdo.EOF Then
                rsOPCAdo.MoveFirst()
            End If
            ' Searches forward from the first row for a DBNr text match. If there is none, the
            ' cursor ends at EOF and the Else branch further down closes the recordset and leaves.
            rsOPCAdo.Find("DBNr = '" & selLV1DBNr & "'", 0, SearchDirectionEnum.adSearchForward)
            If Not rsOPCAdo.EOF Then
                ' Only the first non-empty type combo, in the order CSV, database, Excel, decides
                ' which group of fields is written; the other groups are ignored.
                If CBTypCSV.Text <> "" Then
                    Datentyp = CBTypCSV.Text
                ElseIf CBTypDB.Text <> "" Then
                    Datentyp = CBTypDB.Text
                ElseIf CBTypXLS.Text <> "" Then
                    Datentyp = CBTypXLS.Text
                End If
                ' Assigned before the type checks, so the paths that call CancelUpdate discard
                ' this remark edit as well.
                rsOPCAdo.Fields("OPCBemerkungen").Value = txBemerkungen.Text
                ' LCase("CSV") is "csv", and Left is case-sensitive here, so only a type starting
                ' with lowercase "csv" enters this branch.
                If Strings.Left(Datentyp, 3) = LCase("CSV") Then
                    ' With no CSV source path, all pending edits are cancelled and the method
                    ' returns without touching tblBt.
                    If txtQuellpfad_CSV.Text = "" Then
                        rsOPCAdo.CancelUpdate()
                        rsOPCAdo.Close()
                        rsOPCAdo = Nothing
                        Exit Sub
                    End If
                    rsOPCAdo.Fields("EXDatenTyp").Value = CBTypCSV.Text
                    rsOPCAdo.Fields("EXDatenZiel").Value = CBZielCSV.Text
                    rsOPCAdo.Fields("EXTrennzeichen").Value = CBTrenner.Text
                    ' The path is stored only if the file exists or the text starts with "%". Any
                    ' other text leaves the previously stored EXDatenPfad unchanged.
                    Dim fi As New IO.FileInfo(txtQuellpfad_CSV.Text)
                    If fi.Exists = True Then
                        rsOPCAdo.Fields("EXDatenPfad").Value = txtQuellpfad_CSV.Text
                    ElseIf Strings.Left(txtQuellpfad_CSV.Text, 1) = "%" Then
                        rsOPCAdo.Fields("EXDatenPfad").Value = txtQuellpfad_CSV.Text 'Übernahme von Variabler Pfad!
                    End If
                    ' The source-selection mode is stored as "1", "2" or "3". If no radio button
                    ' is checked, the old value stays.
                    If RBQuelleGleich.Checked = True Then
                        rsOPCAdo.Fields("ExRadioButton").Value = "1"
                    ElseIf RBQuelleNeueste.Checked = True Then
                        rsOPCAdo.Fields("ExRadioButton").Value = "2"
                    ElseIf RBQuelleMitDatum.Checked = True Then
                        rsOPCAdo.Fields("ExRadioButton").Value = "3"
                    End If
                    ' The SQLPort column stores a checkbox CheckState here. The database branch
                    ' stores a different checkbox in the same column.
                    rsOPCAdo.Fields("SQLPort").Value = cb1000erPunkt.CheckState
                    rsOPCAdo.Fields("EXDaten_DK_Text").Value = TBKennung.Text
                    rsOPCAdo.Fields("CSVZeileDatum").Value = TextBox1.Text
                    rsOPCAdo.Fields("CSVDatum").Value = TextBox3.Text
                    rsOPCAdo.Fields("CSVWert").Value = TextBox5.Text
                    ' For csv_4 the fourth text box goes into OPCItemName; for every other CSV
                    ' type it goes into CSVZeileW.
                    If CBTypCSV.Text = "csv_4" Then
                        rsOPCAdo.Fields("OPCItemName").Value = TextBox4.Text
                    Else
                        rsOPCAdo.Fields("CSVZeileW").Value = TextBox4.Text
                    End If

                    ' A csv_4 entry targeting the monthly report is forced to 1440, and the combo
                    ' itself is changed, so the user sees the forced value.
                    If (CBZielCSV.Text = "Monatsbericht" Or CBZielCSV.Text = "Monthly Report") And CBTypCSV.Text = "csv_4" And cbVerdichtungTB.Text <> "1440" Then
                        cbVerdichtungTB.Text = "1440"
                    End If
                    rsOPCAdo.Fields("csvVerdichtungTB").Value = cbVerdichtungTB.Text
                    rsOPCAdo.Fields("csvVerdichtungsArtTB").Value = cbVerdichtungsArtTB.Text

                    rsOPCAdo.Fields("EXDaten_DK_ein").Value = txErgMalFaktor.Text


                    ' csv_1 stores the event-period fields and commits them at once.
                    If CBTypCSV.Text = "csv_1" Then
                        rsOPCAdo.Fields("SBW_BEBeginn").Value = txBEBeginn.Text
                        rsOPCAdo.Fields("SBW_BEEnde").Value = txBEEnde.Text
                        rsOPCAdo.Fields("SBW_BEDauer").Value = txBEDauer.Text
                        rsOPCAdo.Fields("SBW_BEHmaxM").Value = txBEHmaxM.Text
                        rsOPCAdo.Fields("SBW_BEHmaxZeit").Value = txBEHmaxZeit.Text

                        rsOPCAdo.Fields("SBW_KUBeginn").Value = txKÜBeginn.Text
                        rsOPCAdo.Fields("SBW_KUEnde").Value = txKÜEnde.Text
                        rsOPCAdo.Fields("SBW_KUDauer").Value = txKÜDauer.Text
                        rsOPCAdo.Fields("SBW_KUm3").Value = txKÜm3.Text

                        rsOPCAdo.Fields("SBW_BUBeginn").Value = txBÜBeginn.Text
                        rsOPCAdo.Fields("SBW_BUEnde").Value = txBÜEnde.Text
                        rsOPCAdo.Fields("SBW_BUDauer").Value = txBÜDauer.Text
                        rsOPCAdo.Fields("SBW_BUm3").Value = txBÜm3.Text

                        rsOPCAdo.Fields("SBW4Niederschlag").Value = txNiederschlag.Text
                        ' Shares the SBW4Niederschlag column with the csv_4 path, which stores a
                        ' parameter name there instead of this value.
                        rsOPCAdo.Update()


                    ElseIf CBTypCSV.Text = "csv_4" And CBZielCSV.Text = "Sonderbauwerk" Then
                        ' All three key fields must be filled. If any is empty, only a beep
                        ' results, and the common CSV fields set above are still committed by the
                        ' Update after this block.
                        If txSBW4Zeitstempel.Text <> "" And txSBW4Nutzwert.Text <> "" And txSBW4PAR.Text <> "" Then

                            ' Dots become commas and the text boxes are updated before they are
                            ' read below. For example, "1.5" is displayed and stored as "1,5".
                            txSBW4Faktor.Text = Replace(txSBW4Faktor.Text, ".", ",") & ""
                            txSBW4BENullM.Text = Replace(txSBW4BENullM.Text, ".", ",") & ""

                            rsOPCAdo.Fields("SBW4Zeitstempel").Value = txSBW4Zeitstempel.Text
                            rsOPCAdo.Fields("SBW4Nutzwert").Value = txSBW4Nutzwert.Text
                            rsOPCAdo.Fields("SBW4PAR").Value = txSBW4PAR.Text


                            rsOPCAdo.Fields("SBW4Faktor").Value = txSBW4Faktor.Text
                            rsOPCAdo.Fields("SBW4BENullM").Value = txSBW4BENullM.Text

                            rsOPCAdo.Fields("SBW4ParNameHöhenstand").Value = txSBW4ParNameHöhenstand.Text
                            rsOPCAdo.Fields("SBW4ParNameKU").Value = txSBW4ParNameKU.Text
                            rsOPCAdo.Fields("SBW4ParNameBU").Value = txSBW4ParNameBU.Text
                            rsOPCAdo.Fields("SBW4Niederschlag").Value = txSBW4ParNameNiederschlag.Text

                            rsOPCAdo.Fields("SBW4KUm").Value = txSBW4KUm.Text
                            rsOPCAdo.Fields("SBW4BUm").Value = txSBW4BUm.Text

                            rsOPCAdo.Fields("SBW4ParNameNiveauKU").Value = txSBW4ParNameKUNiveau.Text
                            rsOPCAdo.Fields("SBW4ParNameNiveauBU").Value = txSBW4ParNameBUNiveau.Text


                            ' Each radio button is stored separately as "1" or "0", so all four
                            ' flags are rewritten on every save.
                            If rbUberlaufMengeLS.Checked = True Then
                                rsOPCAdo.Fields("SBW4rbUberlaufMengeLS").Value = "1"
                            Else
                                rsOPCAdo.Fields("SBW4rbUberlaufMengeLS").Value = "0"
                            End If
                            If rbUberlaufMengeM3.Checked = True Then
                                rsOPCAdo.Fields("SBW4rbUberlaufMengeM3").Value = "1"
                            Else
                                rsOPCAdo.Fields("SBW4rbUberlaufMengeM3").Value = "0"
                            End If

                            If rbM.Checked = True Then
                                rsOPCAdo.Fields("SBW4rbM").Value = "1"
                            Else
                                rsOPCAdo.Fields("SBW4rbM").Value = "0"
                            End If
                            If rbCM.Checked = True Then
                                rsOPCAdo.Fields("SBW4rbCM").Value = "1"
                            Else
                                rsOPCAdo.Fields("SBW4rbCM").Value = "0"
                            End If
                            rsOPCAdo.Update()
                        Else
                            Beep()
                        End If
                    End If
                    ' Commits whatever has been set in the CSV branch. This includes the csv_4
                    ' "Tagesbericht" case and the failed-key case, where no inner Update ran.
                    rsOPCAdo.Update()
                ElseIf Datentyp = "mdb" Or Datentyp = "accdb" Or Datentyp = "dBase" Or Datentyp = "SQL_Server" Then
                    rsOPCAdo.Fields("EXDatenTyp").Value = CBTypDB.Text
                    rsOPCAdo.Fields("EXDatenZiel").Value = CBZielDB.Text
                    rsOPCAdo.Fields("EXDatenPfad").Value = txtQuellpfad_MDB.Text
                    rsOPCAdo.Fields("AccessTabelle").Value = txtMDBtabelle.Text
                    rsOPCAdo.Fields("AccessDatum").Value = txtMDBdatum.Text
                    rsOPCAdo.Fields("AccessParameter").Value = txtMDBparameter.Text
                    ' In this branch the SQLPort column receives the date-format checkbox state.
                    rsOPCAdo.Fields("SQLPort").Value = ckDatumUSFormat.CheckState
                    rsOPCAdo.Fields("SQLBenName").Value = txSQLBenName.Text
                    rsOPCAdo.Fields("SQLPW").Value = txSQLPW.Text
                    rsOPCAdo.Fields("SQLFeldParameterAlias").Value = txFeldnamePARalias.Text
                    rsOPCAdo.Fields("SQLParameterAlias").Value = txSQLParameterAlias.Text

                    ' The same monthly-report rule as for CSV: a SQL_Server entry targeting the
                    ' monthly report is saved with aggregation 1440.
                    If (CBZielDB.Text = "Monatsbericht" Or CBZielDB.Text = "Monthly Report") And CBTypDB.Text = "SQL_Server" And cbSQLVerdichtungTB.Text <> "1440" Then
                        cbSQLVerdichtungTB.Text = "1440"
                    End If
                    ' Database entries store their aggregation in the same csv-prefixed columns
                    ' that the budget loop reads.
                    rsOPCAdo.Fields("csvVerdichtungTB").Value = cbSQLVerdichtungTB.Text
                    rsOPCAdo.Fields("csvVerdichtungsArtTB").Value = cbSQLVerdichtungsArtTB.Text

                    rsOPCAdo.Fields("EXDaten_DK_ein").Value = txSQLErgMalFaktor.Text


                    rsOPCAdo.Update()
                ElseIf Strings.Left(Datentyp, 4) = "xlsx" Then
                    rsOPCAdo.Fields("EXDatenTyp").Value = CBTypXLS.Text
                    rsOPCAdo.Fields("EXDatenZiel").Value = CBZielXLS.Text
                    rsOPCAdo.Fields("EXDatenPfad").Value = txtQuellpfad_XLS.Text
                    rsOPCAdo.Fields("ExcelBlatt").Value = txtXLStabelle.Text
                    ' _1 types address single cells; every other Excel type addresses columns,
                    ' using the column text boxes instead.
                    If CBTypXLS.Text = "xls_1" Or CBTypXLS.Text = "xlsx_1" Then
                        rsOPCAdo.Fields("ExcelAusleseDatum").Value = txtXLSdatumZelle.Text
                        rsOPCAdo.Fields("ExcelZelle").Value = txtXLSparameterZelle.Text
                        rsOPCAdo.Update()
                    Else
                        rsOPCAdo.Fields("ExcelAusleseDatum").Value = txtXLSdatumSpalte.Text
                        rsOPCAdo.Fields("ExcelZelle").Value = txtXLSparameterSpalte.Text
                        rsOPCAdo.Update()
                    End If
                    ' The _2 layout additionally stores the event-period fields from the
                    ' Excel-specific text boxes and commits them again.
                    If CBTypXLS.Text = "xls_2" Or CBTypXLS.Text = "xlsx_2" Then
                        rsOPCAdo.Fields("SBW_BEBeginn").Value = txXLSBEBeginn.Text
                        rsOPCAdo.Fields("SBW_BEEnde").Value = txXLSBEEnde.Text
                        rsOPCAdo.Fields("SBW_BEDauer").Value = txXLSBEDauer.Text
                        rsOPCAdo.Fields("SBW_BEHmaxM").Value = txXLSBEHmaxM.Text
                        rsOPCAdo.Fields("SBW_BEHmaxZeit").Value = txXLSBEHmaxZeit.Text

                        rsOPCAdo.Fields("SBW_BUBeginn").Value = txXLSBÜBeginn.Text
                        rsOPCAdo.Fields("SBW_BUEnde").Value = txXLSBÜEnde.Text
                        rsOPCAdo.Fields("SBW_BUDauer").Value = txXLSBÜDauer.Text
                        rsOPCAdo.Fields("SBW_BUm3").Value = txXLSBÜm3.Text

                        rsOPCAdo.Fields("SBW_KUBeginn").Value = txXLSKÜBeginn.Text
                        rsOPCAdo.Fields("SBW_KUEnde").Value = txXLSKÜEnde.Text
                        rsOPCAdo.Fields("SBW_KUDauer").Value = txXLSKÜDauer.Text
                        rsOPCAdo.Fields("SBW_KUm3").Value = txXLSKÜm3.Text

                        rsOPCAdo.Fields("SBW4Niederschlag").Value = txXLSNiederschlag.Text
                        rsOPCAdo.Update()


                    ElseIf (CBTypXLS.Text = "xlsx_4" Or CBTypXLS.Text = "xlsx_4") And CBZielXLS.Text = "Sonderbauwerk" Then
                        If txSBW4ZeitstempelXL.Text <> "" And txSBW4NutzwertXL.Text <> "" And txSBW4PARXL.Text <> "" Then

                            txSBW4FaktorXL.Text = Replace(txSBW4FaktorXL.Text, ".", ",") & ""
                            txSBW4BENullMXL.Text = Replace(txSBW4BENullMXL.Text, ".", ",") & ""
                            ' Unlike the CSV path, the Excel path also converts the KUm and BUm
                            ' values to decimal commas.
                            txSBW4KUmXL.Text = Replace(txSBW4KUmXL.Text, ".", ",") & ""
                            txSBW4BUmXL.Text = Replace(txSBW4BUmXL.Text, ".", ",") & ""

                            rsOPCAdo.Fields("SBW4Zeitstempel").Value = txSBW4ZeitstempelXL.Text
                            rsOPCAdo.Fields("SBW4Nutzwert").Value = txSBW4NutzwertXL.Text
                            rsOPCAdo.Fields("SBW4PAR").Value = txSBW4PARXL.Text

                            rsOPCAdo.Fields("SBW4Faktor").Value = txSBW4FaktorXL.Text
                            rsOPCAdo.Fields("SBW4BENullM").Value = txSBW4BENullMXL.Text

                            rsOPCAdo.Fields("SBW4KUm").Value = txSBW4KUmXL.Text
                            rsOPCAdo.Fields("SBW4BUm").Value = txSBW4BUmXL.Text

                            rsOPCAdo.Fields("SBW4ParNameHöhenstand").Value = txSBW4ParNameHöhenstandXL.Text
                            rsOPCAdo.Fields("SBW4ParNameKU").Value = txSBW4ParNameKUXL.Text
                            rsOPCAdo.Fields("SBW4ParNameBU").Value = txSBW4ParNameBUXL.Text
                            rsOPCAdo.Fields("SBW4Niederschlag").Value = txSBW4ParNameNiederschlagXL.Text

                            rsOPCAdo.Fields("SBW4ParNameNiveauKU").Value = txSBW4ParNameKUNiveauXL.Text
                            rsOPCAdo.Fields("SBW4ParNameNiveauBU").Value = txSBW4ParNameBUNiveauXL.Text

                            If rbUberlaufMengeLSXL.Checked = True Then
                                rsOPCAdo.Fields("SBW4rbUberlaufMengeLS").Value = "1"
                            Else
                                rsOPCAdo.Fields("SBW4rbUberlaufMengeLS").Value = "0"
                            End If
                            If rbUberlaufMengeM3XL.Checked = True Then
                                rsOPCAdo.Fields("SBW4rbUberlaufMengeM3").Value = "1"
                            Else
                                rsOPCAdo.Fields("SBW4rbUberlaufMengeM3").Value = "0"
                            End If

                            If rbMXL.Checked = True Then
                                rsOPCAdo.Fields("SBW4rbM").Value = "1"
                            Else
                                rsOPCAdo.Fields("SBW4rbM").Value = "0"
                            End If
                            If rbCMXL.Checked = True Then
                                rsOPCAdo.Fields("SBW4rbCM").Value = "1"
                            Else
                                rsOPCAdo.Fields("SBW4rbCM").Value = "0"
                            End If
                            rsOPCAdo.Update()
                        End If
                    End If
                ElseIf Strings.Left(Datentyp, 3) = "xls" Then
                    rsOPCAdo.Fields("EXDatenTyp").Value = CBTypXLS.Text
                    rsOPCAdo.Fields("EXDatenZiel").Value = CBZielXLS.Text
                    rsOPCAdo.Fields("EXDatenPfad").Value = txtQuellpfad_XLS.Text
                    rsOPCAdo.Fields("ExcelBlatt").Value = txtXLStabelle.Text

                    'xls_1
                    If CBTypXLS.Text = "xls_1" Or CBTypXLS.Text = "xlsx_1" Then
                        rsOPCAdo.Fields("ExcelAusleseDatum").Value = txtXLSdatumZelle.Text
                        rsOPCAdo.Fields("ExcelZelle").Value = txtXLSparameterZelle.Text
                    Else
                        rsOPCAdo.Fields("ExcelAusleseDatum").Value = txtXLSdatumSpalte.Text
                        rsOPCAdo.Fields("ExcelZelle").Value = txtXLSparameterSpalte.Text
                    End If
                    rsOPCAdo.Update()
                    ' Only xls_2 takes this branch; it writes the same event-period fields as the
                    ' xlsx path.
                    If CBTypXLS.Text = "xls_2" Then
                        rsOPCAdo.Fields("SBW_BEBeginn").Value = txXLSBEBeginn.Text
                        rsOPCAdo.Fields("SBW_BEEnde").Value = txXLSBEEnde.Text
                        rsOPCAdo.Fields("SBW_BEDauer").Value = txXLSBEDauer.Text
                        rsOPCAdo.Fields("SBW_BEHmaxM").Value = txXLSBEHmaxM.Text
                        rsOPCAdo.Fields("SBW_BEHmaxZeit").Value = txXLSBEHmaxZeit.Text

                        rsOPCAdo.Fields("SBW_BUBeginn").Value = txXLSBÜBeginn.Text
                        rsOPCAdo.Fields("SBW_BUEnde").Value = txXLSBÜEnde.Text
                        rsOPCAdo.Fields("SBW_BUDauer").Value = txXLSBÜDauer.Text
                        rsOPCAdo.Fields("SBW_BUm3").Value = txXLSBÜm3.Text

                        rsOPCAdo.Fields("SBW_KUBeginn").Value = txXLSKÜBeginn.Text
                        rsOPCAdo.Fields("SBW_KUEnde").Value = txXLSKÜEnde.Text
                        rsOPCAdo.Fields("SBW_KUDauer").Value = txXLSKÜDauer.Text
                        rsOPCAdo.Fields("SBW_KUm3").Value = txXLSKÜm3.Text

                        rsOPCAdo.Fields("SBW4Niederschlag").Value = txXLSNiederschlag.Text
                        rsOPCAdo.Update()

                    ElseIf (CBTypXLS.Text = "xls_4" Or CBTypXLS.Text = "xls_4") And CBZielXLS.Text = "Sonderbauwerk" Then
                        ' Same key-field requirement and comma conversion as the xlsx _4 path. If
                        ' a key field is missing, nothing more is written and there is no beep.
                        If txSBW4ZeitstempelXL.Text <> "" And txSBW4NutzwertXL.Text <> "" And txSBW4PARXL.Text <> "" Then

                            txSBW4FaktorXL.Text = Replace(txSBW4FaktorXL.Text, ".", ",") & ""
                            txSBW4BENullMXL.Text = Replace(txSBW4BENullMXL.Text, ".", ",") & ""
                            txSBW4KUmXL.Text = Replace(txSBW4KUmXL.Text, ".", ",") & ""
                            txSBW4BUmXL.Text = Replace(txSBW4BUmXL.Text, ".", ",") & ""

                            rsOPCAdo.Fields("SBW4Zeitstempel").Value = txSBW4ZeitstempelXL.Text
                            rsOPCAdo.Fields("SBW4Nutzwert").Value = txSBW4NutzwertXL.Text
                            rsOPCAdo.Fields("SBW4PAR").Value = txSBW4PARXL.Text

                            rsOPCAdo.Fields("SBW4Faktor").Value = txSBW4FaktorXL.Text
                            rsOPCAdo.Fields("SBW4BENullM").Value = txSBW4BENullMXL.Text

                            rsOPCAdo.Fields("SBW4KUm").Value = txSBW4KUmXL.Text
                            rsOPCAdo.Fields("SBW4BUm").Value = txSBW4BUmXL.Text

                            rsOPCAdo.Fields("SBW4ParNameHöhenstand").Value = txSBW4ParNameHöhenstandXL.Text
                            rsOPCAdo.Fields("SBW4ParNameKU").Value = txSBW4ParNameKUXL.Text
                            rsOPCAdo.Fields("SBW4ParNameBU").Value = txSBW4ParNameBUXL.Text
                            rsOPCAdo.Fields("SBW4Niederschlag").Value = txSBW4ParNameNiederschlagXL.Text


                            rsOPCAdo.Fields("SBW4ParNameNiveauKU").Value = txSBW4ParNameKUNiveauXL.Text
                            rsOPCAdo.Fields("SBW4ParNameNiveauBU").Value = txSBW4ParNameBUNiveauXL.Text

                            If rbUberlaufMengeLSXL.Checked = True Then
                                rsOPCAdo.Fields("SBW4rbUberlaufMengeLS").Value = "1"
                            Else
                                rsOPCAdo.Fields("SBW4rbUberlaufMengeLS").Value = "0"
                            End If
                            If rbUberlaufMengeM3XL.Checked = True Then
                                rsOPCAdo.Fields("SBW4rbUberlaufMengeM3").Value = "1"
                            Else
                                rsOPCAdo.Fields("SBW4rbUberlaufMengeM3").Value = "0"
                            End If

                            If rbMXL.Checked = True Then
                                rsOPCAdo.Fields("SBW4rbM").Value = "1"
                            Else
                                rsOPCAdo.Fields("SBW4rbM").Value = "0"
                            End If
                            If rbCMXL.Checked = True Then
                                rsOPCAdo.Fields("SBW4rbCM").Value = "1"
                            Else
                                rsOPCAdo.Fields("SBW4rbCM").Value = "0"
                            End If

                            rsOPCAdo.Update()
                        End If
                    End If
                Else
                    ' Reached when the chosen type starts with none of the expected prefixes, or
                    ' when no type combo is filled. The remark edit is discarded and a beep
                    ' signals it, but execution continues to the tblBt steps.
                    rsOPCAdo.CancelUpdate()
                    Beep()
                End If
            Else
                ' The selected DBNr was not found. The recordset is closed with any close error
                ' ignored, and tblBt is left untouched.
                Try
                    rsOPCAdo.Close()
                    rsOPCAdo = Nothing
                Catch ex As Exception

                End Try

                Exit Sub
            End If
            ' Errors on close are swallowed so that the tblBt steps below still run.
            Try
                rsOPCAdo.Close()
                rsOPCAdo = Nothing
            Catch ex As Exception

            End Try
            ' Applies only to csv_4 with a real aggregation type (not "Momentwert"); here the
            ' target must be exactly "Tagesbericht", with case mattering.
            If cbVerdichtungsArtTB.Text <> "" And cbVerdichtungsArtTB.Text <> "Momentwert" And CBTypCSV.Text.ToLower = "csv_4".ToLower And CBZielCSV.Text = "Tagesbericht" Then
                rsOPCAdo = dbOpenRsTBL(Cn, "tblBt", CursorTypeEnum.adOpenDynamic, _
                                     LockTypeEnum.adLockOptimistic, _
                                     CursorLocationEnum.adUseClient)
                If Not rsOPCAdo.EOF Then
                    rsOPCAdo.MoveFirst()
                End If
                ' Locates the tblBt row with the same DBNr; if there is none, the recordset is
                ' just closed.
                rsOPCAdo.Find("DBNr = '" & selLV1DBNr & "'", 0, SearchDirectionEnum.adSearchForward)
                If Not rsOPCAdo.EOF Then
                    ' TBFilterAlt only serves as a holder for the current TBFilter text here.
                    TBFilterAlt = rsOPCAdo.Fields("TBFilter").Value & ""
                    ' An existing TBFilter is never overwritten; only an empty one receives the
                    ' aggregation type.
                    If TBFilterAlt = "" Then
                        rsOPCAdo.Fields("TBFilter").Value = cbVerdichtungsArtTB.Text
                        rsOPCAdo.Update()
                        TBFilterAlt = ""
                    End If
                End If
                rsOPCAdo.Close()
                rsOPCAdo = Nothing
            End If
            ' Same TBFilter rule for SQL_Server entries, using the database-group aggregation
            ' combo. Both blocks can run in one call if both combos qualify.
            If cbSQLVerdichtungsArtTB.Text <> "" And cbSQLVerdichtungsArtTB.Text <> "Momentwert" And CBTypDB.Text.ToLower = "sql_server".ToLower And CBZielDB.Text = "Tagesbericht" Then
                rsOPCAdo = dbOpenRsTBL(Cn, "tblBt", CursorTypeEnum.adOpenDynamic, _
                                     LockTypeEnum.adLockOptimistic, _
                                     CursorLocationEnum.adUseClient)
                If Not rsOPCAdo.EOF Then
                    rsOPCAdo.MoveFirst()
                End If
                rsOPCAdo.Find("DBNr = '" & selLV1DBNr & "'", 0, SearchDirectionEnum.adSearchForward)
                If Not rsOPCAdo.EOF Then
                    TBFilterAlt = rsOPCAdo.Fields("TBFilter").Value & ""
                    ' Writes only when no filter text is stored yet, exactly as in the CSV block.
                    If TBFilterAlt = "" Then
                        rsOPCAdo.Fields("TBFilter").Value = cbSQLVerdichtungsArtTB.Text
                        rsOPCAdo.Update()
                        TBFilterAlt = ""
                    End If
                End If
                rsOPCAdo.Close()
                rsOPCAdo = Nothing
            End If
        End If
    End Sub
End Class
