' Builds the maintenance grid GridWaka, with one row for each scheduled maintenance entry, and
' sets the status-bar counts. The list numbers come from tblWartungSetup and the matching tblBt
' rows are opened, filtered by the search box when it has text. Future start dates are first
' pulled back to today. Then, for each list number, up to three entries (Waka1 to Waka3) of its
' tblBt row are evaluated. Each entry with a start date sums or spans the readings in the table
' named by KatID since that date. It then compares the remaining days and remaining value with its
' intervals and writes a status code, colours, hidden sort keys and a bar of "I" characters. The
' shared recordsets rsWakaAdo, rsBtAdo and rsDatenAdo are opened on Cn and closed within this
' call, and Zähler2 always points at the next data row, which is still pending.
Imports ADODB

Partial Public Class frmModule
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Rebuilds the whole grid from scratch on each call, so calling it again after changing the
	''' search text, the two limit boxes, CheckBox2 or DTPWartungsDatum refreshes the view. Cn must
	''' already be an open connection.
	''' </summary>
	Public Sub WakaLaden()
		Dim Zähler As Integer
		Dim Ok As Integer
		Dim Expired As Integer
		Dim Inactive As Integer
		Dim Grafik As String
		Dim GrünWert As Double
		Dim DBNrWaka As String
		Dim Rest As Long
		Dim RestAlt As Double
		Dim Vergleichswert As Double
		Dim VergleichswertGrafik As Double
		Dim StatusFarbe As String
		Dim WartungsintervallToday As Long

		Dim aktDatum As Long
		Dim WakaKategorie As String
		Dim WakaTyp As String
		Dim WakaParameter As String
		Dim Neustart As Boolean
		Dim DatenDBNr As String
		Dim KatID As String

		Dim Waka1Kat As String
		Dim Waka1Datum As String
		Dim Waka1StartDatum As String
		Dim Waka1Param As String
		Dim Waka1Tage As String
		Dim Waka1Bh As String
		Dim Waka1Wert As Double

		Dim Waka2Kat As String
		Dim Waka2Datum As String
		Dim Waka2StartDatum As String
		Dim Waka2Param As String
		Dim Waka2Tage As String
		Dim Waka2Bh As String
		Dim Waka2Wert As Double

		Dim Waka3Kat As String
		Dim Waka3Datum As String
		Dim Waka3StartDatum As String
		Dim Waka3Param As String
		Dim Waka3Tage As String
		Dim Waka3Bh As String
		Dim Waka3Wert As Double

		Dim StartWert As String
		Dim aktDatumW As String
		Dim chkvalue8 As String
		Dim Zähler2 As Integer
		Dim i As Integer

		Waka1Datum = ""
		Waka2Datum = ""
		Waka3Datum = ""

		' An empty or non-numeric limit box counts as 0, as when the view is opened.
		If Not IsNumeric(TextBox3.Text) Then TextBox3.Text = "0"
		' Both boxes go through CInt for every entry that is checked against a limit, so this
		' check keeps those conversions from failing on blank or text input.
		If Not IsNumeric(TextBox4.Text) Then TextBox4.Text = "0"

		' Suspends redrawing while the table is rebuilt; each of the three normal exits below
		' calls EndUpdate.
		GridWaka.BeginUpdate()
		frmMain.DSF = "WakaParameter"
		' Neustart records that the pending row Zähler2 was filled and must be kept; it is cleared
		' again after each entry.
		Neustart = False

		Grafik = ""
		WakaTyp = ""
		WakaParameter = ""
		WakaKategorie = ""
		aktDatumW = ""

		chkvalue8 = txtWakaSuchen.Text

		GridWaka.Cols.Clear()
		GridWaka.Rows.Clear()
		GridWaka.SelectionType = dalneVia.eSelectionType.Row
		GridWaka.SelectionMode = dalneVia.eSelectionMode.Single

		' Thirteen columns: 0 to 8 are visible, and 9 to 12 are hidden helpers holding the raw
		' start serial, the list number and two text sort keys. The two rows are the fixed header
		' row 0 and the first pending data row 1.
		GridWaka.AddCols(13)
		GridWaka.AddRows(2)

		GridWaka.Rows(0).Fixed = True

		' Only the visible captions depend on Sprache; the helper column captions are the same in
		' both languages.
		If Sprache = "e" Then
			GridWaka.Cells(0, 0).Value = "St."
			GridWaka.Cells(1, 0).Value = "No."
			GridWaka.Cells(2, 0).Value = "Parameter"
			GridWaka.Cells(3, 0).Value = "Categorie"
			GridWaka.Cells(4, 0).Value = "Component - Maintenance work"
			GridWaka.Cells(5, 0).Value = "Interval start"
			GridWaka.Cells(6, 0).Value = "Rest days"
			GridWaka.Cells(7, 0).Value = "Rest h"
			GridWaka.Cells(8, 0).Value = "Graphic"
			GridWaka.Cells(9, 0).Value = "lngDatum"
			GridWaka.Cells(10, 0).Value = "DBNr"
			GridWaka.Cells(11, 0).Value = "RestSortTage"
			GridWaka.Cells(12, 0).Value = "RestSortBh"
		Else
			GridWaka.Cells(0, 0).Value = "St."
			GridWaka.Cells(1, 0).Value = "Nr."
			GridWaka.Cells(2, 0).Value = "Parameter"
			GridWaka.Cells(3, 0).Value = "Kategorie"
			GridWaka.Cells(4, 0).Value = "Bauteil - Wartungsarbeit"
			GridWaka.Cells(5, 0).Value = "Intervallstart"
			GridWaka.Cells(6, 0).Value = "Rest-Tage"
			GridWaka.Cells(7, 0).Value = "Rest-Bh"
			GridWaka.Cells(8, 0).Value = "Grafik"
			GridWaka.Cells(9, 0).Value = "lngDatum"
			GridWaka.Cells(10, 0).Value = "DBNr"
			GridWaka.Cells(11, 0).Value = "RestSortTage"
			GridWaka.Cells(12, 0).Value = "RestSortBh"
		End If

		GridWaka.Rows(0).StringAlignHorz = dalneVia.eContentAlign.Near
		GridWaka.Rows(0).Font = New System.Drawing.Font("Microsoft Sans Serif", 9, FontStyle.Bold)
		GridWaka.Rows(0).BackColorFixed = Color.Gray
		GridWaka.Rows(0).ForeColorFixed = Color.White
		GridWaka.Rows(0).Height = 25

		GridWaka.Cols(0).Width = 30
		GridWaka.Cols(1).Width = 30
		GridWaka.Cols(2).Width = 200
		GridWaka.Cols(3).Width = 200
		GridWaka.Cols(4).Width = 250
		GridWaka.Cols(5).Width = 85
		GridWaka.Cols(6).Width = 70
		GridWaka.Cols(7).Width = 60
		GridWaka.Cols(8).Width = 500
		' Zero width hides the helper columns 9 to 12 from view.
		GridWaka.Cols(9).Width = 0
		GridWaka.Cols(10).Width = 0
		GridWaka.Cols(11).Width = 0
		GridWaka.Cols(12).Width = 0

		GridWaka.Cols(0).StringAlignHorz = dalneVia.eContentAlign.Center
		GridWaka.Cols(1).StringAlignHorz = dalneVia.eContentAlign.Center
		GridWaka.Cols(2).StringAlignHorz = dalneVia.eContentAlign.Near
		GridWaka.Cols(3).StringAlignHorz = dalneVia.eContentAlign.Near
		GridWaka.Cols(4).StringAlignHorz = dalneVia.eContentAlign.Near
		GridWaka.Cols(5).StringAlignHorz = dalneVia.eContentAlign.Center
		GridWaka.Cols(6).StringAlignHorz = dalneVia.eContentAlign.Center
		GridWaka.Cols(7).StringAlignHorz = dalneVia.eContentAlign.Center
		GridWaka.Cols(8).StringAlignHorz = dalneVia.eContentAlign.Near
		' A thick gray right border on column 3 separates the parameter and category block from
		' the maintenance details.
		GridWaka.Cols(3).CellBorderList.Add(New dalneVia.GridCellBorder(dalneVia.eCellBorderSide.Right, Color.Gray, 3, dalneVia.eDashStyle.Solid))

		' Only non-empty list numbers are read: concatenating '' with the field turns a Null into
		' an empty string, which fails the > '' test. Ordering by ID fixes the order in which the
		' lists, and so the grid rows, appear.
		rsWakaAdo = dbOpenRs(Cn, "SELECT WakaListeDBNr" & " FROM tblWartungSetup where '' & [WakaListeDBNr] > '' order by ID", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

		' No lists are configured, so the grid keeps only its header and the empty pending row.
		If rsWakaAdo.EOF Then
			rsWakaAdo.Close()
			rsWakaAdo = Nothing
			GridWaka.EndUpdate()
			Exit Sub
		End If

		' Anzahl aller WartungsListen
		Zähler = rsWakaAdo.RecordCount		' Anzahl Wartungs- bzw. Wakalisten

		' The tblBt recordset is client-side and updatable because the clamping pass below writes
		' start dates back through it.
		If chkvalue8 = "" Then
			rsBtAdo = dbOpenRs(Cn, "SELECT * FROM tblBt ORDER BY ParKatSort ASC ", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
		Else
			' Single quotes in the search text are doubled so the text stays inside the SQL string
			' literal. The same text is matched against Parameter and against Kategorien with a
			' contains pattern.
			rsBtAdo = dbOpenRs(Cn, "SELECT * FROM tblBt where (Parameter LIKE '%" & Replace(chkvalue8, "'", "''") & "%' or Kategorien LIKE '%" & Replace(chkvalue8, "'", "''") & "%') ORDER BY ParKatSort ASC ", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
		End If

		' No tblBt rows match, so both recordsets are closed, any error from Close is ignored, and
		' the grid is left with its header only.
		If rsBtAdo.EOF = True Then
			Try
				rsWakaAdo.Close()
				rsWakaAdo = Nothing
				rsBtAdo.Close()
				rsBtAdo = Nothing
			Catch ex As Exception

			End Try

			GridWaka.EndUpdate()
			Exit Sub
		Else
			If (Not rsBtAdo.EOF) Then
				' Today's date as an OLE Automation serial day number, the numeric form in which
				' the start-date fields are stored and compared.
				aktDatum = CLng(Now.Date.ToOADate)
				rsBtAdo.MoveFirst()

				' Every start date later than today is replaced by today's serial and saved at
				' once with Update. As a result, no stored start date is later than today's date
				' once the evaluation runs. Only the rows matched by the current search are
				' touched. Example: a start ten serial days ahead of today becomes today's serial.
				Do While (Not rsBtAdo.EOF)
					' Concatenating with "" turns a Null field into an empty string, which
					' IsNumeric rejects, so rows without a start date are skipped.
					Waka1StartDatum = rsBtAdo.Fields("Waka1StartDatum").Value & ""
					If IsNumeric(Waka1StartDatum) = True Then
						If CLng(Waka1StartDatum) > aktDatum Then
							rsBtAdo.Fields("Waka1StartDatum").Value = aktDatum.ToString
							rsBtAdo.Update()
						End If
					End If
					Waka2StartDatum = rsBtAdo.Fields("Waka2StartDatum").Value & ""
					If IsNumeric(Waka2StartDatum) = True Then
						If CLng(Waka2StartDatum) > aktDatum Then
							rsBtAdo.Fields("Waka2StartDatum").Value = aktDatum.ToString
							rsBtAdo.Update()
						End If
					End If
					Waka3StartDatum = rsBtAdo.Fields("Waka3StartDatum").Value & ""
					If IsNumeric(Waka3StartDatum) = True Then
						If CLng(Waka3StartDatum) > aktDatum Then
							rsBtAdo.Fields("Waka3StartDatum").Value = aktDatum.ToString
							rsBtAdo.Update()
						End If
					End If
					rsBtAdo.MoveNext()
				Loop

			End If

			rsBtAdo.MoveFirst()

			'*** Schleife Auswahl "Waka"" - Listen
			Zähler2 = 1

			' GrünWert and Vergleichswert hold the first non-zero reading and the largest reading
			' for type "1" parameters. They are cleared again after every entry.
			GrünWert = 0
			Vergleichswert = 0
			StatusFarbe = ""

			rsWakaAdo.MoveFirst()

			' ***** WartungsListen- Schleife
			Do While (Not rsWakaAdo.EOF)
				DatenDBNr = rsWakaAdo.Fields("WakaListeDBNr").Value & ""

				' The pending row gets its height even if this list produces no entry; in that
				' case the row is reused by the next list.
				GridWaka.Rows(Zähler2).Height = 18

				' Wartungsliste vorhanden mit DBNr > 0
				If DatenDBNr <> "" Then

					' tblBT auf def. Liste positionieren u. Daten übertragen
					rsBtAdo.MoveFirst()
					' Find searches forward from the current record, so the MoveFirst above is
					' needed to reach rows behind the cursor. If the list number is not in tblBt,
					' or was excluded by the search filter, EOF is true and the list is skipped.
					rsBtAdo.Find("DBNr = '" & DatenDBNr & "' ")

					If rsBtAdo.EOF = False Then
						' Kategorien eines definierten Parameters auslesen (String)
						WakaKategorie = rsBtAdo.Fields("Kategorien").Value & ""

						' Parameter eines definierten Parameters auslesen (String)
						WakaParameter = rsBtAdo.Fields("Parameter").Value & ""

						' Daten - Tabelle auslesen
						KatID = rsBtAdo.Fields("KatID").Value & ""

						' Parametertyp auslesen 0 = Zählwerte  1 - Sammelwerte
						WakaTyp = rsBtAdo.Fields("eTyp").Value & ""
						' A missing type counts as "0", the summing kind. Any value other than "0"
						' or "1" leaves the consumed amount at 0.
						If WakaTyp = "" Then WakaTyp = "0"

						' Aktuelles Datum ermitteln
						aktDatum = CLng(DTPWartungsDatum.Value.Date.ToOADate)

						' Wartungsarbeit, Typ
						Waka1Param = rsBtAdo.Fields("Waka1").Value & ""

						' Wartungsintervall, Tage
						Waka1Tage = rsBtAdo.Fields("Waka1Tage").Value & ""

						' Wartungsintervall, B-H
						Waka1Bh = rsBtAdo.Fields("Waka1Bh").Value & ""

						' Startdatum
						Waka1StartDatum = rsBtAdo.Fields("Waka1StartDatum").Value & ""

						' An entry with neither a day interval nor a value interval is treated as
						' having no start date, so it yields no row and is not counted as inactive
						' either.
						If Waka1Tage = "" And Waka1Bh = "" Then Waka1StartDatum = ""

						Waka2Param = rsBtAdo.Fields("Waka2").Value & ""
						Waka2Tage = rsBtAdo.Fields("Waka2Tage").Value & ""
						Waka2Bh = rsBtAdo.Fields("Waka2Bh").Value & ""
						Waka2StartDatum = rsBtAdo.Fields("Waka2StartDatum").Value & ""
						If Waka2Tage = "" And Waka2Bh = "" Then Waka2StartDatum = ""

						Waka3Param = rsBtAdo.Fields("Waka3").Value & ""
						Waka3Tage = rsBtAdo.Fields("Waka3Tage").Value & ""
						Waka3Bh = rsBtAdo.Fields("Waka3Bh").Value & ""
						Waka3StartDatum = rsBtAdo.Fields("Waka3StartDatum").Value & ""
						If Waka3Tage = "" And Waka3Bh = "" Then Waka3StartDatum = ""

						'************************************************************************************************
						' Datum mindestens auf das Startdatum der Wartung 1 setzen
						'************************************************************************************************

						If IsNumeric(Waka1StartDatum) Then
							' Raises the evaluation date to slot 1's start date, so its elapsed
							' days cannot be negative; slots 2 and 3 reuse this raised date.
							' Example: picker at serial 100 and start 120 give aktDatum 120 and 0
							' elapsed days.
							If aktDatum < CInt(Waka1StartDatum) Then aktDatum = CInt(Waka1StartDatum)
						End If

						'************************************************************
						' Wartung 1 Datum der letzten Inspektion holen und vergleichen
						'************************************************************
						If Waka1StartDatum <> "" Then
							' Without a KatID there is no data table, so Waka1Wert stays 0 and the
							' value remainder equals the full value interval.
							If KatID <> "" Then
								' Daten auf angegebener Liste (KatID) ermitteln
								rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " & KatID & " WHERE Datumwert >= '" & Waka1StartDatum & "' and Datumwert <= '" & aktDatum & "' ORDER BY Datumwert", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
								If rsDatenAdo.EOF = False Then
									rsDatenAdo.MoveFirst()
								End If

								' Type "0" adds up every numeric reading into Waka1Wert. Type "1"
								' keeps the first non-zero reading and the largest reading. Empty
								' or non-numeric readings are skipped.
								Do While (Not rsDatenAdo.EOF)
									' Datenwert auslesen
									StartWert = rsDatenAdo.Fields(DatenDBNr).Value & ""
									' aktuelles Datum aus Liste lesen
									aktDatumW = rsDatenAdo.Fields("Datumwert").Value & ""
									'*****************************************
									'	übernahmewerte verarbeiten
									'*****************************************
									If Sprache = "e" Then
										' For English the decimal comma is turned into a point
										' before the numeric check and conversion.
										StartWert = Replace(StartWert, ",", ".")
									End If
									' ist Wert numerisch?
									If IsNumeric(StartWert) = True Then
										If WakaTyp = "0" Then
											' StartWert is a string, and adding it to the Double
											' converts it to a number. Example: readings 2.5, 3
											' and 4 give 9.5.
											Waka1Wert = Waka1Wert + StartWert
										Else
											If WakaTyp = "1" Then
												' A first reading of 0 does not set the baseline, so
												' the next non-zero reading becomes GrünWert.
												If GrünWert = 0 Then
													GrünWert = StartWert
													Vergleichswert = GrünWert
												End If
												' Comparing the string with the Double converts the
												' string, so this keeps a numeric maximum.
												If StartWert > Vergleichswert Then Vergleichswert = StartWert
											End If
										End If
									End If

									rsDatenAdo.MoveNext()
								Loop

								If WakaTyp = "1" Then
									' For type "1" the consumed amount is the largest reading
									' minus the baseline. Example: readings 1200, 1250 and 1230
									' give 1250 − 1200 = 50. With no numeric readings both are 0
									' and so is the result.
									Waka1Wert = Vergleichswert - GrünWert
								End If

								' Datensatz auf tblDaten freigeben
								rsDatenAdo.Close()
								rsDatenAdo = Nothing

							End If

							' The string start date is converted to a number for this comparison.
							' For slot 1 it holds whenever the start date is numeric, because of
							' the raise above.
							If aktDatum >= Waka1StartDatum Then
								' Elapsed whole days between the start date and the evaluation
								' date. Example: start 100 and aktDatum 112 give 12.
								WartungsintervallToday = CLng(aktDatum - CDbl(Waka1StartDatum))
								' These cells are filled before the limit check. If the entry is
								' then filtered out, Neustart stays False and the next entry
								' reuses this row. Column 1 shows which of the three entries of
								' the parameter the row is.
								GridWaka.Cells(1, Zähler2).Value = "1"
								GridWaka.Cells(2, Zähler2).Value = WakaParameter
								GridWaka.Cells(3, Zähler2).Value = WakaKategorie
								GridWaka.Cells(4, Zähler2).Value = Waka1Param
								' The serial start date is shown as day.month.year; the raw serial
								' goes to hidden column 9 and the list number to hidden column 10.
								GridWaka.Cells(5, Zähler2).Value = Format(System.DateTime.FromOADate(Waka1StartDatum), "dd.MM.yyy")
								GridWaka.Cells(9, Zähler2).Value = Waka1StartDatum
								GridWaka.Cells(10, Zähler2).Value = DatenDBNr
								' Three cases follow: days only, value only, and, in the final
								' Else, both intervals set. The case with both empty cannot reach
								' this point because its start date was cleared above.
								If Waka1Tage <> "" And Waka1Bh = "" Then
									' Remaining days are the interval minus the elapsed days.
									' Example: 30 − 12 = 18; a negative result means overdue by
									' that many days.
									Rest = Waka1Tage - WartungsintervallToday

									' Anzeige "alle" Tage  (TextBox3)
									If Rest < CInt(TextBox3.Text) Or CheckBox2.Checked Then
										' Entries are shown only when the remainder is below the
										' TextBox3 limit, unless CheckBox2 shows all of them. With
										' a limit of 0 only overdue entries appear, and a
										' remainder of exactly 0 then needs the checkbox. A
										' positive remainder is OK (code "3", green); zero or less
										' is expired (code "1", pink).
										If Rest > 0 Then
											GridWaka.Cells(0, Zähler2).Value = "3"     ' noch 'OK'
											GridWaka.Cells(0, Zähler2).BackColorCell = System.Drawing.Color.LimeGreen
											GridWaka.Cells(6, Zähler2).Value = Rest.ToString
											GridWaka.Cells(7, Zähler2).Value = ""
											If Rest < 0 Then
												Rest = 10000000 - Rest
											End If
											If RestAlt < 0 Then
												RestAlt = 10000000 - RestAlt
											End If

											' Hidden column 11 holds the day remainder as
											' zero-padded text, e.g. 18 becomes "000018", so a
											' text sort orders by days.
											GridWaka.Cells(11, Zähler2).Value = Format(Rest, "000000")
											GridWaka.Cells(12, Zähler2).Value = "000000"

											Neustart = True
											StatusFarbe = "Grün"
											VergleichswertGrafik = Rest
											Ok = Ok + 1

										Else
											GridWaka.Cells(0, Zähler2).Value = "1"     ' bereits expired
											GridWaka.Cells(0, Zähler2).BackColorCell = System.Drawing.Color.Pink
											GridWaka.Cells(6, Zähler2).Value = Rest.ToString
											GridWaka.Cells(7, Zähler2).Value = ""
											' A negative remainder is remapped to 10000000 minus
											' the value before it becomes a sort key. Example: −5
											' becomes 10000005, an eight-digit key that sorts
											' after every six-digit key of a positive remainder.
											If Rest < 0 Then
												Rest = 10000000 - Rest
											End If
											If RestAlt < 0 Then
												RestAlt = 10000000 - RestAlt
											End If

											GridWaka.Cells(11, Zähler2).Value = Format(Rest, "000000")
											GridWaka.Cells(12, Zähler2).Value = "0"

											Neustart = True
											StatusFarbe = "Rot"
											' VergleichswertGrafik takes the remapped value, so an
											' overdue day-only entry draws the full 100-character
											' bar.
											VergleichswertGrafik = Rest
											Expired = Expired + 1

										End If

									End If

								ElseIf Waka1Bh <> "" And Waka1Tage = "" Then
									'********************************************************************************
									'
									' checken ob RestBh bei einer Laufzähler-Waka alle Tage angezeigt wird .
									'     ( G = Zahl )
									'********************************************************************************

									If IsNumeric(Waka1Bh) Then
										' The remaining value is the value interval minus the
										' consumed amount. Example: 500 − 470 = 30. If Waka1Bh is
										' not numeric, RestAlt keeps the 0 from the reset after
										' the previous entry, so the entry lands in the expired
										' branch when shown.
										RestAlt = CDbl(Waka1Bh) - Waka1Wert
									End If

									' This is filtered like the day case but against the TextBox4
									' limit; a remaining value of zero or below counts as expired.
									If RestAlt < CInt(TextBox4.Text) Or CheckBox2.Checked Then

										' Anzeige "alle" Tage  (TextBox4)
										If RestAlt > 0 Then
											GridWaka.Cells(0, Zähler2).Value = "3"     ' noch 'OK'
											GridWaka.Cells(0, Zähler2).BackColorCell = System.Drawing.Color.LimeGreen
											' Column 6 stays blank for a value-only entry; column
											' 7 shows the remainder rounded to a whole number,
											' e.g. 29.6 shows as "30".
											GridWaka.Cells(6, Zähler2).Value = ""
											'Runden auf Ganzzahl
											GridWaka.Cells(7, Zähler2).Value = Format(RestAlt, "0")
											If Rest < 0 Then
												Rest = 10000000 - Rest
											End If
											If RestAlt < 0 Then
												RestAlt = 10000000 - RestAlt
											End If
											' Column 11 is "0" because there is no day interval;
											' column 12 carries the padded value remainder.
											GridWaka.Cells(11, Zähler2).Value = "0"
											GridWaka.Cells(12, Zähler2).Value = Format(RestAlt, "000000")
											Neustart = True
											StatusFarbe = "Grün"
											' The bar uses the unrounded value remainder.
											VergleichswertGrafik = RestAlt
											Ok = Ok + 1
										Else

											GridWaka.Cells(0, Zähler2).Value = "1"     ' bereits expired
											GridWaka.Cells(0, Zähler2).BackColorCell = System.Drawing.Color.Pink
											GridWaka.Cells(6, Zähler2).Value = ""
											'Runden auf Ganzzahl
											GridWaka.Cells(7, Zähler2).Value = Format(RestAlt, "0")
											If Rest < 0 Then
												Rest = 10000000 - Rest
											End If
											If RestAlt < 0 Then
												RestAlt = 10000000 - RestAlt
											End If
											GridWaka.Cells(11, Zähler2).Value = "0"
											GridWaka.Cells(12, Zähler2).Value = Format(RestAlt, "000000")

											Neustart = True
											StatusFarbe = "Rot"
											VergleichswertGrafik = RestAlt
											Expired = Expired + 1

										End If

									End If

								Else

									' Both intervals are set, so remainders are computed for days
									' and for value. The entry is shown when either one is below
									' its own limit.
									Rest = Waka1Tage - WartungsintervallToday

									'*******************************************************************************
									'
									' checken ob RestBh bei einer Laufzähler-Waka alle Tage angezeigt wird
									'  (H = Zahl)
									'*******************************************************************************
									If IsNumeric(Waka1Bh) Then
										RestAlt = CDbl(Waka1Bh) - Waka1Wert
									End If

									If Rest < CInt(TextBox3.Text) Or RestAlt < CInt(TextBox4.Text) Or CheckBox2.Checked Then
										' The entry is OK only if both remainders are positive;
										' one exhausted interval is enough to mark it expired.
										If Rest > 0 And RestAlt > 0 Then
											GridWaka.Cells(0, Zähler2).Value = "3"     ' noch 'OK'
											GridWaka.Cells(0, Zähler2).BackColorCell = System.Drawing.Color.LimeGreen
											GridWaka.Cells(6, Zähler2).Value = Rest.ToString
											GridWaka.Cells(7, Zähler2).Value = Format(RestAlt, "0")
											If Rest < 0 Then
												Rest = 10000000 - Rest
											End If
											If RestAlt < 0 Then
												RestAlt = 10000000 - RestAlt
											End If
											GridWaka.Cells(11, Zähler2).Value = Format(Rest, "000000")
											GridWaka.Cells(12, Zähler2).Value = Format(RestAlt, "000000")
											Neustart = True
											StatusFarbe = "Grün"
											Ok = Ok + 1

											' The bar follows the smaller remainder. Example: 18
											' days against 30 of value gives 18.
											If Rest > RestAlt Then
												VergleichswertGrafik = RestAlt
											Else
												VergleichswertGrafik = Rest
											End If
										Else
											GridWaka.Cells(0, Zähler2).Value = "1"     ' bereits expired
											GridWaka.Cells(0, Zähler2).BackColorCell = System.Drawing.Color.Pink
											GridWaka.Cells(6, Zähler2).Value = Rest.ToString
											GridWaka.Cells(7, Zähler2).Value = Format(RestAlt, "0")
											If Rest < 0 Then
												Rest = 10000000 - Rest
											End If
											If RestAlt < 0 Then
												RestAlt = 10000000 - RestAlt
											End If
											GridWaka.Cells(11, Zähler2).Value = Format(Rest, "000000")
											GridWaka.Cells(12, Zähler2).Value = Format(RestAlt, "000000")
											Neustart = True
											StatusFarbe = "Rot"
											Expired = Expired + 1

											' Here the comparison runs on remapped values, so an
											' overdue remainder becomes large and the other one
											' sets the bar. Example: −5 days (now 10000005) and 30
											' of value give 30.
											If Rest > RestAlt Then
												VergleichswertGrafik = RestAlt
											Else
												VergleichswertGrafik = Rest
											End If

										End If
									End If
								End If
							End If

							'*******************************************************************
							' Grafik je nach wartungsintervall unterschiedlich darstellen
							'*******************************************************************
							If VergleichswertGrafik < 0 Then VergleichswertGrafik = VergleichswertGrafik * -1
							' This block runs for every entry that has a start date, including
							' entries removed by the limit filter. For those entries it writes
							' into the pending row, which a later entry reuses or the final
							' Rows.Remove discards.
							If StatusFarbe = "Grün" Then
								GridWaka.Cells(8, Zähler2).ForeColorCell = System.Drawing.Color.Green
							ElseIf StatusFarbe = "Rot" Then
								GridWaka.Cells(8, Zähler2).ForeColorCell = System.Drawing.Color.Red
							End If
							' Appends one "I" for each whole unit of the absolute comparison
							' value, capped at 100. Example: 37.6 gives 37 characters, and 0 gives
							' an empty bar.
							For i = 1 To 100
								If i > VergleichswertGrafik Then Exit For
								Grafik = Grafik & "I"
							Next
							GridWaka.Cells(8, Zähler2).Font = New System.Drawing.Font("Microsoft Sans Serif", 10, FontStyle.Bold)
							GridWaka.Cells(8, Zähler2).Value = Grafik
						Else
							' An entry with no start date but with an interval and a work
							' description is shown as inactive (code "2", gold). It gets "Inaktiv"
							' in the start column and no remainders, sort keys or bar. It is
							' counted whatever the limit boxes say.
							If (Waka1Tage <> "" Or Waka1Bh <> "") And Waka1Param <> "" Then
								GridWaka.Cells(0, Zähler2).Value = "2"     ' nicht mehr aktiv
								GridWaka.Cells(0, Zähler2).BackColorCell = System.Drawing.Color.Gold
								GridWaka.Cells(1, Zähler2).Value = "1"		 'Anzeigenummer
								GridWaka.Cells(2, Zähler2).Value = WakaParameter
								GridWaka.Cells(3, Zähler2).Value = WakaKategorie
								GridWaka.Cells(4, Zähler2).Value = Waka1Param
								GridWaka.Cells(5, Zähler2).Value = "Inaktiv"

								GridWaka.Cells(6, Zähler2).Value = ""
								GridWaka.Cells(7, Zähler2).Value = ""
								GridWaka.Cells(8, Zähler2).Value = ""
								GridWaka.Cells(10, Zähler2).Value = DatenDBNr
								Inactive = Inactive + 1
								Neustart = True
							End If

						End If

						' The per-entry accumulators are cleared so the next entry starts from
						' zero. Rest, StatusFarbe and VergleichswertGrafik are not cleared and
						' carry over to the next entry that does not set them.
						Grafik = ""
						RestAlt = 0
						Waka1Wert = 0
						GrünWert = 0
						Vergleichswert = 0

						' Only a kept entry advances: a new empty row is appended and Zähler2
						' moves onto it, so the grid always ends with one pending row.
						If Neustart = True Then
							GridWaka.AddRows(1)
							Neustart = False
							Zähler2 = Zähler2 + 1
						End If

						'************************************************************
						' Wartung 2 Datum der letzten Inspektion holen und vergleichen
						'************************************************************
						If Waka2StartDatum <> "" Then

							' Slot 2 repeats slot 1's evaluation with its own fields, but aktDatum
							' is not raised to this start date.
							If KatID <> "" Then
								' The date range can be empty when this start date is later than
								' aktDatum; the readings then stay at 0.
								rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " & KatID & " WHERE Datumwert >= '" & Waka2StartDatum & "' and Datumwert <= '" & aktDatum & "'  ORDER BY Datumwert", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
								If rsDatenAdo.EOF = False Then
									rsDatenAdo.MoveFirst()
								End If

								Do While (Not rsDatenAdo.EOF)
									' Datenwert auslesen
									StartWert = rsDatenAdo.Fields(DatenDBNr).Value & ""
									'*****************************************
									'	übernahmewerte verarbeiten
									'*****************************************
									If Sprache = "e" Then
										StartWert = Replace(StartWert, ",", ".")
									End If
									' ist Wert numerisch?
									If IsNumeric(StartWert) = True Then
										If WakaTyp = "0" Then
											Waka2Wert = Waka2Wert + StartWert
										Else
											If WakaTyp = "1" Then
												If GrünWert = 0 Then
													GrünWert = StartWert
													Vergleichswert = GrünWert
												End If

												If StartWert > Vergleichswert Then Vergleichswert = StartWert
											End If
										End If
									End If
									rsDatenAdo.MoveNext()
								Loop

								If WakaTyp = "1" Then
									Waka2Wert = Vergleichswert - GrünWert
								End If

								' Datensatz auf tblDaten freigeben
								rsDatenAdo.Close()
								rsDatenAdo = Nothing
							End If

							' This can be false because only slot 1 raises aktDatum; the entry is
							' then neither shown nor counted, and only the bar block writes to the
							' pending row.
							If aktDatum >= Waka2StartDatum Then
								WartungsintervallToday = CLng(aktDatum - CDbl(Waka2StartDatum))

								GridWaka.Cells(1, Zähler2).Value = "2"
								GridWaka.Cells(2, Zähler2).Value = WakaParameter
								GridWaka.Cells(3, Zähler2).Value = WakaKategorie
								GridWaka.Cells(4, Zähler2).Value = Waka2Param
								GridWaka.Cells(5, Zähler2).Value = Format(System.DateTime.FromOADate(Waka2StartDatum), "dd.MM.yyy")
								GridWaka.Cells(9, Zähler2).Value = Waka2StartDatum
								GridWaka.Cells(10, Zähler2).Value = DatenDBNr

								If Waka2Tage <> "" And Waka2Bh = "" Then
									Rest = Waka2Tage - WartungsintervallToday
									If Rest < CInt(TextBox3.Text) Or CheckBox2.Checked Then
										If Rest > 0 Then
											GridWaka.Cells(0, Zähler2).Value = "3"     ' noch 'OK'
											GridWaka.Cells(0, Zähler2).BackColorCell = System.Drawing.Color.LimeGreen
											GridWaka.Cells(6, Zähler2).Value = Rest.ToString
											GridWaka.Cells(7, Zähler2).Value = ""
											If Rest < 0 Then
												Rest = 10000000 - Rest
											End If
											If RestAlt < 0 Then
												RestAlt = 10000000 - RestAlt
											End If

											GridWaka.Cells(11, Zähler2).Value = Format(Rest, "000000")
											GridWaka.Cells(12, Zähler2).Value = "000000"
											Neustart = True
											StatusFarbe = "Grün"
											Ok = Ok + 1
											VergleichswertGrafik = Rest
										Else
											GridWaka.Cells(0, Zähler2).Value = "1"     ' bereits expired
											GridWaka.Cells(0, Zähler2).BackColorCell = System.Drawing.Color.Pink
											GridWaka.Cells(6, Zähler2).Value = Rest.ToString
											GridWaka.Cells(7, Zähler2).Value = ""
											If Rest < 0 Then
												Rest = 10000000 - Rest
											End If
											If RestAlt < 0 Then
												RestAlt = 10000000 - RestAlt
											End If

											GridWaka.Cells(11, Zähler2).Value = Format(Rest, "000000")
											GridWaka.Cells(12, Zähler2).Value = "000000"
											Neustart = True
											StatusFarbe = "Rot"
											Expired = Expired + 1
											VergleichswertGrafik = Rest
										End If
									End If
								ElseIf Waka2Bh <> "" And Waka2Tage = "" Then

									'********************************************************************************
									'
									' checken ob RestBh bei einer Laufzähler-Waka alle Tage angezeigt wird .
									'      ( G = Zahl )
									'********************************************************************************

									If IsNumeric(Waka2Bh) Then
										RestAlt = CDbl(Waka2Bh) - Waka2Wert
									End If

									If RestAlt < CInt(TextBox4.Text) Or CheckBox2.Checked Then														' <========== hier Wartungsintervall anzeigen
										If RestAlt > 0 Then
											GridWaka.Cells(0, Zähler2).Value = "3"     ' noch 'OK'
											GridWaka.Cells(0, Zähler2).BackColorCell = System.Drawing.Color.LimeGreen
											GridWaka.Cells(6, Zähler2).Value = ""

											'Runden auf Ganzzahl
											GridWaka.Cells(7, Zähler2).Value = Format(RestAlt, "0")

											If Rest < 0 Then
												Rest = 10000000 - Rest
											End If
											If RestAlt < 0 Then
												RestAlt = 10000000 - RestAlt
											End If
											GridWaka.Cells(11, Zähler2).Value = "0"
											GridWaka.Cells(12, Zähler2).Value = Format(RestAlt, "000000")
											Neustart = True
											StatusFarbe = "Grün"
											Ok = Ok + 1
											VergleichswertGrafik = RestAlt
										Else
											GridWaka.Cells(0, Zähler2).Value = "1"     ' bereits expired
											GridWaka.Cells(0, Zähler2).BackColorCell = System.Drawing.Color.Pink
											GridWaka.Cells(6, Zähler2).Value = ""
											'Runden auf Ganzzahl
											GridWaka.Cells(7, Zähler2).Value = Format(RestAlt, "0")

											If Rest < 0 Then
												Rest = 10000000 - Rest
											End If
											If RestAlt < 0 Then
												RestAlt = 10000000 - RestAlt
											End If

											GridWaka.Cells(11, Zähler2).Value = "0"
											GridWaka.Cells(12, Zähler2).Value = Format(RestAlt, "000000")
											Neustart = True
											StatusFarbe = "Rot"
											Expired = Expired + 1
											VergleichswertGrafik = RestAlt
										End If
									End If
								Else
									Rest = Waka2Tage - WartungsintervallToday

									'*******************************************************************************
									'
									' checken ob RestBh bei einer Laufzähler-Waka alle Tage angezeigt wird
									'  (H = Zahl)
									'*******************************************************************************
									If IsNumeric(Waka2Bh) Then
										RestAlt = CDbl(Waka2Bh) - Waka2Wert
									End If

									If Rest < CInt(TextBox3.Text) Or RestAlt < CInt(TextBox4.Text) Or CheckBox2.Checked Then

										If Rest > 0 And RestAlt > 0 Then
											GridWaka.Cells(0, Zähler2).Value = "3"     ' noch 'OK'
											GridWaka.Cells(0, Zähler2).BackColorCell = System.Drawing.Color.LimeGreen
											GridWaka.Cells(6, Zähler2).Value = Rest.ToString
											'Runden auf Ganzzahl
											GridWaka.Cells(7, Zähler2).Value = Format(RestAlt, "0")

											If Rest < 0 Then
												Rest = 10000000 - Rest
											End If
											If RestAlt < 0 Then
												RestAlt = 10000000 - RestAlt
											End If

											GridWaka.Cells(11, Zähler2).Value = Format(Rest, "000000")
											GridWaka.Cells(12, Zähler2).Value = Format(RestAlt, "000000")
											Neustart = True
											StatusFarbe = "Grün"
											Ok = Ok + 1

											If Rest > RestAlt Then
												VergleichswertGrafik = RestAlt
											Else
												VergleichswertGrafik = Rest
											End If

										Else
											GridWaka.Cells(0, Zähler2).Value = "1"     ' bereits expired
											GridWaka.Cells(0, Zähler2).BackColorCell = System.Drawing.Color.Pink
											GridWaka.Cells(6, Zähler2).Value = Rest.ToString
											'Runden auf Ganzzahl
											GridWaka.Cells(7, Zähler2).Value = Format(RestAlt, "0")

											If Rest < 0 Then
												Rest = 10000000 - Rest
											End If
											If RestAlt < 0 Then
												RestAlt = 10000000 - RestAlt
											End If

											GridWaka.Cells(11, Zähler2).Value = Format(Rest, "000000")
											GridWaka.Cells(12, Zähler2).Value = Format(RestAlt, "000000")
											Neustart = True
											StatusFarbe = "Rot"
											Expired = Expired + 1
											If Rest > RestAlt Then
												VergleichswertGrafik = RestAlt
											Else
												VergleichswertGrafik = Rest
											End If
										End If
									End If
								End If
							End If

							'*******************************************************************
							' Grafik je nach wartungsintervall unterschiedlich darstellen
							'*******************************************************************
							If VergleichswertGrafik < 0 Then VergleichswertGrafik = VergleichswertGrafik * -1
							If StatusFarbe = "Grün" Then
								GridWaka.Cells(8, Zähler2).ForeColorCell = System.Drawing.Color.Green
							ElseIf StatusFarbe = "Rot" Then
								GridWaka.Cells(8, Zähler2).ForeColorCell = System.Drawing.Color.Red
							End If
							For i = 1 To 100
								If i > VergleichswertGrafik Then Exit For
								Grafik = Grafik & "I"
							Next
							GridWaka.Cells(8, Zähler2).Font = New System.Drawing.Font("Microsoft Sans Serif", 10, FontStyle.Bold)
							GridWaka.Cells(8, Zähler2).Value = Grafik
						Else
							If (Waka2Tage <> "" Or Waka2Bh <> "") And Waka2Param <> "" Then
								GridWaka.Cells(0, Zähler2).Value = "2"     ' nicht mehr aktiv
								GridWaka.Cells(0, Zähler2).BackColorCell = System.Drawing.Color.Gold
								GridWaka.Cells(1, Zähler2).Value = "2"
								GridWaka.Cells(2, Zähler2).Value = WakaParameter
								GridWaka.Cells(3, Zähler2).Value = WakaKategorie
								GridWaka.Cells(4, Zähler2).Value = Waka2Param
								GridWaka.Cells(5, Zähler2).Value = "Inaktiv"

								GridWaka.Cells(6, Zähler2).Value = ""
								GridWaka.Cells(7, Zähler2).Value = ""
								GridWaka.Cells(8, Zähler2).Value = ""
								GridWaka.Cells(10, Zähler2).Value = DatenDBNr
								Inactive = Inactive + 1
								Neustart = True
							End If
						End If

						' Clears slot 2's accumulators before slot 3, as after slot 1.
						Grafik = ""
						RestAlt = 0
						Waka2Wert = 0
						GrünWert = 0
						Vergleichswert = 0

						If Neustart = True Then
							GridWaka.AddRows(1)
							Neustart = False
							Zähler2 = Zähler2 + 1
						End If


						'************************************************************
						' Wartung 3 Datum der letzten Inspektion holen und vergleichen
						'************************************************************
						If Waka3StartDatum <> "" Then
							' Slot 3 follows the same steps as slot 2 with the Waka3 fields, again
							' without raising aktDatum.
							If KatID <> "" Then
								rsDatenAdo = dbOpenRs(Cn, "SELECT * FROM " & KatID & " WHERE Datumwert >= '" & Waka3StartDatum & "' and Datumwert <= '" & aktDatum & "'  ORDER BY Datumwert", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
								If rsDatenAdo.EOF = False Then
									rsDatenAdo.MoveFirst()
								End If

								Do While (Not rsDatenAdo.EOF)
									' Datenwert auslesen
									StartWert = rsDatenAdo.Fields(DatenDBNr).Value & ""
									'*****************************************
									'	übernahmewerte verarbeiten
									'*****************************************
									If Sprache = "e" Then
										StartWert = Replace(StartWert, ",", ".")
									End If
									' ist Wert numerisch?
									If IsNumeric(StartWert) = True Then
										If WakaTyp = "0" Then
											Waka3Wert = Waka3Wert + StartWert
										Else
											If WakaTyp = "1" Then
												If GrünWert = 0 Then
													GrünWert = StartWert
													Vergleichswert = GrünWert
												End If

												If StartWert > Vergleichswert Then Vergleichswert = StartWert
											End If
										End If
									End If
									rsDatenAdo.MoveNext()
								Loop

								If WakaTyp = "1" Then
									Waka3Wert = Vergleichswert - GrünWert
								End If

								' Datensatz auf tblDaten freigeben
								rsDatenAdo.Close()
								rsDatenAdo = Nothing

							End If
							' As for slot 2, this is false when the third start date is later than
							' the evaluation date.
							If aktDatum >= Waka3StartDatum Then
								WartungsintervallToday = CLng(aktDatum - CDbl(Waka3StartDatum))
								GridWaka.Cells(1, Zähler2).Value = "3"
								GridWaka.Cells(2, Zähler2).Value = WakaParameter
								GridWaka.Cells(3, Zähler2).Value = WakaKategorie
								GridWaka.Cells(4, Zähler2).Value = Waka3Param
								GridWaka.Cells(5, Zähler2).Value = Format(System.DateTime.FromOADate(Waka3StartDatum), "dd.MM.yyy")
								GridWaka.Cells(9, Zähler2).Value = Waka3StartDatum
								GridWaka.Cells(10, Zähler2).Value = DatenDBNr

								If Waka3Tage <> "" And Waka3Bh = "" Then
									Rest = Waka3Tage - WartungsintervallToday
									If Rest < CInt(TextBox3.Text) Or CheckBox2.Checked Then
										If Rest > 0 Then
											GridWaka.Cells(0, Zähler2).Value = "3"     ' noch 'OK'
											GridWaka.Cells(0, Zähler2).BackColorCell = System.Drawing.Color.LimeGreen
											GridWaka.Cells(6, Zähler2).Value = Rest.ToString
											GridWaka.Cells(7, Zähler2).Value = ""
											If Rest < 0 Then
												Rest = 10000000 - Rest
											End If
											If RestAlt < 0 Then
												RestAlt = 10000000 - RestAlt
											End If

											GridWaka.Cells(11, Zähler2).Value = Format(Rest, "000000")
											GridWaka.Cells(12, Zähler2).Value = "000000"
											Neustart = True
											StatusFarbe = "Grün"
											Ok = Ok + 1
											VergleichswertGrafik = Rest
										Else
											GridWaka.Cells(0, Zähler2).Value = "1"     ' bereits expired
											GridWaka.Cells(0, Zähler2).BackColorCell = System.Drawing.Color.Pink
											GridWaka.Cells(6, Zähler2).Value = Rest.ToString
											GridWaka.Cells(7, Zähler2).Value = ""
											If Rest < 0 Then
												Rest = 10000000 - Rest
											End If
											If RestAlt < 0 Then
												RestAlt = 10000000 - RestAlt
											End If

											GridWaka.Cells(11, Zähler2).Value = Format(Rest, "000000")
											GridWaka.Cells(12, Zähler2).Value = "000000"
											Neustart = True
											StatusFarbe = "Rot"
											Expired = Expired + 1
											VergleichswertGrafik = Rest
										End If
									End If
								ElseIf Waka3Bh <> "" And Waka3Tage = "" Then
									'********************************************************************************
									'
									' checken ob RestBh bei einer Laufzähler-Waka alle Tage angezeigt wird .
									'     ( G = Zahl )
									'********************************************************************************

									If IsNumeric(Waka3Bh) Then
										RestAlt = CDbl(Waka3Bh) - Waka3Wert
									End If

									If RestAlt < CInt(TextBox4.Text) Or CheckBox2.Checked Then
										If RestAlt > 0 Then
											GridWaka.Cells(0, Zähler2).Value = "3"     ' noch 'OK'
											GridWaka.Cells(0, Zähler2).BackColorCell = System.Drawing.Color.LimeGreen
											GridWaka.Cells(6, Zähler2).Value = ""
											'Runden auf Ganzzahl
											GridWaka.Cells(7, Zähler2).Value = Format(RestAlt, "0")
											If Rest < 0 Then
												Rest = 10000000 - Rest
											End If
											If RestAlt < 0 Then
												RestAlt = 10000000 - RestAlt
											End If

											GridWaka.Cells(11, Zähler2).Value = "0"
											GridWaka.Cells(12, Zähler2).Value = Format(RestAlt, "000000")
											Neustart = True
											StatusFarbe = "Grün"
											Ok = Ok + 1
											VergleichswertGrafik = RestAlt
										Else
											GridWaka.Cells(0, Zähler2).Value = "1"     ' bereits expired
											GridWaka.Cells(0, Zähler2).BackColorCell = System.Drawing.Color.Pink
											GridWaka.Cells(6, Zähler2).Value = ""
											'Runden auf Ganzzahl
											GridWaka.Cells(7, Zähler2).Value = Format(RestAlt, "0")
											If Rest < 0 Then
												Rest = 10000000 - Rest
											End If
											If RestAlt < 0 Then
												RestAlt = 10000000 - RestAlt
											End If

											GridWaka.Cells(11, Zähler2).Value = "0"
											GridWaka.Cells(12, Zähler2).Value = Format(RestAlt, "000000")
											Neustart = True
											StatusFarbe = "Rot"
											Expired = Expired + 1
											VergleichswertGrafik = RestAlt
										End If
									End If
								Else
									Rest = Waka3Tage - WartungsintervallToday
									'*******************************************************************************
									'
									' checken ob RestBh bei einer Laufzähler-Waka alle Tage angezeigt wird
									'  (H = Zahl)
									'*******************************************************************************
									If IsNumeric(Waka3Bh) Then
										RestAlt = CDbl(Waka3Bh) - Waka3Wert
									End If

									If Rest < CInt(TextBox3.Text) Or RestAlt < CInt(TextBox4.Text) Or CheckBox2.Checked Then
										If Rest > 0 And RestAlt > 0 Then
											GridWaka.Cells(0, Zähler2).Value = "3"     ' noch 'OK'
											GridWaka.Cells(0, Zähler2).BackColorCell = System.Drawing.Color.LimeGreen
											GridWaka.Cells(6, Zähler2).Value = Rest.ToString
											'Runden auf Ganzzahl
											GridWaka.Cells(7, Zähler2).Value = Format(RestAlt, "0")

											If Rest < 0 Then
												Rest = 10000000 - Rest
											End If
											If RestAlt < 0 Then
												RestAlt = 10000000 - RestAlt
											End If

											GridWaka.Cells(11, Zähler2).Value = Format(Rest, "000000")
											GridWaka.Cells(12, Zähler2).Value = Format(RestAlt, "000000")
											Neustart = True
											StatusFarbe = "Grün"
											Ok = Ok + 1
											If Rest > RestAlt Then
												VergleichswertGrafik = RestAlt
											Else
												VergleichswertGrafik = Rest
											End If
										Else
											GridWaka.Cells(0, Zähler2).Value = "1"     ' bereits expired
											GridWaka.Cells(0, Zähler2).BackColorCell = System.Drawing.Color.Pink
											GridWaka.Cells(6, Zähler2).Value = Rest.ToString
											'Runden auf Ganzzahl
											GridWaka.Cells(7, Zähler2).Value = Format(RestAlt, "0")

											If Rest < 0 Then
												Rest = 10000000 - Rest
											End If
											If RestAlt < 0 Then
												RestAlt = 10000000 - RestAlt
											End If

											GridWaka.Cells(11, Zähler2).Value = Format(Rest, "000000")
											GridWaka.Cells(12, Zähler2).Value = Format(RestAlt, "000000")
											Neustart = True
											StatusFarbe = "Rot"
											Expired = Expired + 1
											If Rest > RestAlt Then
												VergleichswertGrafik = RestAlt
											Else
												VergleichswertGrafik = Rest
											End If
										End If
									End If
								End If
							End If

							'*******************************************************************
							' Grafik je nach wartungsintervall unterschiedlich darstellen
							'*******************************************************************
							If VergleichswertGrafik < 0 Then VergleichswertGrafik = VergleichswertGrafik * -1
							If StatusFarbe = "Grün" Then
								GridWaka.Cells(8, Zähler2).ForeColorCell = System.Drawing.Color.Green
							ElseIf StatusFarbe = "Rot" Then
								GridWaka.Cells(8, Zähler2).ForeColorCell = System.Drawing.Color.Red
							End If
							For i = 1 To 100
								If i > VergleichswertGrafik Then Exit For
								Grafik = Grafik & "I"
							Next
							GridWaka.Cells(8, Zähler2).Font = New System.Drawing.Font("Microsoft Sans Serif", 10, FontStyle.Bold)
							GridWaka.Cells(8, Zähler2).Value = Grafik
						Else
							If (Waka3Tage <> "" Or Waka3Bh <> "") And Waka3Param <> "" Then
								GridWaka.Cells(0, Zähler2).Value = "2"     ' nicht mehr aktiv
								GridWaka.Cells(0, Zähler2).BackColorCell = System.Drawing.Color.Gold
								GridWaka.Cells(1, Zähler2).Value = "3"
								GridWaka.Cells(2, Zähler2).Value = WakaParameter
								GridWaka.Cells(3, Zähler2).Value = WakaKategorie
								GridWaka.Cells(4, Zähler2).Value = Waka3Param
								GridWaka.Cells(5, Zähler2).Value = "Inaktiv"

								GridWaka.Cells(6, Zähler2).Value = ""
								GridWaka.Cells(7, Zähler2).Value = ""
								GridWaka.Cells(8, Zähler2).Value = ""
								GridWaka.Cells(10, Zähler2).Value = DatenDBNr
								Inactive = Inactive + 1
								Neustart = True
							End If
						End If

						' Clears the accumulators so the next list's slot 1 starts from zero.
						Grafik = ""
						RestAlt = 0
						Waka3Wert = 0
						GrünWert = 0
						Vergleichswert = 0

						If Neustart = True Then
							GridWaka.AddRows(1)
							Neustart = False
							Zähler2 = Zähler2 + 1
						End If

					End If

				End If
				'DBNo > 0

				rsWakaAdo.MoveNext()

			Loop
			' ***** WartungsListen- Schleife


			For i = 1 To GridWaka.Rows.Count - 1
				' Switches off automatic row height so every row keeps the height set during the
				' build.
				GridWaka.Rows(i).AutoHeight = dalneVia.eHeightType.None
			Next


			' Columns 2 to 8 get fixed widths, each widened by 2. Columns 2, 3, 4 and 8 then take
			' the width stored under WakaSp2, WakaSp3, WakaSp4 and WakaSp8 in INIDatei, defaulting
			' to 150. All four keys are read on every pass, but only the one matching i is
			' applied.
			For i = 2 To 8
				GridWaka.Cols(i).AutoWidth = dalneVia.eWidthType.None
				GridWaka.Cols(i).AutoWidth = dalneVia.eWidthType.None
				GridWaka.Cols(i).Width = GridWaka.Cols(i).Width + 2

				INI.iniR("My.Settings", "WakaSp2", "150", sb, sb.Capacity, INIDatei)
				MyString = sb.ToString
				If i = 2 Then GridWaka.Cols(i).Width = CInt(MyString)
				INI.iniR("My.Settings", "WakaSp3", "150", sb, sb.Capacity, INIDatei)
				MyString = sb.ToString
				If i = 3 Then GridWaka.Cols(i).Width = CInt(MyString)
				INI.iniR("My.Settings", "WakaSp4", "150", sb, sb.Capacity, INIDatei)
				MyString = sb.ToString
				If i = 4 Then GridWaka.Cols(i).Width = CInt(MyString)
				INI.iniR("My.Settings", "WakaSp8", "150", sb, sb.Capacity, INIDatei)
				MyString = sb.ToString
				If i = 8 Then GridWaka.Cols(i).Width = CInt(MyString)

			Next i

			' Removes the pending row left after the last entry. It never holds a kept entry,
			' because AddRows runs right after each one.
			GridWaka.Rows.Remove(GridWaka.Rows(GridWaka.Rows.Count - 1))

			' Expired and OK counts include only entries that passed the limit filter; inactive
			' entries are always counted. All three slots of every evaluated list add to the
			' counts.
			If Sprache = "e" Then
				ToolStripStatusLabel1.Text = "  Maintenance expired = " & Expired & "          Maintenance inactive = " & Inactive & "          Maintenance OK = " & Ok
			Else
				ToolStripStatusLabel1.Text = "  Wartung abgelaufen = " & Expired & "          Wartung inaktiv = " & Inactive & "          Wartung OK = " & Ok
			End If

			' The list and tblBt recordsets stay open for the whole build because the loop moves
			' through them across iterations, so they are closed only here.
			rsWakaAdo.Close()
			rsWakaAdo = Nothing
			rsBtAdo.Close()
			rsBtAdo = Nothing

			GridWaka.EndUpdate()

		End If

	End Sub


End Class
