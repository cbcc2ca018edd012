' Fills the main form's import-settings controls from the tblOPC row whose DBNr matches
' selLV1DBNr, and keeps three numeric text boxes from holding a bare zero. ausOPCLaden opens
' rsOPCAdo and finds the row. When EXDatenEin is "1", it branches on EXDatenTyp into CSV,
' database, Excel or OPC handling. Each branch selects its TabControl6 page, blanks the other type
' combo boxes and copies fields into its controls. The chosen target is also written into column 4
' of the ListView1 item at selLV1Idx, so both selLV1Idx and selLV1DBNr must be set before the
' call.
Imports System.IO
Imports FennoTia.DllForms

Partial Public Class frmMain
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Only Backspace and the digits 0 to 9 reach TextBox5; any other typed character, such as a
  ''' minus sign, decimal separator or letter, is marked handled and dropped.
  ''' </summary>
  Private Sub TextBox5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox5.KeyPress
    Select Case e.KeyChar
      ' The empty Case lets these characters through unchanged.
      Case ControlChars.Back, "0"c To "9"c
      Case Else : e.Handled = True
    End Select
  End Sub



  ''' <summary>
  ''' A box whose whole text is exactly "0" is rejected with a beep and emptied; "00" or "10" pass
  ''' because the whole text is compared.
  ''' </summary>
  Private Sub TextBox3_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox3.Leave
    If TextBox3.Text = "0" Then Beep() : TextBox3.Text = ""
  End Sub

  Private Sub TextBox4_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox4.Leave
    If TextBox4.Text = "0" Then Beep() : TextBox4.Text = ""
  End Sub
  Private Sub TextBox5_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox5.Leave
    If TextBox5.Text = "0" Then Beep() : TextBox5.Text = ""
  End Sub

  Public Sub ausOPCLaden()
    Dim strEXDatenEin As String
    Dim idx0 As Integer
    Dim strquellverzeichnis As String = ""
    Label22.Text = ""
    LabelErmittelterWert.Text = ""

    Dim strQuellDatei As String
    Dim CSVVerdichtung As String
    Dim eTyp As String
    Dim Opt0 As String
    Dim sIdx As String = ""


    ' The client-side cursor loads tblOPC so the row can be located with Find below.
    rsOPCAdo = dbOpenRsTBL(Cn, "tblOPC", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

    ' Find searches forward from the current row, so the cursor is moved to the first row; on an
    ' empty table EOF is already true and the move is skipped.
    If Not rsOPCAdo.EOF Then rsOPCAdo.MoveFirst()
    ' selLV1DBNr is wrapped in quotes, so DBNr is matched as text; if no row matches, EOF stays
    ' true.
    rsOPCAdo.Find("DBNr = '" & selLV1DBNr & "'")

    If Not rsOPCAdo.EOF Then

      ' Clears values left over from the previously selected entry before the row is copied in.
      AlleEingabefelderClear()

      ' Appending "" turns a DBNull field into an empty string; any value other than "1" leaves
      ' every input field cleared.
      strEXDatenEin = rsOPCAdo.Fields("EXDatenEin").Value & "" 'Datenmeldung
      If Not strEXDatenEin = "1" Then
        AlleEingabefelderClear()
      Else

        ' The type is lowercased so the checks below ignore case; they compare only the first
        ' three characters, so "CSV_4" becomes "csv" and matches.
        eTyp = LCase(rsOPCAdo.Fields("EXDatenTyp").Value & "")
        txBemerkungen.Text = rsOPCAdo.Fields("OPCBemerkungen").Value & ""

        If Strings.Left(LCase(eTyp), 3) = LCase("CSV") Then 'CSV

          CBTypDB.Text = "" : CBTypXLS.Text = "" : CBTypOPC.Text = ""
          TabControl6.SelectTab(0)
          CBTypCSV.Text = rsOPCAdo.Fields("EXDatenTyp").Value & ""
          CBZielCSV.Text = rsOPCAdo.Fields("EXDatenZiel").Value & ""
          CBTrenner.Text = rsOPCAdo.Fields("EXTrennzeichen").Value & ""
          txtQuellpfad_CSV.Text = rsOPCAdo.Fields("EXDatenPfad").Value & ""
          ' Mirrors the target into column 4 of the selected list row.
          ListView1.Items.Item(selLV1Idx).SubItems(4).Text = CBZielCSV.Text

          ' With no stored path the recordset is released and the method returns early, so the
          ' list row is not reselected and the remaining CSV fields stay cleared.
          If txtQuellpfad_CSV.Text = "" Then rsOPCAdo.Close() : rsOPCAdo = Nothing : Exit Sub

          ' For a path such as "C:\a\b.csv", the directory is "C:\a" and the file name is "b.csv".
          strquellverzeichnis = Path.GetDirectoryName(txtQuellpfad_CSV.Text)
          strQuellDatei = Path.GetFileName(txtQuellpfad_CSV.Text)
          ' strquellverzeichnis is kept even when the box is emptied, and options 2 and 3 below refill the box with
          ' it.
          If Not Directory.Exists(strquellverzeichnis) Then txtQuellpfad_CSV.Text = ""

          Opt0 = rsOPCAdo.Fields("ExRadioButton").Value & ""

          ' ExRadioButton "1" keeps the full file path; "2" and "3" put only the directory in the
          ' box. Any other value leaves the radio buttons as they were.
          If Opt0 = ("1") Then
            RBQuelleGleich.Checked = True

          ElseIf Opt0 = ("2") Then
            RBQuelleNeueste.Checked = True
            txtQuellpfad_CSV.Text = strquellverzeichnis

          ElseIf Opt0 = ("3") Then
            RBQuelleMitDatum.Checked = True
            txtQuellpfad_CSV.Text = strquellverzeichnis

          End If

          TBKennung.Text = rsOPCAdo.Fields("EXDaten_DK_Text").Value & ""
          TextBox1.Text = rsOPCAdo.Fields("CSVZeileDatum").Value & ""
          TextBox3.Text = rsOPCAdo.Fields("CSVDatum").Value & ""
          TextBox5.Text = rsOPCAdo.Fields("CSVWert").Value & ""

          'OPCName oder Spaltenname
          If CBTypCSV.Text = "csv_4" Then
            ' For csv_4 the fourth box shows the OPC item name; for every other CSV type it shows
            ' the value column or row field. The comparison is case-sensitive.
            TextBox4.Text = rsOPCAdo.Fields("OPCItemName").Value & ""
          Else
            TextBox4.Text = rsOPCAdo.Fields("CSVZeileW").Value & ""
          End If

          ' A stored value of "10" is below 15 and becomes "120"; a value of "60" is kept; empty
          ' or non-numeric text also gives "120".
          CSVVerdichtung = rsOPCAdo.Fields("csvVerdichtungTB").Value & ""
          If IsNumeric(CSVVerdichtung) = True Then
            If CInt(CSVVerdichtung) < 15 Then
              cbVerdichtungTB.Text = "120"
            Else
              cbVerdichtungTB.Text = CSVVerdichtung
            End If
          Else
            cbVerdichtungTB.Text = "120"
          End If

          'enstsprechend einstellen
          If CBTypCSV.Text = "csv_4" And (CBZielCSV.Text = "Monatsbericht" Or CBZielCSV.Text = "Monthly Report") Then
            'csv_4 ist ein Monatsbericht. Dieser wird immer monatlich eingelesen, daher auf 1440 setzen
            'folglich sind alle Daten eines Monats aufsummiert, gemittelt oder momentan (Stand des letzten Monatstages)
            cbVerdichtungTB.Text = "1440"
          End If

          cbVerdichtungsArtTB.Text = rsOPCAdo.Fields("csvVerdichtungsArtTB").Value & ""

          ' An empty or non-numeric factor falls back to "1".
          txErgMalFaktor.Text = rsOPCAdo.Fields("EXDaten_DK_ein").Value & ""
          If IsNumeric(txErgMalFaktor.Text) = False Then txErgMalFaktor.Text = "1"

          'zusätzliche Einstellungen für Sonderbauwerkstabelle #7
          If CBTypCSV.Text = "csv_1" And CBZielCSV.Text = "Sonderbauwerk" Then
            ' Only csv_1 with the target "Sonderbauwerk" shows the second TabControl2 page and
            ' fills the SBW fields; every other combination shows the first page.
            TabControl2.SelectTab(1)

            txBEBeginn.Text = rsOPCAdo.Fields("SBW_BEBeginn").Value & ""
            txBEEnde.Text = rsOPCAdo.Fields("SBW_BEEnde").Value & ""
            txBEDauer.Text = rsOPCAdo.Fields("SBW_BEDauer").Value & ""
            txBEHmaxM.Text = rsOPCAdo.Fields("SBW_BEHmaxM").Value & ""
            txBEHmaxZeit.Text = rsOPCAdo.Fields("SBW_BEHmaxZeit").Value & ""
            txBÜBeginn.Text = rsOPCAdo.Fields("SBW_BUBeginn").Value & ""
            txBÜEnde.Text = rsOPCAdo.Fields("SBW_BUEnde").Value & ""
            txBÜDauer.Text = rsOPCAdo.Fields("SBW_BUDauer").Value & ""
            txBÜls.Text = rsOPCAdo.Fields("SBW_BUls").Value & ""
            txBÜm3.Text = rsOPCAdo.Fields("SBW_BUm3").Value & ""
            txKÜm3.Text = rsOPCAdo.Fields("SBW_KUm3").Value & ""

          Else
            TabControl2.SelectTab(0)
          End If

        ElseIf Strings.Left(LCase(eTyp), 3) = LCase("mdb") Or LCase(eTyp) = LCase("accdb") Or LCase(eTyp) = LCase("dBase") Then 'MDB

          ' This branch takes a "mdb" prefix, or exactly "accdb" or "dbase" after lowercasing.
          TabControl6.SelectTab(1)
          CBTypCSV.Text = "" : CBTypXLS.Text = "" : CBTypOPC.Text = ""
          CBTypDB.Text = rsOPCAdo.Fields("EXDatenTyp").Value & ""
          CBZielDB.Text = rsOPCAdo.Fields("EXDatenZiel").Value & ""
          ListView1.Items.Item(selLV1Idx).SubItems(4).Text = CBZielDB.Text

          txtQuellpfad_MDB.Text = rsOPCAdo.Fields("EXDatenPfad").Value & ""
          ' This is the same early return as in the CSV branch when no path is stored.
          If (txtQuellpfad_MDB.Text = "") Then rsOPCAdo.Close() : rsOPCAdo = Nothing : Exit Sub

          strquellverzeichnis = Path.GetDirectoryName(txtQuellpfad_MDB.Text)
          strQuellDatei = Path.GetFileName(txtQuellpfad_MDB.Text)

          If Not Directory.Exists(strquellverzeichnis) Then txtQuellpfad_MDB.Text = ""

          ' The database branch has no source-option radio buttons; it only restores table, date
          ' and parameter names.
          txtMDBtabelle.Text = rsOPCAdo.Fields("AccessTabelle").Value & ""
          txtMDBdatum.Text = rsOPCAdo.Fields("AccessDatum").Value & ""
          txtMDBparameter.Text = rsOPCAdo.Fields("AccessParameter").Value & ""



        ElseIf Strings.Left(LCase(eTyp), 3) = LCase("xls") Then 'XLS

          ' The "xls" prefix also covers "xlsx" types.
          TabControl6.SelectTab(2)
          CBTypCSV.Text = "" : CBTypDB.Text = "" : CBTypOPC.Text = ""
          CBTypXLS.Text = rsOPCAdo.Fields("EXDatenTyp").Value & ""
          CBZielXLS.Text = rsOPCAdo.Fields("EXDatenZiel").Value & ""
          ListView1.Items.Item(selLV1Idx).SubItems(4).Text = CBZielXLS.Text

          txtQuellpfad_XLS.Text = rsOPCAdo.Fields("EXDatenPfad").Value & ""
          If (txtQuellpfad_XLS.Text = "") Then rsOPCAdo.Close() : rsOPCAdo = Nothing : Exit Sub

          strquellverzeichnis = Path.GetDirectoryName(txtQuellpfad_XLS.Text)
          strQuellDatei = Path.GetFileName(txtQuellpfad_XLS.Text)

          If Not Directory.Exists(strquellverzeichnis) Then txtQuellpfad_XLS.Text = ""


          txtXLStabelle.Text = rsOPCAdo.Fields("ExcelBlatt").Value & ""


          ' The same two columns feed different boxes: xls_1 and xlsx_1 treat them as single
          ' cells, and every other Excel type treats them as columns.
          If CBTypXLS.Text = "xls_1" Or CBTypXLS.Text = "xlsx_1" Then
            txtXLSdatumZelle.Text = rsOPCAdo.Fields("ExcelAusleseDatum").Value & ""
            txtXLSparameterZelle.Text = rsOPCAdo.Fields("ExcelZelle").Value & ""
          Else
            txtXLSdatumSpalte.Text = rsOPCAdo.Fields("ExcelAusleseDatum").Value & ""
            txtXLSparameterSpalte.Text = rsOPCAdo.Fields("ExcelZelle").Value & ""
          End If
        ElseIf LCase(eTyp) = LCase("OPC") Or LCase(eTyp) = LCase("OPC(DA)") Or LCase(eTyp) = LCase("OPC(UA)") Then 'OPC
          ' OPC matches only the exact types "opc", "opc(da)" and "opc(ua)". Unlike the other
          ' branches, there is no early return here.
          TabControl6.SelectTab(3)
          CBTypCSV.Text = "" : CBTypDB.Text = "" : CBTypXLS.Text = ""


          ' For plain "OPC" the visibility of the info button and property box is left as it was.
          If LCase(eTyp) = LCase("OPC(DA)") Then
            Me.butOpcInfo.Visible = True : Me.propertyValueTextBox.Visible = True
          ElseIf LCase(eTyp) = LCase("OPC(UA)") Then
            Me.butOpcInfo.Visible = False : Me.propertyValueTextBox.Visible = False
          End If

          CBTypOPC.Text = rsOPCAdo.Fields("EXDatenTyp").Value & ""
          CBZielOPC.Text = rsOPCAdo.Fields("EXDatenZiel").Value & ""
          txtServerName.Text = rsOPCAdo.Fields("OPCServerName").Value & ""
          ' The update rate comes from the application settings, not from the row.
          txtUpdateRate.Text = My.Settings.OPCUpdateRate.ToString
          ListView1.Items.Item(selLV1Idx).SubItems(4).Text = CBZielOPC.Text

          txtItemName.Text = rsOPCAdo.Fields("OPCItemName").Value & ""

          'Radio-Button
          Opt0 = rsOPCAdo.Fields("OPCAusgabeOpt").Value & ""
          ' Only these five stored strings select a button; any other value leaves the previous
          ' selection.
          If Opt0 = ("OptMin") Then   'OptMin  OptMittel  OptMax  OptSum  OptMom
            RBOPCmin.Checked = True
          ElseIf Opt0 = ("OptMittel") Then
            RBOPCmittel.Checked = True
          ElseIf Opt0 = ("OptMax") Then
            RBOPCmax.Checked = True
          ElseIf Opt0 = ("OptSum") Then
            RBOPCsum.Checked = True
          ElseIf Opt0 = ("OptMom") Then
            RBOPCmomentan.Checked = True
          End If

          '---next set----
          Opt0 = rsOPCAdo.Fields("OPCckNegIstNull").Value & ""
          ' The field is compared to the text "True"; anything else, including empty, unchecks the
          ' box.
          If Opt0 = ("True") Then
            ckNegIstNull.Checked = True
          Else
            ckNegIstNull.Checked = False
          End If

          '---next set----
          Opt0 = rsOPCAdo.Fields("OPCBoolInvert").Value & ""
          If Opt0 = ("True") Then
            cbBoolinvert.Checked = True
          Else
            cbBoolinvert.Checked = False
          End If

          '---next set----
          Opt0 = rsOPCAdo.Fields("OPCtxNegIstNull").Value & ""
          ' A non-numeric threshold shows "0".
          If Not IsNumeric(Opt0) = True Then
            txNegIstNull.Text = "0"
          Else
            txNegIstNull.Text = Opt0
          End If

          '---next set----
          Opt0 = ""
          Opt0 = rsOPCAdo.Fields("OPCSummeOpt").Value & ""
          ' An empty field becomes "0", so the first unit is selected.
          If (Opt0 = "") Then Opt0 = "0"

          If (IsNumeric(Opt0)) Then
            ' The stored number is used directly as the list position, so "2" selects the third
            ' entry.
            cbOPCsummeEinheit.SelectedIndex = CInt(Opt0)
          Else
            cbOPCsummeEinheit.SelectedIndex = 0
          End If


          '---next set----
          Opt0 = rsOPCAdo.Fields("OPCFaktorOpt").Value & ""
          ' A non-numeric factor shows "1".
          If IsNumeric(Opt0) = False Then
            txtOPCfaktor.Text = "1"
          Else
            txtOPCfaktor.Text = Opt0
          End If

          '---next set----
          Opt0 = ""
        ElseIf eTyp = "" Then
          ' An empty type clears the fields again. Any other unrecognised type keeps the state
          ' cleared earlier, before this branch.
          AlleEingabefelderClear()

        End If

      End If

    Else
      ' When no row is found for the DBNr, all input fields are cleared.
      AlleEingabefelderClear()
    End If


    ' The recordset is closed and released on normal completion; the early returns do this
    ' themselves.
    rsOPCAdo.Close()
    rsOPCAdo = Nothing

    ' Reselects and focuses the ListView1 row through LV_SelectFocus when selLV1Idx is numeric.
    If IsNumeric(selLV1Idx) Then LV_SelectFocus(Me.ListView1, selLV1Idx, True)

  End Sub


End Class
