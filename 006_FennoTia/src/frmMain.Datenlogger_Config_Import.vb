' Imports data-logger channel settings from an Excel workbook into the tblOPC table, and handles a
' timer and an input box on the main form. The import starts Excel by automation and copies sheet
' "Tabelle1" from row 15 downward into a string grid. It then quits Excel and makes two passes
' over tblOPC. The first pass adds a record for each enabled row whose DBNr is missing, and the
' second writes the row's columns into that record. The other handlers keep the cbVerdichtungTB
' value numeric and between 15 and 1440, and run ButtonSofortSB_Click once when OPCistTrueSBFlag
' is raised.
Option Explicit On

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Import sequence: refuse if Excel is running, ask for the password, pick the file, read the
    ''' sheet into ArrayTxX, close Excel, then run the insert pass and the update pass on tblOPC.
    ''' Every early exit happens before the database is touched.
    ''' </summary>
    Private Sub Button14_Click(sender As Object, e As EventArgs) Handles Button14.Click


        Dim Kennwort As String = ""

        ' The first index is the sheet column offset and the second is the row offset from row 15.
        ' Only columns 0..50 are filled. If more than 701 rows are read, the index fails inside
        ' the Try below, which reports the error and ends the import.
        Dim ArrayTxX(0 To 700, 0 To 700) As String

        Dim ZeileX As String
        Dim DBANr As String = ""
        Dim DBBNr As String = ""
        Dim DBEXDatenEin As String = ""
        Dim DBEXDatenTyp As String = ""
        Dim DBEXDatenPfad As String = ""
        Dim DBEXDatenZiel As String = ""
        Dim DBEXTrennzeichen As String = ""
        Dim DBExRadioButton As String = ""
        Dim DBEXDatenDKEin As String = ""
        Dim DBEXDatenDKText As String = ""
        Dim DBEXDatenDKDateiErweiterung As String = ""
        Dim DBExcelBlatt As String = ""
        Dim DBExcelZelle As String = ""
        Dim DBExcelAusleseDatum As String = ""
        Dim DBAccessTabelle As String = ""
        Dim DBAccessDatum As String = ""
        Dim DBAccessParameter As String = ""
        Dim DBAccessFeldName As String = ""
        Dim DBCSVZeileDatum As String = ""
        Dim DBCSVDatum As String = ""
        Dim DBCSVZeileW As String = ""
        Dim DBCSVWert As String = ""
        Dim DBVerdichtungTB As String = ""
        Dim DBVerdichtungsArtTB As String = ""

        Dim DBOPCTyp As String = ""
        Dim DBOPCBTBZiel As String = ""
        Dim DBOPCServerName As String = ""
        Dim DBOPCUpdateRate As String = ""
        Dim DBOPCItemName As String = ""
        Dim DBOPCAusgabeOpt As String = ""
        Dim DBOPCSummeOpt As String = ""
        Dim DBOPCFaktorOpt As String = ""
        Dim DBOPCckNegIstNull As String = ""
        Dim DBOPCBemerkungen As String = ""
        Dim DBOPCtxNegIstNull As String = ""

        Dim DBSBW_BEBeginn As String = ""
        Dim DBSBW_BEEnde As String = ""
        Dim DBSBW_BEDauer As String = ""
        Dim DBSBW_BEHmaxM As String = ""
        Dim DBSBW_BEHmaxZeit As String = ""
        Dim DBSBW_BUBeginn As String = ""
        Dim DBSBW_BUEnde As String = ""
        Dim DBSBW_BUDauer As String = ""
        Dim DBSBW_BUls As String = ""
        Dim DBSBW_BUm3 As String = ""
        Dim DBSBW_KUm3 As String = ""

        Dim ExcelPfad As String
        Dim I As Integer                                      'index
        Dim Index As Integer

        Dim AppRdy As Boolean

        Dim Zeile As Integer
        Dim Spalte As Integer

        ' Any running excel.exe process stops the handler before the password prompt.
        AppRdy = IsAppRunning("excel.exe", False, eActionState.DoNothing)

        If AppRdy = True Then
            MsgBox("MS-Excel ist geöffnet!" & vbCrLf & _
                   "Bitte beenden Sie zuerst diese Instanz", MsgBoxStyle.Information, "Hinweis")
            Exit Sub
        End If

        ' Kennwort-Abfrage
        Kennwort = InputBox("Bitte das Kennwort eingeben", "Kennwort")

        ' An empty entry, which includes pressing Cancel in the InputBox, or any other wrong entry
        ' ends the handler without a message.
        If Kennwort = "" Or Kennwort <> "24816" Then
            Exit Sub
        End If


        ZeileX = ""
        ExcelPfad = ""

        With OpenFileDialog1
            .Filter = "Datenlogger Config (Excel-Datei)|*.xls"
            .FilterIndex = 1
            .InitialDirectory = My.Application.Info.DirectoryPath
            .Title = "Datenlogger Config  -  Import aus Excel-Datei"
            .FileName = ""
            ' If the dialog is cancelled, ExcelPfad stays empty and the check below ends the
            ' handler.
            If .ShowDialog = DialogResult.OK Then  'Quelldatei wurde angegeben
                ExcelPfad = .FileName
            End If

        End With

        If ExcelPfad = "" Then Exit Sub


        Dim Excel As Object
        Dim WB As Object
        Dim ActiveSheet As Object

        ' *** Open Excel
        Excel = Nothing
        WB = Nothing
        ActiveSheet = Nothing

        Try
            ' GetObject succeeds only when an Excel instance already exists. Both outcomes end
            ' with a new instance from CreateObject, created here in the Catch or at the check
            ' after the Try.
            Excel = GetObject(, "Excel.Application")
            Excel = Nothing   ' the running instance stays the user's; the import uses its own, which it quits
        Catch ex As Exception
            Try
                Excel = CreateObject("Excel.Application")
            Catch ex2 As Exception
                If Sprache = "e" Then
                    MsgBox("MS-Excel is not installed!", MsgBoxStyle.Critical, "Error")
                Else
                    MsgBox("MS-Excel(c) ist nicht installiert!", MsgBoxStyle.Critical, "Fehler")
                End If

                Exit Sub
            End Try
        End Try

        If Excel Is Nothing Then Excel = CreateObject("Excel.Application")

        ' *** Schlummern
        Pause(1.0!)


        ' Workbooks.Add with a path creates a new workbook using the file as a template. The
        ' chosen .xls is therefore only read, and nothing is written back to it.
        WB = Excel.Workbooks.Add(ExcelPfad)


        ActiveSheet = WB.ActiveSheet


        Try
            'Leere Zeilen finden=> Zeilenanzahl
            I = 15
            ' Counts rows by scanning column B from row 15 until the first empty cell. Example: if
            ' B15..B20 are filled, the loop stops with I = 21.
            Do While 1
                ZeileX = Excel.Sheets("Tabelle1").Cells(I, 2).Value & ""
                If ZeileX = "" Then Exit Do
                I = I + 1

            Loop

            ToolStripProgressBar1.Visible = True
            ' With I = 21 the maximum is 26, while the loop below performs only 7 steps.
            ToolStripProgressBar1.Maximum = I + 5

            ' Schleife über das Array und einlesen
            For Spalte = 0 To I - 15
                ToolStripProgressBar1.PerformStep()
                For Zeile = 0 To 50
                    ' Cells takes (row, column). Appending "" turns an empty cell's value into an
                    ' empty string, so the grid holds no Nothing values.
                    ZeileX = Excel.Sheets("Tabelle1").Cells(Spalte + 15, Zeile + 1).Value & ""

                    ArrayTxX(Zeile, Spalte) = ZeileX
                Next Zeile
            Next Spalte


            ' Excel is closed before any database work, so a failure in the passes below does not
            ' leave this instance running.
            Excel.Workbooks.close()
            Excel.Quit()
            Excel = Nothing

        Catch ex As Exception
            ' bei Fehler
            Try
                ' The Quit has its own Try so that a failing Quit does not hide the original error
                ' message shown next.
                Excel.Quit()
            Catch
            End Try
            MsgBox(ex.Message)
            Exit Sub
        End Try

        Try
            Excel.workbooks.close()
            Excel = Nothing
        Catch ex As Exception

        End Try

        ZeileX = ArrayTxX(1, 0)

        ' Both passes run only when tblOPC already holds at least one record. On an empty table
        ' nothing is added or changed.
        rsDatenAdo = dbOpenRsTBL(Cn, "tblOPC", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        If rsDatenAdo.EOF = False Then          'Satz vorhanden

            ' Datenbkankeinträge verändern
            For Index = 0 To I - 16

                ' Offset 0 (row 15) is never imported. Index 0..I-16 reads offsets 1..I-15, so
                ' with I = 21 sheet rows 16..21 are used. Column A goes to DBANr, column B is the
                ' DBNr key, and column C is the enable flag.
                DBANr = ArrayTxX(0, Index + 1)
                DBBNr = ArrayTxX(1, Index + 1)
                DBEXDatenEin = ArrayTxX(2, Index + 1)

                ' Only rows whose column C holds exactly "1" are inserted or updated. Other values
                ' such as "0" or an empty cell leave the table as it is.
                If DBEXDatenEin = "1" Then


                    ' ADO Find searches forward from the current record. Moving to the first
                    ' record before each search makes every record reachable. Without it, an
                    ' earlier match would be missed and a duplicate DBNr would be added.
                    rsDatenAdo.MoveFirst()
                    ' Single quotes in the key are doubled so that the Find criteria string stays
                    ' well formed. For example, A'1 becomes 'A''1'.
                    rsDatenAdo.Find("DBNr = '" & Replace(DBBNr, "'", "''") & "'") 'Satz suchen
                    If rsDatenAdo.EOF = True Then

                        ' Only DBNr is set here. The second pass fills every other field once the
                        ' record exists.
                        rsDatenAdo.AddNew()
                        rsDatenAdo.Fields("DBNr").Value = DBBNr
                        rsDatenAdo.Update()

                    End If
                End If
            Next Index
        End If
        rsDatenAdo.Close()
        rsDatenAdo = Nothing

        ' The recordset is reopened for the update pass and is again searched by DBNr for each
        ' enabled row.
        rsDatenAdo = dbOpenRsTBL(Cn, "tblOPC", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        If rsDatenAdo.EOF = False Then          'Satz vorhanden

            ' Datenbkankeinträge verändern
            For Index = 0 To I - 16

                DBANr = ArrayTxX(0, Index + 1)
                DBBNr = ArrayTxX(1, Index + 1)
                DBEXDatenEin = ArrayTxX(2, Index + 1)
                ' From here on, grid index n is sheet column n+1. For example, index 3 is column D
                ' and index 45 is column AT.
                DBEXDatenTyp = ArrayTxX(3, Index + 1)
                DBEXDatenPfad = ArrayTxX(4, Index + 1)
                DBEXDatenZiel = ArrayTxX(5, Index + 1)
                DBEXTrennzeichen = ArrayTxX(6, Index + 1)
                DBExRadioButton = ArrayTxX(7, Index + 1)

                DBEXDatenDKEin = ArrayTxX(8, Index + 1)
                DBEXDatenDKText = ArrayTxX(9, Index + 1)
                DBEXDatenDKDateiErweiterung = ArrayTxX(10, Index + 1)

                DBExcelBlatt = ArrayTxX(11, Index + 1)
                DBExcelZelle = ArrayTxX(12, Index + 1)
                DBExcelAusleseDatum = ArrayTxX(13, Index + 1)

                DBAccessTabelle = ArrayTxX(14, Index + 1)
                DBAccessDatum = ArrayTxX(15, Index + 1)
                DBAccessParameter = ArrayTxX(16, Index + 1)
                DBAccessFeldName = ArrayTxX(17, Index + 1)

                DBCSVZeileDatum = ArrayTxX(18, Index + 1)
                DBCSVDatum = ArrayTxX(19, Index + 1)
                DBCSVZeileW = ArrayTxX(20, Index + 1)
                DBCSVWert = ArrayTxX(21, Index + 1)

                DBOPCTyp = ArrayTxX(22, Index + 1)
                DBOPCBTBZiel = ArrayTxX(23, Index + 1)
                DBOPCServerName = ArrayTxX(24, Index + 1)
                DBOPCUpdateRate = ArrayTxX(25, Index + 1)
                DBOPCItemName = ArrayTxX(26, Index + 1)
                DBOPCAusgabeOpt = ArrayTxX(27, Index + 1)
                DBOPCSummeOpt = ArrayTxX(28, Index + 1)
                DBOPCFaktorOpt = ArrayTxX(29, Index + 1)
                DBOPCckNegIstNull = ArrayTxX(30, Index + 1)
                DBOPCBemerkungen = ArrayTxX(31, Index + 1)
                DBOPCtxNegIstNull = ArrayTxX(32, Index + 1)

                DBSBW_BEBeginn = ArrayTxX(33, Index + 1)
                DBSBW_BEEnde = ArrayTxX(34, Index + 1)
                DBSBW_BEDauer = ArrayTxX(35, Index + 1)
                DBSBW_BEHmaxM = ArrayTxX(36, Index + 1)
                DBSBW_BEHmaxZeit = ArrayTxX(37, Index + 1)
                DBSBW_BUBeginn = ArrayTxX(38, Index + 1)
                DBSBW_BUEnde = ArrayTxX(39, Index + 1)
                DBSBW_BUDauer = ArrayTxX(40, Index + 1)
                DBSBW_BUls = ArrayTxX(41, Index + 1)
                DBSBW_BUm3 = ArrayTxX(42, Index + 1)
                DBSBW_KUm3 = ArrayTxX(43, Index + 1)

                ' Indices 44 and 45 are the highest grid columns written to the table. Columns
                ' read beyond them are not used.
                DBVerdichtungTB = ArrayTxX(44, Index + 1)
                DBVerdichtungsArtTB = ArrayTxX(45, Index + 1)

                If DBEXDatenEin = "1" Then

                    rsDatenAdo.MoveFirst()
                    rsDatenAdo.Find("DBNr = '" & Replace(DBBNr, "'", "''") & "'") 'Satz suchen

                    ' A row whose DBNr has no record, such as one with an empty key, is skipped
                    ' without a message.
                    If rsDatenAdo.EOF = False Then

                        rsDatenAdo.Fields("EXDatenEin").Value = DBEXDatenEin
                        rsDatenAdo.Fields("EXDatenTyp").Value = DBEXDatenTyp

                        rsDatenAdo.Fields("EXDatenPfad").Value = DBEXDatenPfad

                        rsDatenAdo.Fields("EXDatenZiel").Value = DBEXDatenZiel

                        ' Column G holds a code for the separator: 1 stores ";", 2 stores ",", 3
                        ' stores the text TAB, and any other value stores an empty string.
                        If DBEXTrennzeichen = "1" Then
                            DBEXTrennzeichen = ";"
                        ElseIf DBEXTrennzeichen = "2" Then
                            DBEXTrennzeichen = ","
                        ElseIf DBEXTrennzeichen = "3" Then
                            DBEXTrennzeichen = "TAB"
                        Else
                            DBEXTrennzeichen = ""
                        End If

                        rsDatenAdo.Fields("EXTrennzeichen").Value = DBEXTrennzeichen
                        rsDatenAdo.Fields("ExRadioButton").Value = DBExRadioButton

                        rsDatenAdo.Fields("EXDaten_DK_ein").Value = DBEXDatenDKEin
                        rsDatenAdo.Fields("EXDaten_DK_Text").Value = DBEXDatenDKText
                        rsDatenAdo.Fields("EXDaten_DK_DateiErweiterung").Value = DBEXDatenDKDateiErweiterung

                        rsDatenAdo.Fields("ExcelBlatt").Value = DBExcelBlatt

                        rsDatenAdo.Fields("ExcelZelle").Value = DBExcelZelle

                        rsDatenAdo.Fields("ExcelAusleseDatum").Value = DBExcelAusleseDatum

                        rsDatenAdo.Fields("AccessTabelle").Value = DBAccessTabelle

                        rsDatenAdo.Fields("AccessDatum").Value = DBAccessDatum
                        rsDatenAdo.Fields("AccessParameter").Value = DBAccessParameter
                        rsDatenAdo.Fields("AccessFeldName").Value = DBAccessFeldName


                        rsDatenAdo.Fields("CSVZeileDatum").Value = DBCSVZeileDatum
                        rsDatenAdo.Fields("CSVDatum").Value = DBCSVDatum
                        rsDatenAdo.Fields("CSVZeileW").Value = DBCSVZeileW
                        rsDatenAdo.Fields("CSVWert").Value = DBCSVWert

                        rsDatenAdo.Fields("csvVerdichtungTB").Value = DBVerdichtungTB
                        rsDatenAdo.Fields("csvVerdichtungsArtTB").Value = DBVerdichtungsArtTB

                        rsDatenAdo.Fields("OPCTyp").Value = DBOPCTyp
                        rsDatenAdo.Fields("OPCBTBZiel").Value = DBOPCBTBZiel
                        rsDatenAdo.Fields("OPCServerName").Value = DBOPCServerName
                        rsDatenAdo.Fields("OPCUpdateRate").Value = DBOPCUpdateRate
                        rsDatenAdo.Fields("OPCItemName").Value = DBOPCItemName
                        rsDatenAdo.Fields("OPCAusgabeOpt").Value = DBOPCAusgabeOpt
                        rsDatenAdo.Fields("OPCSummeOpt").Value = DBOPCSummeOpt
                        rsDatenAdo.Fields("OPCFaktorOpt").Value = DBOPCFaktorOpt
                        rsDatenAdo.Fields("OPCckNegIstNull").Value = DBOPCckNegIstNull
                        rsDatenAdo.Fields("OPCBemerkungen").Value = DBOPCBemerkungen
                        rsDatenAdo.Fields("OPCtxNegIstNull").Value = DBOPCtxNegIstNull

                        rsDatenAdo.Fields("SBW_BEBeginn").Value = DBSBW_BEBeginn
                        rsDatenAdo.Fields("SBW_BEEnde").Value = DBSBW_BEEnde
                        rsDatenAdo.Fields("SBW_BEDauer").Value = DBSBW_BEDauer
                        rsDatenAdo.Fields("SBW_BEHmaxM").Value = DBSBW_BEHmaxM
                        rsDatenAdo.Fields("SBW_BEHmaxZeit").Value = DBSBW_BEHmaxZeit
                        rsDatenAdo.Fields("SBW_BUBeginn").Value = DBSBW_BUBeginn
                        rsDatenAdo.Fields("SBW_BUEnde").Value = DBSBW_BUEnde
                        rsDatenAdo.Fields("SBW_BUDauer").Value = DBSBW_BUDauer
                        rsDatenAdo.Fields("SBW_BUls").Value = DBSBW_BUls
                        rsDatenAdo.Fields("SBW_BUm3").Value = DBSBW_BUm3
                        rsDatenAdo.Fields("SBW_KUm3").Value = DBSBW_KUm3

                        ' Each record is committed on its own, so records updated before an error
                        ' stay changed.
                        rsDatenAdo.Update()

                    End If
                End If
            Next Index
        End If
        rsDatenAdo.Close()
        rsDatenAdo = Nothing

        ToolStripProgressBar1.Visible = False

        ' The new settings take effect only after the logger restarts.
        MsgBox("Zur Übernahme der Einstellungen muss der DALTETEC Datenlogger neu gestartet werden.", MsgBoxStyle.Information, "DALTETEC Datenlogger")


    End Sub

    ''' <summary>
    ''' Polls OPCistTrueSBFlag. The timer is stopped before the call so that the action runs once
    ''' per raised flag. The timer stays stopped until something starts it again.
    ''' </summary>
    Private Sub tmOPCistTrueSB_Tick(sender As Object, e As EventArgs) Handles tmOPCistTrueSB.Tick

        If OPCistTrueSBFlag = True Then


            tmOPCistTrueSB.Stop()
            ButtonSofortSB_Click(Nothing, Nothing)
            ' The flag is cleared only after ButtonSofortSB_Click has returned.
            OPCistTrueSBFlag = False

        End If

    End Sub


    ''' <summary>
    ''' Only the digits 0-9 and Backspace reach the box. Any other key is discarded by setting
    ''' Handled.
    ''' </summary>
    Private Sub cbVerdichtungTB_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cbVerdichtungTB.KeyPress

        Select Case Asc(e.KeyChar)
            Case 48 To 57, 8
                ' 48=0ext, 57=9ext, 8=BackSpace
            Case Else
                e.Handled = True
        End Select

    End Sub

    ''' <summary>
    ''' Clamps the value to 15..1440 on every change. Non-numeric or empty text is left unchanged.
    ''' Because this runs on each keystroke, typing 6 becomes 15 at once, and typing 2000 becomes
    ''' 1440 at its fourth digit. Setting Text here raises this event again, and that second pass
    ''' finds the value in range and stops.
    ''' </summary>
    Private Sub cbVerdichtungTB_TextChanged(sender As Object, e As EventArgs) Handles cbVerdichtungTB.TextChanged

        If Not IsNumeric(cbVerdichtungTB.Text) Then Exit Sub

        If CLng(cbVerdichtungTB.Text) > 1440 Then

            cbVerdichtungTB.Text = "1440"
        ElseIf CLng(cbVerdichtungTB.Text) < 15 Then

            cbVerdichtungTB.Text = "15"

        End If


    End Sub

    ''' <summary>
    ''' Both the German and the English label of the target box are recognised. The value 1440 set
    ''' here also passes through TextChanged, which keeps it because it lies inside 15..1440.
    ''' </summary>
    Private Sub cbVerdichtungTB_LostFocus(sender As Object, e As EventArgs) Handles cbVerdichtungTB.LostFocus

        ' With the monthly-report target the interval is always forced to 1440 on leaving the
        ' box.
        If cbVerdichtungTB.Text <> "1440" And (CBZielCSV.Text = "Monatsbericht" Or CBZielCSV.Text = "Monthly Report") Then
            cbVerdichtungTB.Text = "1440"
        End If

    End Sub


End Class
