' Runs one aggregation pass over the current OPC item values on each timer tick and keeps running
' statistics per group between passes in semicolon-separated text files. Each file group (monthly,
' daily and special-structure) is rotated first: the previous pass's output file is moved to its
' second path, read back for this pass's group, and then rewritten with the updated counts, sums,
' minima, maxima and operating seconds. Per-group settings come from the tblOPC recordset, found
' by the DBNr held in OPCDBNrArrL. The derived output values go into three shared lists, which are
' copied into their Copy lists at the end, and fault texts are collected in OPCAusgabeTextArr.
' TimerOPCaktualisieren is stopped for the whole pass and started again on every exit after that
' point, including the error handler.
Imports System.Math
Imports OpcLabs.EasyOpc.DataAccess
Imports OpcLabs.EasyOpc.DataAccess.OperationModel
Imports ADODB
Imports OpcLabs.EasyOpc.UA
Imports OpcLabs.EasyOpc.UA.OperationModel


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Expects txtErfassteItem to hold one semicolon-separated value per group, in the same order
    ''' as OPCDBNrArrL and OPCItemArrL2, with at least OPCAnzahl entries; group g uses index g - 1
    ''' in all three.
    ''' </summary>
    Public Sub OPCFertigeWerteFürDB()

        ''Innerhalb der Sub ggf. folgende Gruppenfunktionen der OPC-Item-Werte berechnen:

        'Item = 0: Summe
        'Item = 1: max - min
        'Item = 2: l/s in m³
        'Item = 3: m³/h in m³
        'Item = 4: l/h in l
        'Item = 5: kW in kWh
        'Item = 6: Bh (Item= True,False)
        'Item = 7: Bh (Item= Ein,Aus)
        'Item = 8: Bh (Item= 1,0)

        'Aufgabe dieser Sub ist es, die Ergebnisse "...bei jedem TimerOPC-Durchlauf" als schreibbare Datensätze
        'auf einem Ram-Laufwerk zu strukturieren, dass diese danach in eine Datenbankdatei geschrieben werden können.
        'Dort können diese gruppenweise bzw. einzeln bis zu deren Zeitachsentypen weiterverarbeitet, abgelegt und für die Berichtserstellung abgerufen werden.
        'Dafür werden 3 Textdateien angelegt:
        '- .txt-Datei: (OPCDatei) in welche die OPC-Werte des Monatsberichtes und der Störungsmeldungen geschrieben werden
        '- .txt-Datei: (OPCDateiTB) in welche die Werte des Tagesbericht extra abgelegt werden
        '- .txt-Datei: (OPCDateiSB) in welche die Werte des Sonderbauwerkes extra abgelegt werden


        Dim arrLVSplit As Array
        Dim arrLVSplitTB As Array
        Dim arrLVSplitSB As Array
        Dim arrLVSplitItem As Array

        ' Shared factor that scales every operating-hour result (see the OptSum and non-numeric
        ' branches below); it is recomputed from the text box on each pass.
        dblPausenZeitDauer = CDbl(txOffsetBh.Text) * 1.04

        Dim txOPCAusgabe As String = ""
        Dim txOPCAusgabeTB As String = ""
        Dim txOPCAusgabeSB As String = ""
        Dim txOPCZeit As String
        Dim txOPCDBNr As String = ""
        Dim txOPCItem As String = ""
        Dim txOPCStatus As String = ""
        Dim txOPCAusgabeText As String
        Dim txOPCValue As String = ""
        Dim txZeile As String
        Dim txOPCFaktor As String
        Dim strErfassteWerte As String
        Dim strOPCValueAus As String
        Dim strOPCMomValueAus As String
        Dim strOPCItemAusgabe As String
        Dim strMkey As String
        Dim strMk As String
        Dim strOPCAnzahl As String
        Dim strDBStört As String
        Dim strAusgabeOpt As String
        Dim strExDatenZiel As String = ""
        Dim strOPCSummeBhOpt As String = ""
        Dim strOPCBoolInvert As String = ""
        Dim strOPCStörFaktorNeu As String
        Dim dblOPCSumAusgabe As Double
        Dim dblOPCMin As Double
        Dim dblOPCMax As Double
        Dim dblOPCMitt As Double
        Dim dblOPCValue As Double
        Dim dwWert As Double
        Dim varOPCBhNull As Double
        Dim bolGefunden As Boolean
        Dim intOPCzähler As Integer
        Dim intOPCGruppenblock As Integer
        Dim intDBDBMBzähler As Integer
        Dim intDBDBTBzähler As Integer
        Dim intDBDBSBzähler As Integer
        Dim g As Integer
        Dim i As Integer
        Dim fso As IO.FileInfo
        Dim fso2 As IO.FileInfo
        Dim fsoTB As IO.FileInfo
        Dim fsoTB2 As IO.FileInfo
        Dim fsoSB As IO.FileInfo
        Dim fsoSB2 As IO.FileInfo
        Dim outFile As IO.StreamWriter
        Dim outFileTB As IO.StreamWriter
        Dim outFileSB As IO.StreamWriter
        Dim outFile2 As IO.FileStream
        Dim outFile2B As IO.FileStream
        Dim outFile2C As IO.FileStream
        Dim inFile As IO.StreamReader
        Dim inFileB As IO.StreamReader
        Dim inFileC As IO.StreamReader

        ' An empty value string ends the pass before the timer is stopped, so the timer keeps
        ' running and the rotated files stay as they are.
        If txtErfassteItem.Text = "" Then Exit Sub
        strErfassteWerte = txtErfassteItem.Text

        Try

            ' The timer stays stopped while files are rotated, read and rewritten, so a new tick
            ' cannot start a second pass on half-written files; each later exit path restarts it.
            TimerOPCaktualisieren.Stop()

            dblOPCSumAusgabe = 0
            dblOPCMin = 1000000000
            dblOPCMax = -1000000000
            varOPCBhNull = 0
            strOPCValueAus = ""
            txOPCFaktor = ""

            ' Copy-then-delete moves last pass's result into OPCDatei2, which becomes this pass's
            ' input; OPCDatei is rebuilt from scratch at the end.
            fso = New IO.FileInfo(OPCDatei)
            If fso.Exists Then
                System.IO.File.Copy(OPCDatei, OPCDatei2, True)
                System.IO.File.Delete(OPCDatei)
            End If
            fso2 = New IO.FileInfo(OPCDatei2)
            ' Creates an empty input file on the first pass so the StreamReader below can open it;
            ' an empty file simply yields no stored aggregates.
            If Not fso2.Exists Then
                outFile2 = System.IO.File.Create(OPCDatei2)
                outFile2.Close()
            End If

            fsoTB = New IO.FileInfo(OPCDateiTB)
            If fsoTB.Exists Then
                System.IO.File.Copy(OPCDateiTB, OPCDateiTB2, True)
                System.IO.File.Delete(OPCDateiTB)
            End If
            fsoTB2 = New IO.FileInfo(OPCDateiTB2)
            If Not fsoTB2.Exists Then
                outFile2B = System.IO.File.Create(OPCDateiTB2)
                outFile2B.Close()
            End If

            fsoSB = New IO.FileInfo(OPCDateiSB)
            If fsoSB.Exists Then
                System.IO.File.Copy(OPCDateiSB, OPCDateiSB2, True)
                System.IO.File.Delete(OPCDateiSB)
            End If
            fsoSB2 = New IO.FileInfo(OPCDateiSB2)
            If Not fsoSB2.Exists Then
                outFile2C = System.IO.File.Create(OPCDateiSB2)
                outFile2C.Close()
            End If

            ' A negative group count is clamped to 0, which skips the group loop and writes empty
            ' output files.
            intOPCGruppenblock = OPCAnzahl
            If intOPCGruppenblock < 0 Then intOPCGruppenblock = 0

            rsOPCAdo = dbOpenRsTBL(Cn, "tblOPC", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
            ' With no rows in tblOPC there is no configuration to look up, so the pass ends here,
            ' releases the recordset and restarts the timer.
            If Not rsOPCAdo.EOF Then
                rsOPCAdo.MoveFirst()
            Else
                rsOPCAdo.Close()
                rsOPCAdo = Nothing
                TimerOPCaktualisieren.Start()
                Exit Sub
            End If

            For g = 1 To intOPCGruppenblock

                strDBStört = CStr(OPCDBNrArrL(g - 1))
                ' Find searches forward from the current record, so the cursor is reset to the
                ' first record before each lookup.
                If rsOPCAdo.EOF = False Then rsOPCAdo.MoveFirst()
                rsOPCAdo.Find("DBNr = '" & strDBStört & "'", 0, SearchDirectionEnum.adSearchForward)
                strAusgabeOpt = rsOPCAdo.Fields("OPCAusgabeOpt").Value & ""
                strExDatenZiel = rsOPCAdo.Fields("EXDatenZiel").Value & ""
                strOPCSummeBhOpt = rsOPCAdo.Fields("OPCSummeOpt").Value & ""
                strOPCBoolInvert = rsOPCAdo.Fields("OPCBoolInvert").Value & ""
                ' The numeric aggregation code in OPCSummeOpt is turned into the label text that
                ' later branches compare against; an empty field counts as 0 (Summe), and a code
                ' outside 0 to 8 keeps its raw text, matches no branch, and leaves dwWert at 0.
                If strOPCSummeBhOpt = "" Then strOPCSummeBhOpt = "0"
                If strOPCSummeBhOpt = "0" Then
                    strOPCSummeBhOpt = "Summe"
                ElseIf strOPCSummeBhOpt = "1" Then
                    strOPCSummeBhOpt = "max - min"
                ElseIf strOPCSummeBhOpt = "2" Then
                    strOPCSummeBhOpt = "l/s in m³"
                ElseIf strOPCSummeBhOpt = "3" Then
                    strOPCSummeBhOpt = "m³/h in m³"
                ElseIf strOPCSummeBhOpt = "4" Then
                    strOPCSummeBhOpt = "l/h in l"
                ElseIf strOPCSummeBhOpt = "5" Then
                    strOPCSummeBhOpt = "kW in kWh"
                ElseIf strOPCSummeBhOpt = "6" Then
                    strOPCSummeBhOpt = "Bh (Item= True,False)"
                ElseIf strOPCSummeBhOpt = "7" Then
                    strOPCSummeBhOpt = "Bh (Item= Ein,Aus)"
                ElseIf strOPCSummeBhOpt = "8" Then
                    strOPCSummeBhOpt = "Bh (Item= 1,0)"
                End If
                strOPCStörFaktorNeu = rsOPCAdo.Fields("OPCFaktorOpt").Value & ""
                ' A missing or non-numeric scaling factor falls back to 1, so outputs stay
                ' unscaled rather than failing in CDbl.
                If Not IsNumeric(strOPCStörFaktorNeu) Then strOPCStörFaktorNeu = "1"

                ' Per-group reset, so aggregates from the previous group do not carry over when
                ' this group's target has no stored line.
                dblOPCSumAusgabe = 0
                dblOPCMin = 1000000000
                dblOPCMax = -1000000000
                varOPCBhNull = 0
                strOPCValueAus = ""
                txOPCFaktor = ""

                ' Restores this group's stored state from the rotated file: a line is g;DBNr;raw
                ' value;count;sum;min;max;operating seconds, and only the first line whose first
                ' field equals g is used. Non-numeric fields leave the reset defaults, so min/max
                ' start at the plus and minus one billion sentinels.
                If strExDatenZiel = "Monatsbericht" Then
                    inFile = New IO.StreamReader(OPCDatei2, System.Text.Encoding.Default)
                    txZeile = ""
                    txOPCDBNr = ""
                    txOPCStatus = ""
                    txOPCItem = ""
                    intDBDBMBzähler = 0
                    dblOPCSumAusgabe = 0
                    dblOPCMin = 1000000000
                    dblOPCMax = -1000000000
                    varOPCBhNull = 0
                    Do
                        txZeile = inFile.ReadLine
                        If Not txZeile Is Nothing Then
                            arrLVSplit = Split(txZeile, ";")
                            txOPCDBNr = arrLVSplit(0)
                            If IsNumeric(txOPCDBNr) Then
                                If CInt(txOPCDBNr) = g Then
                                    txOPCStatus = arrLVSplit(1)
                                    txOPCItem = arrLVSplit(2)
                                    If IsNumeric(arrLVSplit(3)) Then intDBDBMBzähler = arrLVSplit(3)
                                    If IsNumeric(arrLVSplit(4)) Then dblOPCSumAusgabe = arrLVSplit(4)
                                    If IsNumeric(arrLVSplit(5)) Then dblOPCMin = arrLVSplit(5)
                                    If IsNumeric(arrLVSplit(6)) Then dblOPCMax = arrLVSplit(6)
                                    If IsNumeric(arrLVSplit(7)) Then varOPCBhNull = arrLVSplit(7)
                                    Array.Clear(arrLVSplit, 0, arrLVSplit.Length)
                                    Exit Do
                                End If
                            End If
                        End If
                    Loop Until txZeile Is Nothing
                    inFile.Close()
                ElseIf strExDatenZiel = "Tagesbericht" Then
                    inFileB = New IO.StreamReader(OPCDateiTB2, System.Text.Encoding.Default)
                    txZeile = ""
                    txOPCDBNr = ""
                    txOPCStatus = ""
                    txOPCItem = ""
                    intDBDBTBzähler = 0
                    dblOPCSumAusgabe = 0
                    dblOPCMin = 1000000000
                    dblOPCMax = -1000000000
                    varOPCBhNull = 0
                    Do
                        txZeile = inFileB.ReadLine
                        If Not txZeile Is Nothing Then
                            arrLVSplitTB = Split(txZeile, ";")
                            txOPCDBNr = arrLVSplitTB(0)
                            If IsNumeric(txOPCDBNr) Then
                                If CInt(txOPCDBNr) = g Then
                                    txOPCStatus = arrLVSplitTB(1)
                                    txOPCItem = arrLVSplitTB(2)
                                    If IsNumeric(arrLVSplitTB(3)) Then intDBDBTBzähler = arrLVSplitTB(3)
                                    If IsNumeric(arrLVSplitTB(4)) Then dblOPCSumAusgabe = arrLVSplitTB(4)
                                    If IsNumeric(arrLVSplitTB(5)) Then dblOPCMin = arrLVSplitTB(5)
                                    If IsNumeric(arrLVSplitTB(6)) Then dblOPCMax = arrLVSplitTB(6)
                                    If IsNumeric(arrLVSplitTB(7)) Then varOPCBhNull = arrLVSplitTB(7)
                                    Array.Clear(arrLVSplitTB, 0, arrLVSplitTB.Length)
                                    Exit Do
                                End If
                            End If
                        End If
                    Loop Until txZeile Is Nothing
                    inFileB.Close()
                ElseIf strExDatenZiel = "Sonderbauwerk" Then
                    inFileC = New IO.StreamReader(OPCDateiSB2, System.Text.Encoding.Default)
                    txZeile = ""
                    txOPCDBNr = ""
                    txOPCStatus = ""
                    txOPCItem = ""
                    intDBDBSBzähler = 0
                    dblOPCSumAusgabe = 0
                    dblOPCMin = 1000000000
                    dblOPCMax = -1000000000
                    varOPCBhNull = 0
                    Do
                        txZeile = inFileC.ReadLine
                        If Not txZeile Is Nothing Then
                            arrLVSplitSB = Split(txZeile, ";")
                            txOPCDBNr = arrLVSplitSB(0)
                            If IsNumeric(txOPCDBNr) Then
                                If CInt(txOPCDBNr) = g Then
                                    txOPCStatus = arrLVSplitSB(1)
                                    txOPCItem = arrLVSplitSB(2)
                                    If IsNumeric(arrLVSplitSB(3)) Then intDBDBSBzähler = arrLVSplitSB(3)
                                    If IsNumeric(arrLVSplitSB(4)) Then dblOPCSumAusgabe = arrLVSplitSB(4)
                                    If IsNumeric(arrLVSplitSB(5)) Then dblOPCMin = arrLVSplitSB(5)
                                    If IsNumeric(arrLVSplitSB(6)) Then dblOPCMax = arrLVSplitSB(6)
                                    If IsNumeric(arrLVSplitSB(7)) Then varOPCBhNull = arrLVSplitSB(7)
                                    Array.Clear(arrLVSplitSB, 0, arrLVSplitSB.Length)
                                    Exit Do
                                End If
                            End If
                        End If
                    Loop Until txZeile Is Nothing
                    inFileC.Close()
                End If

                ' Clears per-pass results, so a non-numeric value cannot reuse the previous
                ' group's moment value, mean or derived total.
                intOPCzähler = 0
                dblOPCValue = 0
                dwWert = 0
                dblOPCMitt = 0
                strOPCMomValueAus = ""
                strOPCValueAus = ""
                txOPCFaktor = ""

                ' The value string is split again for each group, and element g - 1 is this
                ' group's current reading.
                arrLVSplitItem = Split(strErfassteWerte, ";")
                txOPCValue = arrLVSplitItem(g - 1)
                ' Numeric readings feed the running count, sum, minimum, maximum and mean; the
                ' mean is sum / count of the target's counter after it is incremented, so the
                ' divisor is at least 1.
                If IsNumeric(txOPCValue) Then
                    dblOPCValue = CDbl(txOPCValue)
                    If strExDatenZiel = "Monatsbericht" Then
                        intDBDBMBzähler += 1
                    ElseIf strExDatenZiel = "Tagesbericht" Then
                        intDBDBTBzähler += 1
                    ElseIf strExDatenZiel = "Sonderbauwerk" Then
                        intDBDBSBzähler += 1
                    End If
                    dblOPCSumAusgabe += dblOPCValue
                    If dblOPCValue < dblOPCMin Then dblOPCMin = dblOPCValue
                    If dblOPCValue > dblOPCMax Then dblOPCMax = dblOPCValue
                    If strExDatenZiel = "Monatsbericht" Then
                        dblOPCMitt = dblOPCSumAusgabe / intDBDBMBzähler
                    ElseIf strExDatenZiel = "Tagesbericht" Then
                        dblOPCMitt = dblOPCSumAusgabe / intDBDBTBzähler
                    ElseIf strExDatenZiel = "Sonderbauwerk" Then
                        dblOPCMitt = dblOPCSumAusgabe / intDBDBSBzähler
                    End If
                    ' Derives the total for the chosen aggregation, with each sample taken to
                    ' cover OPCUpdateRate milliseconds. Example at 2000 ms: three readings of 10
                    ' l/s give sum 30, and "l/s in m³" yields 30 * 2 / 1000 = 0.06 m³. For "m³/h
                    ' in m³", 36 m³/h over one 1000 ms tick gives 36 * 1 / 1000 / 3.6 = 0.01 m³.
                    If strOPCSummeBhOpt = "Summe" Then
                        dwWert = dblOPCSumAusgabe
                    ElseIf strOPCSummeBhOpt = "max - min" Then
                        dwWert = dblOPCMax - dblOPCMin
                    ElseIf strOPCSummeBhOpt = "l/s in m³" Then
                        dwWert = dblOPCSumAusgabe * (OPCUpdateRate / 1000) / 1000
                    ElseIf strOPCSummeBhOpt = "m³/h in m³" Then
                        dwWert = dblOPCSumAusgabe * (OPCUpdateRate / 1000) / 1000 / 3.6
                    ElseIf strOPCSummeBhOpt = "l/h in l" Then
                        dwWert = dblOPCSumAusgabe * (OPCUpdateRate / 1000) / 3600
                    ElseIf strOPCSummeBhOpt = "kW in kWh" Then
                        dwWert = dblOPCSumAusgabe * (OPCUpdateRate / 1000) / 3600
                    ElseIf strOPCSummeBhOpt = "Bh (Item= 1,0)" Then
                        If strOPCBoolInvert = "True" Then
                            If dblOPCValue = 1 Then
                                varOPCBhNull = varOPCBhNull
                            Else
                                varOPCBhNull += OPCUpdateRate / 1000
                            End If
                        Else
                            If dblOPCValue = 1 Then
                                varOPCBhNull += OPCUpdateRate / 1000
                            Else
                                varOPCBhNull = varOPCBhNull
                            End If
                        End If
                    End If
                Else
                    ' Non-numeric readings still advance the target's counter, but they leave sum,
                    ' min and max untouched.
                    strOPCMomValueAus = arrLVSplitItem(g - 1)
                    If strExDatenZiel = "Monatsbericht" Or strExDatenZiel = "Tagesbericht" Or strExDatenZiel = "Sonderbauwerk" Then
                        If strExDatenZiel = "Monatsbericht" Then
                            intDBDBMBzähler += 1
                        ElseIf strExDatenZiel = "Tagesbericht" Then
                            intDBDBTBzähler += 1
                        ElseIf strExDatenZiel = "Sonderbauwerk" Then
                            intDBDBSBzähler += 1
                        End If
                        ' Textual states are compared without regard to case; "true" or "ein" is
                        ' the active state, unless OPCBoolInvert reverses it, and each active tick
                        ' adds one interval in seconds.
                        If strOPCSummeBhOpt = "Bh (Item= True,False)" Or strOPCSummeBhOpt = "Bh (Item= Ein,Aus)" Then
                            If strOPCBoolInvert = "True" Then
                                If strOPCMomValueAus.ToLower = "true" Or strOPCMomValueAus.ToLower = "ein" Then
                                    varOPCBhNull = varOPCBhNull
                                Else
                                    varOPCBhNull += OPCUpdateRate / 1000
                                End If
                            Else
                                If strOPCMomValueAus.ToLower = "true" Or strOPCMomValueAus.ToLower = "ein" Then
                                    varOPCBhNull += OPCUpdateRate / 1000
                                Else
                                    varOPCBhNull = varOPCBhNull
                                End If
                            End If
                        Else
                            strOPCMomValueAus = strOPCMomValueAus
                        End If
                    ElseIf strExDatenZiel = "Störungsmeldung" Then
                        intDBDBMBzähler += 1
                        strOPCStörungItem = strDBStört
                        strOPCStörungDatum = Now.ToString
                        txOPCZeit = strOPCStörungDatum
                        strOPCStörungText = strOPCMomValueAus
                        strOPCStörungDatum = CDate(strOPCStörungDatum).Date.ToString
                        If strOPCStörungDatum = strOPCStörungDatumAlt & "" Then
                            bolGefunden = False
                            For i = 0 To OPCAusgabeTextArr.Length - 1
                                txOPCAusgabeText = OPCAusgabeTextArr(i) & ""
                                If txOPCAusgabeText.Length > 15 Then
                                    If Format(CInt(strOPCStörungItem), "000") = Strings.Left(txOPCAusgabeText, 3) And strOPCStörungText = Strings.Right(txOPCAusgabeText, txOPCAusgabeText.Length - 24) Then
                                        bolGefunden = True
                                        Exit For
                                    End If
                                End If
                            Next
                            If Not bolGefunden Then
                                strOPCStörungDatumAlt = strOPCStörungDatum
                                strOPCStörungTextAlt = strOPCStörungText
                                OPCAusgabeTextArr(intOPCStörungAnz) = Format(CInt(strOPCStörungItem), "000") & "_" & txOPCZeit & "_" & strOPCMomValueAus
                                intOPCStörungAnz += 1
                            End If
                        Else
                            strOPCStörungDatumAlt = strOPCStörungDatum
                            OPCAusgabeTextArr(intOPCStörungAnz) = Format(CInt(strOPCStörungItem), "000") & "_" & txOPCZeit & "_" & strOPCMomValueAus
                            intOPCStörungAnz += 1
                        End If
                    End If
                End If
                Array.Clear(arrLVSplitItem, 0, arrLVSplitItem.Length)

                If Not IsNumeric(strOPCStörFaktorNeu) Then strOPCStörFaktorNeu = "1"
                ' If no numeric value was ever seen, the sentinels are still in place, so min and
                ' max are reported as 0 instead of plus or minus one billion.
                If dblOPCMin = 1000000000 Then
                    dblOPCMin = 0
                    If dblOPCMax = -1000000000 Then dblOPCMax = 0
                End If

                ' Picks the reported value by OPCAusgabeOpt and multiplies it by the factor. Under
                ' OptSum, stored operating seconds take precedence: seconds * factor *
                ' dblPausenZeitDauer / 3600. For example, 86400 s with a factor of 1 and
                ' dblPausenZeitDauer of 1 gives 24. Results strictly between 23.9 and 24.1 are
                ' reported as exactly 24.
                If IsNumeric(txOPCValue) Then
                    If strAusgabeOpt = "OptMin" Then
                        strOPCValueAus = (dblOPCMin * CDbl(strOPCStörFaktorNeu)).ToString
                    ElseIf strAusgabeOpt = "OptMittel" Then
                        strOPCValueAus = (dblOPCMitt * CDbl(strOPCStörFaktorNeu)).ToString
                    ElseIf strAusgabeOpt = "OptMax" Then
                        strOPCValueAus = (dblOPCMax * CDbl(strOPCStörFaktorNeu)).ToString
                    ElseIf strAusgabeOpt = "OptSum" Then
                        If varOPCBhNull > 0 Then
                            strOPCValueAus = (varOPCBhNull * CDbl(strOPCStörFaktorNeu) * dblPausenZeitDauer / 3600).ToString
                            If CDbl(strOPCValueAus) > 23.9 And CDbl(strOPCValueAus) < 24.1 Then strOPCValueAus = CStr(24)
                        Else
                            strOPCValueAus = (dwWert * CDbl(strOPCStörFaktorNeu)).ToString
                        End If
                    ElseIf strAusgabeOpt = "OptMom" Then
                        strOPCValueAus = (dblOPCValue * CDbl(strOPCStörFaktorNeu)).ToString
                    End If
                Else
                    ' Non-numeric readings report operating hours for Bh aggregations once time
                    ' has accrued, "0" for a False/Aus state with no accrued time, and otherwise
                    ' the raw text; an unmatched case leaves the output empty.
                    If varOPCBhNull > 0 And Strings.Left(strOPCSummeBhOpt, 2) = "Bh" Then
                        strOPCValueAus = (varOPCBhNull * CDbl(strOPCStörFaktorNeu) * dblPausenZeitDauer / 3600).ToString
                        If CDbl(strOPCValueAus) > 23.9 And CDbl(strOPCValueAus) < 24.1 Then strOPCValueAus = CStr(24)
                    ElseIf Strings.Left(strOPCSummeBhOpt, 2) = "Bh" Then
                        If strOPCMomValueAus = "False" Or strOPCMomValueAus = "Aus" Then strOPCValueAus = "0"
                    Else
                        strOPCValueAus = strOPCMomValueAus
                    End If
                    strOPCItemAusgabe = ""
                End If

                ' When enabled, any numeric output below the threshold in txNegIstNull becomes
                ' "0"; non-numeric outputs and a non-numeric threshold are left alone.
                If ckNegIstNull.Checked Then
                    If IsNumeric(strOPCValueAus) And IsNumeric(txNegIstNull.Text) Then
                        If CDbl(strOPCValueAus) < CDbl(txNegIstNull.Text) Then strOPCValueAus = "0"
                    End If
                End If

                ' Only the group whose item key starts with the three-digit form of selLV1Idx
                ' shows its value in txtAusgabeWert.
                strMkey = Strings.Left(OPCItemArrL2(g - 1).ToString, 3)
                strMk = Format(selLV1Idx, "000")
                If strMkey = strMk Then txtAusgabeWert.Text = strOPCValueAus

                ' For the configured special-structure DBNr, any non-zero number or a true, ein or
                ' 1 state sets OPCistTrueSBFlag and starts tmOPCistTrueSB after the configured
                ' delay, given in seconds and converted to milliseconds.
                If strExDatenZiel = "Sonderbauwerk" Then
                    If strDBStört = lbOPCistTrueDBNrSB.Text And rbOPCistTrueSB.Checked Then
                        If (IsNumeric(strOPCValueAus) AndAlso CDbl(strOPCValueAus) <> 0) Or strOPCValueAus.ToLower = "true" Or strOPCValueAus.ToLower = "ein" Or strOPCValueAus = "1" Then
                            OPCistTrueSBFlag = True
                            tmOPCistTrueSB.Interval = CInt(CLng(txOPCistTrueDelaySB.Text) * 1000)
                            tmOPCistTrueSB.Start()
                        End If
                    End If
                End If

                ' Fault-message groups share the monthly file and list, with the monthly counter;
                ' their lines have eight fields, while daily and special-structure lines add the
                ' target name as a ninth field that the restore code does not read.
                If strExDatenZiel = "Monatsbericht" Or strExDatenZiel = "Störungsmeldung" Then
                    txOPCAusgabe = txOPCAusgabe & g & ";" & strDBStört & ";" & txOPCValue & ";" & intDBDBMBzähler & ";" & dblOPCSumAusgabe & ";" & dblOPCMin & ";" & dblOPCMax & ";" & varOPCBhNull & vbCrLf
                    OPCAusgabeWertArrL.Add(g & ";" & strDBStört & ";" & strOPCValueAus)
                End If
                If strExDatenZiel = "Tagesbericht" Then
                    txOPCAusgabeTB = txOPCAusgabeTB & g & ";" & strDBStört & ";" & txOPCValue & ";" & intDBDBTBzähler & ";" & dblOPCSumAusgabe & ";" & dblOPCMin & ";" & dblOPCMax & ";" & varOPCBhNull & ";" & strExDatenZiel & vbCrLf
                    OPCAusgabeWertArrLTB.Add(g & ";" & strDBStört & ";" & strOPCValueAus)
                End If
                If strExDatenZiel = "Sonderbauwerk" Then
                    txOPCAusgabeSB = txOPCAusgabeSB & g & ";" & strDBStört & ";" & txOPCValue & ";" & intDBDBSBzähler & ";" & dblOPCSumAusgabe & ";" & dblOPCMin & ";" & dblOPCMax & ";" & varOPCBhNull & ";" & strExDatenZiel & vbCrLf
                    OPCAusgabeWertArrLSB.Add(g & ";" & strDBStört & ";" & strOPCValueAus)
                End If

                strOPCAnzahl = ""
                ' The status label and tray tooltip show the counters as they stand after the
                ' current group, so after the loop they reflect the last group of each target
                ' processed.
                strOPCAnzahl = "MB=" & intDBDBMBzähler.ToString & " TB=" & intDBDBTBzähler.ToString & " SB=" & intDBDBSBzähler.ToString
                If Sprache = "e" Then
                    Label38.Text = "Number OPC raw values [" & strOPCAnzahl & "]"
                    If NotifyIcon1.Visible Then NotifyIcon1.Text = "Operating log: " & lbBTB.SelectedItem & vbCrLf & "Update: #" & strOPCAnzahl
                Else
                    Label38.Text = "Anzahl OPC Rohwerte [" & strOPCAnzahl & "]"
                    If NotifyIcon1.Visible Then NotifyIcon1.Text = "BTB: " & lbBTB.SelectedItem & vbCrLf & "OPC-Update: #" & strOPCAnzahl
                End If
            Next

            ' Each output file is overwritten with this pass's lines; WriteLine adds one more line
            ' break, and the empty last line is skipped on restore because its first field is not
            ' numeric.
            outFile = New IO.StreamWriter(OPCDatei, False, System.Text.Encoding.Default)
            outFile.WriteLine(txOPCAusgabe)
            outFile.Close()
            outFileTB = New IO.StreamWriter(OPCDateiTB, False, System.Text.Encoding.Default)
            outFileTB.WriteLine(txOPCAusgabeTB)
            outFileTB.Close()
            outFileSB = New IO.StreamWriter(OPCDateiSB, False, System.Text.Encoding.Default)
            outFileSB.WriteLine(txOPCAusgabeSB)
            outFileSB.Close()
            txOPCAusgabe = ""
            txOPCAusgabeTB = ""
            txOPCAusgabeSB = ""

            ' Each result list is copied into its Copy list and then cleared, so readers of the
            ' Copy lists see one complete pass while the next pass refills the originals.
            OPCAusgabeWertArrLCopy.Clear()
            For intOPCzähler = 0 To OPCAusgabeWertArrL.Count - 1
                OPCAusgabeWertArrLCopy.Add(OPCAusgabeWertArrL(intOPCzähler))
            Next
            OPCAusgabeWertArrL.Clear()

            OPCAusgabeWertArrLCopyTB.Clear()
            For intOPCzähler = 0 To OPCAusgabeWertArrLTB.Count - 1
                OPCAusgabeWertArrLCopyTB.Add(OPCAusgabeWertArrLTB(intOPCzähler))
            Next
            OPCAusgabeWertArrLTB.Clear()

            OPCAusgabeWertArrLCopySB.Clear()
            For intOPCzähler = 0 To OPCAusgabeWertArrLSB.Count - 1
                OPCAusgabeWertArrLCopySB.Add(OPCAusgabeWertArrLSB(intOPCzähler))
            Next
            OPCAusgabeWertArrLSB.Clear()

            TimerOPCaktualisieren.Start()
            rsOPCAdo.Close()
            rsOPCAdo = Nothing

        Catch eR As Exception
            ' Any error closes the recordset if it is open, shows the message and restarts the
            ' timer, so a single failing pass does not stop later ticks.
            If rsOPCAdo IsNot Nothing AndAlso rsOPCAdo.State = ObjectStateEnum.adStateOpen Then rsOPCAdo.Close()
            rsOPCAdo = Nothing
            MsgBox(eR.Message)
            TimerOPCaktualisieren.Start()
        End Try
    End Sub

End Class
