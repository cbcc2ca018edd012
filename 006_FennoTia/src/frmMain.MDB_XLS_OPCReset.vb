' Drives the source-file and OPC-reset controls on the main form. Key filters and a Validating
' handler restrict what can be typed into the factor and column boxes. Two file pickers store an
' Access or Excel source path, then call inOPCDBspeichern. The test buttons and date-picker key
' releases re-run WertHolenAusQuelleTest_MDB or _XLS. The XLS type choice switches the inputs
' between cell addresses and column numbers. A timer hands work to OPCFertigeWerteFürDB once its
' start delay has passed, and OPCReset, reached after a confirmation, stops that timer, clears
' counters and fault tracking, and deletes the item, tank and system value files along with their
' in-memory copies.
Imports System.IO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Dim Declaration"
    '++++++++++++++ppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppp'
    '++++++++++++++ppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppp'
    Private TimerOPCaktualisierenStartDelayCount As Integer 'Zähler für einen Mindestzeitvorlauf bei einer OPC-Aktualisierung
    ''' <summary>
    ''' Set to the current time by OPCReset, so it records when the last reset happened.
    ''' </summary>
    Private PausenZeitStart As DateTime
    '++++++++++++++ppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppp'
    Private strOPCStörungDatumAlt As String             'Datum, zu dem eine Störung aufgetreten ist/ aufgetreten war
    Private strOPCStörungTextAlt As String              'OPC-Störung, auf die gewartet wird bzw. die aufgetreten ist
    ''' <summary>
    ''' OPCReset puts this back to 0 together with the two fields above, so a fault seen after a
    ''' reset is counted from zero.
    ''' </summary>
    Private intOPCStörungAnz As Integer                 'Anzahl der Störung, wird hochgezählt wenn keine mehr vorkommt, wird wieder gelöscht (kann nur vom Administrator ausgeführt werden !!!)
    '++++++++++++++ppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppppp'
#End Region


    ''' <summary>
    ''' Lets through only backspace, comma, minus and digits, so the factor is typed with a comma as
    ''' decimal separator; for example "1,5" is accepted but "1.5" loses its dot.
    ''' </summary>
    Private Sub txtOPCfaktor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtOPCfaktor.KeyPress
        Select Case e.KeyChar
            Case Chr(Keys.Back), ","c, "-"c, "0"c To "9"c 'Chr(8)
            Case Else
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Only the exact texts "0" and "" are replaced with "1" when focus leaves; other values such
    ''' as "0,0" or "-" stay as typed.
    ''' </summary>
    Private Sub txtOPCfaktor_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtOPCfaktor.Validating
        If txtOPCfaktor.Text = "0" Or txtOPCfaktor.Text = "" Then txtOPCfaktor.Text = "1"
    End Sub

    ''' <summary>
    ''' Releasing the mouse on the all-parameters option blanks the single-parameter choice.
    ''' </summary>
    Private Sub RBAlleParameter_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RBAlleParameter.MouseUp
        CBEinParameter.Text = ""
    End Sub

    ''' <summary>
    ''' Same as above for the TB variant of the parameter choice.
    ''' </summary>
    Private Sub RBAlleParameterTB_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RBAlleParameterTB.MouseUp
        CBEinParameterTB.Text = ""
    End Sub

    ''' <summary>
    ''' The checkbox text is red while overwriting is on and black otherwise.
    ''' </summary>
    Private Sub CBWertÜberschreiben_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBWertÜberschreiben.CheckedChanged
        If CBWertÜberschreiben.Checked = True Then
            CBWertÜberschreiben.ForeColor = Color.Red
        Else : CBWertÜberschreiben.ForeColor = Color.Black
        End If
    End Sub

    Private Sub RBEinParameter_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RBEinParameter.CheckedChanged
    End Sub

    ''' <summary>
    ''' The start folder is the text box value only if that value is an existing directory. A full
    ''' file path, as stored below, fails Directory.Exists, so the dialog then opens in the
    ''' application folder.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim strInitialDir As String
        Dim strFileName As String = ""
        Dim OpenFileDialog1 As OpenFileDialog

        If Me.txtQuellpfad_MDB.Text = "" Then
            strInitialDir = My.Application.Info.DirectoryPath
        ElseIf Not (System.IO.Directory.Exists(Me.txtQuellpfad_MDB.Text)) Then
            strInitialDir = My.Application.Info.DirectoryPath
        Else
            strInitialDir = Me.txtQuellpfad_MDB.Text
        End If

        ' Reuses the form's own dialog component; setting the local variable to Nothing later only
        ' drops this reference.
        OpenFileDialog1 = Me.OpenFileDialog1

        ' Sprache "e" selects English dialog texts, any other value German; both offer .mdb first,
        ' then .accdb, then all files.
        If Sprache = "e" Then
            OpenFileDialog1.Filter = "Source database (*.mdb) |*.mdb|Source database (*.accdb) |*.accdb|All Files (*.*)|*.*"
            OpenFileDialog1.FilterIndex = 1
            OpenFileDialog1.InitialDirectory = strInitialDir
            OpenFileDialog1.Title = "Path to Source database"
        Else
            OpenFileDialog1.Filter = "Quell-Datenbank (*.mdb) |*.mdb|Quell-Datenbank (*.accdb) |*.accdb|Alle Dateien (*.*)|*.*"
            OpenFileDialog1.FilterIndex = 1
            OpenFileDialog1.InitialDirectory = strInitialDir
            OpenFileDialog1.Title = "Pfad zur Quelldatei"
        End If

        ' Cleared so a name from an earlier use of the shared dialog is not preselected.
        OpenFileDialog1.FileName = ""

        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            strFileName = OpenFileDialog1.FileName
        End If

        OpenFileDialog1 = Nothing

        ' A cancelled dialog leaves the path box unchanged and skips saving.
        If strFileName = "" Then Exit Sub
        Me.txtQuellpfad_MDB.Text = strFileName

        ' Stores the new source path right after it is set.
        inOPCDBspeichern()
    End Sub

    ''' <summary>
    ''' Runs the test read, then returns focus to the date picker so the next key release there
    ''' triggers another test.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        WertHolenAusQuelleTest_MDB()
        DateTimePickerMDB.Focus()
    End Sub

    ''' <summary>
    ''' Fires on every key release in the picker, so each date step by keyboard re-reads the source
    ''' value.
    ''' </summary>
    Private Sub DateTimePickerMDB_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePickerMDB.KeyUp
        WertHolenAusQuelleTest_MDB()
    End Sub

    ''' <summary>
    ''' Same flow as Button5 but for Excel sources, with .xls and .xlsx filters and the XLS path
    ''' box.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Dim strInitialDir As String
        Dim strFileName As String = ""
        Dim OpenFileDialog1 As OpenFileDialog

        If Me.txtQuellpfad_XLS.Text = "" Then
            strInitialDir = My.Application.Info.DirectoryPath
        ElseIf Not (System.IO.Directory.Exists(Me.txtQuellpfad_XLS.Text)) Then
            strInitialDir = My.Application.Info.DirectoryPath
        Else
            strInitialDir = Me.txtQuellpfad_XLS.Text
        End If

        OpenFileDialog1 = Me.OpenFileDialog1

        If Sprache = "e" Then
            OpenFileDialog1.Filter = "Source file (*.xls) |*.xls|Source file (*.xlsx) |*.xlsx|All files (*.*)|*.*"
            OpenFileDialog1.FilterIndex = 1
            OpenFileDialog1.InitialDirectory = strInitialDir
            OpenFileDialog1.Title = "Path to Source file"
        Else
            OpenFileDialog1.Filter = "Quell-Datei (*.xls) |*.xls|Quell-Datei (*.xlsx) |*.xlsx|Alle Dateien (*.*)|*.*"
            OpenFileDialog1.FilterIndex = 1
            OpenFileDialog1.InitialDirectory = strInitialDir
            OpenFileDialog1.Title = "Pfad zur Quelldatei"
        End If
        OpenFileDialog1.FileName = ""

        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            strFileName = OpenFileDialog1.FileName
        End If

        OpenFileDialog1 = Nothing

        If strFileName = "" Then Exit Sub
        Me.txtQuellpfad_XLS.Text = strFileName

        inOPCDBspeichern()
    End Sub

    Private Sub Label57_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label57.Click

    End Sub

    Private Sub Label51_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblErmittelterWertXLS.Click

    End Sub

    ''' <summary>
    ''' Runs the XLS test read and puts focus back on the XLS date picker.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        WertHolenAusQuelleTest_XLS()
        DateTimePickerXLS.Focus()
    End Sub


    ''' <summary>
    ''' Re-reads the XLS value after each key release in the date picker.
    ''' </summary>
    Private Sub DateTimePickerXLS_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePickerXLS.KeyUp
        WertHolenAusQuelleTest_XLS()
    End Sub

    ''' <summary>
    ''' Column numbers accept only digits and backspace; comma and minus are also blocked here.
    ''' </summary>
    Private Sub txtXLSparameterSpalte_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtXLSparameterSpalte.KeyPress
        Select Case e.KeyChar
            Case Chr(Keys.Back), "0"c To "9"c 'Chr(8)
            Case Else
                ' Blockiert die Eingabe aller anderen Zeichen
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Same digit-only filter for the date column number.
    ''' </summary>
    Private Sub txtXLSdatumSpalte_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtXLSdatumSpalte.KeyPress
        Select Case e.KeyChar
            Case Chr(Keys.Back), "0"c To "9"c 'Chr(8)
            Case Else
                ' Blockiert die Eingabe aller anderen Zeichen
                e.Handled = True
        End Select
    End Sub


    ''' <summary>
    ''' Types ending in "_1" take cell addresses such as B2, and types ending in "_2" take numeric
    ''' columns such as 11. Each branch swaps which pair of boxes is visible and relabels them, and
    ''' any other type text leaves the labels and boxes as they were.
    ''' </summary>
    Private Sub CBTypXLS_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBTypXLS.SelectedValueChanged
        If Sprache = "e" Then
            If CBTypXLS.Text = "xls_1" Or CBTypXLS.Text = "xlsx_1" Then
                Label57.Text = "Cell, which contains the measured value (e.g. B2)"
                Label56.Text = "Cell, which contains the date (e.g. A2)"
                Me.txtXLSparameterSpalte.Visible = False
                Me.txtXLSdatumSpalte.Visible = False
                Me.txtXLSparameterZelle.Visible = True
                Me.txtXLSdatumZelle.Visible = True
            ElseIf CBTypXLS.Text = "xls_2" Or CBTypXLS.Text = "xlsx_2" Then
                Label57.Text = "Column No. of parameter (e.g. 11)"
                Label56.Text = "Column No. of Date (e.g. 1)"
                Me.txtXLSparameterSpalte.Visible = True
                Me.txtXLSdatumSpalte.Visible = True
                Me.txtXLSparameterZelle.Visible = False
                Me.txtXLSdatumZelle.Visible = False
            End If
        Else
            If CBTypXLS.Text = "xls_1" Or CBTypXLS.Text = "xlsx_1" Then
                Label57.Text = "Zelle, die den Messwert enthält (z.B. B2)"
                Label56.Text = "Zelle, die das Einlesedatum enthält (z.B. A2)"
                Me.txtXLSparameterSpalte.Visible = False
                Me.txtXLSdatumSpalte.Visible = False
                Me.txtXLSparameterZelle.Visible = True
                Me.txtXLSdatumZelle.Visible = True
            ElseIf CBTypXLS.Text = "xls_2" Or CBTypXLS.Text = "xlsx_2" Then
                Label57.Text = "SpaltenNr. vom Parameter (z.B. 11)"
                Label56.Text = "SpaltenNr. vom Datum (z.B. 1)"
                Me.txtXLSparameterSpalte.Visible = True
                Me.txtXLSdatumSpalte.Visible = True
                Me.txtXLSparameterZelle.Visible = False
                Me.txtXLSdatumZelle.Visible = False
            End If
        End If
    End Sub


    ''' <summary>
    ''' Each tick adds one; ticks 1 and 2 leave the count at 1 and 2 and do nothing, and from tick 3
    ''' (count 3 &gt; 2) every tick calls OPCFertigeWerteFürDB.
    ''' </summary>
    Private Sub TimerOPCaktualisieren_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerOPCaktualisieren.Tick
        TimerOPCaktualisierenStartDelayCount = TimerOPCaktualisierenStartDelayCount + 1

        If TimerOPCaktualisierenStartDelayCount > 2 Then
            OPCFertigeWerteFürDB()
        End If

    End Sub

    ''' <summary>
    ''' The dialog's default button is No, so pressing Enter keeps the day's data.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        If Sprache = "e" Then
            If vbNo = MsgBox("Note !" & vbNewLine & "This action deletes the determined OPC- data of the day" & vbNewLine & _
                "Delete data of the day ? ", vbQuestion + vbYesNo + vbDefaultButton2, "Note !") Then
                Exit Sub
            End If
        Else
            If vbNo = MsgBox("Hinweis !" & vbNewLine & "Diese Aktion löscht die ermittelten OPC-Tagesdaten" & vbNewLine & _
                "Tagesdaten löschen? ", vbQuestion + vbYesNo + vbDefaultButton2, "Achtung !") Then
                Exit Sub
            End If
        End If

        ' After the reset, the OPCParameter, OPCServer and OPCItem settings under the AktuBTB2
        ' section of DALTETECBtNet are saved as empty strings.
        Me.OPCReset()

        ' für gesamtes System
        SaveSetting("DALTETECBtNet", AktuBTB2, "OPCParameter", "")
        SaveSetting("DALTETECBtNet", AktuBTB2, "OPCServer", "")
        SaveSetting("DALTETECBtNet", AktuBTB2, "OPCItem", "")

    End Sub

    'Neue Reset Funktion OPC-Zähler Zurücksetzen
    Public Sub OPCReset()
        ' Stops the refresh timer; nothing in this method starts it again.
        Me.TimerOPCaktualisieren.Stop()

        Me.PausenZeitStart = Now()

        ' Clears the update counter that sits beside the item values being discarded below.
        Me.OPCUpdAnz = 0

        ' Restores the default caption of the item-values label in the current language.
        If Sprache = "e" Then
            Label38.Text = "Recorded OPC item values"
        Else
            Me.Label38.Text = "Erfasste OPC Item Werte"
        End If

        Me.txtErfassteItem.Text = ""
        Me.txtAusgabeWert.Text = ""

        ' Clearing the stored fault date, text and count means the next fault is treated as new.
        Me.strOPCStörungDatumAlt = ""
        Me.strOPCStörungTextAlt = ""
        Me.intOPCStörungAnz = 0

        'OPC-Dateien Löschen
        'OPC-Item-Werte-Dateien löschen
        Dim outFile1 As FileInfo = New FileInfo(Me.OPCDatei)
        ' Each category has a plain file and a CSV file, and each is deleted only when it exists.
        If outFile1.Exists Then
            File.Delete(Me.OPCDatei)
        End If
        Dim outFile2 As FileInfo = New FileInfo(Me.OPCDatei2) 'Typ CSV
        If outFile2.Exists Then
            File.Delete(Me.OPCDatei2)
        End If

        'Array leeren
        Array.Clear(Me.OPCAusgabeTextArr, 0, Me.OPCAusgabeTextArr.Length)
        ' Array.Clear keeps the text array's length but resets every entry to its default, while
        ' the value list copy is emptied to zero items.
        Me.OPCAusgabeWertArrLCopy.Clear()

        'OPC-Tank-Werte-Dateien löschen
        Dim outFileTB1 As FileInfo = New FileInfo(Me.OPCDateiTB)
        ' Tank-value files go the same way; only their list copy is cleared, as no text array is
        ' touched for tanks.
        If outFileTB1.Exists Then
            File.Delete(Me.OPCDateiTB)
        End If
        Dim outFileTB2 As FileInfo = New FileInfo(Me.OPCDateiTB2) 'Typ CSV
        If outFileTB2.Exists Then
            File.Delete(Me.OPCDateiTB2)
        End If

        'Array leeren
        Me.OPCAusgabeWertArrLCopyTB.Clear()

        ' OPC-System-Werte-Dateien löschen
        Dim outFileSB1 As FileInfo = New FileInfo(Me.OPCDateiSB)
        ' System-value files and their list copy are cleared last, in the same pattern as items
        ' and tanks.
        If outFileSB1.Exists Then
            File.Delete(Me.OPCDateiSB)
        End If
        Dim outFileSB2 As FileInfo = New FileInfo(Me.OPCDateiSB2) 'Typ CSV
        If outFileSB2.Exists Then
            File.Delete(Me.OPCDateiSB2)
        End If

        'Array leeren
        Me.OPCAusgabeWertArrLCopySB.Clear()

    End Sub

End Class
