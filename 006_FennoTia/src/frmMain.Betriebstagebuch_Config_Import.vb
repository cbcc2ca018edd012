' Imports Excel cell data into the tblBt recordset and handles smaller input and display rules on
' the main form. The import button's handler runs in order: it checks that no Excel process is
' running, asks for a password, picks a file, fills a string grid from the workbook through Excel
' automation, quits Excel, then updates matching rows through ADO. Several mouse, key and
' validation handlers stop TimerAusleseverzBeimStart, restrict text box input, clamp values, or
' keep dependent check boxes consistent. GetControls collects every nested control so that
' Schreibschutzaktivieren can lock or unlock the editable controls by exact type, then re-enable a
' fixed set that must stay usable.
Imports System
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports System.Collections.Generic
Imports OpcLabs.EasyOpc.DataAccess
Imports OpcLabs.EasyOpc.DataAccess.OperationModel
Imports System.EventArgs
Imports System.ComponentModel
Imports Microsoft.VisualBasic
Imports ADODB
Imports Microsoft.Win32


Partial Public Class frmMain
   Inherits System.Windows.Forms.Form

   ''' <summary>
   ''' Sheet data is copied into RückgabeZelle first and Excel is closed before any database write,
   ''' so the recordset is only touched after the workbook has been fully read. Each early Exit Sub
   ''' (Excel running, wrong password, no file, Excel missing, read error) leaves tblBt unchanged.
   ''' </summary>
   Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
      Dim xlApp As Object
      Dim xlBook As Object
      Dim xlSheet As Object
      Dim Zeilenzahl As Integer
      Dim DBNr As String
      Dim TB_Datenp As String
      Dim TB_Einheit As String
      Dim TB_KommaStellen As String
      Dim TB_StandardWert As String
      Dim TB_WertebereichMin As String
      Dim TB_WertebereichMax As String
      Dim TB_Markierung As String
      Dim TB_FormelFaktor As String
      Dim TB_Typ As String
      Dim TB_Filter As String
      Dim TB_CK4 As String
      Dim TB_CK3 As String
      Dim TB_CK9 As String
      Dim TB_CK13 As String
      Dim TB_CK14 As String
      Dim TB_CK28 As String
      Dim TB_CK36 As String
      Dim TB_CK26 As String
      Dim TB_CK27 As String
      Dim TB_CK23 As String
      Dim TB_CK24 As String
      Dim TB_CK37 As String
      Dim TB_CK29 As String
      Dim TB_CK31 As String
      Dim TB_CK33 As String
      Dim TB_CK34 As String
      Dim TB_CK32 As String
      Dim TB_CK20 As String
      Dim TB_CK21 As String
      Dim TB_CK30 As String
      Dim TB_CK22 As String
      Dim Rückgabe As New ArrayList
      Dim i As Integer
      Dim j As Integer
      Dim Passwort As String = ""
      Dim DateiName As String
      ' Indexed as (column, row), both zero-based: column 0 is sheet column A, and row 0 is sheet
      ' row 15. The bounds allow 701 rows; a larger sheet raises an index error inside the read
      ' Try, which quits Excel and reports the message.
      Dim RückgabeZelle(700, 700) As String
      Dim blExcelOpen As Boolean
      ' The import refuses to run beside an open Excel, so the instance it creates and quits is
      ' never one the user is working in.
      blExcelOpen = IsAppRunning("excel.exe", False, eActionState.DoNothing)

      If blExcelOpen = True Then
         MsgBox("MS-Excel ist geöffnet!" & ControlChars.CrLf & "Bitte beenden Sie zuerst diese Instanz", MsgBoxStyle.Information, "Hinweis")
         Exit Sub
      End If
      Passwort = InputBox("Bitte das Kennwort eingeben", "Kennwort", "")
      ' The import proceeds only when the entered text equals the fixed password; Cancel returns
      ' an empty string and also ends here.
      If Passwort = "" Or Passwort <> "24816" Then Exit Sub
      TB_Datenp = ""
      DateiName = ""
      With OpenFileDialog1
         .Filter = ("Datenlogger Config (Excel-Datei)|*.xls")
         .FilterIndex = 1
         .InitialDirectory = My.Application.Info.DirectoryPath
         .Title = "Datenlogger Config  -  Import aus Excel-Datei"
         .FileName = ""     'Vorschlag DateiName
         If .ShowDialog() = DialogResult.OK Then
            DateiName = .FileName
         End If
      End With
      If DateiName = "" Then Exit Sub
      xlApp = Nothing
      xlBook = Nothing
      xlSheet = Nothing

      '############################################################################ Start Excel###
      Try
         ' Because IsAppRunning already ruled out a running Excel, GetObject normally throws, and
         ' the Catch creates the instance.
         xlApp = GetObject(, "Excel.Application")    'MS Excel bereits aktiv?
         xlApp = Nothing   ' the running instance stays the user's; the import uses its own, which it quits
      Catch ex As Exception
         Try
            xlApp = CreateObject("Excel.Application", "")   'Anwendung starten
         Catch ex1 As Exception
            If Sprache = "e" Then
               MsgBox("MS-Excel is not installed!", MsgBoxStyle.Critical, "Error")
            Else
               MsgBox("MS-Excel(c) ist nicht installiert!", MsgBoxStyle.Critical, "Fehler")
            End If
            Exit Sub
         End Try
      End Try

      If xlApp Is Nothing Then xlApp = CreateObject("Excel.Application", "")   'Anwendung starten
      Pause(1.0)
      ' Workbooks.Add with a file path opens a new workbook based on that file as a template, so
      ' the chosen .xls itself is not modified.
      xlBook = xlApp.Workbooks.Add(DateiName)
      xlSheet = xlBook.ActiveSheet

      Try
         ' Scans column B from row 15 down to the first empty cell; Zeilenzahl ends as that empty
         ' row's number. Example: data in rows 15 to 20 gives Zeilenzahl = 21.
         Zeilenzahl = 15
         Do
            TB_Datenp = xlApp.Sheets("Tabelle1").Cells(Zeilenzahl, 2).Value & ""
            If TB_Datenp = "" Then Exit Do
            Zeilenzahl += 1
         Loop

         'Format einlesen++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
         ToolStripProgressBar1.Visible = True
         ' The maximum is set above the number of steps performed, so the bar never reaches the
         ' end during the read.
         ToolStripProgressBar1.Maximum = Zeilenzahl + 5

         ' Reads rows 15 through Zeilenzahl, including the empty stop row. With Zeilenzahl = 21, i
         ' runs 0 to 6 and sheet row 21 lands in RückgabeZelle(*, 6).
         For i = 0 To Zeilenzahl - 15
            ToolStripProgressBar1.PerformStep()
            ' Copies columns A to AY (51 columns), though only the first 32 are used below.
            ' Appending "" turns empty cells into empty strings instead of Nothing.
            For j = 0 To 50
               TB_Datenp = xlApp.Sheets("Tabelle1").Cells(i + 15, j + 1).Value & ""
               RückgabeZelle(j, i) = TB_Datenp
            Next
         Next
         xlApp.Workbooks().close()      'Workbook schliessen
         xlApp.Quit()
         xlApp = Nothing
      Catch EX1 As Exception
         Try
            xlApp.Quit()
         Catch
         End Try
         MsgBox(EX1.Message)
         Exit Sub

      End Try

      'Anwendung(Excel) schliessen ##############################################################
      Try
         ' After the normal path xlApp is already Nothing, so this call throws and the empty Catch
         ' absorbs it; the block only matters if the earlier close did not run.
         xlApp.workbooks.close()
         xlApp = Nothing
      Catch EX As Exception

      End Try

      '#############################################################################################
      '#############################################################################################
      'DB eintragen
      '#############################################################################################
      '#############################################################################################
      rsBtAdo = dbOpenRsTBL(Cn, "tblBt", ADODB.CursorTypeEnum.adOpenDynamic,
                            ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
      ' On an empty table nothing is imported; this check also keeps MoveFirst from running on an
      ' empty recordset.
      If rsBtAdo.EOF = False Then
         ' Row 0 (sheet row 15) is skipped and rows 1 to Zeilenzahl - 15 are used. With Zeilenzahl
         ' = 21 this covers sheet rows 16 to 21, and the empty row 21 is dropped by the Continue
         ' For below.
         For i = 0 To Zeilenzahl - 16
            DBNr = RückgabeZelle(0, i + 1)
            ' The value in column B is the key looked up in field DBNr; a row whose column B is
            ' empty is skipped.
            TB_Datenp = RückgabeZelle(1, i + 1)
            If TB_Datenp = "" Then Continue For
            TB_Einheit = RückgabeZelle(2, i + 1)
            TB_KommaStellen = RückgabeZelle(3, i + 1)
            TB_StandardWert = RückgabeZelle(4, i + 1)
            TB_WertebereichMin = RückgabeZelle(5, i + 1)
            TB_WertebereichMax = RückgabeZelle(6, i + 1)
            TB_Markierung = RückgabeZelle(7, i + 1)
            TB_FormelFaktor = RückgabeZelle(8, i + 1)
            TB_Typ = RückgabeZelle(9, i + 1)
            TB_Filter = RückgabeZelle(10, i + 1)
            TB_CK4 = RückgabeZelle(11, i + 1)
            TB_CK3 = RückgabeZelle(12, i + 1)
            TB_CK9 = RückgabeZelle(13, i + 1)
            TB_CK13 = RückgabeZelle(14, i + 1)
            TB_CK14 = RückgabeZelle(15, i + 1)
            TB_CK28 = RückgabeZelle(16, i + 1)
            TB_CK36 = RückgabeZelle(17, i + 1)
            TB_CK26 = RückgabeZelle(18, i + 1)
            TB_CK27 = RückgabeZelle(19, i + 1)
            TB_CK23 = RückgabeZelle(20, i + 1)
            TB_CK24 = RückgabeZelle(21, i + 1)
            ' From here the column order differs from the order of the declarations: column index
            ' 22 feeds CK22 and index 23 feeds CK30, and the field writes below follow this
            ' mapping.
            TB_CK22 = RückgabeZelle(22, i + 1)
            TB_CK30 = RückgabeZelle(23, i + 1)
            TB_CK37 = RückgabeZelle(24, i + 1)
            TB_CK29 = RückgabeZelle(25, i + 1)
            TB_CK31 = RückgabeZelle(26, i + 1)
            TB_CK33 = RückgabeZelle(27, i + 1)
            TB_CK34 = RückgabeZelle(28, i + 1)
            TB_CK32 = RückgabeZelle(29, i + 1)
            TB_CK20 = RückgabeZelle(30, i + 1)
            TB_CK21 = RückgabeZelle(31, i + 1)

            '#############################################################################################
            'tblBT
            '#############################################################################################
            rsBtAdo.MoveFirst()
            ' Find searches forward from the current record, so MoveFirst is needed for every key;
            ' otherwise a row earlier than the last match would not be found. Single quotes are
            ' doubled so a key such as O'Brien stays a valid criterion string.
            rsBtAdo.Find("DBNr = '" & Replace(TB_Datenp, "'", "''") & "'")

            ' A key with no matching record leaves the cursor at EOF, and that sheet row is
            ' ignored without a message.
            If rsBtAdo.EOF = False Then
               rsBtAdo.Fields.Item("eEinheit").Value = TB_Einheit
               rsBtAdo.Fields.Item("eKommaStellen").Value = TB_KommaStellen
               rsBtAdo.Fields.Item("eStandardWert").Value = TB_StandardWert
               rsBtAdo.Fields.Item("eWertebereichMin").Value = TB_WertebereichMin
               rsBtAdo.Fields.Item("eWertebereichMax").Value = TB_WertebereichMax
               rsBtAdo.Fields.Item("eMarkierung").Value = TB_Markierung
               rsBtAdo.Fields.Item("eFormelFaktor").Value = TB_FormelFaktor
               rsBtAdo.Fields.Item("eTyp").Value = TB_Typ
               rsBtAdo.Fields.Item("TBFilter").Value = TB_Filter
               rsBtAdo.Fields.Item("CK4").Value = TB_CK4
               rsBtAdo.Fields.Item("CK3").Value = TB_CK3
               rsBtAdo.Fields.Item("CK9").Value = TB_CK9
               rsBtAdo.Fields.Item("CK13").Value = TB_CK13
               rsBtAdo.Fields.Item("CK14").Value = TB_CK14
               rsBtAdo.Fields.Item("CK28").Value = TB_CK28
               rsBtAdo.Fields.Item("CK36").Value = TB_CK36
               rsBtAdo.Fields.Item("CK26").Value = TB_CK26
               rsBtAdo.Fields.Item("CK27").Value = TB_CK27
               rsBtAdo.Fields.Item("CK23").Value = TB_CK23
               rsBtAdo.Fields.Item("CK24").Value = TB_CK24
               rsBtAdo.Fields.Item("CK22").Value = TB_CK22
               rsBtAdo.Fields.Item("CK30").Value = TB_CK30
               rsBtAdo.Fields.Item("CK37").Value = TB_CK37
               rsBtAdo.Fields.Item("CK29").Value = TB_CK29
               rsBtAdo.Fields.Item("CK31").Value = TB_CK31
               rsBtAdo.Fields.Item("CK33").Value = TB_CK33
               rsBtAdo.Fields.Item("CK34").Value = TB_CK34
               rsBtAdo.Fields.Item("CK32").Value = TB_CK32
               rsBtAdo.Fields.Item("CK20").Value = TB_CK20
               rsBtAdo.Fields.Item("CK21").Value = TB_CK21

               ' Each matched record is saved on its own, so rows written before a later failure
               ' stay saved.
               rsBtAdo.Update()
            End If

         Next
      End If


      ' rsBtAdo is shared form state, so it is closed and cleared here rather than left open for
      ' other code.
      rsBtAdo.Close()
      rsBtAdo = Nothing

      '############################################################################################################################################
      'Ende tblBt eintragen
      '############################################################################################################################################

      ToolStripProgressBar1.Visible = False
      MsgBox("Zur Übernahme der Einstellungen muss der DALTETEC Datenlogger neu gestartet werden.", MsgBoxStyle.Information, "DALTETEC Datenlogger")
   End Sub

   ''' <summary>
   ''' Interacting with any of the three start read-out check boxes stops TimerAusleseverzBeimStart
   ''' and hides the status label, the same as clicking the label.
   ''' </summary>
   Private Sub cbLoggerBeimStartAuslesenTB_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbLoggerBeimStartAuslesenTB.MouseUp
      TimerAusleseverzBeimStart.Stop()
      ToolStripStatusLabel1.Visible = False
   End Sub

   Private Sub cbLoggerBeimStartAuslesenSB_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbLoggerBeimStartAuslesenSB.MouseUp
      TimerAusleseverzBeimStart.Stop()
      ToolStripStatusLabel1.Visible = False
   End Sub

   Private Sub cbLoggerBeimStartAuslesen_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbLoggerBeimStartAuslesen.MouseUp
      TimerAusleseverzBeimStart.Stop()
      ToolStripStatusLabel1.Visible = False
   End Sub


   Private Sub RBAlleMinutenTB_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RBAlleMinutenTB.MouseUp
      ' The timer is started only when this click leaves the radio button checked.
      If RBAlleMinutenTB.Checked = True Then TimerAbfrageZeitenTB.Start()
   End Sub

   ''' <summary>
   ''' Only digits and Backspace get through; any other key is swallowed. Pasted text bypasses this,
   ''' which the Validating handler covers.
   ''' </summary>
   Private Sub txtZyklusStartMinuteTB_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtZyklusStartMinuteTB.KeyPress
      Select Case e.KeyChar
         Case ControlChars.Back, "0", "1", "2", "3", "4", "5", "6", "7", "8", "9"
         Case Else
            e.Handled = True
      End Select
   End Sub

   Private Sub txtZyklusStartMinuteTB_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtZyklusStartMinuteTB.Validating
      ' Non-numeric text becomes "0", and values above 59 are clamped, for example "75" becomes
      ' "59".
      If IsNumeric(txtZyklusStartMinuteTB.Text) = True Then
         If CInt(txtZyklusStartMinuteTB.Text) > 59 Then txtZyklusStartMinuteTB.Text = "59"
      Else
         txtZyklusStartMinuteTB.Text = "0"
      End If
   End Sub

   ''' <summary>
   ''' Same digit-only filter as the TB minute box.
   ''' </summary>
   Private Sub txtZyklusStartMinuteSB_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtZyklusStartMinuteSB.KeyPress
      Select Case e.KeyChar
         Case ControlChars.Back, "0", "1", "2", "3", "4", "5", "6", "7", "8", "9"
         Case Else
            e.Handled = True
      End Select
   End Sub

   Private Sub txtZyklusStartMinuteSB_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtZyklusStartMinuteSB.Validating
      ' Same clamping as the TB minute box: non-numeric becomes "0", above 59 becomes "59".
      If IsNumeric(txtZyklusStartMinuteSB.Text) = True Then
         If CInt(txtZyklusStartMinuteSB.Text) > 59 Then txtZyklusStartMinuteSB.Text = "59"
      Else
         txtZyklusStartMinuteSB.Text = "0"
      End If
   End Sub


   ''' <summary>
   ''' Same digit-only filter as the TB minute box.
   ''' </summary>
   Private Sub txtZyklusStartMinuteMB_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtZyklusStartMinuteMB.KeyPress
      Select Case e.KeyChar
         Case ControlChars.Back, "0", "1", "2", "3", "4", "5", "6", "7", "8", "9"
         Case Else
            e.Handled = True
      End Select
   End Sub

   Private Sub txtZyklusStartMinuteMB_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtZyklusStartMinuteMB.Validating
      ' Same clamping as the TB minute box: non-numeric becomes "0", above 59 becomes "59".
      If IsNumeric(txtZyklusStartMinuteMB.Text) = True Then
         If CInt(txtZyklusStartMinuteMB.Text) > 59 Then txtZyklusStartMinuteMB.Text = "59"
      Else
         txtZyklusStartMinuteMB.Text = "0"
      End If
   End Sub

   Private Sub rbUhrzeitSB_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles rbUhrzeitSB.MouseUp
      If rbUhrzeitSB.Checked = True Then
         ' In clock-time mode there is no computed next cycle, so the label shows a dash.
         lbNextZykSB.Text = "-"
      End If
   End Sub

   Private Sub RBUhrzeitTB_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RBUhrzeitTB.MouseUp
      If RBUhrzeitTB.Checked = True Then
         lbNextZykTB.Text = "-"
      End If
   End Sub

   Private Sub cbAbDatumEinlesenTB_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbAbDatumEinlesenTB.MouseUp
      ' Checking this box turns time control off; ZeitsteuerungTB_Merker records that it was on
      ' before, and is left untouched if it was already off.
      If cbAbDatumEinlesenTB.Checked = True Then
         If CBZeitsteuerungTB.Checked = True Then
            ZeitsteuerungTB_Merker = True
            CBZeitsteuerungTB.Checked = False
         End If
         CBZeitsteuerungTB.Checked = False
      End If
   End Sub

   Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
      ' SchleifeExit is a shared flag set here and read elsewhere; unchecking cbAbDatumEinlesenTB
      ' ends the date-based read-in mode in the UI.
      SchleifeExit = True
      cbAbDatumEinlesenTB.Checked = False
   End Sub

   Private Sub cbMBWertÜberschreiben_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbMBWertÜberschreiben.CheckedChanged
      ' Red text marks the overwrite option while it is checked.
      If cbMBWertÜberschreiben.Checked = True Then
         cbMBWertÜberschreiben.ForeColor = Color.Red
      Else
         cbMBWertÜberschreiben.ForeColor = Color.Black
      End If
   End Sub

   Private Sub cbBeiStart3TageVorherAuslesen_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbBeiStart3TageVorherAuslesen.CheckedChanged
      'wenn der andere nicht angehakt ist kann der hiernicht angehakt sein
      If cbLoggerBeimStartAuslesenTB.Checked = False Then cbBeiStart3TageVorherAuslesen.Checked = False
   End Sub

   ''' <summary>
   ''' Clearing the parent box also clears the dependent three-days box, so the two handlers
   ''' together keep the child unchecked whenever the parent is.
   ''' </summary>
   Private Sub cbLoggerBeimStartAuslesenTB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbLoggerBeimStartAuslesenTB.CheckedChanged
      If cbLoggerBeimStartAuslesenTB.Checked = False Then cbBeiStart3TageVorherAuslesen.Checked = False
   End Sub

   Private Sub ToolStripStatusLabel1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripStatusLabel1.Click
      ToolStripStatusLabel1.Text = ""
      ToolStripStatusLabel1.Visible = False
      ' Clicking the status text dismisses it and stops the timer that would otherwise drive it.
      TimerAusleseverzBeimStart.Stop()
   End Sub

   Private Sub TextBox2_KeyPress1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txErgMalFaktor.KeyPress
      Select Case e.KeyChar
         ' Allows digits, minus, comma (the decimal separator) and Backspace; an entry such as
         ' "1,,2" is still possible and is reset by the Validated handler.
         Case ControlChars.Back, ",", "-", "0", "1", "2", "3", "4", "5", "6", "7", "8", "9"
         Case Else
            e.Handled = True
      End Select
   End Sub

   Private Sub txErgMalFaktor_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txErgMalFaktor.Validated
      ' Any entry that IsNumeric rejects in the current culture falls back to the neutral factor
      ' "1".
      If Not IsNumeric(txErgMalFaktor.Text) Then txErgMalFaktor.Text = "1"
   End Sub

   ''' <summary>
   ''' Walks the control tree depth-first, adding each parent before its children, so the list holds
   ''' every control at any nesting depth, not just the form's direct children.
   ''' </summary>
   Private Function GetControls(ByVal owner As Control) As List(Of Control)
      Dim temp As New List(Of Control)()
      Dim ctrl As Control
      For Each ctrl In owner.Controls
         temp.Add(ctrl)
         If (ctrl.HasChildren) Then temp.AddRange(GetControls(ctrl))
      Next
      Return temp
   End Function

   ''' <summary>
   ''' Locks editing when either protection box is checked, otherwise unlocks it; the same pass
   ''' decides both directions.
   ''' </summary>
   Sub Schreibschutzaktivieren()
      Dim con As Control
      Dim allControls As New List(Of Control)()
      Dim cnt As Integer
      Dim z As Integer
      Try
         allControls = GetControls(Me)
         cnt = allControls.Count
         z = 0
         If cbSchreibschutz.Checked = True Or cbDLSchreibschutzAdmin.Checked = True Then
            For z = 0 To cnt - 1
               con = allControls(z)
               ' GetType Is compares exact types, so a control of a class derived from one of
               ' these seven types is left as it is. Labels, panels and tab pages are never
               ' changed, so containers stay enabled.
               If con.GetType() Is GetType(CheckBox) Then
                  con.Enabled = False
               ElseIf con.GetType() Is GetType(RadioButton) Then
                  con.Enabled = False
               ElseIf con.GetType() Is GetType(TextBox) Then
                  con.Enabled = False
               ElseIf con.GetType() Is GetType(ComboBox) Then
                  con.Enabled = False
               ElseIf con.GetType() Is GetType(MaskedTextBox) Then
                  con.Enabled = False
               ElseIf con.GetType() Is GetType(Button) Then
                  con.Enabled = False
               ElseIf con.GetType() Is GetType(NumericUpDown) Then
                  con.Enabled = False
               End If
            Next z
            ' ListView1SperreFlag tells the other code that the list view is locked; the grey
            ' background is its only visual sign.
            ListView1SperreFlag = True
            ListView1.BackColor = Color.WhiteSmoke
         Else
            For z = 0 To cnt - 1
               con = allControls(z)
               If con.GetType() Is GetType(CheckBox) Then
                  con.Enabled = True
               ElseIf con.GetType() Is GetType(RadioButton) Then
                  con.Enabled = True
               ElseIf con.GetType() Is GetType(TextBox) Then
                  con.Enabled = True
               ElseIf con.GetType() Is GetType(ComboBox) Then
                  con.Enabled = True
               ElseIf con.GetType() Is GetType(MaskedTextBox) Then
                  con.Enabled = True
               ElseIf con.GetType() Is GetType(Button) Then
                  con.Enabled = True
               ElseIf con.GetType() Is GetType(NumericUpDown) Then
                  con.Enabled = True
               End If
            Next z
            ListView1SperreFlag = False
            ListView1.BackColor = Color.White
         End If
         ' The loop also disabled the protection check boxes and admin controls themselves, so
         ' they are switched back on in both branches; otherwise the user could never turn
         ' protection off again.
         cbSchreibschutz.Enabled = True
         cbTypAlle.Enabled = True
         ButtonSofort.Enabled = True
         ButtonSofortTB.Enabled = True
         ButtonSofortSB.Enabled = True
         Button4.Enabled = True
         btINIConfig.Enabled = True
         btAdministrator.Enabled = True
         tbPWAdminZugang.Enabled = True
         cbDLSchreibschutzAdmin.Enabled = True
         tbAdminPW.Enabled = True

      Catch ex As Exception


      End Try
   End Sub


End Class
