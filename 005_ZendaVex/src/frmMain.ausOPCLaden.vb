' Loads the stored import settings for the entry selected in ListView1 from table tblOPC and fills
' the form's input controls with them. The method opens a recordset into the form-level field
' rsOPCAdo, finds the row whose DBNr equals selLV1DBNr, and clears all inputs. When the row's
' EXDatenEin flag is "1", it branches on the source type into a CSV, a database or an Excel path.
' Each path fills its own tab and controls, checks the source directory, and copies the target
' into column 4 of the selected list row. The recordset is only read, and every exit closes it;
' selLV1DBNr and selLV1Idx must already be set when the method is called.
Imports ADODB
Imports System.Data.SqlClient


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads fields with the pattern Value &amp; "", which turns a DBNull field into an empty
    ''' string, so a missing value compares as "" rather than raising an error.
    ''' </summary>
    Public Sub ausOPCLaden()
        Dim i As Integer = 0
        Dim pfad As String = ""
        Dim ziel As String = ""

        Dim endungtst As String = ""

        Dim strEXDatenEin As String


        ' Resets the two result labels and the 1000er checkbox first, so no value from the
        ' previously shown entry remains when the new row has no CSV settings.
        Label22.Text = ""
        LabelErmittelterWert.Text = ""


        Dim strquellverzeichnis As String
        Dim strQuellDatei As String
        Dim strQuellradiobutton As String
        Dim csvDatumVR1000erPunkt As String = ""


        cb1000erPunkt.Checked = False
        ' The recordset is held in the form-level field rsOPCAdo, not a local, and stays open
        ' until one of the exits below closes it and sets it to Nothing.
        rsOPCAdo = dbOpenRsTBL(Cn, "tblOPC", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        ' Find searches forward from the current row, so the cursor is placed on the first row
        ' before searching; the move is made only when the recordset has rows.
        If Not rsOPCAdo.EOF Then
            rsOPCAdo.MoveFirst()
        End If

        ' DBNr is matched as quoted text against selLV1DBNr. When no row matches, the cursor ends
        ' at EOF and the method falls through to the final clear.
        rsOPCAdo.Find("DBNr = '" & selLV1DBNr & "'", 0, SearchDirectionEnum.adSearchForward)

        If Not rsOPCAdo.EOF Then


            ' Clears every input before filling, so controls that the chosen branch does not touch
            ' stay empty instead of showing the previous entry's values.
            AlleEingabefelderClear()

            strEXDatenEin = rsOPCAdo.Fields("EXDatenEin").Value & ""

            ' Only the exact text "1" enables loading. A null or any other value leaves the form
            ' cleared, and the later fields are never read.
            If strEXDatenEin <> "1" Then
                AlleEingabefelderClear()
            Else

                ' The type is lower-cased once and then matched by its first three letters. For
                ' example, "CSV_4" becomes "csv_4" and selects the CSV branch, while "xlsx_2"
                ' begins with "xls" and selects the Excel branch.
                endungtst = LCase(rsOPCAdo.Fields("EXDatenTyp").Value & "")
                txBemerkungen.Text = rsOPCAdo.Fields("OPCBemerkungen").Value & ""


                If Microsoft.VisualBasic.Left(LCase(endungtst), 3) = LCase("CSV") Then
                    CBTypDB.Text = ""
                    CBTypXLS.Text = ""

                    TabControl6.SelectTab(0)

                    ' Column SQLPort is reused as a flag. In this CSV branch a "1" checks
                    ' cb1000erPunkt, while the database branch below maps the same column to
                    ' ckDatumUSFormat.
                    If rsOPCAdo.Fields("SQLPort").Value & "" = "1" Then
                        cb1000erPunkt.Checked = True
                    Else
                        cb1000erPunkt.Checked = False
                    End If

                    CBTypCSV.Text = rsOPCAdo.Fields("EXDatenTyp").Value & ""


                    CBZielCSV.Text = rsOPCAdo.Fields("EXDatenZiel").Value & ""
                    CBTrenner.Text = rsOPCAdo.Fields("EXTrennzeichen").Value & ""
                    txtQuellpfad_CSV.Text = rsOPCAdo.Fields("EXDatenPfad").Value & ""



                    ' Writes the loaded target into column 4 of the selected list row. selLV1Idx
                    ' must be a valid index into ListView1, and that item must have at least five
                    ' subitems.
                    ListView1.Items(selLV1Idx).SubItems(4).Text = CBZielCSV.Text

                    ' With an empty path the method returns here. Every later field keeps its
                    ' cleared state, and the code below does not run; the recordset is closed
                    ' before returning.
                    If txtQuellpfad_CSV.Text = "" Then
                        rsOPCAdo.Close()
                        rsOPCAdo = Nothing
                        Exit Sub
                    Else
                        ' Splits the stored path, for example "C:\in\data.csv" into the directory
                        ' "C:\in" and the file "data.csv". The directory value is used again by
                        ' the source-mode handling below.
                        strquellverzeichnis = System.IO.Path.GetDirectoryName(txtQuellpfad_CSV.Text)
                        strQuellDatei = System.IO.Path.GetFileName(txtQuellpfad_CSV.Text)

                        ' A path starting with "%" skips the directory existence check and is left
                        ' exactly as stored.
                        If Microsoft.VisualBasic.Left(txtQuellpfad_CSV.Text, 1) = "%" Then

                        Else
                            ' A directory that does not exist on this machine empties the path
                            ' box. strquellverzeichnis keeps the directory text, however, so modes
                            ' 2 and 3 below put it back into the box.
                            If Not System.IO.Directory.Exists(strquellverzeichnis) Then
                                txtQuellpfad_CSV.Text = ""
                            End If

                        End If

                    End If
                    ' Source mode "1" keeps the full file path. Mode "2" replaces it with the
                    ' directory alone. Mode "3" also replaces it with the directory, unless the
                    ' text starts with "%". Any other value checks none of the three radio
                    ' buttons.
                    strQuellradiobutton = rsOPCAdo.Fields("ExRadioButton").Value & ""
                    If strQuellradiobutton = "1" Then
                        RBQuelleGleich.Checked = True
                    Else
                        If strQuellradiobutton = "2" Then
                            RBQuelleNeueste.Checked = True
                            txtQuellpfad_CSV.Text = strquellverzeichnis

                        Else
                            If strQuellradiobutton = "3" Then
                                RBQuelleMitDatum.Checked = True
                                ' This test reads the box after the existence check above. If that
                                ' check emptied the box, the text no longer starts with "%", so
                                ' the directory is written back.
                                If Microsoft.VisualBasic.Left(txtQuellpfad_CSV.Text, 1) = "%" Then

                                Else
                                    txtQuellpfad_CSV.Text = strquellverzeichnis
                                End If

                            End If
                        End If
                    End If
                    TBKennung.Text = rsOPCAdo.Fields("EXDaten_DK_Text").Value & ""

                    TextBox1.Text = rsOPCAdo.Fields("CSVZeileDatum").Value & ""
                    TextBox3.Text = rsOPCAdo.Fields("CSVDatum").Value & ""
                    TextBox5.Text = rsOPCAdo.Fields("CSVWert").Value & ""
                    ' For type csv_4 the fourth box shows the OPC item name instead of the value
                    ' row number, so the same control holds different columns depending on the
                    ' type.
                    If CBTypCSV.Text = "csv_4" Then
                        TextBox4.Text = rsOPCAdo.Fields("OPCItemName").Value & ""
                    Else
                        TextBox4.Text = rsOPCAdo.Fields("CSVZeileW").Value & ""
                    End If

                    Dim Test2 As String

                    Test2 = rsOPCAdo.Fields("csvVerdichtungTB").Value & ""

                    ' The compaction interval falls back to "120" when the stored text is not
                    ' numeric or converts below 15. For example, "5" or "abc" gives "120" and "60"
                    ' stays "60". CInt rounds first, so "14.6" becomes 15 and is kept as "14.6".
                    If IsNumeric(Test2) Then
                        If CInt(Test2) < 15 Then
                            cbVerdichtungTB.Text = "120"
                        Else
                            cbVerdichtungTB.Text = Test2
                        End If
                    Else
                        cbVerdichtungTB.Text = "120"
                    End If

                    ' The combination csv_4 with target Monatsbericht always forces "1440" and
                    ' overrides whatever the check above chose.
                    If CBTypCSV.Text = "csv_4" And CBZielCSV.Text = "Monatsbericht" Then
                        cbVerdichtungTB.Text = "1440"
                    End If


                    cbVerdichtungsArtTB.Text = rsOPCAdo.Fields("csvVerdichtungsArtTB").Value & ""

                    ' The multiplier box defaults to "1" whenever the stored text is empty or not
                    ' numeric.
                    txErgMalFaktor.Text = rsOPCAdo.Fields("EXDaten_DK_ein").Value & ""
                    If Not IsNumeric(txErgMalFaktor.Text) Then
                        txErgMalFaktor.Text = "1"
                    End If
                    ' Which tab of TabControl2 is shown depends on type and target together. csv_1
                    ' with Sonderbauwerk selects tab 1, csv_4 with Sonderbauwerk selects tab 2,
                    ' and every other CSV combination selects tab 0.
                    If CBTypCSV.Text = "csv_1" And CBZielCSV.Text = "Sonderbauwerk" Then
                        ' bei allen SBW
                        'sbw-Daten ausfüllen
                        TabControl2.SelectTab(1)
                        txBEBeginn.Text = rsOPCAdo.Fields("SBW_BEBeginn").Value & ""
                        txBEEnde.Text = rsOPCAdo.Fields("SBW_BEEnde").Value & ""
                        txBEDauer.Text = rsOPCAdo.Fields("SBW_BEDauer").Value & ""
                        txBEHmaxM.Text = rsOPCAdo.Fields("SBW_BEHmaxM").Value & ""
                        txBEHmaxZeit.Text = rsOPCAdo.Fields("SBW_BEHmaxZeit").Value & ""

                        txBÜBeginn.Text = rsOPCAdo.Fields("SBW_BUBeginn").Value & ""
                        txBÜEnde.Text = rsOPCAdo.Fields("SBW_BUEnde").Value & ""
                        txBÜDauer.Text = rsOPCAdo.Fields("SBW_BUDauer").Value & ""
                        txBÜm3.Text = rsOPCAdo.Fields("SBW_BUm3").Value & ""

                        txKÜBeginn.Text = rsOPCAdo.Fields("SBW_KUBeginn").Value & ""
                        txKÜEnde.Text = rsOPCAdo.Fields("SBW_KUEnde").Value & ""
                        txKÜDauer.Text = rsOPCAdo.Fields("SBW_KUDauer").Value & ""
                        txKÜm3.Text = rsOPCAdo.Fields("SBW_KUm3").Value & ""
                        txNiederschlag.Text = rsOPCAdo.Fields("SBW4Niederschlag").Value & ""


                    Else

                        ' The box for the precipitation parameter name reads column
                        ' SBW4Niederschlag, the same column that the csv_1 branch puts into
                        ' txNiederschlag.
                        If CBTypCSV.Text = "csv_4" And CBZielCSV.Text = "Sonderbauwerk" Then

                            'sbw-Daten ausfüllen

                            TabControl2.SelectTab(2)

                            txSBW4Zeitstempel.Text = rsOPCAdo.Fields("SBW4Zeitstempel").Value & ""
                            txSBW4Nutzwert.Text = rsOPCAdo.Fields("SBW4Nutzwert").Value & ""
                            txSBW4PAR.Text = rsOPCAdo.Fields("SBW4PAR").Value & ""
                            txSBW4Faktor.Text = rsOPCAdo.Fields("SBW4Faktor").Value & ""
                            txSBW4BENullM.Text = rsOPCAdo.Fields("SBW4BENullM").Value & ""


                            txSBW4ParNameHöhenstand.Text = rsOPCAdo.Fields("SBW4ParNameHöhenstand").Value & ""
                            txSBW4ParNameKU.Text = rsOPCAdo.Fields("SBW4ParNameKU").Value & ""
                            txSBW4ParNameBU.Text = rsOPCAdo.Fields("SBW4ParNameBU").Value & ""
                            txSBW4ParNameNiederschlag.Text = rsOPCAdo.Fields("SBW4Niederschlag").Value & ""
                            txSBW4KUm.Text = rsOPCAdo.Fields("SBW4KUm").Value & ""
                            txSBW4BUm.Text = rsOPCAdo.Fields("SBW4BUm").Value & ""

                            txSBW4ParNameKUNiveau.Text = rsOPCAdo.Fields("SBW4ParNameNiveauKU").Value & ""
                            txSBW4ParNameBUNiveau.Text = rsOPCAdo.Fields("SBW4ParNameNiveauBU").Value & ""

                            ' Each option is checked only when its column holds "1". When neither
                            ' flow-unit option is set, l/s is chosen so that one option is always
                            ' checked.
                            If rsOPCAdo.Fields("SBW4rbUberlaufMengeLS").Value & "" = "1" Then
                                rbUberlaufMengeLS.Checked = True
                            Else
                                rbUberlaufMengeLS.Checked = False
                            End If

                            If rsOPCAdo.Fields("SBW4rbUberlaufMengeM3").Value & "" = "1" Then
                                rbUberlaufMengeM3.Checked = True
                            Else
                                rbUberlaufMengeM3.Checked = False
                            End If
                            If rbUberlaufMengeLS.Checked = False And rbUberlaufMengeM3.Checked = False Then
                                rbUberlaufMengeLS.Checked = True
                            End If
                            If rsOPCAdo.Fields("SBW4rbM").Value & "" = "1" Then
                                rbM.Checked = True
                            Else
                                rbM.Checked = False
                            End If
                            If rsOPCAdo.Fields("SBW4rbCM").Value & "" = "1" Then
                                rbCM.Checked = True
                            Else
                                rbCM.Checked = False
                            End If
                            ' In the same way, metres becomes the default unit when neither the
                            ' metre nor the centimetre flag is "1".
                            If rbM.Checked = False And rbCM.Checked = False Then
                                rbM.Checked = True
                            End If

                            ' The manual overflow height and level-name boxes can be edited only
                            ' while no parameter name is given. A filled parameter name disables
                            ' them. The same rule applies to the BU pair below.
                            If txSBW4ParNameKU.Text = "" Then
                                txSBW4KUm.Enabled = True
                                txSBW4ParNameKUNiveau.Enabled = True
                            Else
                                txSBW4KUm.Enabled = False
                                txSBW4ParNameKUNiveau.Enabled = False
                            End If
                            If txSBW4ParNameBU.Text = "" Then
                                txSBW4BUm.Enabled = True
                                txSBW4ParNameBUNiveau.Enabled = True
                            Else
                                txSBW4BUm.Enabled = False
                                txSBW4ParNameBUNiveau.Enabled = False
                            End If


                        Else
                            TabControl2.SelectTab(0)
                        End If
                    End If

                Else
                    ' This branch is taken for types starting with "mdb" and for the exact types
                    ' "accdb" and "SQL_Server", all compared without regard to case. It fills tab
                    ' 1 of TabControl6.
                    If Microsoft.VisualBasic.Left(LCase(endungtst), 3) = LCase("mdb") Or LCase(endungtst) = LCase("accdb") Or LCase(endungtst) = LCase("SQL_Server") Then
                        TabControl6.SelectTab(1)
                        CBTypCSV.Text = ""
                        CBTypXLS.Text = ""
                        CBTypDB.Text = rsOPCAdo.Fields("EXDatenTyp").Value & ""
                        CBZielDB.Text = rsOPCAdo.Fields("EXDatenZiel").Value & ""
                        ListView1.Items(selLV1Idx).SubItems(4).Text = CBZielDB.Text
                        txtQuellpfad_MDB.Text = rsOPCAdo.Fields("EXDatenPfad").Value & ""

                        ' An empty database path ends the method here. The recordset is closed and
                        ' released, and the list row is selected again before returning.
                        If txtQuellpfad_MDB.Text = "" Then
                            rsOPCAdo.Close()
                            rsOPCAdo = Nothing
                            If IsNumeric(selLV1Idx) Then LV_SelectFocus(ListView1, selLV1Idx, True)
                            Exit Sub
                        Else
                            ' This test is case-sensitive, unlike the branch test above. Only the
                            ' exact text "SQL_Server" skips the directory check, because that path
                            ' is kept as stored and is not treated as a file location.
                            If CBTypDB.Text <> "SQL_Server" Then
                                strquellverzeichnis = System.IO.Path.GetDirectoryName(txtQuellpfad_MDB.Text)
                                strQuellDatei = System.IO.Path.GetFileName(txtQuellpfad_MDB.Text)

                                If Not System.IO.Directory.Exists(strquellverzeichnis) Then
                                    txtQuellpfad_MDB.Text = ""
                                End If
                            Else
                                'alles bleibt
                            End If
                        End If

                        txSQLBenName.Text = rsOPCAdo.Fields("SQLBenName").Value & ""
                        txSQLPW.Text = rsOPCAdo.Fields("SQLPW").Value & ""
                        ' Here the reused SQLPort column controls the US date format checkbox.
                        If rsOPCAdo.Fields("SQLPort").Value & "" = "1" Then
                            ckDatumUSFormat.Checked = True
                        Else
                            ckDatumUSFormat.Checked = False
                        End If
                        txFeldnamePARalias.Text = rsOPCAdo.Fields("SQLFeldParameterAlias").Value & ""
                        txSQLParameterAlias.Text = rsOPCAdo.Fields("SQLParameterAlias").Value & ""
                        ' The compaction fields are copied as stored. The "120" fallback and the
                        ' minimum of 15 used in the CSV branch do not apply to them.
                        cbSQLVerdichtungsArtTB.Text = rsOPCAdo.Fields("csvVerdichtungsArtTB").Value & ""
                        cbSQLVerdichtungTB.Text = rsOPCAdo.Fields("csvVerdichtungTB").Value & ""
                        txSQLErgMalFaktor.Text = rsOPCAdo.Fields("EXDaten_DK_ein").Value & ""
                        txtMDBtabelle.Text = rsOPCAdo.Fields("AccessTabelle").Value & ""
                        txtMDBdatum.Text = rsOPCAdo.Fields("AccessDatum").Value & ""
                        txtMDBparameter.Text = rsOPCAdo.Fields("AccessParameter").Value & ""


                    Else
                        ' The "xls" prefix matches both xls_ and xlsx_ types, so both file kinds
                        ' share this branch and tab 2 of TabControl6.
                        If Microsoft.VisualBasic.Left(LCase(endungtst), 3) = LCase("xls") Then
                            TabControl6.SelectTab(2)
                            CBTypCSV.Text = ""
                            CBTypDB.Text = ""
                            CBTypXLS.Text = rsOPCAdo.Fields("EXDatenTyp").Value & ""
                            CBZielXLS.Text = rsOPCAdo.Fields("EXDatenZiel").Value & ""
                            ' Like the other branches, the list row shows the target before the
                            ' path is checked, so it is updated even when the method exits early
                            ' because the path is empty.
                            ListView1.Items(selLV1Idx).SubItems(4).Text = CBZielXLS.Text
                            txtQuellpfad_XLS.Text = rsOPCAdo.Fields("EXDatenPfad").Value & ""

                            If txtQuellpfad_XLS.Text = "" Then
                                rsOPCAdo.Close()
                                rsOPCAdo = Nothing
                                If IsNumeric(selLV1Idx) Then LV_SelectFocus(ListView1, selLV1Idx, True)
                                Exit Sub
                            Else
                                strquellverzeichnis = System.IO.Path.GetDirectoryName(txtQuellpfad_XLS.Text)
                                strQuellDatei = System.IO.Path.GetFileName(txtQuellpfad_XLS.Text)

                                If Not System.IO.Directory.Exists(strquellverzeichnis) Then
                                    txtQuellpfad_XLS.Text = ""
                                End If

                            End If
                            txtXLStabelle.Text = rsOPCAdo.Fields("ExcelBlatt").Value & ""

                            ' For target Sonderbauwerk, types xls_2 and xlsx_2 fill tab 1 of
                            ' TabControl4, types xls_4 and xlsx_4 fill tab 2, and any other type
                            ' selects tab 0.
                            If CBZielXLS.Text = "Sonderbauwerk" Then

                                If (CBTypXLS.Text = "xls_2" Or CBTypXLS.Text = "xlsx_2") And CBZielXLS.Text = "Sonderbauwerk" Then

                                    TabControl4.SelectTab(1)
                                    txXLSBEBeginn.Text = rsOPCAdo.Fields("SBW_BEBeginn").Value & ""
                                    txXLSBEEnde.Text = rsOPCAdo.Fields("SBW_BEEnde").Value & ""
                                    txXLSBEDauer.Text = rsOPCAdo.Fields("SBW_BEDauer").Value & ""
                                    txXLSBEHmaxM.Text = rsOPCAdo.Fields("SBW_BEHmaxM").Value & ""
                                    txXLSBEHmaxZeit.Text = rsOPCAdo.Fields("SBW_BEHmaxZeit").Value & ""

                                    txXLSBÜBeginn.Text = rsOPCAdo.Fields("SBW_BUBeginn").Value & ""
                                    txXLSBÜEnde.Text = rsOPCAdo.Fields("SBW_BUEnde").Value & ""
                                    txXLSBÜDauer.Text = rsOPCAdo.Fields("SBW_BUDauer").Value & ""
                                    txXLSBÜm3.Text = rsOPCAdo.Fields("SBW_BUm3").Value & ""

                                    txXLSKÜBeginn.Text = rsOPCAdo.Fields("SBW_KUBeginn").Value & ""
                                    txXLSKÜEnde.Text = rsOPCAdo.Fields("SBW_KUEnde").Value & ""
                                    txXLSKÜDauer.Text = rsOPCAdo.Fields("SBW_KUDauer").Value & ""
                                    txXLSKÜm3.Text = rsOPCAdo.Fields("SBW_KUm3").Value & ""
                                    txXLSNiederschlag.Text = rsOPCAdo.Fields("SBW4Niederschlag").Value & ""
                                Else
                                    If (CBTypXLS.Text = "xls_4" Or CBTypXLS.Text = "xlsx_4") And CBZielXLS.Text = "Sonderbauwerk" Then

                                        TabControl4.SelectTab(2)
                                        txSBW4ZeitstempelXL.Text = rsOPCAdo.Fields("SBW4Zeitstempel").Value & ""
                                        txSBW4NutzwertXL.Text = rsOPCAdo.Fields("SBW4Nutzwert").Value & ""
                                        txSBW4PARXL.Text = rsOPCAdo.Fields("SBW4PAR").Value & ""
                                        txSBW4FaktorXL.Text = rsOPCAdo.Fields("SBW4Faktor").Value & ""
                                        txSBW4BENullMXL.Text = rsOPCAdo.Fields("SBW4BENullM").Value & ""
                                        txSBW4KUmXL.Text = rsOPCAdo.Fields("SBW4KUm").Value & ""
                                        txSBW4BUmXL.Text = rsOPCAdo.Fields("SBW4BUm").Value & ""
                                        txSBW4ParNameHöhenstandXL.Text = rsOPCAdo.Fields("SBW4ParNameHöhenstand").Value & ""
                                        txSBW4ParNameKUXL.Text = rsOPCAdo.Fields("SBW4ParNameKU").Value & ""
                                        txSBW4ParNameBUXL.Text = rsOPCAdo.Fields("SBW4ParNameBU").Value & ""
                                        txSBW4ParNameNiederschlagXL.Text = rsOPCAdo.Fields("SBW4Niederschlag").Value & ""
                                        txSBW4ParNameKUNiveauXL.Text = rsOPCAdo.Fields("SBW4ParNameNiveauKU").Value & ""
                                        txSBW4ParNameBUNiveauXL.Text = rsOPCAdo.Fields("SBW4ParNameNiveauBU").Value & ""
                                        If rsOPCAdo.Fields("SBW4rbUberlaufMengeLS").Value & "" = "1" Then
                                            rbUberlaufMengeLSXL.Checked = True
                                        Else
                                            rbUberlaufMengeLSXL.Checked = False
                                        End If
                                        If rsOPCAdo.Fields("SBW4rbUberlaufMengeM3").Value & "" = "1" Then
                                            rbUberlaufMengeM3XL.Checked = True
                                        Else
                                            rbUberlaufMengeM3XL.Checked = False
                                        End If
                                        ' As in the CSV branch, the Excel option pairs fall back
                                        ' to l/s and to metres when neither stored flag is "1".
                                        If rbUberlaufMengeLSXL.Checked = False And rbUberlaufMengeM3XL.Checked = False Then
                                            rbUberlaufMengeLSXL.Checked = True
                                        End If
                                        If rsOPCAdo.Fields("SBW4rbM").Value & "" = "1" Then
                                            rbMXL.Checked = True
                                        Else
                                            rbMXL.Checked = False
                                        End If
                                        If rsOPCAdo.Fields("SBW4rbCM").Value & "" = "1" Then
                                            rbCMXL.Checked = True
                                        Else
                                            rbCMXL.Checked = False
                                        End If
                                        If rbMXL.Checked = False And rbCMXL.Checked = False Then
                                            rbMXL.Checked = True
                                        End If


                                    Else
                                        TabControl4.SelectTab(0)

                                    End If
                                End If

                            Else
                                TabControl4.SelectTab(0)
                                ' The same two columns, ExcelAusleseDatum and ExcelZelle, fill
                                ' either the single-cell boxes for xls_1 and xlsx_1 or the column
                                ' boxes for every other Excel type.
                                If CBTypXLS.Text = "xls_1" Or CBTypXLS.Text = "xlsx_1" Then
                                    txtXLSdatumZelle.Text = rsOPCAdo.Fields("ExcelAusleseDatum").Value & ""
                                    txtXLSparameterZelle.Text = rsOPCAdo.Fields("ExcelZelle").Value & ""
                                Else
                                    txtXLSdatumSpalte.Text = rsOPCAdo.Fields("ExcelAusleseDatum").Value & ""
                                    txtXLSparameterSpalte.Text = rsOPCAdo.Fields("ExcelZelle").Value & ""
                                End If
                            End If

                        Else
                            ' An empty type clears the inputs once more. Any other type that
                            ' matches no branch leaves the form as cleared before the enable flag
                            ' was checked.
                            If endungtst = "" Then
                                AlleEingabefelderClear()
                            End If
                        End If
                    End If
                End If
            End If
        Else
            AlleEingabefelderClear()
        End If
        ' The recordset is closed and released here; the early returns above close it themselves.
        rsOPCAdo.Close()

        rsOPCAdo = Nothing

        ' Selects and focuses the list row again after loading. This runs only when selLV1Idx is
        ' numeric, and the empty-path exits of the database and Excel branches make the same call
        ' before leaving.
        If IsNumeric(selLV1Idx) Then LV_SelectFocus(ListView1, selLV1Idx, True)

    End Sub


End Class
