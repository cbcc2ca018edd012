Partial Public Class frmBericht

    ''' <summary>
    ''' Adjusts the DaBay flag columns in tblBt for a fixed list of Parameterzuweisung keys and
    ''' writes a problem log. There are eight inflow keys, eight outflow keys and two flow keys. For
    ''' each key, the first matching row gets a fixed ck pattern. The report grid is then searched
    ''' for that row's Parameter name. Every missing assignment and every missing report column adds
    ''' 1 to AnzahlFehler. A key with neither adds 2: one for the assignment and one for the column.
    ''' The log opens at the end only if AnzahlFehler is above zero.
    ''' </summary>
    Private Sub btDaBayKorrektur_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDaBayKorrektur.Click
        Dim ParameterGefunden As Integer = 0
        ' AnzahlFehler only ever grows, by one for each problem line written to the log. Twenty
        ' keys are checked: nine inflow, nine outflow and two flow keys. Each key adds at most 2,
        ' so the total lies between 0 and 40. A key whose block ends in its empty Catch adds only
        ' what it counted before the failure.
        Dim AnzahlFehler As Integer = 0
        Dim DatenAnzahlGefunden As Integer = 0
        ' ParameterFehlt is the name searched for in the grid and the text that starts each
        ' "missing in the annual report" line. Every block sets it in both branches before its
        ' grid search, so a value from the previous key never carries into the next search.
        Dim ParameterFehlt As String
        ' SuchParameterFehlt takes each grid cell's value in turn. Because it is declared as
        ' String, the cell value is converted on assignment, and a cell without a value gives
        ' Nothing, which then compares equal to an empty ParameterFehlt.
        Dim SuchParameterFehlt As String = ""
        ' gefunden records whether any grid cell matched during the current key's search. It is
        ' set False once before the first key and again at the end of every block, so each key
        ' starts its search with no match recorded.
        Dim gefunden As Boolean = False

        ' Nothing has been written or changed yet, so answering No leaves both the table and the
        ' log file untouched.
        Dim Antwort As MsgBoxResult = MsgBox("Diesen Jahresbericht für die notwendigen DaBay-Einstellungen konfigurieren?" & vbCrLf & vbCrLf & _
                                            "Es werden bei Bedarf nur die DaBay-Einstellungen korrigiert." & vbCrLf & _
                                            "Alle anderen Einstellungen bleiben erhalten.", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Betriebstagebuch")
        ' The YesNo style offers only these two buttons, so every answer other than No goes on to
        ' the file check and the table changes.
        If Antwort = MsgBoxResult.No Then Exit Sub

        ' The log sits in the application directory and is overwritten on every run, so it only
        ' ever holds the latest check.
        Dim strNewFile As String = My.Application.Info.DirectoryPath & "\DaBayFehler.txt"
        ' This check comes before the StreamWriter is created and before any table change. An open
        ' log therefore stops the run with nothing modified.
        If IsFileInUse(strNewFile) = True Then
            ' The full path is shown so the user knows which file to close. With the buttons
            ' argument left out, the box shows only an OK button, and its title is Fehler.
            MsgBox("Die Datei " & strNewFile & " ist geöffnet. " & vbCrLf & "Bitte schließen Sie zuerst diese Datei ", , "Fehler")
            ' Returning here also skips opening tblBt. The DaBay flags stay as they were until the
            ' log is closed and the button is pressed again.
            Exit Sub
        End If

        ' Append is False, so earlier content is discarded. Encoding.UTF8 writes a byte order mark
        ' at the start of the file.
        Dim objCurrentStream As New System.IO.StreamWriter(strNewFile, False, System.Text.Encoding.UTF8)
        ' WriteLine with a second argument uses the text as a composite format string. True is
        ' ignored because the text has no placeholders. A literal brace in any logged text would
        ' throw a FormatException.
        objCurrentStream.WriteLine("Beispiel Software  -  DaBay Testmodul", True)
        ' Now is rendered in the current culture's date and time format.
        objCurrentStream.WriteLine("Datum: " & Now, True)
        ' Apart from the date line above, the header is fixed text, so two runs differ in their
        ' logs only in the date and in the problem lines below the header.
        objCurrentStream.WriteLine("", True)
        objCurrentStream.WriteLine("**********************************************************************", True)
        ' The starred block frames a note: the entries below only matter if the listed parameters
        ' are needed in DaBay.
        objCurrentStream.WriteLine("Nur zu beachten, wenn Sie die aufgeführten Parameter in DaBay benötigen.", True)
        objCurrentStream.WriteLine("**********************************************************************", True)
        objCurrentStream.WriteLine("", True)
        ' These lines tie the two kinds of problem lines to their remedies. A missing
        ' Parameterzuweisung is corrected in the parameter assignment settings, and a missing
        ' report column is created in the annual report editor.
        objCurrentStream.WriteLine("Falls die 'Parameterzuweisung' für einen Parameter fehlt,", True)
        objCurrentStream.WriteLine("dann korrigieren Sie diese Einstellung im", True)
        objCurrentStream.WriteLine("Modul 'Einstellungen, Parameter Zuordnung'.", True)
        objCurrentStream.WriteLine("", True)
        objCurrentStream.WriteLine("Falls der Parameter im Jahresbericht fehlt,", True)
        objCurrentStream.WriteLine("dann legen Sie diesen an.", True)
        objCurrentStream.WriteLine("Modul 'Jahresbericht, Bericht ändern'", True)
        objCurrentStream.WriteLine("**********************************************************************", True)
        ' Problem lines follow straight after this blank line. There is one per increase of
        ' AnzahlFehler, in the fixed key order of the blocks below.
        objCurrentStream.WriteLine("", True)

        ' The client-side cursor with optimistic locking lets Find, RecordCount and field edits
        ' work on the whole table in memory. Edits are written back on Update.
        rsDaBay = dbOpenRs(Cn, "SELECT * FROM tblBt", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        ' If tblBt is empty, the log is closed with only its header. The method then returns
        ' without a message, and the file is not opened.
        If rsDaBay.EOF Then
            ' Closing here flushes the buffered header to disk and releases the file before the
            ' early return. Without it, the StreamWriter would keep the file open until it is
            ' finalized.
            objCurrentStream.Close()
            ' Returning here skips the closing message and leaves AnzahlFehler at 0, so the
            ' header-only log is never shown.
            Exit Sub
        End If
        ' MoveLast followed by MoveFirst makes sure every row has been fetched before RecordCount
        ' is read.
        rsDaBay.MoveLast()
        rsDaBay.MoveFirst()
        ' On a client-side cursor RecordCount gives the full row count of tblBt. The cursor is
        ' then back on the first row, and each block below starts with its own MoveFirst anyway.
        DatenAnzahlGefunden = rsDaBay.RecordCount
        ' Clearing the flag here gives the first block the same starting state that every later
        ' block gets from the reset at the end of the block before it.
        gefunden = False

        ' Each key has its own Try block with an empty Catch. A failure skips the rest of that
        ' key's block and writes no log line for it, but the next key is still processed.
        Try
            ' Find only searches forward from the current row. MoveFirst must come first,
            ' otherwise a matching row above the previous block's position would be missed.
            rsDaBay.MoveFirst()
            ' If no row matches, Find leaves the recordset at EOF. If several rows share the key,
            ' only the first one is changed and checked.
            rsDaBay.Find("Parameterzuweisung = 'Zulauf_CSB' ")

            ' On a match, Find leaves the cursor on the matching row, so the field writes below go
            ' to that row. EOF means that no row in tblBt holds this key at all.
            If rsDaBay.EOF = False Then
                ' Inflow pattern: ck27, ck36, ck26, ck23, ck37, ck29, ck31 and ck33 are set to 1.
                ' ck28, ck24, ck22, ck25, ck30, ck34, ck32 and ck35 are set to 0. The values are
                ' written as the strings "0" and "1".
                rsDaBay.Fields("ck28").Value = "0"
                rsDaBay.Fields("ck27").Value = "1"
                rsDaBay.Fields("ck36").Value = "1"
                rsDaBay.Fields("ck26").Value = "1"
                rsDaBay.Fields("ck23").Value = "1"
                rsDaBay.Fields("ck24").Value = "0"
                rsDaBay.Fields("ck22").Value = "0"
                rsDaBay.Fields("ck25").Value = "0"
                rsDaBay.Fields("ck30").Value = "0"
                rsDaBay.Fields("ck37").Value = "1"
                rsDaBay.Fields("ck29").Value = "1"
                rsDaBay.Fields("ck31").Value = "1"
                rsDaBay.Fields("ck33").Value = "1"
                rsDaBay.Fields("ck34").Value = "0"
                rsDaBay.Fields("ck32").Value = "0"
                ' Only the sixteen flag columns ck22 to ck37 are written. Every other field of the
                ' row, including Parameter and Parameterzuweisung, keeps its stored value.
                rsDaBay.Fields("ck35").Value = "0"
                ' This block has no explicit Update. ADO writes pending edits when the cursor
                ' moves off the row, which happens at the next block's MoveFirst.
                ParameterFehlt = rsDaBay.Fields("Parameter").Value & ""
            Else
                ' This counts the missing assignment. The grid check below still runs for this key
                ' and may add a second count.
                AnzahlFehler += 1
                ' Missing-assignment lines take the form "key  -  Parameter Zuweisung fehlt". They
                ' name the Parameterzuweisung key, because there is no row and so no Parameter
                ' value to show.
                objCurrentStream.WriteLine("Zulauf_CSB  -  Parameter Zuweisung fehlt", True)
                ' In this block, ParameterFehlt is left empty when no assignment exists. The grid
                ' search below then compares against "".
                ParameterFehlt = ""
            End If

            ' Every cell is checked, and once gefunden is set True it stays True for the rest of
            ' the loop. More than one matching cell gives the same result as one.
            For a As Integer = 0 To GridJB.Cols.Count - 1
                ' An empty cell also compares equal to an empty ParameterFehlt, because VB treats
                ' Nothing and "" as equal in string comparison.
                SuchParameterFehlt = GridJB.Cells(a, 1).Value
                ' The grid is searched for the report's Parameter name, not for the
                ' Parameterzuweisung key. A key mapped to a renamed parameter is reported as
                ' missing from the report.
                If SuchParameterFehlt = ParameterFehlt Then
                    ' The loop does not stop at the first match. It always walks every column, so
                    ' the result is the same whether the name sits in the first column or the
                    ' last.
                    gefunden = True
                End If
            Next
            ' This is counted separately from a missing assignment. One key can add 2 to
            ' AnzahlFehler, for example when it has no assignment and no column named after the
            ' key exists.
            If gefunden = False Then
                ' Example: the Zulauf_CSB row has the Parameter "X" and no grid cell holds "X".
                ' Then AnzahlFehler rises by one here, and the log gets the line "X  -  Parameter
                ' fehlt im Jahresbericht:  ".
                AnzahlFehler += 1
                ' When ParameterFehlt is empty, which can happen in this block and the next two,
                ' the line starts with the separator and reads "  -  Parameter fehlt im
                ' Jahresbericht:  ".
                objCurrentStream.WriteLine(ParameterFehlt & "  -  Parameter fehlt im Jahresbericht:  ", True)
                ' Clearing the name here does not affect the next key, because each block sets
                ' ParameterFehlt again in both branches before it searches.
                ParameterFehlt = ""
            End If
            ' gefunden is shared by all blocks. It must be False again before the next key's grid
            ' search, or that key would be treated as found.
            gefunden = False

        Catch ex As Exception
        End Try
        ' This block uses the same inflow pattern as Zulauf_CSB but calls Update explicitly, so
        ' its edits are written before the cursor moves.
        Try
            ' This MoveFirst also moves the cursor off the Zulauf_CSB row, which is when that
            ' row's pending edits are written. An error from that write is raised inside this Try,
            ' so it skips the Zulauf_BSB5 block, not the block that made the edits.
            rsDaBay.MoveFirst()
            rsDaBay.Find("Parameterzuweisung = 'Zulauf_BSB5' ")
            If rsDaBay.EOF = False Then
                rsDaBay.Fields("ck28").Value = "0"
                rsDaBay.Fields("ck27").Value = "1"
                rsDaBay.Fields("ck36").Value = "1"
                rsDaBay.Fields("ck26").Value = "1"
                rsDaBay.Fields("ck23").Value = "1"
                rsDaBay.Fields("ck24").Value = "0"
                rsDaBay.Fields("ck22").Value = "0"
                rsDaBay.Fields("ck25").Value = "0"
                rsDaBay.Fields("ck30").Value = "0"
                rsDaBay.Fields("ck37").Value = "1"
                rsDaBay.Fields("ck29").Value = "1"
                rsDaBay.Fields("ck31").Value = "1"
                rsDaBay.Fields("ck33").Value = "1"
                rsDaBay.Fields("ck34").Value = "0"
                rsDaBay.Fields("ck32").Value = "0"
                rsDaBay.Fields("ck35").Value = "0"
                ' Update sends all sixteen flag values of this row together. An error here, for
                ' example a write conflict under optimistic locking, jumps to the empty Catch, so
                ' no report-column check is made for this key.
                rsDaBay.Update()
                ' Parameter is read after Update. The concatenation with "" turns a Null value
                ' into "". Such a key then counts as present in the report whenever any grid cell
                ' is empty.
                ParameterFehlt = rsDaBay.Fields("Parameter").Value & ""
            Else
                AnzahlFehler += 1
                ' As in the first block, a missing assignment leaves ParameterFehlt empty. The
                ' grid check then passes if any cell is empty, and otherwise logs a line that
                ' starts with the separator.
                objCurrentStream.WriteLine("Zulauf_BSB5  -  Parameter Zuweisung fehlt", True)
                ParameterFehlt = ""
            End If
            For a As Integer = 0 To GridJB.Cols.Count - 1
                SuchParameterFehlt = GridJB.Cells(a, 1).Value
                If SuchParameterFehlt = ParameterFehlt Then
                    gefunden = True
                End If
            Next
            If gefunden = False Then
                AnzahlFehler += 1
                objCurrentStream.WriteLine(ParameterFehlt & "  -  Parameter fehlt im Jahresbericht:  ", True)
                ParameterFehlt = ""
            End If
            gefunden = False
        Catch ex As Exception
        End Try
        Try
            rsDaBay.MoveFirst()
            ' Zulauf_NH4-N is the last key that searches the grid for an empty name when its
            ' assignment is missing. The next block changes this to the key text.
            rsDaBay.Find("Parameterzuweisung = 'Zulauf_NH4-N' ")
            If rsDaBay.EOF = False Then
                rsDaBay.Fields("ck28").Value = "0"
                rsDaBay.Fields("ck27").Value = "1"
                rsDaBay.Fields("ck36").Value = "1"
                rsDaBay.Fields("ck26").Value = "1"
                rsDaBay.Fields("ck23").Value = "1"
                rsDaBay.Fields("ck24").Value = "0"
                rsDaBay.Fields("ck22").Value = "0"
                rsDaBay.Fields("ck25").Value = "0"
                rsDaBay.Fields("ck30").Value = "0"
                rsDaBay.Fields("ck37").Value = "1"
                rsDaBay.Fields("ck29").Value = "1"
                rsDaBay.Fields("ck31").Value = "1"
                rsDaBay.Fields("ck33").Value = "1"
                rsDaBay.Fields("ck34").Value = "0"
                rsDaBay.Fields("ck32").Value = "0"
                rsDaBay.Fields("ck35").Value = "0"
                rsDaBay.Update()
                ParameterFehlt = rsDaBay.Fields("Parameter").Value & ""
            Else
                AnzahlFehler += 1
                objCurrentStream.WriteLine("Zulauf_NH4-N  -  Parameter Zuweisung fehlt", True)
                ParameterFehlt = ""
            End If
            For a As Integer = 0 To GridJB.Cols.Count - 1
                SuchParameterFehlt = GridJB.Cells(a, 1).Value
                If SuchParameterFehlt = ParameterFehlt Then
                    gefunden = True
                End If
            Next
            If gefunden = False Then
                AnzahlFehler += 1
                objCurrentStream.WriteLine(ParameterFehlt & "  -  Parameter fehlt im Jahresbericht:  ", True)
                ParameterFehlt = ""
            End If
            gefunden = False
        Catch ex As Exception
        End Try
        Try
            rsDaBay.MoveFirst()
            rsDaBay.Find("Parameterzuweisung = 'Zulauf_NO3-N' ")
            If rsDaBay.EOF = False Then
                rsDaBay.Fields("ck28").Value = "0"
                rsDaBay.Fields("ck27").Value = "1"
                rsDaBay.Fields("ck36").Value = "1"
                rsDaBay.Fields("ck26").Value = "1"
                rsDaBay.Fields("ck23").Value = "1"
                rsDaBay.Fields("ck24").Value = "0"
                rsDaBay.Fields("ck22").Value = "0"
                rsDaBay.Fields("ck25").Value = "0"
                rsDaBay.Fields("ck30").Value = "0"
                rsDaBay.Fields("ck37").Value = "1"
                rsDaBay.Fields("ck29").Value = "1"
                rsDaBay.Fields("ck31").Value = "1"
                rsDaBay.Fields("ck33").Value = "1"
                rsDaBay.Fields("ck34").Value = "0"
                rsDaBay.Fields("ck32").Value = "0"
                rsDaBay.Fields("ck35").Value = "0"
                rsDaBay.Update()
                ParameterFehlt = rsDaBay.Fields("Parameter").Value & ""
            Else
                AnzahlFehler += 1
                objCurrentStream.WriteLine("Zulauf_NO3-N  -  Parameter Zuweisung fehlt", True)
                ' From this block on, a missing assignment puts the key itself into
                ' ParameterFehlt. The grid search then looks for a column named exactly like the
                ' key.
                ParameterFehlt = "Zulauf_NO3-N"
            End If
            For a As Integer = 0 To GridJB.Cols.Count - 1
                SuchParameterFehlt = GridJB.Cells(a, 1).Value
                If SuchParameterFehlt = ParameterFehlt Then
                    gefunden = True
                End If
            Next
            ' Example: there is no Zulauf_NO3-N row and no column titled Zulauf_NO3-N. The log
            ' gets "Zulauf_NO3-N  -  Parameter Zuweisung fehlt", then "Zulauf_NO3-N  -  Parameter
            ' fehlt im Jahresbericht:  ", and AnzahlFehler rises by 2.
            If gefunden = False Then
                AnzahlFehler += 1
                objCurrentStream.WriteLine(ParameterFehlt & "  -  Parameter fehlt im Jahresbericht:  ", True)
                ParameterFehlt = ""
            End If
            gefunden = False
        Catch ex As Exception
        End Try
        Try
            rsDaBay.MoveFirst()
            rsDaBay.Find("Parameterzuweisung = 'Zulauf_NO2-N' ")
            If rsDaBay.EOF = False Then
                rsDaBay.Fields("ck28").Value = "0"
                rsDaBay.Fields("ck27").Value = "1"
                rsDaBay.Fields("ck36").Value = "1"
                rsDaBay.Fields("ck26").Value = "1"
                rsDaBay.Fields("ck23").Value = "1"
                rsDaBay.Fields("ck24").Value = "0"
                rsDaBay.Fields("ck22").Value = "0"
                rsDaBay.Fields("ck25").Value = "0"
                rsDaBay.Fields("ck30").Value = "0"
                rsDaBay.Fields("ck37").Value = "1"
                rsDaBay.Fields("ck29").Value = "1"
                rsDaBay.Fields("ck31").Value = "1"
                rsDaBay.Fields("ck33").Value = "1"
                rsDaBay.Fields("ck34").Value = "0"
                rsDaBay.Fields("ck32").Value = "0"
                rsDaBay.Fields("ck35").Value = "0"
                ' After Update the cursor stays on the same row, so the next line reads Parameter
                ' from the row that was just edited.
                rsDaBay.Update()
                ParameterFehlt = rsDaBay.Fields("Parameter").Value & ""
            Else
                AnzahlFehler += 1
                objCurrentStream.WriteLine("Zulauf_NO2-N  -  Parameter Zuweisung fehlt", True)
                ParameterFehlt = "Zulauf_NO2-N"
            End If
            For a As Integer = 0 To GridJB.Cols.Count - 1
                SuchParameterFehlt = GridJB.Cells(a, 1).Value
                If SuchParameterFehlt = ParameterFehlt Then
                    gefunden = True
                End If
            Next
            If gefunden = False Then
                AnzahlFehler += 1
                objCurrentStream.WriteLine(ParameterFehlt & "  -  Parameter fehlt im Jahresbericht:  ", True)
                ParameterFehlt = ""
            End If
            gefunden = False
        Catch ex As Exception
        End Try
        Try
            rsDaBay.MoveFirst()
            ' Zulauf_Nges and Zulauf_GesN_(TN) are separate keys, each found, updated and checked
            ' on its own. A table that stores total nitrogen under only one of them gets the other
            ' logged as a missing assignment on every run.
            rsDaBay.Find("Parameterzuweisung = 'Zulauf_Nges' ")
            If rsDaBay.EOF = False Then
                rsDaBay.Fields("ck28").Value = "0"
                rsDaBay.Fields("ck27").Value = "1"
                rsDaBay.Fields("ck36").Value = "1"
                rsDaBay.Fields("ck26").Value = "1"
                rsDaBay.Fields("ck23").Value = "1"
                rsDaBay.Fields("ck24").Value = "0"
                rsDaBay.Fields("ck22").Value = "0"
                rsDaBay.Fields("ck25").Value = "0"
                rsDaBay.Fields("ck30").Value = "0"
                rsDaBay.Fields("ck37").Value = "1"
                rsDaBay.Fields("ck29").Value = "1"
                rsDaBay.Fields("ck31").Value = "1"
                rsDaBay.Fields("ck33").Value = "1"
                rsDaBay.Fields("ck34").Value = "0"
                rsDaBay.Fields("ck32").Value = "0"
                rsDaBay.Fields("ck35").Value = "0"
                rsDaBay.Update()
                ParameterFehlt = rsDaBay.Fields("Parameter").Value & ""
            Else
                AnzahlFehler += 1
                objCurrentStream.WriteLine("Zulauf_Nges  -  Parameter Zuweisung fehlt", True)
                ParameterFehlt = "Zulauf_Nges"
            End If
            For a As Integer = 0 To GridJB.Cols.Count - 1
                SuchParameterFehlt = GridJB.Cells(a, 1).Value
                If SuchParameterFehlt = ParameterFehlt Then
                    gefunden = True
                End If
            Next
            If gefunden = False Then
                AnzahlFehler += 1
                objCurrentStream.WriteLine(ParameterFehlt & "  -  Parameter fehlt im Jahresbericht:  ", True)
                ParameterFehlt = ""
            End If
            gefunden = False
        Catch ex As Exception
        End Try
        Try
            rsDaBay.MoveFirst()
            ' The parentheses are part of the key text inside the quoted Find value, so a row
            ' whose key was stored without them does not match and is logged as missing.
            rsDaBay.Find("Parameterzuweisung = 'Zulauf_GesN_(TN)' ")
            If rsDaBay.EOF = False Then
                rsDaBay.Fields("ck28").Value = "0"
                rsDaBay.Fields("ck27").Value = "1"
                rsDaBay.Fields("ck36").Value = "1"
                rsDaBay.Fields("ck26").Value = "1"
                rsDaBay.Fields("ck23").Value = "1"
                rsDaBay.Fields("ck24").Value = "0"
                rsDaBay.Fields("ck22").Value = "0"
                rsDaBay.Fields("ck25").Value = "0"
                rsDaBay.Fields("ck30").Value = "0"
                rsDaBay.Fields("ck37").Value = "1"
                rsDaBay.Fields("ck29").Value = "1"
                rsDaBay.Fields("ck31").Value = "1"
                rsDaBay.Fields("ck33").Value = "1"
                rsDaBay.Fields("ck34").Value = "0"
                rsDaBay.Fields("ck32").Value = "0"
                rsDaBay.Fields("ck35").Value = "0"
                rsDaBay.Update()
                ParameterFehlt = rsDaBay.Fields("Parameter").Value & ""
            Else
                AnzahlFehler += 1
                objCurrentStream.WriteLine("Zulauf_GesN_(TN)  -  Parameter Zuweisung fehlt", True)
                ParameterFehlt = "Zulauf_GesN_(TN)"
            End If
            For a As Integer = 0 To GridJB.Cols.Count - 1
                SuchParameterFehlt = GridJB.Cells(a, 1).Value
                If SuchParameterFehlt = ParameterFehlt Then
                    gefunden = True
                End If
            Next
            If gefunden = False Then
                AnzahlFehler += 1
                objCurrentStream.WriteLine(ParameterFehlt & "  -  Parameter fehlt im Jahresbericht:  ", True)
                ParameterFehlt = ""
            End If
            gefunden = False
        Catch ex As Exception
        End Try
        Try
            rsDaBay.MoveFirst()
            rsDaBay.Find("Parameterzuweisung = 'Zulauf_Pges' ")
            If rsDaBay.EOF = False Then
                rsDaBay.Fields("ck28").Value = "0"
                rsDaBay.Fields("ck27").Value = "1"
                rsDaBay.Fields("ck36").Value = "1"
                rsDaBay.Fields("ck26").Value = "1"
                rsDaBay.Fields("ck23").Value = "1"
                rsDaBay.Fields("ck24").Value = "0"
                rsDaBay.Fields("ck22").Value = "0"
                rsDaBay.Fields("ck25").Value = "0"
                rsDaBay.Fields("ck30").Value = "0"
                rsDaBay.Fields("ck37").Value = "1"
                rsDaBay.Fields("ck29").Value = "1"
                rsDaBay.Fields("ck31").Value = "1"
                rsDaBay.Fields("ck33").Value = "1"
                rsDaBay.Fields("ck34").Value = "0"
                rsDaBay.Fields("ck32").Value = "0"
                rsDaBay.Fields("ck35").Value = "0"
                rsDaBay.Update()
                ParameterFehlt = rsDaBay.Fields("Parameter").Value & ""
            Else
                AnzahlFehler += 1
                objCurrentStream.WriteLine("Zulauf_Pges  -  Parameter Zuweisung fehlt", True)
                ParameterFehlt = "Zulauf_Pges"
            End If
            For a As Integer = 0 To GridJB.Cols.Count - 1
                SuchParameterFehlt = GridJB.Cells(a, 1).Value
                If SuchParameterFehlt = ParameterFehlt Then
                    gefunden = True
                End If
            Next
            If gefunden = False Then
                AnzahlFehler += 1
                objCurrentStream.WriteLine(ParameterFehlt & "  -  Parameter fehlt im Jahresbericht:  ", True)
                ParameterFehlt = ""
            End If
            gefunden = False
        Catch ex As Exception
        End Try
        Try
            rsDaBay.MoveFirst()
            ' Zulauf_Abfiltrierbare_Stoffe is the last inflow key. Its lines are written before
            ' the two blank separator lines that open the outflow part of the log.
            rsDaBay.Find("Parameterzuweisung = 'Zulauf_Abfiltrierbare_Stoffe' ")
            If rsDaBay.EOF = False Then
                rsDaBay.Fields("ck28").Value = "0"
                rsDaBay.Fields("ck27").Value = "1"
                rsDaBay.Fields("ck36").Value = "1"
                rsDaBay.Fields("ck26").Value = "1"
                rsDaBay.Fields("ck23").Value = "1"
                rsDaBay.Fields("ck24").Value = "0"
                rsDaBay.Fields("ck22").Value = "0"
                rsDaBay.Fields("ck25").Value = "0"
                rsDaBay.Fields("ck30").Value = "0"
                rsDaBay.Fields("ck37").Value = "1"
                rsDaBay.Fields("ck29").Value = "1"
                rsDaBay.Fields("ck31").Value = "1"
                rsDaBay.Fields("ck33").Value = "1"
                rsDaBay.Fields("ck34").Value = "0"
                rsDaBay.Fields("ck32").Value = "0"
                rsDaBay.Fields("ck35").Value = "0"
                rsDaBay.Update()
                ParameterFehlt = rsDaBay.Fields("Parameter").Value & ""
            Else
                AnzahlFehler += 1
                objCurrentStream.WriteLine("Zulauf_Abfiltrierbare_Stoffe  -  Parameter Zuweisung fehlt", True)
                ParameterFehlt = "Zulauf_Abfiltrierbare_Stoffe"
            End If
            For a As Integer = 0 To GridJB.Cols.Count - 1
                SuchParameterFehlt = GridJB.Cells(a, 1).Value
                If SuchParameterFehlt = ParameterFehlt Then
                    gefunden = True
                End If
            Next
            If gefunden = False Then
                AnzahlFehler += 1
                objCurrentStream.WriteLine(ParameterFehlt & "  -  Parameter fehlt im Jahresbericht:  ", True)
                ParameterFehlt = ""
            End If
            gefunden = False
        Catch ex As Exception
        End Try

        ' Two blank lines separate the inflow entries from the outflow and flow entries in the
        ' log.
        objCurrentStream.WriteLine("", True)
        ' Example: none of the nine inflow keys has a row in tblBt, and the grid has no empty cell
        ' and no column named after a key. Then each inflow block adds 2, and AnzahlFehler is 18
        ' before the first outflow key is checked.
        objCurrentStream.WriteLine("", True)

        ' Outflow pattern: the same as the inflow pattern except that ck24 and ck34 are set to 1.
        ' All outflow blocks and Abwasserzufluss_l/s use it.
        Try
            rsDaBay.MoveFirst()
            ' The Find value is the full key text, so Ablauf_CSB and Zulauf_CSB match different
            ' rows. Each needs its own row in tblBt to get its flags set.
            rsDaBay.Find("Parameterzuweisung = 'Ablauf_CSB' ")
            If rsDaBay.EOF = False Then
                rsDaBay.Fields("ck28").Value = "0"
                rsDaBay.Fields("ck27").Value = "1"
                rsDaBay.Fields("ck36").Value = "1"
                rsDaBay.Fields("ck26").Value = "1"
                rsDaBay.Fields("ck23").Value = "1"
                rsDaBay.Fields("ck24").Value = "1"
                rsDaBay.Fields("ck22").Value = "0"
                rsDaBay.Fields("ck25").Value = "0"
                rsDaBay.Fields("ck30").Value = "0"
                rsDaBay.Fields("ck37").Value = "1"
                rsDaBay.Fields("ck29").Value = "1"
                rsDaBay.Fields("ck31").Value = "1"
                rsDaBay.Fields("ck33").Value = "1"
                rsDaBay.Fields("ck34").Value = "1"
                rsDaBay.Fields("ck32").Value = "0"
                rsDaBay.Fields("ck35").Value = "0"
                rsDaBay.Update()
                ParameterFehlt = rsDaBay.Fields("Parameter").Value & ""
            Else
                AnzahlFehler += 1
                objCurrentStream.WriteLine("Ablauf_CSB  -  Parameter Zuweisung fehlt", True)
                ParameterFehlt = "Ablauf_CSB"
            End If
            For a As Integer = 0 To GridJB.Cols.Count - 1
                SuchParameterFehlt = GridJB.Cells(a, 1).Value
                If SuchParameterFehlt = ParameterFehlt Then
                    gefunden = True
                End If
            Next
            If gefunden = False Then
                AnzahlFehler += 1
                objCurrentStream.WriteLine(ParameterFehlt & "  -  Parameter fehlt im Jahresbericht:  ", True)
                ParameterFehlt = ""
            End If
            gefunden = False
        Catch ex As Exception
        End Try

        Try
            rsDaBay.MoveFirst()
            rsDaBay.Find("Parameterzuweisung = 'Ablauf_BSB5' ")
            If rsDaBay.EOF = False Then
                rsDaBay.Fields("ck28").Value = "0"
                rsDaBay.Fields("ck27").Value = "1"
                rsDaBay.Fields("ck36").Value = "1"
                rsDaBay.Fields("ck26").Value = "1"
                rsDaBay.Fields("ck23").Value = "1"
                rsDaBay.Fields("ck24").Value = "1"
                rsDaBay.Fields("ck22").Value = "0"
                rsDaBay.Fields("ck25").Value = "0"
                rsDaBay.Fields("ck30").Value = "0"
                rsDaBay.Fields("ck37").Value = "1"
                rsDaBay.Fields("ck29").Value = "1"
                rsDaBay.Fields("ck31").Value = "1"
                rsDaBay.Fields("ck33").Value = "1"
                rsDaBay.Fields("ck34").Value = "1"
                rsDaBay.Fields("ck32").Value = "0"
                rsDaBay.Fields("ck35").Value = "0"
                rsDaBay.Update()
                ParameterFehlt = rsDaBay.Fields("Parameter").Value & ""
            Else
                AnzahlFehler += 1
                ' For this key the missing-assignment line holds only the key text "Ablauf_BSB5",
                ' without the "  -  Parameter Zuweisung fehlt" part that the other blocks add. It
                ' still counts as one problem.
                objCurrentStream.WriteLine("Ablauf_BSB5", True)
                ParameterFehlt = "Ablauf_BSB5"
            End If
            For a As Integer = 0 To GridJB.Cols.Count - 1
                SuchParameterFehlt = GridJB.Cells(a, 1).Value
                If SuchParameterFehlt = ParameterFehlt Then
                    gefunden = True
                End If
            Next
            If gefunden = False Then
                AnzahlFehler += 1
                objCurrentStream.WriteLine(ParameterFehlt & "  -  Parameter fehlt im Jahresbericht:  ", True)
                ParameterFehlt = ""
            End If
            gefunden = False
        Catch ex As Exception
        End Try
        Try
            rsDaBay.MoveFirst()
            rsDaBay.Find("Parameterzuweisung = 'Ablauf_NH4-N' ")
            If rsDaBay.EOF = False Then
                rsDaBay.Fields("ck28").Value = "0"
                rsDaBay.Fields("ck27").Value = "1"
                rsDaBay.Fields("ck36").Value = "1"
                rsDaBay.Fields("ck26").Value = "1"
                rsDaBay.Fields("ck23").Value = "1"
                rsDaBay.Fields("ck24").Value = "1"
                rsDaBay.Fields("ck22").Value = "0"
                rsDaBay.Fields("ck25").Value = "0"
                rsDaBay.Fields("ck30").Value = "0"
                rsDaBay.Fields("ck37").Value = "1"
                rsDaBay.Fields("ck29").Value = "1"
                rsDaBay.Fields("ck31").Value = "1"
                rsDaBay.Fields("ck33").Value = "1"
                rsDaBay.Fields("ck34").Value = "1"
                rsDaBay.Fields("ck32").Value = "0"
                rsDaBay.Fields("ck35").Value = "0"
                rsDaBay.Update()
                ParameterFehlt = rsDaBay.Fields("Parameter").Value & ""
            Else
                AnzahlFehler += 1
                objCurrentStream.WriteLine("Ablauf_NH4-N  -  Parameter Zuweisung fehlt", True)
                ParameterFehlt = "Ablauf_NH4-N"
            End If
            For a As Integer = 0 To GridJB.Cols.Count - 1
                SuchParameterFehlt = GridJB.Cells(a, 1).Value
                If SuchParameterFehlt = ParameterFehlt Then
                    gefunden = True
                End If
            Next
            If gefunden = False Then
                AnzahlFehler += 1
                objCurrentStream.WriteLine(ParameterFehlt & "  -  Parameter fehlt im Jahresbericht:  ", True)
                ParameterFehlt = ""
            End If
            gefunden = False
        Catch ex As Exception
        End Try
        Try
            rsDaBay.MoveFirst()
            rsDaBay.Find("Parameterzuweisung = 'Ablauf_NO3-N' ")
            If rsDaBay.EOF = False Then
                rsDaBay.Fields("ck28").Value = "0"
                rsDaBay.Fields("ck27").Value = "1"
                rsDaBay.Fields("ck36").Value = "1"
                rsDaBay.Fields("ck26").Value = "1"
                rsDaBay.Fields("ck23").Value = "1"
                rsDaBay.Fields("ck24").Value = "1"
                rsDaBay.Fields("ck22").Value = "0"
                rsDaBay.Fields("ck25").Value = "0"
                rsDaBay.Fields("ck30").Value = "0"
                rsDaBay.Fields("ck37").Value = "1"
                rsDaBay.Fields("ck29").Value = "1"
                rsDaBay.Fields("ck31").Value = "1"
                rsDaBay.Fields("ck33").Value = "1"
                rsDaBay.Fields("ck34").Value = "1"
                rsDaBay.Fields("ck32").Value = "0"
                rsDaBay.Fields("ck35").Value = "0"
                rsDaBay.Update()
                ParameterFehlt = rsDaBay.Fields("Parameter").Value & ""
            Else
                AnzahlFehler += 1
                objCurrentStream.WriteLine("Ablauf_NO3-N  -  Parameter Zuweisung fehlt", True)
                ParameterFehlt = "Ablauf_NO3-N"
            End If
            For a As Integer = 0 To GridJB.Cols.Count - 1
                SuchParameterFehlt = GridJB.Cells(a, 1).Value
                If SuchParameterFehlt = ParameterFehlt Then
                    gefunden = True
                End If
            Next
            If gefunden = False Then
                AnzahlFehler += 1
                objCurrentStream.WriteLine(ParameterFehlt & "  -  Parameter fehlt im Jahresbericht:  ", True)
                ParameterFehlt = ""
            End If
            gefunden = False
        Catch ex As Exception
        End Try
        Try
            rsDaBay.MoveFirst()
            rsDaBay.Find("Parameterzuweisung = 'Ablauf_NO2-N' ")
            If rsDaBay.EOF = False Then
                rsDaBay.Fields("ck28").Value = "0"
                rsDaBay.Fields("ck27").Value = "1"
                rsDaBay.Fields("ck36").Value = "1"
                rsDaBay.Fields("ck26").Value = "1"
                rsDaBay.Fields("ck23").Value = "1"
                rsDaBay.Fields("ck24").Value = "1"
                rsDaBay.Fields("ck22").Value = "0"
                rsDaBay.Fields("ck25").Value = "0"
                rsDaBay.Fields("ck30").Value = "0"
                rsDaBay.Fields("ck37").Value = "1"
                rsDaBay.Fields("ck29").Value = "1"
                rsDaBay.Fields("ck31").Value = "1"
                rsDaBay.Fields("ck33").Value = "1"
                rsDaBay.Fields("ck34").Value = "1"
                rsDaBay.Fields("ck32").Value = "0"
                rsDaBay.Fields("ck35").Value = "0"
                rsDaBay.Update()
                ParameterFehlt = rsDaBay.Fields("Parameter").Value & ""
            Else
                AnzahlFehler += 1
                objCurrentStream.WriteLine("Ablauf_NO2-N  -  Parameter Zuweisung fehlt", True)
                ParameterFehlt = "Ablauf_NO2-N"
            End If
            For a As Integer = 0 To GridJB.Cols.Count - 1
                SuchParameterFehlt = GridJB.Cells(a, 1).Value
                If SuchParameterFehlt = ParameterFehlt Then
                    gefunden = True
                End If
            Next
            If gefunden = False Then
                AnzahlFehler += 1
                objCurrentStream.WriteLine(ParameterFehlt & "  -  Parameter fehlt im Jahresbericht:  ", True)
                ParameterFehlt = ""
            End If
            gefunden = False
        Catch ex As Exception
        End Try
        Try
            rsDaBay.MoveFirst()
            ' As on the inflow side, Ablauf_Nges and Ablauf_GesN_(TN) are looked up separately, so
            ' each of the two needs its own assigned row and its own report column.
            rsDaBay.Find("Parameterzuweisung = 'Ablauf_Nges' ")
            If rsDaBay.EOF = False Then
                rsDaBay.Fields("ck28").Value = "0"
                rsDaBay.Fields("ck27").Value = "1"
                rsDaBay.Fields("ck36").Value = "1"
                rsDaBay.Fields("ck26").Value = "1"
                rsDaBay.Fields("ck23").Value = "1"
                rsDaBay.Fields("ck24").Value = "1"
                rsDaBay.Fields("ck22").Value = "0"
                rsDaBay.Fields("ck25").Value = "0"
                rsDaBay.Fields("ck30").Value = "0"
                rsDaBay.Fields("ck37").Value = "1"
                rsDaBay.Fields("ck29").Value = "1"
                rsDaBay.Fields("ck31").Value = "1"
                rsDaBay.Fields("ck33").Value = "1"
                rsDaBay.Fields("ck34").Value = "1"
                rsDaBay.Fields("ck32").Value = "0"
                rsDaBay.Fields("ck35").Value = "0"
                rsDaBay.Update()
                ParameterFehlt = rsDaBay.Fields("Parameter").Value & ""
            Else
                AnzahlFehler += 1
                objCurrentStream.WriteLine("Ablauf_Nges  -  Parameter Zuweisung fehlt", True)
                ParameterFehlt = "Ablauf_Nges"
            End If
            For a As Integer = 0 To GridJB.Cols.Count - 1
                SuchParameterFehlt = GridJB.Cells(a, 1).Value
                If SuchParameterFehlt = ParameterFehlt Then
                    gefunden = True
                End If
            Next
            If gefunden = False Then
                AnzahlFehler += 1
                objCurrentStream.WriteLine(ParameterFehlt & "  -  Parameter fehlt im Jahresbericht:  ", True)
                ParameterFehlt = ""
            End If
            gefunden = False
        Catch ex As Exception
        End Try
        Try
            rsDaBay.MoveFirst()
            rsDaBay.Find("Parameterzuweisung = 'Ablauf_GesN_(TN)' ")
            If rsDaBay.EOF = False Then
                rsDaBay.Fields("ck28").Value = "0"
                rsDaBay.Fields("ck27").Value = "1"
                rsDaBay.Fields("ck36").Value = "1"
                rsDaBay.Fields("ck26").Value = "1"
                rsDaBay.Fields("ck23").Value = "1"
                rsDaBay.Fields("ck24").Value = "1"
                rsDaBay.Fields("ck22").Value = "0"
                rsDaBay.Fields("ck25").Value = "0"
                rsDaBay.Fields("ck30").Value = "0"
                rsDaBay.Fields("ck37").Value = "1"
                rsDaBay.Fields("ck29").Value = "1"
                rsDaBay.Fields("ck31").Value = "1"
                rsDaBay.Fields("ck33").Value = "1"
                rsDaBay.Fields("ck34").Value = "1"
                rsDaBay.Fields("ck32").Value = "0"
                rsDaBay.Fields("ck35").Value = "0"
                rsDaBay.Update()
                ParameterFehlt = rsDaBay.Fields("Parameter").Value & ""
            Else
                AnzahlFehler += 1
                objCurrentStream.WriteLine("Ablauf_GesN_(TN)  -  Parameter Zuweisung fehlt", True)
                ParameterFehlt = "Ablauf_GesN_(TN)"
            End If
            For a As Integer = 0 To GridJB.Cols.Count - 1
                SuchParameterFehlt = GridJB.Cells(a, 1).Value
                If SuchParameterFehlt = ParameterFehlt Then
                    gefunden = True
                End If
            Next
            If gefunden = False Then
                AnzahlFehler += 1
                objCurrentStream.WriteLine(ParameterFehlt & "  -  Parameter fehlt im Jahresbericht:  ", True)
                ParameterFehlt = ""
            End If
            gefunden = False
        Catch ex As Exception
        End Try
        Try
            rsDaBay.MoveFirst()
            ' Example: every key so far has a row whose Parameter appears in the grid. Then
            ' AnzahlFehler is still 0 here, and the log still holds only the header and the two
            ' blank separator lines.
            rsDaBay.Find("Parameterzuweisung = 'Ablauf_Pges' ")
            If rsDaBay.EOF = False Then
                rsDaBay.Fields("ck28").Value = "0"
                rsDaBay.Fields("ck27").Value = "1"
                rsDaBay.Fields("ck36").Value = "1"
                rsDaBay.Fields("ck26").Value = "1"
                rsDaBay.Fields("ck23").Value = "1"
                rsDaBay.Fields("ck24").Value = "1"
                rsDaBay.Fields("ck22").Value = "0"
                rsDaBay.Fields("ck25").Value = "0"
                rsDaBay.Fields("ck30").Value = "0"
                rsDaBay.Fields("ck37").Value = "1"
                rsDaBay.Fields("ck29").Value = "1"
                rsDaBay.Fields("ck31").Value = "1"
                rsDaBay.Fields("ck33").Value = "1"
                rsDaBay.Fields("ck34").Value = "1"
                rsDaBay.Fields("ck32").Value = "0"
                rsDaBay.Fields("ck35").Value = "0"
                rsDaBay.Update()
                ParameterFehlt = rsDaBay.Fields("Parameter").Value & ""
            Else
                AnzahlFehler += 1
                objCurrentStream.WriteLine("Ablauf_Pges  -  Parameter Zuweisung fehlt", True)
                ParameterFehlt = "Ablauf_Pges"
            End If
            For a As Integer = 0 To GridJB.Cols.Count - 1
                SuchParameterFehlt = GridJB.Cells(a, 1).Value
                If SuchParameterFehlt = ParameterFehlt Then
                    gefunden = True
                End If
            Next
            If gefunden = False Then
                AnzahlFehler += 1
                objCurrentStream.WriteLine(ParameterFehlt & "  -  Parameter fehlt im Jahresbericht:  ", True)
                ParameterFehlt = ""
            End If
            gefunden = False
        Catch ex As Exception
        End Try
        Try
            rsDaBay.MoveFirst()
            ' Ablauf_Abfiltrierbare_Stoffe closes the outflow group. The two flow keys that follow
            ' write their log lines directly after it, with no blank line in between.
            rsDaBay.Find("Parameterzuweisung = 'Ablauf_Abfiltrierbare_Stoffe' ")
            If rsDaBay.EOF = False Then
                rsDaBay.Fields("ck28").Value = "0"
                rsDaBay.Fields("ck27").Value = "1"
                rsDaBay.Fields("ck36").Value = "1"
                rsDaBay.Fields("ck26").Value = "1"
                rsDaBay.Fields("ck23").Value = "1"
                rsDaBay.Fields("ck24").Value = "1"
                rsDaBay.Fields("ck22").Value = "0"
                rsDaBay.Fields("ck25").Value = "0"
                rsDaBay.Fields("ck30").Value = "0"
                rsDaBay.Fields("ck37").Value = "1"
                rsDaBay.Fields("ck29").Value = "1"
                rsDaBay.Fields("ck31").Value = "1"
                rsDaBay.Fields("ck33").Value = "1"
                rsDaBay.Fields("ck34").Value = "1"
                rsDaBay.Fields("ck32").Value = "0"
                rsDaBay.Fields("ck35").Value = "0"
                rsDaBay.Update()
                ParameterFehlt = rsDaBay.Fields("Parameter").Value & ""
            Else
                AnzahlFehler += 1
                objCurrentStream.WriteLine("Ablauf_Abfiltrierbare_Stoffe  -  Parameter Zuweisung fehlt", True)
                ParameterFehlt = "Ablauf_Abfiltrierbare_Stoffe"
            End If
            For a As Integer = 0 To GridJB.Cols.Count - 1
                SuchParameterFehlt = GridJB.Cells(a, 1).Value
                If SuchParameterFehlt = ParameterFehlt Then
                    gefunden = True
                End If
            Next
            If gefunden = False Then
                AnzahlFehler += 1
                objCurrentStream.WriteLine(ParameterFehlt & "  -  Parameter fehlt im Jahresbericht:  ", True)
                ParameterFehlt = ""
            End If
            gefunden = False
        Catch ex As Exception
        End Try

        ' Abwasserzufluss_l/s uses the outflow pattern unchanged.
        Try
            rsDaBay.MoveFirst()
            ' The slash is part of the key text, both inside the quoted Find value and in the
            ' column name the grid search looks for when the assignment is missing.
            rsDaBay.Find("Parameterzuweisung = 'Abwasserzufluss_l/s' ")
            If rsDaBay.EOF = False Then
                rsDaBay.Fields("ck28").Value = "0"
                rsDaBay.Fields("ck27").Value = "1"
                rsDaBay.Fields("ck36").Value = "1"
                rsDaBay.Fields("ck26").Value = "1"
                rsDaBay.Fields("ck23").Value = "1"
                rsDaBay.Fields("ck24").Value = "1"
                rsDaBay.Fields("ck22").Value = "0"
                rsDaBay.Fields("ck25").Value = "0"
                rsDaBay.Fields("ck30").Value = "0"
                rsDaBay.Fields("ck37").Value = "1"
                rsDaBay.Fields("ck29").Value = "1"
                rsDaBay.Fields("ck31").Value = "1"
                rsDaBay.Fields("ck33").Value = "1"
                rsDaBay.Fields("ck34").Value = "1"
                rsDaBay.Fields("ck32").Value = "0"
                rsDaBay.Fields("ck35").Value = "0"
                rsDaBay.Update()
                ParameterFehlt = rsDaBay.Fields("Parameter").Value & ""
            Else
                AnzahlFehler += 1
                objCurrentStream.WriteLine("Abwasserzufluss_l/s  -  Parameter Zuweisung fehlt", True)
                ' With no assignment, the grid is searched for "Abwasserzufluss_l/s" itself. A
                ' report column titled with a different flow name does not satisfy this check.
                ParameterFehlt = "Abwasserzufluss_l/s"
            End If
            For a As Integer = 0 To GridJB.Cols.Count - 1
                SuchParameterFehlt = GridJB.Cells(a, 1).Value
                If SuchParameterFehlt = ParameterFehlt Then
                    gefunden = True
                End If
            Next
            If gefunden = False Then
                AnzahlFehler += 1
                objCurrentStream.WriteLine(ParameterFehlt & "  -  Parameter fehlt im Jahresbericht:  ", True)
                ParameterFehlt = ""
            End If
            gefunden = False
        Catch ex As Exception
        End Try
        ' This is the only key that also sets ck28 and ck30 to 1. All other columns match the
        ' outflow pattern.
        Try
            rsDaBay.MoveFirst()
            rsDaBay.Find("Parameterzuweisung = 'Tagesabwasserdurchfluss_m3/d' ")
            If rsDaBay.EOF = False Then
                rsDaBay.Fields("ck28").Value = "1"
                rsDaBay.Fields("ck27").Value = "1"
                rsDaBay.Fields("ck36").Value = "1"
                rsDaBay.Fields("ck26").Value = "1"
                rsDaBay.Fields("ck23").Value = "1"
                rsDaBay.Fields("ck24").Value = "1"
                rsDaBay.Fields("ck22").Value = "0"
                rsDaBay.Fields("ck25").Value = "0"
                rsDaBay.Fields("ck30").Value = "1"
                rsDaBay.Fields("ck37").Value = "1"
                rsDaBay.Fields("ck29").Value = "1"
                rsDaBay.Fields("ck31").Value = "1"
                rsDaBay.Fields("ck33").Value = "1"
                rsDaBay.Fields("ck34").Value = "1"
                rsDaBay.Fields("ck32").Value = "0"
                rsDaBay.Fields("ck35").Value = "0"
                rsDaBay.Update()
                ParameterFehlt = rsDaBay.Fields("Parameter").Value & ""
            Else
                AnzahlFehler += 1
                objCurrentStream.WriteLine("Tagesabwasserdurchfluss_m3/d  -  Parameter Zuweisung fehlt", True)
                ' This is the last possible missing-assignment line of a run. It reads
                ' "Tagesabwasserdurchfluss_m3/d  -  Parameter Zuweisung fehlt".
                ParameterFehlt = "Tagesabwasserdurchfluss_m3/d"
            End If
            For a As Integer = 0 To GridJB.Cols.Count - 1
                SuchParameterFehlt = GridJB.Cells(a, 1).Value
                If SuchParameterFehlt = ParameterFehlt Then
                    gefunden = True
                End If
            Next
            ' This is the last place AnzahlFehler can grow. The value it holds after this check
            ' alone decides whether the log file is opened at the end.
            If gefunden = False Then
                AnzahlFehler += 1
                objCurrentStream.WriteLine(ParameterFehlt & "  -  Parameter fehlt im Jahresbericht:  ", True)
                ParameterFehlt = ""
            End If
            ' No grid search follows this reset. From here on only the stream, the recordset and
            ' the final message remain to be handled.
            gefunden = False
        Catch ex As Exception
        End Try

        ' rsDaBay is released only after the last block, because every block moves the same cursor
        ' with MoveFirst and Find.
        rsDaBay = Nothing
        ' The stream must be closed before Process.Start. Otherwise the last lines may still be
        ' buffered and missing when the file is shown.
        objCurrentStream.Close()
        ' This message appears after every confirmed run that reaches this point, whether or not
        ' errors occurred. The changed flags only take effect after the annual report is
        ' restarted.
        MsgBox("Bitte starten Sie den Jahresbericht neu um die geänderten Einstellungen zu aktivieren." & vbCrLf & _
               "Falls Fehler aufgetreten sind, welche das Betriebstagebuch nicht beheben konnte, dann werden diese nun angezeigt.", , "Betriebstagebuch DaBay-Modul")
        ' Process.Start opens the log with the program associated with .txt files. A run with zero
        ' problems leaves the log on disk unopened.
        If AnzahlFehler > 0 Then Process.Start(strNewFile)

    End Sub
End Class
