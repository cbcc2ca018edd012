' Handles keyboard navigation in the inline cell editor and mouse interaction on the report form's
' grids. The editor's KeyDown saves each entry through MBSpeichern, closes the edit and moves the
' focus cell down or right; cbCursorNachUnten swaps which of Enter and Alt+Enter goes which way.
' Grid1's MouseMove draws a hover arrow in column 0 and a horizontal guide line, builds cell
' tooltips, and pans the grid while the left button is held. The shared flag DelayGrid gates that
' panning: Timer1 sets it from the selection sizes, MouseMove clears it on multi-cell selections,
' and MouseUp clears it and stops the timer.
Partial Public Class frmBericht
   Inherits System.Windows.Forms.Form

   Private Sub TextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextEditBox.KeyDown
      Dim AnzahlZeilen As Integer 'Tage eines Monates
      Dim arrFocusCell As System.Drawing.Point = Grid1.FocusCell
      Dim rechte As Integer
      Dim col As Integer = arrFocusCell.X
      Dim row As Integer = arrFocusCell.Y

      Dim EndDatum As DateTime 'Letzter Tag eines Monats
      Dim BeginDatum As DateTime 'Erster Tag eines Monats
      '-----------------------------------------------------------------------------------------------
      If BtnFlag = "Jahr" Then
         BeginDatum = CDate("01.01." & AktuJahr)
         EndDatum = CDate("31.12." & AktuJahr)
         ' Year mode counts days as the difference of the two OLE Automation day numbers plus one,
         ' because both ends are inclusive: in a leap year that gives 365 + 1 = 366 rows.
         Dim dat1 As Integer = BeginDatum.ToOADate
         Dim dat2 As Integer = EndDatum.ToOADate
         dat2 = dat2 + 1
         AnzahlZeilen = (dat2 - dat1)
      Else
         AktuJahr = Convert.ToInt32(udMonat.Value) 'monatlich Jahr aktuell setzen
         AktuMonat = AktuMonat

         ' Month mode takes the row count from DaysInMonth of the month's first day.
         BeginDatum = CDate("01." & AktuMonat & "." & AktuJahr)
         AnzahlZeilen = DaysInMonth(BeginDatum)
      End If
      '-----------------------------------------------------------------------------------------------

      If (e.KeyCode = Keys.Right Or e.KeyCode = Keys.Left) And TextEditBox.Text = "" Then
         ' Left or Right closes the editor only when it is empty, so the arrow can move between
         ' cells; with text present the keys stay inside the text.
         Grid1.EndEdit()
         Grid1.ControlEditInfo.Control = Nothing
      End If

      If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
         ' Up and Down always close the editor before the grid handles the key.
         Grid1.EndEdit()
         Grid1.ControlEditInfo.Control = Nothing
      End If

      ' Without cbCursorNachUnten, Alt+Enter moves down and plain Enter moves right; with it
      ' checked the two swap. SuppressKeyPress keeps the Enter out of the text box, and
      ' MBSpeichern runs before the focus leaves the cell.
      If e.Alt And e.KeyCode = Keys.Enter And Not (cbCursorNachUnten.Checked) Then ' in Spalte nach unten
         e.SuppressKeyPress = True
         MBSpeichern()
         Grid1.EndEdit()
         Grid1.ControlEditInfo.Control = Nothing
         ' Rows 1 to 3 are headers and day rows start at 4, so the last day sits at AnzahlZeilen +
         ' 3; for a 29-day February, moving down stops once the row reaches 32.
         If row < AnzahlZeilen + 3 Then ' wegen Datumszeilen 3

            Grid1.Cells.Item(arrFocusCell).Selected = False
            row = row + 1 'abwärts 
            Grid1.FocusCell = New System.Drawing.Point(col, row)

         End If
      ElseIf e.Alt And e.KeyCode = Keys.Enter And cbCursorNachUnten.Checked Then ' in Zeile nach rechts
         e.SuppressKeyPress = True
         MBSpeichern()

         ' The focus moves right only while a column lies beyond it.
         If col < Grid1.Cols.Count - 1 Then ' so kann er noch rechts
            Grid1.Cells.Item(arrFocusCell).Selected = False
            col = col + 1 'aufwaerts 
            Grid1.FocusCell = New System.Drawing.Point(col, row)

            Try
               ' When the new column comes within five of the rightmost visible one, the view
               ' scrolls so column col + 5 becomes the right edge; any exception from this is
               ' swallowed, so the focus move stands even if scrolling fails.
               If col > Grid1.RightCol.Column - 5 Then
                  Grid1.RightCol = Grid1.Cols(col + 5)
               End If

            Catch ex As Exception

            End Try

         End If
         Grid1.EndEdit()
         Grid1.ControlEditInfo.Control = Nothing
      ElseIf e.KeyCode = Keys.Enter And cbCursorNachUnten.Checked Then

         e.SuppressKeyPress = True
         MBSpeichern()
         Grid1.EndEdit()
         Grid1.ControlEditInfo.Control = Nothing
         If row < AnzahlZeilen + 3 Then ' wegen Datumszeilen 3

            Grid1.Cells.Item(arrFocusCell).Selected = False
            row = row + 1 'abwärts 
            Grid1.FocusCell = New System.Drawing.Point(col, row)

         End If
      ElseIf e.KeyCode = Keys.Enter Then '---------------------------------- in Spalte nach rechts
         e.SuppressKeyPress = True
         MBSpeichern()
         If col < Grid1.Cols.Count - 1 Then ' so kann er noch rechts
            Grid1.Cells.Item(arrFocusCell).Selected = False
            col = col + 1 'aufwaerts 
            Grid1.FocusCell = New System.Drawing.Point(col, row)
            Try
               If col > Grid1.RightCol.Column - 5 Then
                  Grid1.RightCol = Grid1.Cols(col + 5)
               End If

            Catch ex As Exception

            End Try

         Else
            ' At the last column with EingZumAnfang set to "True", input wraps back to column 1,
            ' scrolled fully left.
            If col = Grid1.Cols.Count - 1 And EingZumAnfang = "True" Then

               Grid1.EndEdit()
               Grid1.ControlEditInfo.Control = Nothing
               Grid1.LeftCol = Grid1.Cols(1)
               Grid1.Cells.Item(arrFocusCell).Selected = False

               ' The cursor advances a row only when the first ten characters of RowWert(0) form a
               ' date; otherwise it returns to column 1 of the same row.
               Dim datum As String = Strings.Left(RowWert(0), 10)
               If Not IsDate(datum) Then
                  row = row
               Else
                  row = row + 1
               End If

               Grid1.FocusCell = New System.Drawing.Point(1, row)

               ' The editor is reattached, filled into the cell and reopened so typing continues
               ' in the new cell without a click.
               TextEditBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9, FontStyle.Regular)

               Grid1.ControlEditInfo.Control = TextEditBox
               TextEditBox.Dock = DockStyle.Fill
               Grid1.BeginEdit()

            End If

         End If
      End If

      ' Each press of Ctrl alone moves the selection start one character left and selects through
      ' to the end; if the whole text was already selected, the caret moves to the end instead.
      If e.KeyCode = Keys.ControlKey And TextEditBox.Text <> "" Then '------------------------------------------------------ Markierung im Eingabefeld bearbeiten

         rechte = Len(TextEditBox.Text)

         Dim markierteAnzahl As Integer = TextEditBox.SelectionLength ' markierte Anzahl Zeichen
         Dim akt As Integer = TextEditBox.SelectionStart
         If akt > 0 Then TextEditBox.SelectionStart = akt - 1
         TextEditBox.SelectionLength = rechte ' schon mal alles markieren
         If markierteAnzahl = rechte Then TextEditBox.SelectionStart = rechte

      End If
      Me.Refresh()
   End Sub
   Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

      ' Count - 1 > 1 means three or more selected cells, which turns panning off. GridJB is
      ' checked last, so its selection decides the final value of DelayGrid.
      If Grid1.Selection.Cells.Count - 1 > 1 Then
         Grid1.Cursor = Cursors.Default
         DelayGrid = 0
      Else
         DelayGrid = 1 ' muss immer 1 sein Zoom bewegt das Grid
      End If

      If GridJB.Selection.Cells.Count - 1 > 1 Then
         GridJB.Cursor = Cursors.Default

         DelayGrid = 0
      Else
         DelayGrid = 1
      End If
   End Sub

   '---------------------------------------------------------- Pfeile in der Mouse Bewegung Grid1_MouseMove ------------------------------------------------------------------------------------------------------------------------------------------------------------

   Private Sub Grid1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Grid1.MouseMove

      Dim col As Integer
      Dim row As Integer
      Dim bemerkung As String
      Dim messzeit As String
      Dim messwert As String
      Dim value As String

      ' The mouse position in form coordinates positions the guide line; the hit test below uses
      ' grid coordinates from the event.
      Dim IPunkt As System.Drawing.Point = PointToClient(Control.MousePosition)

      TextPARsuchen.Text = ""

      Dim hti As dalneVia.GridHitTestInfo
      hti = Grid1.HitTest(New Point(e.X, e.Y))
      col = hti.Column.ToString
      row = hti.Row.ToString

      If RB1MB.Checked Then

         '----------------------------------------------------------------------------------- gibt die Anzahl Spalten (PARAMETER) im Statusbar aus.

         If Sprache = "e" Then
            If BtnFlag = "Monat" Then
               ' Cols.Count - 1 counts parameter columns only, leaving out column 0, which holds
               ' the time.
               ToolStripStatusLabel1.Text = "Number of Parameters=" & Grid1.Cols.Count - 1 & "  -  Input box =>   CTRL-key extends the selection, ALT+Enter puts this down   -  Other functions: Right click"
            End If
         Else
            If BtnFlag = "Monat" Then
               ToolStripStatusLabel1.Text = "Anzahl Parameter=" & Grid1.Cols.Count - 1 & "  -  Eingabefeld =>   STRG-Taste erweitert Markierung, ALT+EINGABE versetzt dieses nach unten   -  Weitere Funktionen mit rechter Maustaste"
            End If
         End If

         '------------------------------------------------------------------------- Pfeil, Rechteck und dessen Linie beim Überfahren der Maus im Monat

         Try
            If BtnFlag <> "Jahr" Then
               Grid1.Cols(0).ImageAlignHorz = dalneVia.eContentAlign.Center
               If MBPfeilZeigen = True Then
                  Dim j As Integer

                  ' Once MBPfeilZeigen is set, arrows are cleared from every row from 4 upward;
                  ' failures on single rows are ignored so the loop finishes.
                  For j = 4 To Grid1.Rows.Count
                     Try
                        BildEntfernen(j)
                     Catch ex As Exception

                     End Try
                  Next j

                  MBPfeilZeigen = False
               End If

               If col > 0 Then
                  CursorLinieMB_h.Width = Grid1.Width
                  ' The guide line starts right of column 0 and sits 10 pixels below the pointer.
                  CursorLinieMB_h.Left = Grid1.Left + Grid1.Cols.Item(0).Width
                  CursorLinieMB_h.Top = IPunkt.Y + 10
               End If

               If row < Grid1.Rows.Count And row > 3 And col > 0 Then

                  ' Clearing two rows above and three below removes an arrow left behind when the
                  ' pointer skips rows during a fast move.
                  BildEntfernen(row - 2)
                  BildEntfernen(row - 1)
                  ' A copy is placed because BildEntfernen disposes whatever it removes, and that
                  ' must not be the picture box's own image.
                  If Grid1.Cells(0, row).Image Is Nothing Then Grid1.Cells(0, row).Image = New Bitmap(PictureBox19.Image) 'BugFix. erzeugt ein neues Bild im Bildfeld durch Kopie.

                  BildEntfernen(row + 1)
                  BildEntfernen(row + 2)
                  BildEntfernen(row + 3) ' Bild löschen

                  If MBLinieAmCursor = True Then
                     CursorLinieMB_h.Visible = True
                  End If

               Else

                  BildEntfernen(row + 1)
                  BildEntfernen(row + 2)
                  BildEntfernen(row + 3)
                  CursorLinieMB_h.Visible = False

               End If
            End If
         Catch ex As Exception

         End Try


         ' '--------------------------------------------------------------------------------- ist die Zelle gefüllt?

         If row < 3 Or col < 1 Then
            ' Header rows above 3 and column 0 get no tooltip and no panning.
            Grid1.Cursor = Cursors.Default
            Exit Sub
         End If


         If row < 35 Then
            ' Only row 3 reaches this branch, since smaller rows already left the method.
            If row <= 3 Then 'es soll in den Zeilen 2 und 3 kein Tooltip bei Mouse-bewegung angezeigt werden. da sind die Parameternamen
               Grid1.ToolTipText = ""
            Else
               ' The tooltip shows the last two characters of the time text, then its first ten,
               ' then the parameter name from row 2, the value and the entry from row 3.
               value = CStr(Grid1.Cells(col, row).Value)
               messzeit = CStr(Grid1.Cells(0, row).Value)
               bemerkung = CStr(Grid1.Cells(col, 2).Value)
               messwert = CStr(Grid1.Cells(col, 3).Value)
               Grid1.ToolTipText = Strings.Right(messzeit, 2) & ",  " & Strings.Left(messzeit, 10) & vbNewLine & bemerkung & "  =  " & value & " " & messwert
            End If
         Else
            ' From row 35 on, the time text is shown whole.
            value = CStr(Grid1.Cells(col, row).Value)
            messzeit = CStr(Grid1.Cells(0, row).Value)
            bemerkung = CStr(Grid1.Cells(col, 2).Value)
            messwert = CStr(Grid1.Cells(col, 3).Value)
            Grid1.ToolTipText = messzeit & vbNewLine & bemerkung & "  =  " & value & " " & messwert

         End If

      Else ' --------------------------im Jahr

         ' In year mode the first two rows and first three columns take no tooltip and no panning.
         If row < 2 Or col < 3 Then
            Grid1.Cursor = Cursors.Default
            Exit Sub
         End If
      End If

      If Grid1.Selection.Cells.Count - 1 > 1 Then
         DelayGrid = 0
      End If

      ' Panning runs only with the left button down and DelayGrid at 1, so a multi-cell selection
      ' blocks it.
      If e.Button = Windows.Forms.MouseButtons.Left And DelayGrid = 1 Then
         Grid1.Cursor = Cursors.SizeAll
         Grid1.SelectionType = dalneVia.eSelectionType.Free ' bringt Absturz
         Grid1.Cursor = Cursors.SizeAll
         Dim linkeSpalte As Integer = Grid1.LeftCol.Column
         Dim obereZeile As Integer = Grid1.TopRow.Row

         ' Each move scrolls one step against the drag direction relative to StartCol and
         ' StartRow, so the content follows the pointer: dragging right of StartCol lowers LeftCol
         ' by one.
         If col < StartCol Then
            Grid1.LeftCol = Grid1.Cols(linkeSpalte + 1)
         End If

         If col > StartCol Then
            Grid1.LeftCol = Grid1.Cols(linkeSpalte - 1)
         End If
         If row < StartRow Then
            Grid1.TopRow = Grid1.Rows(obereZeile + 1)
         End If

         If row > StartRow Then
            Grid1.TopRow = Grid1.Rows(obereZeile - 1)
         End If

      Else
         Grid1.SelectionType = dalneVia.eSelectionType.Single
      End If

   End Sub

   Private Sub BildEntfernen(ByVal r As Integer)
      ' The image is detached before it is disposed, so the cell never holds a disposed image; an
      ' empty cell is skipped.
      Dim bild As Image = Grid1.Cells(0, r).Image
      Grid1.Cells(0, r).Image = Nothing
      If bild IsNot Nothing Then bild.Dispose()
   End Sub

   Private Sub Grid1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Grid1.MouseUp

      Grid1.Cursor = Cursors.Default ' Pfeil


      ' With Timer1 stopped, no tick can set DelayGrid back to 1, so panning stays off after
      ' release until the timer runs again.
      DelayGrid = 0
      Timer1.Enabled = False
      Grid1.EndEdit()
      Grid1.ControlEditInfo.Control = Nothing
   End Sub

End Class
