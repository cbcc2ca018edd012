' Activates a licence from the number typed into txtLizenzNr when Button14 is clicked. The handler
' runs its checks in a fixed order and leaves at the first failure: the demo selection, the shared
' wrong-entry counter, the format, duplicates in the registry, decoding through CryptNG, a digit
' checksum and a match against frmMain.SerienNummer. Format, decode, checksum and serial
' mismatches each add one to intAnzFalscheFreiSchaltNr, and the button is locked once that counter
' reaches 10. A number that passes is split into a product type and an expiry day, which are shown
' in lbVersion and lbLaufzeit. It is then written to the first free or same-named registry slot
' from Liz0 to Liz20 under DALTETECBtNet. Finally the handler may offer a per-plant copy of the
' database stored under Liz0 and put its path into txtPfadZurDB.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class frmErstellen
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Relies on form-level state declared elsewhere in the class. Sprache = "e" selects the
	''' English texts and any other value the German ones. intAnzFalscheFreiSchaltNr keeps counting
	''' rejected numbers across clicks. A non-empty iBTBOPC overrides the OPC value that gets saved,
	''' and TBDemoWeiterVerwenden receives the database choice in the German branch.
	''' </summary>
	Private Sub Button14_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button14.Click
		Dim SpracheTibisch As Integer
		Dim strKunde As Integer
		Dim strAnlage As Integer
		Dim strOrt As Integer
		Dim Datum As Date
		Dim Produktname As Integer
		Dim Pruefzahl As Integer
		Dim strFreischaltcode As String
		Dim i As Integer
		Dim strDBName As String
		Dim strOPCName As String
		Dim strMax As String
		Dim Bezeichnung As String
		Dim strBetriebsname As String
		Dim strNrToku As String
		Dim strAnlageneuToku As String
		Dim strNeu As String

        Dim strNr As String
        Dim strSchlZahl As String
        Dim strFrs1 As String
        Dim strFrs2 As String

        Dim fi2 As System.IO.FileInfo
        Dim Söhne As System.IO.FileInfo
        Dim fi3 As System.IO.FileInfo
        Dim FI As System.IO.FileInfo

        Dim i3 As Integer
        Dim Laufzeit As String
        Dim intTage As Integer
        Dim Version As String
        Dim Datenbankpfad As String
        Dim strDatei As String
        Dim strPfad As String
        Dim strNeuerName As String

        strNrToku = ""
        Bezeichnung = ""
        strFrs1 = ""
        strFrs2 = ""

        Dim strAnlageneuBetr As String

        Dim strAnlageneuBtbOPC As String
        Dim strBtbFaktor As String
        Dim aa As String
        Dim bb As String
        strAnlageneuBtbOPC = ""
        strAnlageneuBetr = ""
        strBtbFaktor = ""

        ' Choosing the "Demo-Version" entry needs no licence. The input box is disabled, so no
        ' number can be typed until another entry is selected and the button is clicked again.
        If ComboBox8.Text = "Demo-Version" Then
            Beep()
            txtLizenzNr.Enabled = False
            Exit Sub
        Else
            txtLizenzNr.Enabled = True
            ' The lockout is tested before the input is even read. Ten or more earlier rejections
            ' stop every further attempt, and nothing in this method lowers the counter again.
            If intAnzFalscheFreiSchaltNr >= 10 Then
                If Sprache = "e" Then
                    MsgBox("Caution ! " & vbNewLine & "There were registered and stored 10 wrong entries of activation number." & vbNewLine & "To prevent a possible closure of the Operating log," & vbNewLine & " please contact the DWA.", MsgBoxStyle.Critical Or MsgBoxStyle.OkCancel, "Licensing monitoring")
                Else
                    MsgBox("Achtung ! " & vbNewLine & "Es wurden 10 falsche Eingaben der Freischaltnummer registriert und gespeichert." & vbNewLine & "Um eine eventuelle Sperrung des Betriebstagebuches zu " & vbNewLine & "verhindern, wenden Sie sich bitte an DALTETEC Datentechnik " & vbNewLine & "um eine korrekte Freischaltnummer zu erhalten.", MsgBoxStyle.Critical Or MsgBoxStyle.OkCancel, "Lizenzierungsüberwachung")
                End If

                ' The OK/Cancel result of the message is ignored, so both answers disable the
                ' button for this form instance.
                Button14.Enabled = False
                Exit Sub
            End If

            ' An empty entry only shows a prompt and does not count as a wrong number.
            If txtLizenzNr.Text = "" Then
                If Sprache = "e" Then
                    MsgBox("Please enter your registration number. These are available on request from the DWA.", , "Operating Log")
                Else
                    MsgBox("Bitte geben Sie Ihre Freischaltnummer ein. Diese erhalten Sie auf Anfrage von der DWA.")
                End If

                Exit Sub
            End If

		End If

		' The first three and last three characters of the serial number are converted with CInt
		' further down, so both ends must be numeric or that conversion throws.
		strMax = frmMain.SerienNummer
		strNr = txtLizenzNr.Text
		' Finds the first dash and keeps everything before it in strFrs1. If no dash is found, the
		' loop ends with i3 = Len(strNr) + 1 and strFrs1 stays empty.
		For i3 = 1 To Len(strNr)
			If Mid(strNr, i3, 1) = "-" Then
				strFrs1 = VB.Left(strNr, i3 - 1)
				Exit For
			End If
		Next i3

		' strFrs2 is everything after the first dash. For "123-456", i3 is 4, strFrs1 is "123" and
		' strFrs2 = Right(s, 7 - 3 - 1) = "456". Without a dash it is the whole text minus its
		' first character, but that case is rejected next.
		strFrs2 = VB.Right(strNr, Len(strNr) - Len(strFrs1) - 1)
		i = Len(strNr) + 1
		' Rejects three cases: a missing dash (i3 ran past the end), a part before the dash that
		' is empty or non-numeric, and a part after the dash that is empty or non-numeric. A
		' leading dash leaves strFrs1 empty, so IsNumeric fails and the number is rejected as
		' well.
		If Not IsNumeric(strFrs1) Or Not IsNumeric(strFrs2) Or i3 = i Then
			If Sprache = "e" Then
				MsgBox("Licensing number is incorrect. Licensing is canceled.", MsgBoxStyle.Exclamation, "Lizenzierung")
			Else
				MsgBox("Freischaltnummer ist falsch. Lizenzierung wird abgebrochen.", MsgBoxStyle.Exclamation, "Lizenzierung")
			End If


			intAnzFalscheFreiSchaltNr = intAnzFalscheFreiSchaltNr + 1
			Exit Sub
		End If

		' Scans the 21 registry slots Liz0 to Liz20 for the same licence number, ignoring case. A
		' duplicate aborts the activation without counting as a wrong entry.
		For i = 0 To 20
			aa = GetSetting("DALTETECBtNet", "Liz" & i, "LizenzNr", "")
			If LCase(aa) = LCase(strNr) Then
				If Sprache = "e" Then
					MsgBox("License number already exists. Licensing is canceled.", MsgBoxStyle.Exclamation, "Licensing")
				Else
					MsgBox("Lizenznummer bereits vorhanden. Lizenzierung wird abgebrochen.", MsgBoxStyle.Exclamation, "Lizenzierung")
				End If
				Exit Sub
			End If
		Next i

		' SelectedItem is Nothing when no list entry is selected, and CStr then gives an empty
		' name.
		strNeu = CStr(ComboBox8.SelectedItem)

		For i = 0 To 20
			bb = GetSetting("DALTETECBtNet", "Liz" & i, "NameAnlage", "")
			' An empty name matches the first empty slot and simply ends the scan, so no prompt
			' appears. A non-empty name that is already registered asks for confirmation.
			If LCase(bb) = LCase(strNeu) Then
				If strNeu = "" Then
					Exit For
				End If
				If Sprache = "e" Then
					' Answering Yes continues the scan, so a second slot carrying the same name
					' would ask again.
					If MsgBoxResult.No = MsgBox("The Operating log name already exists." & vbNewLine & "If you still want new license?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Licensing") Then
						Exit Sub
					End If
				Else
					If MsgBoxResult.No = MsgBox("Der Anlagenname ist bereits vorhanden." & vbNewLine & "Möchten Sie trotzdem neu lizenzieren?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Lizenzierung") Then
						Exit Sub
					End If
				End If

			End If
		Next i

		strBetriebsname = ""
		strAnlageneuToku = ""

		' The checks below treat a decoded value of "1111" as a refusal. For any other value they
		' read characters 1 to 16 as the payload and the last three characters as a check value.
		strFreischaltcode = CryptNG(txtLizenzNr.Text, False)
        If strFreischaltcode = "1111" Then
            If Sprache = "e" Then
                MsgBox("Registration number is incorrect. Licensing is canceled. " & vbNewLine & "RegistrationCode = 1111", MsgBoxStyle.Exclamation, "Licensing")
            Else
                MsgBox("Freischaltnummer ist falsch. Lizenzierung wird abgebrochen. " & vbNewLine & "FehlerCode = 1111", MsgBoxStyle.Exclamation, "Lizenzierung")
            End If

            intAnzFalscheFreiSchaltNr = intAnzFalscheFreiSchaltNr + 1
            Exit Sub
        End If


        Pruefzahl = 0

        ' Each of the 16 payload characters is added up as a digit. For "1234567890123456" the sum
        ' is 45 + 21 = 66, so Pruefzahl becomes 166 and the code must end in "166".
        strSchlZahl = Mid(strFreischaltcode, 1, 16)

		For i = 1 To Len(strSchlZahl)
			' CDbl throws on a character that is not a number, and this method has no handler for
			' that.
			Pruefzahl = Pruefzahl + CDbl(Mid(strSchlZahl, i, 1))
		Next i

		' The offset of 100 keeps the check value at three digits. Sixteen digits sum to between 0
		' and 144, so the value always lies between 100 and 244.
		Pruefzahl = 100 + Pruefzahl

		If Pruefzahl <> CDbl(VB.Right(strFreischaltcode, 3)) Then
            If Sprache = "e" Then
                MsgBox("Registration number is incorrect. Licensing is canceled.", MsgBoxStyle.Exclamation, "Licensing")
            Else
                MsgBox("Freischaltnummer ist falsch. Lizenzierung wird abgebrochen.", MsgBoxStyle.Exclamation, "Lizenzierung")
            End If

            intAnzFalscheFreiSchaltNr = intAnzFalscheFreiSchaltNr + 1

        Else
            'Kundenname auslesen
            strKunde = CInt(Mid(strSchlZahl, 1, 3))
            ' Payload digits 1 to 3 must equal the first three characters of the serial number,
            ' and digits 4 to 6 must equal its last three characters. This ties the licence to
            ' this installation.
            strAnlage = CInt(Mid(strSchlZahl, 4, 3))
            Produktname = CInt(VB.Left(strMax, 3))
            strOrt = CInt(VB.Right(strMax, 3))
            If strKunde <> Produktname Or strAnlage <> strOrt Then
                If Sprache = "e" Then
                    MsgBox("Registration number is incorrect. Licensing is canceled.", MsgBoxStyle.Exclamation, "Licensing")
                Else
                    MsgBox("Freischaltnummer ist falsch. Lizenzierung wird abgebrochen.", MsgBoxStyle.Exclamation, "Lizenzierung")
                End If

                intAnzFalscheFreiSchaltNr = intAnzFalscheFreiSchaltNr + 1
            Else

                ' Payload digits 7 to 9 encode the product type. CInt drops leading zeros, so
                ' "012" becomes 12. The family is then read as "1" and the edition as "2", which
                ' matches none of the editions below and leaves Version empty.
                SpracheTibisch = CInt(Mid(strSchlZahl, 7, 3))
                ' Under Option Strict Off the integer is turned into text implicitly. For type 112
                ' this gives "12", the edition code checked below.
                strAnlageneuToku = Mid(SpracheTibisch, 2, 2)

                'Produktversion auslesen

                Version = ""
                ' The first digit selects the family (1 to 5), as shown by the texts below. In the
                ' edition code, the first digit "1" means Standard and "2" means Pro. The second
                ' digit "1" means a full version and "2" a limited runtime. Any other combination
                ' leaves Version as "" and Laufzeit unassigned.
                If VB.Left(SpracheTibisch, 1) = "1" Then
                    If strAnlageneuToku = "11" Then
                        If Sprache = "e" Then
                            Version = "Operating Log Standard - major version"
                            Laufzeit = "major version"
                        Else
                            Version = "Betriebstagebuch Standard - Vollversion"
                            Laufzeit = "Vollversion"
                        End If

                    ElseIf strAnlageneuToku = "12" Then
                        If Sprache = "e" Then
                            Version = "Operating Log Standard - Terminated version"
                            Laufzeit = "Terminated version"
                        Else
                            Version = "Betriebstagebuch Standard - Laufzeitbegrenzt"
                            Laufzeit = "Laufzeitversion"
                        End If

                    ElseIf strAnlageneuToku = "21" Then
                        If Sprache = "e" Then
                            Version = "Operating Log Pro - major version"
                            Laufzeit = "Vollversion Pro"
                        Else
                            Version = "Betriebstagebuch Pro - Vollversion"
                            Laufzeit = "Vollversion Pro"
                        End If

                    ElseIf strAnlageneuToku = "22" Then
                        If Sprache = "e" Then
                            Version = "Operating Log Pro - Terminated version"
                            Laufzeit = "Laufzeitversion Pro"
                        Else
                            Version = "Betriebstagebuch Pro - Laufzeitbegrenzt"
                            Laufzeit = "Laufzeitversion Pro"
                        End If

                    End If

                ElseIf VB.Left(SpracheTibisch, 1) = "2" Then

                    If strAnlageneuToku = "11" Then
                        If Sprache = "e" Then
                            Version = "Operating Log Standard for water supply companies  -  major version"
                            Laufzeit = "major version for water supply companies"
                        Else
                            Version = "Betriebstagebuch Standard für Wasserwerke - Vollversion"
                            Laufzeit = "Vollversion Wasserwerke"
                        End If

                    ElseIf strAnlageneuToku = "12" Then
                        If Sprache = "e" Then
                            Version = "Operating Log Standard for water supply companies  -  Terminated version"
                            Laufzeit = "Terminated version for water supply companies"
                        Else
                            Version = "Betriebstagebuch Standard für Wasserwerke - Laufzeitbegrenzt"
                            Laufzeit = "Laufzeitversion Wasserwerke"
                        End If

                    ElseIf strAnlageneuToku = "21" Then
                        If Sprache = "e" Then
                            Version = "Operating Log Pro for water supply companies  -  major version"
                            Laufzeit = "major version Pro for water supply companies"
                        Else
                            Version = "Betriebstagebuch Pro für Wasserwerke - Vollversion"
                            Laufzeit = "Vollversion Pro Wasserwerke"
                        End If

                    ElseIf strAnlageneuToku = "22" Then
                        If Sprache = "e" Then
                            Version = "Operating Log Pro for water supply companies  -  Terminated version"
                            Laufzeit = "Terminated version Pro for water supply companies"
                        Else
                            Version = "Betriebstagebuch Pro für Wasserwerke - Laufzeitbegrenzt"
                            Laufzeit = "Laufzeitversion Pro Wasserwerke"

                        End If

                    End If

                ElseIf VB.Left(SpracheTibisch, 1) = "3" Then

                    If strAnlageneuToku = "11" Then
                        If Sprache = "e" Then
                            Version = "Operating Log Standard for sewage pond -  major version"
                            Laufzeit = "major version for sewage pond"
                        Else
                            Version = "Betriebstagebuch Standard für Teichanlagen - Vollversion"
                            Laufzeit = "Vollversion Teich"
                        End If

                    ElseIf strAnlageneuToku = "12" Then
                        If Sprache = "e" Then
                            Version = "Operating Log Standard for sewage pond -  Terminated version"
                            Laufzeit = "Terminated version for sewage pond"
                        Else
                            Version = "Betriebstagebuch Standard für Teichanlagen - Laufzeitbegrenzt"
                            Laufzeit = "Laufzeitversion Teich"

                        End If

                    ElseIf strAnlageneuToku = "21" Then
                        If Sprache = "e" Then
                            Version = "Operating Log Pro for sewage pond -  major version"
                            Laufzeit = "major version Pro for sewage pond"
                        Else
                            Version = "Betriebstagebuch Pro für Teichanlagen - Vollversion"
                            Laufzeit = "Vollversion Pro Teich"
                        End If

                    ElseIf strAnlageneuToku = "22" Then
                        If Sprache = "e" Then
                            Version = "Operating Log Pro for sewage pond -  Terminated version"
                            Laufzeit = "Terminated version Pro for sewage pond"
                        Else
                            Version = "Betriebstagebuch Pro für Teichanlagen - Laufzeitbegrenzt"
                            Laufzeit = "Laufzeitversion Pro Teich"
                        End If

                    End If
                ElseIf VB.Left(SpracheTibisch, 1) = "4" Then

                    If strAnlageneuToku = "11" Then
                        If Sprache = "e" Then
                            Version = "Operating Log Standard for industry -  major version"
                            Laufzeit = "Major version industry"
                        Else
                            Version = "Betriebstagebuch Standard für Industrieanlagen - Vollversion"
                            Laufzeit = "Vollversion Industrie"
                        End If

                    ElseIf strAnlageneuToku = "12" Then
                        If Sprache = "e" Then
                            Version = "Operating Log Standard for industry -  Terminated version"
                            Laufzeit = "Terminated version industry"
                        Else
                            Version = "Betriebstagebuch Standard für Industrieanlagen - Laufzeitbegrenzt"
                            Laufzeit = "Laufzeitversion Industrie"

                        End If

                    ElseIf strAnlageneuToku = "21" Then
                        If Sprache = "e" Then
                            Version = "Operating Log Pro for industry -  major version"
                            Laufzeit = "major version Pro for industry"
                        Else
                            Version = "Betriebstagebuch Pro für Industrieanlagen - Vollversion"
                            Laufzeit = "Vollversion Pro Industrie"
                        End If

                    ElseIf strAnlageneuToku = "22" Then
                        If Sprache = "e" Then
                            Version = "Operating Log Pro for industry -  Terminated version"
                            Laufzeit = "Terminated version Pro for industry"
                        Else
                            Version = "Betriebstagebuch Pro für Industrieanlagen - Laufzeitbegrenzt"
                            Laufzeit = "Laufzeitversion Pro Industrie"
                        End If

                    End If
                ElseIf VB.Left(SpracheTibisch, 1) = "5" Then

                    If strAnlageneuToku = "11" Then
                        If Sprache = "e" Then
                            Version = "Operating Log Standard for maintenance register-  major version"
                            Laufzeit = "major version Waka"
                        Else
                            Version = "Wartungskartei - Vollversion"
                            Laufzeit = "Vollversion Waka"
                        End If

                    ElseIf strAnlageneuToku = "12" Then
                        If Sprache = "e" Then
                            Version = "Operating Log Standard for maintenance register-  Terminated version"
                            Laufzeit = "Terminated version Waka"
                        Else
                            Version = "Wartungskartei - Laufzeitbegrenzt"
                            Laufzeit = "Laufzeitversion Waka"
                        End If

                    ElseIf strAnlageneuToku = "21" Then
                        If Sprache = "e" Then
                            Version = "Operating Log Pro for maintenance register-  major version"
                            Laufzeit = "major version Pro Waka"
                        Else
                            Version = "Wartungskartei Pro - Vollversion"
                            Laufzeit = "Vollversion Pro Waka"
                        End If

                    ElseIf strAnlageneuToku = "22" Then
                        If Sprache = "e" Then
                            Version = "Operating Log Pro for maintenance register-  Terminated version"
                            Laufzeit = "Terminated version Pro Waka"
                        Else
                            Version = "Wartungskartei Pro - Laufzeitbegrenzt"
                            Laufzeit = "Laufzeitversion Pro Waka"
                        End If

                    End If
                End If

                    ' Only Pro editions (second type digit "2") store the plant name as the OPC
                    ' value. Standard editions store an empty value.
                    If Mid(SpracheTibisch, 2, 1) = "2" Then
                        strAnlageneuBtbOPC = strNeu
                    Else
                        strAnlageneuBtbOPC = ""
                    End If

                    ' A non-empty iBTBOPC always wins over the value derived from the edition.
                    If iBTBOPC <> "" Then
                        strAnlageneuBtbOPC = iBTBOPC
                    End If

                    lbVersion.Text = "Version: " & Version
                    ' Payload digits 10 to 14 are read as an OLE Automation day number for the
                    ' expiry date, and digits 15 to 16 go into strDBName.
                    strDBName = Mid(strSchlZahl, 15, 2)
                    strOPCName = Mid(strSchlZahl, 10, 5)
                    Datum = Date.FromOADate(CDbl(strOPCName))

                    ' An expired date only changes the label text and colour. The licence is still
                    ' saved to the registry below.
                    If Datum < Date.Now.Date Then
                        lbLaufzeit.ForeColor = System.Drawing.Color.Red
                        If Sprache = "e" Then
                            lbLaufzeit.Text = "Licensing for your operating log has expired! Please renew your license."
                        Else
                            lbLaufzeit.Text = "Die Lizenzierung für Ihr Betriebstagebuch ist abgelaufen!  Bitte erneuern Sie Ihre Lizenzierung."

                        End If

                    Else
                        lbLaufzeit.ForeColor = System.Drawing.Color.Black

                        ' This day number is compared as text and shown as an unlimited runtime
                        ' instead of a day count.
                        If strOPCName = "73415" Then
                            If Sprache = "e" Then
                                lbLaufzeit.Text = "Duration: Unlimited"

                            Else
                                lbLaufzeit.Text = "Laufzeit:  unbegrenzt"

                            End If
                        Else
                            ' Counts the whole days from today to the expiry date. An expiry ten
                            ' days ahead gives 10, which is under 14 and turns the label red.
                            ' Expiry today gives 0.
                            intTage = DateDiff(DateInterval.Day, Date.Now.Date, Datum)
                            If intTage < 14 Then
                                lbLaufzeit.ForeColor = System.Drawing.Color.Red
                            End If
                            If Sprache = "e" Then
                                lbLaufzeit.Text = "Duration:  to " & Format(Datum, "dd.MM.yyy") & "  =  " & intTage & " days"
                            Else
                                lbLaufzeit.Text = "Laufzeit:  Bis " & Format(Datum, "dd.MM.yyy") & "  =  " & intTage & " Tage"
                            End If
                        End If
                    End If

                    'Schlüssel vergeben und Datenbankpfad selectieren
                    'Neuer Schlüssel wird vergeben
                    For i = 0 To 20
                        ' Takes the first slot that is empty or already carries this exact name.
                        ' This comparison is case-sensitive, unlike the name check above, so
                        ' "Anlage" and "anlage" end up in different slots.
                        bb = GetSetting("DALTETECBtNet", "Liz" & i, "NameAnlage", "")
                        If bb = "" Or bb = strNeu Then

                            SaveSetting("DALTETECBtNet", "Liz" & i, "NameAnlage", strNeu)

                            SaveSetting("DALTETECBtNet", "Liz" & i, "LizenzNr", strNr)

                            ' The type is stored as its integer text, for example "112", so any
                            ' leading zeros are already gone.
                            SaveSetting("DALTETECBtNet", "Liz" & i, "BTBTyp", SpracheTibisch)
                            SaveSetting("DALTETECBtNet", "Liz" & i, "BTBOPC", strAnlageneuBtbOPC)
                            ' The start time is stored in the current culture's format.
                            SaveSetting("DALTETECBtNet", "Liz" & i, "LizenzStart", Date.Now.ToString)
                        'Serial für Import EH3 hineinschreiben
                        SaveSetting("DALTETECBtNet", "frmMain", "EH3", "EH3_V17")
                        ' These frmMain keys are rewritten on every successful save, whichever
                        ' slot was used.
                        SaveSetting("DALTETECBtNet", "frmMain", "SBW", "SBW_V17")

                        'Demo aus Kundenliste entfernen
                        ComboBox8.Items.Remove("Demo-Version")

                            ' Only one slot is written. If all 21 slots hold other names, nothing
                            ' is saved and the demo entry stays in the list.
                            Exit For
                        End If
                    Next i

                    ' The database step runs only while no path has been entered. It always reads
                    ' the path from Liz0, whichever slot was just filled.
                    If txtPfadZurDB.Text = "" Then

                        Datenbankpfad = GetSetting("DALTETECBtNet", "Liz0", "DBPfad", "")
                        If Datenbankpfad <> "" Then
                            If Sprache = "e" Then
                                ' In the English branch, answering No does nothing at all.
                                ' Answering Yes derives a per-plant copy of the database next to
                                ' the existing one.
                                If Windows.Forms.DialogResult.No = MessageBox.Show("Do you want to continue to use the database of the demo version," & vbNewLine & "select  ==>  'Yes'" & vbNewLine & vbNewLine & "Would you like to use a different database," & vbNewLine & "select  ==>  'No' ", "Demo Database continue to use?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) Then
                                Else
                                    strDatei = System.IO.Path.GetFileName(Datenbankpfad)
                                    strPfad = System.IO.Path.GetDirectoryName(Datenbankpfad)
                                    ' The copy is named after the plant. An empty plant name
                                    ' produces "Database_.mdb".
                                    strNeuerName = "Database_" & strNeu & ".mdb"

                                    'Test ob Datenbankname schon vorhanden ist
                                    fi2 = New System.IO.FileInfo(strPfad & "\" & strNeuerName)
                                    ' An existing file of that name is used as it is and is never
                                    ' overwritten.
                                    If fi2.Exists Then
                                        MsgBox("A database with the same name  '" & strNeuerName & "'  already exists." & vbNewLine & "Instead of the demo database, this database is set.", MsgBoxStyle.Exclamation)
                                        txtPfadZurDB.Text = strPfad & "\" & strNeuerName
                                    Else
                                        ' Because overwrite is False, an existing target would
                                        ' throw. The existence check above avoids that case. Other
                                        ' copy errors, such as a missing source file, are not
                                        ' caught here.
                                        System.IO.File.Copy(Datenbankpfad, strPfad & "\" & strNeuerName, False)

                                        ' The path is set only once the copy is found on disk.
                                        Söhne = New System.IO.FileInfo(strPfad & "\" & strNeuerName)
                                        If Söhne.Exists Then
                                            txtPfadZurDB.Text = strPfad & "\" & strNeuerName
                                            MsgBox("The database with the name  '" & strNeuerName & "' " & vbNewLine & "was created and can now be used." & vbNewLine & vbNewLine & "Now click on " & vbNewLine & "[5. Connecting Operating log to database]", MsgBoxStyle.Information)
                                        End If
                                    End If
                                End If

                            Else

                                ' In the German branch, answering No records that the current
                                ' database is not kept, through TBDemoWeiterVerwenden = False.
                                If Windows.Forms.DialogResult.No = MessageBox.Show("Möchten Sie die aktuelle Datenbank weiterhin verwenden," & vbNewLine & "so wählen Sie  -> 'Ja' " & vbNewLine & vbNewLine & "Möchten Sie eine andere verfügbare Datenbank verwenden," & vbNewLine & "so wählen Sie  -> 'Nein' ", "Lizenzierung", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) Then
                                    TBDemoWeiterVerwenden = False
                                Else
                                    strDatei = System.IO.Path.GetFileName(Datenbankpfad)
                                    strPfad = System.IO.Path.GetDirectoryName(Datenbankpfad)
                                    ' The German prefix is "Datenbank_", not "Database_". A copy
                                    ' made under one language is therefore not found under the
                                    ' other, and a second copy gets created.
                                    strNeuerName = "Datenbank_" & strNeu & ".mdb"
                                    'Test ob Datenbankname schon vorhanden ist
                                    fi3 = New System.IO.FileInfo(strPfad & "\" & strNeuerName)
                                    If fi3.Exists Then
                                        MsgBox("Eine Datenbank mit dem Namen  '" & strNeuerName & "'  ist bereits vorhanden." & vbNewLine & "Anstatt der Demo-Datenbank wird diese Datenbank eingestellt.", MsgBoxStyle.Exclamation)
                                        txtPfadZurDB.Text = strPfad & "\" & strNeuerName
                                    Else
                                        System.IO.File.Copy(Datenbankpfad, strPfad & "\" & strNeuerName, False)

                                        FI = New System.IO.FileInfo(strPfad & "\" & strNeuerName)
                                        If FI.Exists Then
                                            txtPfadZurDB.Text = strPfad & "\" & strNeuerName
                                            Bezeichnung = "OK"
                                            MsgBox("Die Datenbank mit dem Namen  '" & strNeuerName & "' " & vbNewLine & "wurde angelegt und kann nun verwendet werden. " & vbNewLine & vbNewLine & "Klicken Sie nun bitte auf  " & vbNewLine & "[5. Betriebstagebuch mit Datenbank verbinden]", MsgBoxStyle.Information)
                                        End If
                                    End If
                            ' Set on a Yes answer whether the copy was made, reused or not found
                            ' afterwards.
                            TBDemoWeiterVerwenden = True
                                End If
                            End If
                        End If
                    End If

				End If
			End If
	End Sub
End Class
