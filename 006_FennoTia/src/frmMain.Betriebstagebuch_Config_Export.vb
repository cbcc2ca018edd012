' Exports the operating-log parameter table tblBt to a new Excel sheet that can be edited and
' later read back, laid out as a grid held in memory first. The click handler fills the string
' grid AB with a legend in rows 0–12, a column key of database field names in row 14, and one row
' per record from row 15 on. It then reads the records in ParKatSort order, gets or starts Excel
' by late binding, copies the grid cell by cell with a progress bar, colours the header and
' protected cells, and shows Excel to the user.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the whole grid before Excel is touched, so a database failure happens before any
    ''' workbook is created; the row counter i is shared by the legend, the record loop and the
    ''' Excel copy.
    ''' </summary>
    Private Sub Button17_Click(sender As System.Object, e As System.EventArgs) Handles Button17.Click

        ' Indexed column first, then row, the reverse of Excel's Cells(row, col); only columns 0
        ' to 40 are later written out.
        Dim AB(700, 700) As String '(x,y): x = Spalten in Excel, y = Zeilen in Excel

        Dim xX, xX2, xX3 As String     '13.11.2012: hinzugefügt

        Dim xB, xC, xL, xT, xJ, xK, xH, xI, xG, xO, xU, xM, xP, xR, xS, xQ As String
        Dim xD, xF As String

        Dim Zelle As String
        Dim xParameter, xDBNr, xEinheit, xKommaStellen, xStandardWert As String
        Dim xWertebereichMin, xWertebereichMax, xMarkierung, xFormelFaktor, xTyp As String
        Dim xTBFilter As String

        xParameter = ""
        xDBNr = ""
        xEinheit = ""
        xKommaStellen = ""
        xStandardWert = ""
        xWertebereichMin = ""
        xWertebereichMax = ""
        xMarkierung = ""
        xFormelFaktor = ""
        xTyp = ""
        xTBFilter = ""
        xX = ""
        xX2 = ""
        xX3 = ""
        xB = ""
        xC = ""
        xL = ""
        xT = ""
        xJ = ""
        xK = ""
        xH = ""
        xI = ""
        xG = ""
        xO = ""
        xU = ""
        xM = ""
        xP = ""
        xR = ""
        xS = ""
        xQ = ""
        xD = ""
        xF = ""
        Zelle = ""

        Dim i As Integer

        ' Row 15 is the first data row, Excel row 16, and every legend row is written relative to
        ' it, so i - 15 is row 0 and i - 1 is row 14.
        i = 15 'bei Zelle B16

        xParameter = ""
        xDBNr = ""

        'Text eingeben (neu 13.11.2012:) 
        '----------------------------------------
        AB(0, i - 15) = "Betriebstagebuch: " & AktuBTB2
        ' With i = 15, i - 14 is row 1 (Excel row 2) for the headings and i - 13 is row 2 for the
        ' sub-headings; the later copy shades both of these rows blue.
        AB(0, i - 14) = "Klartext"
        AB(0, i - 11) = "Komma ist das Komma. (Kein Punkt)"
        AB(0, i - 10) = "x oder Rot = Hier nichts ändern !!  "
        AB(0, i - 9) = "Zelle LEERLASSEN, falls nicht benötigt"
        AB(0, i - 6) = ""

        ' The "x" over column 1 (DBNr) matches the legend line "x oder Rot", and the copy shades
        ' that column pink for every data row.
        AB(1, i - 14) = "x"
        AB(1, i - 13) = ""
        AB(2, i - 14) = "Einheit"
        AB(2, i - 13) = ""
        AB(2, i - 12) = "mg/l etc."
        AB(3, i - 14) = "Kommastellen"
        AB(3, i - 13) = ""
        AB(3, i - 12) = "0 - 4"
        AB(4, i - 14) = "StandardWert"
        AB(4, i - 13) = ""
        AB(4, i - 12) = "Zahl"
        AB(5, i - 14) = "Wertebereich Min"
        AB(5, i - 13) = ""
        AB(5, i - 12) = "Zahl"
        AB(6, i - 14) = "Wertebereich Max"
        AB(6, i - 13) = ""
        AB(6, i - 12) = "Zahl"
        AB(7, i - 14) = "Auto Markierung"
        AB(7, i - 13) = ""
        AB(7, i - 12) = "0 - ~"
        AB(8, i - 14) = "FormelFaktor   "
        AB(8, i - 13) = ""
        AB(8, i - 12) = "Zahl"
        AB(9, i - 14) = "Typ (Parameter)"
        AB(9, i - 13) = ""
        ' Codes 0 to 3 are only shown to the user as help text and are not checked anywhere here.
        AB(9, i - 12) = "0=Zahl"
        AB(9, i - 11) = "1=Zähler"
        AB(9, i - 10) = "2=Text"
        AB(9, i - 9) = "3=Uhrzeit"
        AB(10, i - 14) = "Tagesbericht"
        AB(10, i - 13) = "Filter"
        AB(10, i - 12) = "Summe"
        AB(10, i - 11) = "Min"
        AB(10, i - 10) = "Mittelwert"
        AB(10, i - 9) = "Max"
        AB(11, i - 14) = "Monatsbericht"
        AB(11, i - 13) = ""
        AB(11, i - 12) = "Summe berechnen"
        AB(11, i - 11) = "1 oder 0"
        AB(12, i - 14) = "Monatsbericht"
        AB(12, i - 13) = ""
        AB(12, i - 12) = "Zelle = gelb"
        AB(12, i - 11) = "1 oder 0"
        AB(13, i - 14) = "Monatsbericht"
        AB(13, i - 13) = ""
        AB(13, i - 12) = "Überschr. anzeigen"
        AB(13, i - 11) = "1 oder 0"
        AB(14, i - 14) = "Monatsbericht"
        AB(14, i - 13) = ""
        AB(14, i - 12) = "Dünne Linie links"
        AB(14, i - 11) = "1 oder 0"
        AB(15, i - 14) = "Monatsbericht"
        AB(15, i - 13) = ""
        AB(15, i - 12) = "Dicke Linie links"
        AB(15, i - 11) = "1 oder 0"

        AB(16, i - 14) = "Jahresbericht"
        AB(16, i - 13) = "Spalte"
        AB(16, i - 12) = "Summe"
        AB(16, i - 11) = "1 oder 0"
        AB(17, i - 14) = "Jahresbericht"
        AB(17, i - 13) = "Spalte"
        AB(17, i - 12) = "Min"
        AB(17, i - 11) = "1 oder 0"
        AB(18, i - 14) = "Jahresbericht"
        AB(18, i - 13) = "Spalte"
        AB(18, i - 12) = "Mittelwert"
        AB(18, i - 11) = "1 oder 0"
        AB(19, i - 14) = "Jahresbericht"
        AB(19, i - 13) = "Spalte"
        AB(19, i - 12) = "Maxwert"
        AB(19, i - 11) = "1 oder 0"
        AB(20, i - 14) = "Jahresbericht"
        AB(20, i - 13) = "Spalte"
        AB(20, i - 12) = "Anz. Messungen"
        AB(20, i - 11) = "1 oder 0"
        AB(21, i - 14) = "Jahresbericht"
        AB(21, i - 13) = "Spalte"
        AB(21, i - 12) = "Anz. Überschr."
        AB(21, i - 11) = "1 oder 0"
        AB(22, i - 14) = "Jahresbericht"
        AB(22, i - 13) = "Spalte"
        AB(22, i - 12) = "Fracht i.M"
        AB(22, i - 11) = "1 oder 0"

        AB(23, i - 14) = "Jahresbericht"
        AB(23, i - 13) = "Spalte"
        AB(23, i - 12) = "Summe bei TW"
        AB(23, i - 11) = "1 oder 0"
        AB(24, i - 14) = "Jahresbericht"
        AB(24, i - 13) = "Spalte"
        AB(24, i - 12) = "Min bei TW"
        AB(24, i - 11) = "1 oder 0"
        AB(25, i - 14) = "Jahresbericht"
        AB(25, i - 13) = "Spalte"
        AB(25, i - 12) = "Mittelwert bei TW"
        AB(25, i - 11) = "1 oder 0"
        AB(26, i - 14) = "Jahresbericht"
        AB(26, i - 13) = "Spalte"
        AB(26, i - 12) = "Maxwert bei TW"
        AB(26, i - 11) = "1 oder 0"
        AB(27, i - 14) = "Jahresbericht"
        AB(27, i - 13) = "Spalte"
        AB(27, i - 12) = "Anz.Messung TW"
        AB(27, i - 11) = "1 oder 0"
        AB(28, i - 14) = "Jahresbericht"
        AB(28, i - 13) = "Spalte"
        AB(28, i - 12) = "Anz.Überschr. TW"
        AB(28, i - 11) = "1 oder 0"
        AB(29, i - 14) = "Jahresbericht"
        AB(29, i - 13) = ""
        AB(29, i - 12) = "Spalte Fracht TW"
        AB(29, i - 11) = "1 oder 0"

        AB(30, i - 14) = "Jahresbericht"
        AB(30, i - 13) = ""
        AB(30, i - 12) = "zelle = gelb"
        AB(30, i - 11) = "1 oder 0"
        AB(31, i - 14) = "Jahresbericht"
        AB(31, i - 13) = ""
        AB(31, i - 12) = "Überschr. anzeigen"
        AB(31, i - 11) = "1 oder 0"

        ' Row 13 holds the warning and row 14 the column key; both are shaded pink below so the
        ' user leaves them unchanged.
        AB(0, i - 2) = "*** Am Spaltenkopf keine Änderungen vornehmen  -->  ***"
        ' The key names in row 14 must stay in the same column order as the fields copied into
        ' AB(…, i) in the loop, or a column's key would no longer describe the values under it.
        AB(0, i - 1) = "Parameter"    '---neu----
        AB(1, i - 1) = "DBNr"
        AB(2, i - 1) = "eEinheit"
        AB(3, i - 1) = "eKommaStellen"
        AB(4, i - 1) = "eStandardWert"
        AB(5, i - 1) = "eWertebereichMin"
        AB(6, i - 1) = "eWertebereichMax"
        AB(7, i - 1) = "eMarkierung"
        AB(8, i - 1) = "eFormelFaktor"
        AB(9, i - 1) = "eTyp"
        AB(10, i - 1) = "TBFilter"       '---neu---
        AB(11, i - 1) = "CK4"
        AB(12, i - 1) = "CK3"
        AB(13, i - 1) = "CK9"
        AB(14, i - 1) = "CK13"

        AB(15, i - 1) = "CK14"
        AB(16, i - 1) = "CK28"
        AB(17, i - 1) = "CK36"
        AB(18, i - 1) = "CK26"
        AB(19, i - 1) = "CK27"
        AB(20, i - 1) = "CK23"
        AB(21, i - 1) = "CK24"
        AB(22, i - 1) = "CK22"

        AB(23, i - 1) = "CK30"
        AB(24, i - 1) = "CK37"
        AB(25, i - 1) = "CK29"
        AB(26, i - 1) = "CK31"
        AB(27, i - 1) = "CK33"
        AB(28, i - 1) = "CK34"
        AB(29, i - 1) = "CK32"
        AB(30, i - 1) = "CK20"
        AB(31, i - 1) = "CK21"

        ' Sorting by ParKatSort fixes the order of data rows in the sheet; the client-side cursor
        ' is opened on the shared connection Cn and the shared recordset rsBtAdo.
        rsBtAdo = dbOpenRs(Cn, "SELECT * FROM tblBt ORDER BY ParKatSort ASC ", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

        ' On an empty table the loop below never runs, i stays 15, and the sheet holds only the
        ' legend and the key.
        If rsBtAdo.EOF = False Then rsBtAdo.MoveFirst()

        While rsBtAdo.EOF = False
            'Array befüllen

            xParameter = rsBtAdo.Fields("Parameter").Value & ""
            ' The ParameterKopieren row is skipped by jumping past the i = i + 1 step, so no blank
            ' row is left in the sheet.
            If xParameter = "ParameterKopieren" Then

                GoTo weiter
            End If
            ' Appending "" turns a null field into an empty string, so empty database values
            ' become empty cells and never raise an error.
            xDBNr = rsBtAdo.Fields("DBNr").Value & ""
            xEinheit = rsBtAdo.Fields("eEinheit").Value & ""
            xKommaStellen = rsBtAdo.Fields("eKommaStellen").Value & ""
            xStandardWert = rsBtAdo.Fields("eStandardWert").Value & ""
            xWertebereichMin = rsBtAdo.Fields("eWertebereichMin").Value & ""
            xWertebereichMax = rsBtAdo.Fields("eWertebereichMax").Value & ""
            xMarkierung = rsBtAdo.Fields("eMarkierung").Value & ""
            xFormelFaktor = rsBtAdo.Fields("eFormelFaktor").Value & ""
            xTyp = rsBtAdo.Fields("eTyp").Value & ""
            xTBFilter = rsBtAdo.Fields("TBFilter").Value & ""
            xX = rsBtAdo.Fields("CK4").Value & ""
            xX2 = rsBtAdo.Fields("CK3").Value & ""
            xX3 = rsBtAdo.Fields("CK9").Value & ""
            xB = rsBtAdo.Fields("CK13").Value & ""
            xC = rsBtAdo.Fields("CK14").Value & ""
            xL = rsBtAdo.Fields("CK28").Value & ""
            xT = rsBtAdo.Fields("CK36").Value & ""

            xJ = rsBtAdo.Fields("CK26").Value & ""
            xK = rsBtAdo.Fields("CK27").Value & ""
            xH = rsBtAdo.Fields("CK23").Value & ""
            xI = rsBtAdo.Fields("CK24").Value & ""
            xG = rsBtAdo.Fields("CK22").Value & ""

            xO = rsBtAdo.Fields("CK30").Value & ""           'geändert: neu Zellennummer
            xU = rsBtAdo.Fields("CK37").Value & ""           'neu
            xM = rsBtAdo.Fields("CK29").Value & ""           'geändert: neu Zellennummer
            xP = rsBtAdo.Fields("CK31").Value & ""           'neu
            xR = rsBtAdo.Fields("CK33").Value & ""
            xS = rsBtAdo.Fields("CK34").Value & ""
            xQ = rsBtAdo.Fields("CK32").Value & ""

            xD = rsBtAdo.Fields("CK20").Value & ""           'geändert: neu Zellennummer
            xF = rsBtAdo.Fields("CK21").Value & ""           'neu

            ' Each value is cleared right after it is copied into AB, so no value can carry over
            ' from one record to the next row.
            AB(0, i) = xParameter    '------neu-------
            xParameter = ""

            AB(1, i) = xDBNr
            xDBNr = ""

            AB(2, i) = xEinheit
            xEinheit = ""

            AB(3, i) = xKommaStellen
            xKommaStellen = ""

            AB(4, i) = xStandardWert
            xStandardWert = ""

            AB(5, i) = xWertebereichMin
            xWertebereichMin = ""

            AB(6, i) = xWertebereichMax
            xWertebereichMax = ""

            AB(7, i) = xMarkierung
            xMarkierung = ""

            AB(8, i) = xFormelFaktor
            xFormelFaktor = ""

            AB(9, i) = xTyp
            xTyp = ""

            AB(10, i) = xTBFilter      '---------neu------
            xTBFilter = ""

            AB(11, i) = xX
            xX = ""

            AB(12, i) = xX2
            xX2 = ""

            AB(13, i) = xX3
            xX3 = ""

            AB(14, i) = xB
            xB = ""

            AB(15, i) = xC
            xC = ""

            AB(16, i) = xL
            xL = ""

            AB(17, i) = xT
            xT = ""

            AB(18, i) = xJ
            xJ = ""

            AB(19, i) = xK
            xK = ""

            AB(20, i) = xH
            xH = ""

            AB(21, i) = xI
            xI = ""

            AB(22, i) = xG
            xG = ""

            AB(23, i) = xO
            xO = ""

            AB(24, i) = xU
            xU = ""

            AB(25, i) = xM
            xM = ""

            AB(26, i) = xP
            xP = ""

            AB(27, i) = xR
            xR = ""

            AB(28, i) = xS
            xS = ""

            AB(29, i) = xQ
            xQ = ""

            AB(30, i) = xD
            xD = ""

            AB(31, i) = xF
            xF = ""

            ' After the loop, i is one past the last data row; for example, three exported records
            ' leave i = 18.
            i = i + 1

weiter:

            ' This step is reached both after a normal row and after the ParameterKopieren jump,
            ' so every record advances the cursor and the loop ends.
            rsBtAdo.MoveNext()


        End While

        ' Errors on close are ignored, so a failure here still lets the export continue.
        Try
            rsBtAdo.Close()
            rsBtAdo = Nothing
        Catch ex As Exception

        End Try

        Dim objExcel As Object = Nothing
        Dim objWorkbook As Object = Nothing
        Dim objWorksheet As Object = Nothing
        Dim row, col As Integer

        ' ---- Zunächst Excel-Instanz holen: ----

        Try
            ' GetObject with no path reuses an Excel instance that is already running; it throws
            ' if none is running, which falls through to CreateObject.
            objExcel = GetObject(, "Excel.Application")
        Catch ex As Exception
            Try
                ' Only if a new instance also cannot be created is the export given up, and then
                ' no workbook exists yet.
                objExcel = CreateObject("Excel.Application")
            Catch ex2 As Exception
                ' Sprache = "e" selects the English message, and any other value selects German.
                If Sprache = "e" Then
                    MsgBox("MS-Excel is not installed!", MsgBoxStyle.Critical, "Error")
                    Exit Sub
                Else
                    MsgBox("MS-Excel(c) ist nicht installiert!", MsgBoxStyle.Critical, "Fehler")
                    Exit Sub
                End If
            End Try
        End Try

        ' All calls on these Object variables are late bound, so member names are resolved by
        ' Excel at run time and are not checked when the code is compiled.
        objWorkbook = objExcel.Workbooks.Add()
        objWorksheet = objWorkbook.ActiveSheet()


        ToolStripProgressBar1.Visible = True
        ' Each PerformStep advances by the bar's Step value; the loop below makes i + 1 steps,
        ' which stays under this maximum.
        ToolStripProgressBar1.Maximum = i + 5

        ' Row i is included, so one empty row past the data is also written.
        For row = 0 To i
            ToolStripProgressBar1.PerformStep()

            ' Columns 32 to 40 are always empty in AB, so these cells are written as empty
            ' strings.
            For col = 0 To 40

                Zelle = AB(col, row) & ""

                ' AB is 0-based and Excel cells are 1-based, so AB(0, 0) goes to A1. Cells refers
                ' to the sheet of the workbook just added.
                objWorksheet.Cells(row + 1, col + 1).value = Zelle

                ' Rows 1 and 2 (Excel rows 2 and 3) are the heading and sub-heading rows of the
                ' legend.
                If row = 1 Or row = 2 Then
                    objWorksheet.Cells(row + 1, col + 1).Interior.Color = ColorTranslator.ToOle(Color.PowderBlue)
                End If

                ' Row 13 column 0 is the warning cell, row 14 is the whole key row, and column 1
                ' below row 14 is each record's DBNr; for example, AB(1, 16) goes to cell B17 and
                ' is pink, while AB(2, 16) in C17 is not.
                If (row = 13 And col = 0) Or row = 14 Or (col = 1 And row > 14) Then
                    objWorksheet.Cells(row + 1, col + 1).Interior.Color = ColorTranslator.ToOle(Color.Pink)
                End If

            Next

        Next

        ToolStripProgressBar1.Visible = False

        ' Column widths are set only after all values are written, so they fit the longest text in
        ' each column.
        objWorksheet.Columns.AutoFit()

        ' Excel is shown only at the end, and the workbook is left open and unsaved for the user.
        objExcel.Visible = True

    End Sub

End Class
