' Saves and restores the column widths of GridJB in one row of tblJahr, found by a fixed year
' value, the report name "JBAllgemein" and the parameter "JBSpaltenbreite". When a column is
' resized, the handler takes the header text in row 2 of that column and uses it to pick a width
' field of that row. It writes the new width, either updating the existing row or inserting a new
' one, and then calls JB_SpaltenBreiteEinstellen. That method reads the same row back and sets
' each stored, non-empty width on every column whose row-2 header matches. Both methods share the
' form-level recordset rsDatenAdo2 and the connection Cn, and each one opens and closes the
' recordset within a single call.
Imports ADODB
Imports dalneVia

Partial Public Class frmBericht
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Runs after the user resizes a GridJB column. If the row-2 header matches none of the listed
  ''' texts, the row is still updated or inserted, but no width field changes.
  ''' </summary>
  Private Sub GridJB_AfterColumnSize(ByVal sender As Object, ByVal e As dalneVia.AfterColumnSizeEventArgs) Handles GridJB.AfterColumnSize
    ' Fixed year key used in the WHERE clause; it must equal the value in
    ' JB_SpaltenBreiteEinstellen, or saved widths are never found when reloading.
    Dim AktuellesJahr As String = "1266"
    Dim Parameter As String
    ' Column 0 is never stored, which matches the reload loop that starts at column 1.
    If e.Column = 0 Then Exit Sub
    Dim Spaltenbreite As Integer = GridJB.Cols(e.Column).Width
    Dim Spalte As String = GridJB.Cells(e.Column, 1).Value
    ' The row-2 header text is the lookup key and must match exactly, including the space after
    ' each hyphen, e.g. "Mes- sungen" or "Über- schrei- tungen".
    Parameter = GridJB.Cells(e.Column, 2).Value
    ' A client-side, dynamic, optimistically locked recordset allows the matched row to be edited,
    ' or a new one added, and written back with Update.
    rsDatenAdo2 = dbOpenRs(Cn, "SELECT * FROM tblJahr WHERE jJahr = '" & AktuellesJahr & "' and jBericht = '" & "JBAllgemein" & "' and Parameter = '" & "JBSpaltenbreite" & "' ", _
          CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
    ' An existing row is edited in place, so only the field for this column changes and widths
    ' saved earlier for other columns are kept.
    If Not rsDatenAdo2.EOF Then
      ' These three assignments write back the same key values the query matched, so the row stays
      ' findable by the next query.
      rsDatenAdo2.Fields("jJahr").Value = AktuellesJahr & ""
      rsDatenAdo2.Fields("jBericht").Value = "JBAllgemein"
      rsDatenAdo2.Fields("Parameter").Value = "JBSpaltenbreite"
      ' The header texts are all different, so at most one of the following blocks runs per
      ' resize.
      If Parameter = "Mes- sungen" Then
        rsDatenAdo2.Fields("jAnzahlMessungen").Value = Spaltenbreite
      End If
      If Parameter = "Summe" Then
        rsDatenAdo2.Fields("jSumme").Value = Spaltenbreite
      End If
      If Parameter = "Monats- schmutz- wassermenge" Then
        rsDatenAdo2.Fields("jMSM").Value = Spaltenbreite
      End If
      ' Example: resizing the "Min" column to 1200 stores 1200 in jMinWert and leaves every other
      ' width field unchanged.
      If Parameter = "Min" Then
        rsDatenAdo2.Fields("jMinWert").Value = Spaltenbreite
      End If
      If Parameter = "i.M." Then
        rsDatenAdo2.Fields("jMittelwert").Value = Spaltenbreite
      End If
      If Parameter = "Max" Then
        rsDatenAdo2.Fields("jMaxWert").Value = Spaltenbreite
      End If
      If Parameter = "Über- schrei- tungen" Then
        rsDatenAdo2.Fields("jAnzahlUeber").Value = Spaltenbreite
      End If
      If Parameter = "Anzahl Frachten" Then
        rsDatenAdo2.Fields("jAnzahlMessungenFrachten").Value = Spaltenbreite
      End If
      If Parameter = "Summe Frachten" Then
        rsDatenAdo2.Fields("jMittelwertFrachten").Value = Spaltenbreite
      End If
      If Parameter = "Fracht i.M." Then
        rsDatenAdo2.Fields("jMittlereFracht").Value = Spaltenbreite
      End If
      If Parameter = "Wirkungs grad" Then
        rsDatenAdo2.Fields("jWirkungsgrad").Value = Spaltenbreite
      End If
      If Parameter = "Summe TW" Then
        rsDatenAdo2.Fields("jSummeTW").Value = Spaltenbreite
      End If
      If Parameter = "Min TW" Then
        rsDatenAdo2.Fields("jMinWertTW").Value = Spaltenbreite
      End If
      If Parameter = "i.M. TW" Then
        rsDatenAdo2.Fields("jMittelwertTW").Value = Spaltenbreite
      End If
      If Parameter = "Max TW" Then
        rsDatenAdo2.Fields("jMaxWertTW").Value = Spaltenbreite
      End If
      If Parameter = "Mes- sungen TW" Then
        rsDatenAdo2.Fields("jAnzahlMessungenTW").Value = Spaltenbreite
      End If
      If Parameter = "TW Tage" Then
        rsDatenAdo2.Fields("jAnzahlTage12").Value = Spaltenbreite
      End If
      If Parameter = "Über- schrei- tungen TW" Then
        rsDatenAdo2.Fields("jAnzahlUeberTW").Value = Spaltenbreite
      End If
      If Parameter = "Fracht i.M. TW" Then
        rsDatenAdo2.Fields("jMittlereFrachtTW").Value = Spaltenbreite
      End If
      If Parameter = "Wirkungs grad TW" Then
        rsDatenAdo2.Fields("jWirkungsgradTW").Value = Spaltenbreite
      End If
      ' Writes the single changed field back to tblJahr.
      rsDatenAdo2.Update()
    Else 'rsDatenAdo2.EOF
      ' No row exists yet, so one is created with the three key fields set, which lets later
      ' queries find it. The other width fields stay empty until their columns are resized.
      rsDatenAdo2.AddNew() 'Daten hinzufügen.
      rsDatenAdo2.Fields("jJahr").Value = AktuellesJahr & ""
      rsDatenAdo2.Fields("jBericht").Value = "JBAllgemein"
      rsDatenAdo2.Fields("Parameter").Value = "JBSpaltenbreite"
      If Parameter = "Mes- sungen" Then
        rsDatenAdo2.Fields("jAnzahlMessungen").Value = Spaltenbreite
      End If
      If Parameter = "Summe" Then
        rsDatenAdo2.Fields("jSumme").Value = Spaltenbreite
      End If
      If Parameter = "Monats- schmutz- wassermenge" Then
        rsDatenAdo2.Fields("jMSM").Value = Spaltenbreite
      End If
      If Parameter = "Min" Then
        rsDatenAdo2.Fields("jMinWert").Value = Spaltenbreite
      End If
      If Parameter = "i.M." Then
        rsDatenAdo2.Fields("jMittelwert").Value = Spaltenbreite
      End If
      If Parameter = "Max" Then
        rsDatenAdo2.Fields("jMaxWert").Value = Spaltenbreite
      End If
      If Parameter = "Über- schrei- tungen" Then
        rsDatenAdo2.Fields("jAnzahlUeber").Value = Spaltenbreite
      End If
      If Parameter = "Anzahl Frachten" Then
        rsDatenAdo2.Fields("jAnzahlMessungenFrachten").Value = Spaltenbreite
      End If
      If Parameter = "Summe Frachten" Then
        rsDatenAdo2.Fields("jMittelwertFrachten").Value = Spaltenbreite
      End If
      If Parameter = "Fracht i.M." Then
        rsDatenAdo2.Fields("jMittlereFracht").Value = Spaltenbreite
      End If
      If Parameter = "Wirkungs grad" Then
        rsDatenAdo2.Fields("jWirkungsgrad").Value = Spaltenbreite
      End If
      If Parameter = "Summe TW" Then
        rsDatenAdo2.Fields("jSummeTW").Value = Spaltenbreite
      End If
      If Parameter = "Min TW" Then
        rsDatenAdo2.Fields("jMinWertTW").Value = Spaltenbreite
      End If
      If Parameter = "i.M. TW" Then
        rsDatenAdo2.Fields("jMittelwertTW").Value = Spaltenbreite
      End If
      If Parameter = "Max TW" Then
        rsDatenAdo2.Fields("jMaxWertTW").Value = Spaltenbreite
      End If
      If Parameter = "Mes- sungen TW" Then
        rsDatenAdo2.Fields("jAnzahlMessungenTW").Value = Spaltenbreite
      End If
      If Parameter = "TW Tage" Then
        rsDatenAdo2.Fields("jAnzahlTage12").Value = Spaltenbreite
      End If
      If Parameter = "Über- schrei- tungen TW" Then
        rsDatenAdo2.Fields("jAnzahlUeberTW").Value = Spaltenbreite
      End If
      If Parameter = "Fracht i.M. TW" Then
        rsDatenAdo2.Fields("jMittlereFrachtTW").Value = Spaltenbreite
      End If
      If Parameter = "Wirkungs grad TW" Then
        rsDatenAdo2.Fields("jWirkungsgradTW").Value = Spaltenbreite
      End If
      ' Saves the new row with only the key fields and the one width set.
      rsDatenAdo2.Update()
    End If
    ' The shared recordset is closed and cleared here because JB_SpaltenBreiteEinstellen, called
    ' next, assigns the same variable.
    rsDatenAdo2.Close()
    rsDatenAdo2 = Nothing

    ' Reapplies every stored width, so any other column with the same row-2 header also takes the
    ' new width.
    JB_SpaltenBreiteEinstellen()
  End Sub
  ''' <summary>
  ''' Sets GridJB column widths from the stored row. It can also be called by itself, and it leaves
  ''' the grid unchanged when no row exists.
  ''' </summary>
  Public Sub JB_SpaltenBreiteEinstellen()
    Dim AktuellesJahr As String = "1266"

    rsDatenAdo2 = dbOpenRs(Cn, "SELECT * FROM tblJahr WHERE jJahr = '" & AktuellesJahr & "' and jBericht = '" & "JBAllgemein" & "' and Parameter = '" & "JBSpaltenbreite" & "' ", _
          CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
    ' Nothing has been saved for this key yet: close the recordset and keep the current widths.
    If rsDatenAdo2.EOF Then
      rsDatenAdo2.Close()
      rsDatenAdo2 = Nothing
      Exit Sub
    End If
    Dim I As Integer
    Dim Spalte As String
    ' Goes through every column except 0 and matches its row-2 header against the known texts. A
    ' column whose header matches none of them keeps its width.
    For I = 1 To GridJB.Cols.Count - 1
      Spalte = GridJB.Cells(I, 2).Value
      ' Value & "" turns a Null field into an empty string, so a column whose width was never
      ' saved keeps its current width. A non-empty string is converted to a number when assigned
      ' to Width.
      If Spalte = "Mes- sungen" Then If rsDatenAdo2.Fields("jAnzahlMessungen").Value & "" <> "" Then GridJB.Cols(I).Width = rsDatenAdo2.Fields("jAnzahlMessungen").Value & ""
      If Spalte = "Summe" Then If rsDatenAdo2.Fields("jSumme").Value & "" <> "" Then GridJB.Cols(I).Width = rsDatenAdo2.Fields("jSumme").Value & ""
      If Spalte = "Monats- schmutz- wassermenge" Then If rsDatenAdo2.Fields("jMSM").Value & "" <> "" Then GridJB.Cols(I).Width = rsDatenAdo2.Fields("jMSM").Value & ""
      If Spalte = "Min" Then If rsDatenAdo2.Fields("jMinWert").Value & "" <> "" Then GridJB.Cols(I).Width = rsDatenAdo2.Fields("jMinWert").Value & ""
      If Spalte = "i.M." Then If rsDatenAdo2.Fields("jMittelwert").Value & "" <> "" Then GridJB.Cols(I).Width = rsDatenAdo2.Fields("jMittelwert").Value & ""
      If Spalte = "Max" Then If rsDatenAdo2.Fields("jMaxWert").Value & "" <> "" Then GridJB.Cols(I).Width = rsDatenAdo2.Fields("jMaxWert").Value & ""
      If Spalte = "Über- schrei- tungen" Then If rsDatenAdo2.Fields("jAnzahlUeber").Value & "" <> "" Then GridJB.Cols(I).Width = rsDatenAdo2.Fields("jAnzahlUeber").Value & ""
      ' Same empty-field check as above, written in block form; the remaining headers follow the
      ' same pattern.
      If Spalte = "Anzahl Frachten" Then
        If rsDatenAdo2.Fields("jAnzahlMessungenFrachten").Value & "" <> "" Then GridJB.Cols(I).Width = rsDatenAdo2.Fields("jAnzahlMessungenFrachten").Value & ""
      End If
      If Spalte = "Summe Frachten" Then
        If rsDatenAdo2.Fields("jMittelwertFrachten").Value & "" <> "" Then GridJB.Cols(I).Width = rsDatenAdo2.Fields("jMittelwertFrachten").Value & ""
      End If
      If Spalte = "Fracht i.M." Then
        If rsDatenAdo2.Fields("jMittlereFracht").Value & "" <> "" Then GridJB.Cols(I).Width = rsDatenAdo2.Fields("jMittlereFracht").Value & ""
      End If
      If Spalte = "Wirkungs grad" Then
        If rsDatenAdo2.Fields("jWirkungsgrad").Value & "" <> "" Then GridJB.Cols(I).Width = rsDatenAdo2.Fields("jWirkungsgrad").Value & ""
      End If
      If Spalte = "Summe TW" Then
        If rsDatenAdo2.Fields("jSummeTW").Value & "" <> "" Then GridJB.Cols(I).Width = rsDatenAdo2.Fields("jSummeTW").Value & ""
      End If
      If Spalte = "Min TW" Then
        If rsDatenAdo2.Fields("jMinWertTW").Value & "" <> "" Then GridJB.Cols(I).Width = rsDatenAdo2.Fields("jMinWertTW").Value & ""
      End If
      If Spalte = "i.M. TW" Then
        If rsDatenAdo2.Fields("jMittelwertTW").Value & "" <> "" Then GridJB.Cols(I).Width = rsDatenAdo2.Fields("jMittelwertTW").Value & ""
      End If
      If Spalte = "Max TW" Then
        If rsDatenAdo2.Fields("jMaxWertTW").Value & "" <> "" Then GridJB.Cols(I).Width = rsDatenAdo2.Fields("jMaxWertTW").Value & ""
      End If
      If Spalte = "Mes- sungen TW" Then
        If rsDatenAdo2.Fields("jAnzahlMessungenTW").Value & "" <> "" Then GridJB.Cols(I).Width = rsDatenAdo2.Fields("jAnzahlMessungenTW").Value & ""
      End If
      If Spalte = "TW Tage" Then
        If rsDatenAdo2.Fields("jAnzahlTage12").Value & "" <> "" Then GridJB.Cols(I).Width = rsDatenAdo2.Fields("jAnzahlTage12").Value & ""
      End If
      If Spalte = "Über- schrei- tungen TW" Then
        If rsDatenAdo2.Fields("jAnzahlUeberTW").Value & "" <> "" Then GridJB.Cols(I).Width = rsDatenAdo2.Fields("jAnzahlUeberTW").Value & ""
      End If
      If Spalte = "Fracht i.M. TW" Then
        If rsDatenAdo2.Fields("jMittlereFrachtTW").Value & "" <> "" Then GridJB.Cols(I).Width = rsDatenAdo2.Fields("jMittlereFrachtTW").Value & ""
      End If
      If Spalte = "Wirkungs grad TW" Then
        If rsDatenAdo2.Fields("jWirkungsgradTW").Value & "" <> "" Then GridJB.Cols(I).Width = rsDatenAdo2.Fields("jWirkungsgradTW").Value & ""
      End If
    Next
    ' Releases the shared recordset so the next caller can open it again.
    rsDatenAdo2.Close()
    rsDatenAdo2 = Nothing
  End Sub

End Class
