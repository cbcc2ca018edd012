' Exports, when Button15 is clicked, the per-parameter import settings held in tblOPC to a new
' Excel worksheet. The handler first fills a string grid, indexed by column then row, with fifteen
' heading rows: a title, a label and an option legend per column, then a row of field names. It
' then walks tblBt in ParKatSort order, looks up each parameter's DBNr in tblOPC and writes that
' record's settings as one grid row per parameter. Finally it attaches to or starts Excel by late
' binding, copies the grid cell by cell, colours the label row and the cells marked as not to be
' changed, and shows Excel.
Imports System.Drawing.Color
Imports System.Drawing.ColorTranslator
Imports System.Data.OleDb
Imports ADODB
Imports System.IO.Ports
Imports OpcLabs.EasyOpc.DataAccess
Imports OpcLabs.EasyOpc.DataAccess.OperationModel
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the export in two passes: the whole grid is filled and both recordsets are closed
    ''' before Excel is touched. So a missing Excel installation only costs the work already done,
    ''' and the database is read and never written. The result is a visible, unsaved workbook.
    ''' </summary>
    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click

        Dim pBTBParameter As String
        ' One buffer per tblOPC field. Each is reset to empty right after it is copied into the
        ' grid, so a parameter with no tblOPC match gets blank settings cells instead of the
        ' previous parameter's values.
        Dim pDBNr, pExDatenEin, pExDatenTyp, pExDatenPfad, pExDatenZiel As String
        Dim pExTrennzeichen, pExRadioButton, pEx_DK_ein, pEx_DK_txt, pEx_DK_dateierweiterung As String
        Dim pExcelBlatt, pexcelzelle, pExAusleseDatum, pAccessTab, pAccessdatum As String
        Dim pAccessParam, pAccessFeldname As String
        Dim pCSV_ZeileDatum, pCSV_DatumSp, pCSV_ZeileW, pCSV_WertSp, pOPCTyp_is_AD_UA_UA2 As String
        Dim pOPC_TB_ziel, pOPC_Server, pOPC_RF, pOPC_Itemname As String
        Dim pOPC_Ausgabe, pOPC_Summe, pOpcFaktor, pOPC_NegIstNull, pOPC_Bemerkung As String
        Dim pOPC_txNegIstNull As String
        Dim pSBW_BEbegin, pSBW_BEende, pSBW_BEdauer, pSBW_BEHmaxMenge, pSBW_BEHmaxZeit As String
        Dim pSBW_BUbegin, pSBW_BUende, pSBW_BUdauer, pSBW_BU_ls, pSBW_BU_m3, pSBW_m3_KU As String
        Dim pcsvVerdichtungTB, pcsvVerdichtungsArtTB As String
        ' Indexed (column, row), the reverse of Excel's (row, column). Both bounds run 0 to 700.
        ' Rows 0 to 14 are headings and data starts at row 15. Only columns 0 to 45 are ever
        ' filled, while the export reads columns 0 to 50.
        Dim myParameterArray2(700, 700) As String
        Dim mworksht As String
        ' am walks grid rows and aj grid columns in the export loop.
        Dim am, aj As Integer
        ' Row index of the next data row. Headings are addressed as pBTBframe minus an offset
        ' while it is still 15; for example, pBTBframe - 14 is grid row 1, which becomes Excel row
        ' 2. After the loop it equals 15 plus the number of exported parameters.
        Dim pBTBframe As Integer

        ' Every buffer starts empty so that the first parameter, if it has no tblOPC match, also
        ' writes blank cells.
        pBTBParameter = ""
        pDBNr = ""
        pExDatenEin = ""
        pExDatenTyp = ""
        pExDatenPfad = ""
        pExDatenZiel = ""
        pExTrennzeichen = ""
        pExRadioButton = ""
        pEx_DK_ein = ""
        pEx_DK_txt = ""
        pEx_DK_dateierweiterung = ""
        pExcelBlatt = ""
        pexcelzelle = ""
        pExAusleseDatum = ""
        pAccessTab = ""
        pAccessdatum = ""
        pAccessParam = ""
        pAccessFeldname = ""
        pCSV_ZeileDatum = ""
        pCSV_DatumSp = ""
        pCSV_ZeileW = ""
        pCSV_WertSp = ""
        pcsvVerdichtungTB = ""
        pcsvVerdichtungsArtTB = ""
        pOPCTyp_is_AD_UA_UA2 = ""
        pOPC_TB_ziel = ""
        pOPC_Server = ""
        pOPC_RF = ""
        pOPC_Itemname = ""
        pOPC_Ausgabe = ""
        pOPC_Summe = ""
        pOpcFaktor = ""
        pOPC_NegIstNull = ""
        pOPC_Bemerkung = ""
        pOPC_txNegIstNull = ""
        pSBW_BEbegin = ""
        pSBW_BEende = ""
        pSBW_BEdauer = ""
        pSBW_BEHmaxMenge = ""
        pSBW_BEHmaxZeit = ""
        pSBW_BUbegin = ""
        pSBW_BUende = ""
        pSBW_BUdauer = ""
        pSBW_BU_ls = ""
        pSBW_BU_m3 = ""
        pSBW_m3_KU = ""
        mworksht = ""
        pExDatenEin = ""
        pExDatenTyp = ""
        pExDatenPfad = ""

        '*******************************************************************************
        pBTBframe = 15
        ' Cleared again because the loop reads both values fresh from each tblBt record.
        pBTBParameter = ""
        pDBNr = ""

        '----------------------------------------------------------------------
        myParameterArray2(0, (pBTBframe - 15)) = "Betriebstagebuch: " & AktuBTB2
        ' Row 1 holds a short label per column and is coloured PowderBlue during the export. Row 2
        ' (pBTBframe - 13) is mostly blank and acts as a spacer under the labels.
        myParameterArray2(0, (pBTBframe - 14)) = "Klartext"
        myParameterArray2(0, (pBTBframe - 13)) = ""
        ' This legend explains the colouring at the end: cells labelled "x" and the pink cells are
        ' meant to stay unchanged.
        myParameterArray2(0, (pBTBframe - 10)) = "x oder Rot = Hier nichts ändern !!  "
        myParameterArray2(0, (pBTBframe - 9)) = "Zelle LEERLASSEN, falls nicht benötigt"
        myParameterArray2(0, (pBTBframe - 6)) = "OPC - Spalte muss eingestellt werden = "
        '----------------------------------------------------------------------

        myParameterArray2(1, (pBTBframe - 14)) = "x"
        myParameterArray2(1, (pBTBframe - 13)) = ""

        ' Option columns list their allowed values from row 3 downward. Row 12 (pBTBframe - 3) is
        ' left blank as a gap before the warning row.
        myParameterArray2(2, (pBTBframe - 14)) = "Einlesen aktivieren"
        myParameterArray2(2, (pBTBframe - 13)) = ""
        myParameterArray2(2, (pBTBframe - 12)) = "1=Haken aktiviert"
        myParameterArray2(2, (pBTBframe - 11)) = "0=Haken deaktiviert"
        myParameterArray2(2, (pBTBframe - 3)) = ""


        ' Column 3 lists the file or source types the importer is told to expect in EXDatenTyp.
        myParameterArray2(3, (pBTBframe - 14)) = "Datentyp "
        myParameterArray2(3, (pBTBframe - 13)) = ""
        myParameterArray2(3, (pBTBframe - 12)) = "csv_1, csv_2, csv_3"
        myParameterArray2(3, (pBTBframe - 11)) = "xls_1, xls_2, xlsx_1, xlsx_2"
        myParameterArray2(3, (pBTBframe - 10)) = "mdb, accdb"
        myParameterArray2(3, (pBTBframe - 9)) = "OPC(DA), OPC(UA)"
        myParameterArray2(3, (pBTBframe - 3)) = ""

        myParameterArray2(4, (pBTBframe - 14)) = "Pfad zur Quelldatei  (CSV, MDB, XLS)"
        myParameterArray2(4, (pBTBframe - 13)) = ""
        myParameterArray2(4, (pBTBframe - 12)) = "Bsp. c:\Dateipfad\Datei.csv"


        myParameterArray2(5, (pBTBframe - 14)) = "Ziel im BTB"
        myParameterArray2(5, (pBTBframe - 13)) = ""
        myParameterArray2(5, (pBTBframe - 12)) = "Monatsbericht"
        myParameterArray2(5, (pBTBframe - 11)) = "Tagesbericht"
        myParameterArray2(5, (pBTBframe - 10)) = "Sonderbauwerk"
        myParameterArray2(5, (pBTBframe - 3)) = ""

        ' These codes match the translation applied further down, where ";", "," and "TAB" from
        ' tblOPC become "1", "2" and "3".
        myParameterArray2(6, (pBTBframe - 14)) = "Daten Trennzeichen"
        myParameterArray2(6, (pBTBframe - 13)) = ""
        myParameterArray2(6, (pBTBframe - 12)) = "1=Semikolon"
        myParameterArray2(6, (pBTBframe - 11)) = "2=Komma"
        myParameterArray2(6, (pBTBframe - 10)) = "3=TAB (Tabulator)"

        myParameterArray2(7, (pBTBframe - 14)) = "Quelldatei"
        myParameterArray2(7, (pBTBframe - 13)) = ""
        myParameterArray2(7, (pBTBframe - 12)) = "1=Name ist immer gleich"
        myParameterArray2(7, (pBTBframe - 11)) = "2=Neueste Datei im Ordner"
        myParameterArray2(7, (pBTBframe - 10)) = "3=Datum ist im Dateinamen"

        myParameterArray2(8, (pBTBframe - 14)) = "x"
        myParameterArray2(8, (pBTBframe - 13)) = ""

        ' In the pattern, each x stands for a literal character and dd, mm and yy(yy) for date
        ' parts. In the example, "MB" is text, "09" the month and "2015" the year.
        myParameterArray2(9, (pBTBframe - 14)) = "Dateikennung"
        myParameterArray2(9, (pBTBframe - 13)) = ""
        myParameterArray2(9, (pBTBframe - 12)) = "x=Text, dd=Tag, mm=Monat, yy(yy)=Jahr"
        myParameterArray2(9, (pBTBframe - 11)) = "Bsp: xxmmyyyy für MB092015"


        myParameterArray2(10, (pBTBframe - 14)) = "x"
        myParameterArray2(10, (pBTBframe - 13)) = ""

        ' Columns 11 to 13 apply to Excel sources and columns 14 to 16 to Access sources. Each
        ' shows its meaning in row 3.
        myParameterArray2(11, (pBTBframe - 14)) = "Excel"
        myParameterArray2(11, (pBTBframe - 13)) = ""
        myParameterArray2(11, (pBTBframe - 12)) = "Name der Exceltabelle"

        myParameterArray2(12, (pBTBframe - 14)) = "Excelspalte (Wert)"
        myParameterArray2(12, (pBTBframe - 13)) = ""
        myParameterArray2(12, (pBTBframe - 12)) = "Bsp. 3 (Spaltennummer)"


        myParameterArray2(13, (pBTBframe - 14)) = "Excelspalte (Datum)"
        myParameterArray2(13, (pBTBframe - 13)) = ""
        myParameterArray2(13, (pBTBframe - 12)) = "Bsp. 3 (Spaltennummer)"

        myParameterArray2(14, (pBTBframe - 14)) = "Access"
        myParameterArray2(14, (pBTBframe - 13)) = ""
        myParameterArray2(14, (pBTBframe - 12)) = "Name der Tabelle"

        myParameterArray2(15, (pBTBframe - 14)) = "Access"
        myParameterArray2(15, (pBTBframe - 13)) = ""
        myParameterArray2(15, (pBTBframe - 12)) = "Feldname (Datum)"

        myParameterArray2(16, (pBTBframe - 14)) = "Access"
        myParameterArray2(16, (pBTBframe - 13)) = ""
        myParameterArray2(16, (pBTBframe - 12)) = "Feldname (Parameter)"

        myParameterArray2(17, (pBTBframe - 14)) = "x"
        myParameterArray2(17, (pBTBframe - 13)) = ""

        myParameterArray2(18, (pBTBframe - 14)) = "CSV (Datum)"
        myParameterArray2(18, (pBTBframe - 13)) = ""
        myParameterArray2(18, (pBTBframe - 12)) = "ZeilenNr. Datum"
        ' A date-row number of 0 is documented as automatic detection. The grid only shows the
        ' stored value and does not check it.
        myParameterArray2(18, (pBTBframe - 11)) = "0=autom. Erkennung"

        myParameterArray2(19, (pBTBframe - 14)) = "CSV (Datum)"
        myParameterArray2(19, (pBTBframe - 13)) = ""
        myParameterArray2(19, (pBTBframe - 12)) = "SpaltenNr. Datum"

        myParameterArray2(20, (pBTBframe - 14)) = "CSV Wert (Zeile)"
        myParameterArray2(20, (pBTBframe - 13)) = ""
        myParameterArray2(20, (pBTBframe - 12)) = "ZeilenNr. Wert"

        myParameterArray2(21, (pBTBframe - 14)) = "CSV Wert(Spalte)"
        myParameterArray2(21, (pBTBframe - 13)) = ""
        myParameterArray2(21, (pBTBframe - 12)) = "SpaltenNr. Wert"

        myParameterArray2(22, (pBTBframe - 14)) = "x"
        myParameterArray2(22, (pBTBframe - 13)) = ""

        myParameterArray2(23, (pBTBframe - 14)) = "x"
        myParameterArray2(23, (pBTBframe - 13)) = ""

        myParameterArray2(24, (pBTBframe - 14)) = "OPC Servername"
        myParameterArray2(24, (pBTBframe - 13)) = ""

        myParameterArray2(24, (pBTBframe - 12)) = "Bsp. OPCServerEX.V5"
        myParameterArray2(24, (pBTBframe - 3)) = ""

        myParameterArray2(25, (pBTBframe - 14)) = "x"
        myParameterArray2(25, (pBTBframe - 13)) = ""

        ' Column 26 serves two source kinds, so row 2 carries the second meaning (CSV parameter
        ' alias) under the OPC item name.
        myParameterArray2(26, (pBTBframe - 14)) = "OPC = Itemname"
        myParameterArray2(26, (pBTBframe - 13)) = "CSV = Parameter Alias"
        myParameterArray2(26, (pBTBframe - 12)) = ""
        myParameterArray2(26, (pBTBframe - 11)) = "Bsp. Function.Ramp2"

        myParameterArray2(27, (pBTBframe - 14)) = "OPC Ausgabe Option"
        myParameterArray2(27, (pBTBframe - 13)) = ""
        myParameterArray2(27, (pBTBframe - 12)) = "OptMom = Momentanwert"
        myParameterArray2(27, (pBTBframe - 11)) = "OptMin = Minimalwert"
        myParameterArray2(27, (pBTBframe - 10)) = "OptMittel = Mittelwert"
        myParameterArray2(27, (pBTBframe - 9)) = "OptMax = Maximalwert"
        ' OptSum is the only output option that refers on to the calculation codes of column 28.
        myParameterArray2(27, (pBTBframe - 8)) = "OptSum => + OPC Berechnung"
        myParameterArray2(27, (pBTBframe - 3)) = ""


        myParameterArray2(28, (pBTBframe - 14)) = "OPC Berechnung"
        myParameterArray2(28, (pBTBframe - 13)) = ""
        ' Column 28 documents the OPCSummeOpt codes 0 to 8. The stored code is exported unchanged.
        myParameterArray2(28, (pBTBframe - 12)) = "0=Summe"
        myParameterArray2(28, (pBTBframe - 11)) = "1= Maxwert-Minwert"
        myParameterArray2(28, (pBTBframe - 10)) = "2= L/s in m³"
        myParameterArray2(28, (pBTBframe - 9)) = "3= m³/h in m³"
        myParameterArray2(28, (pBTBframe - 8)) = "4= L/h in Liter"
        myParameterArray2(28, (pBTBframe - 7)) = "5= kW in kWh"
        myParameterArray2(28, (pBTBframe - 6)) = "6= Bh (Item=True/False)"
        myParameterArray2(28, (pBTBframe - 5)) = "7= Bh (Item=Ein/Aus)"
        myParameterArray2(28, (pBTBframe - 4)) = "8= Bh (Item=1/0)"
        myParameterArray2(28, (pBTBframe - 3)) = ""

        myParameterArray2(29, (pBTBframe - 14)) = "OPC Faktor"
        myParameterArray2(29, (pBTBframe - 13)) = ""
        myParameterArray2(29, (pBTBframe - 12)) = "1 = Standard"
        myParameterArray2(29, (pBTBframe - 3)) = ""

        ' Columns 30 and 32 work as a pair: column 30 is the on/off flag and column 32 the
        ' threshold below which the output value is replaced. In the example "-3 = 0", the
        ' threshold is -3.
        myParameterArray2(30, (pBTBframe - 14)) = "OPC AusgabeWert < als"
        myParameterArray2(30, (pBTBframe - 13)) = ""
        myParameterArray2(30, (pBTBframe - 12)) = "True=Ein (Haken aktiviert)"
        myParameterArray2(30, (pBTBframe - 11)) = "False=Aus (Haken deaktiviert)"
        myParameterArray2(30, (pBTBframe - 3)) = ""

        myParameterArray2(31, (pBTBframe - 14)) = "x"
        myParameterArray2(31, (pBTBframe - 13)) = ""

        myParameterArray2(32, (pBTBframe - 14)) = "OPC Wenn AusgabeWert < Wert"
        myParameterArray2(32, (pBTBframe - 13)) = ""
        myParameterArray2(32, (pBTBframe - 12)) = "0=Standard"
        myParameterArray2(32, (pBTBframe - 11)) = "Bsp. -3 = 0"
        myParameterArray2(32, (pBTBframe - 3)) = ""

        ' Columns 33 to 43 each hold a column number in the CSV file for one overflow-basin value.
        ' Their examples count up from 1 to 11 in row 4.
        myParameterArray2(33, (pBTBframe - 14)) = "Beckeneinstau Beginn"
        myParameterArray2(33, (pBTBframe - 13)) = ""
        myParameterArray2(33, (pBTBframe - 12)) = "SpaltenNr in CSV-Datei"
        myParameterArray2(33, (pBTBframe - 11)) = "Bsp. 1"

        myParameterArray2(34, (pBTBframe - 14)) = "Beckeneinstau Ende"
        myParameterArray2(34, (pBTBframe - 13)) = ""
        myParameterArray2(34, (pBTBframe - 12)) = "SpaltenNr in CSV-Datei"
        myParameterArray2(34, (pBTBframe - 11)) = "Bsp. 2"

        myParameterArray2(35, (pBTBframe - 14)) = "Beckeneinstau Dauer"
        myParameterArray2(35, (pBTBframe - 13)) = ""
        myParameterArray2(35, (pBTBframe - 12)) = "SpaltenNr in CSV-Datei"
        myParameterArray2(35, (pBTBframe - 11)) = "Bsp. 3"

        myParameterArray2(36, (pBTBframe - 14)) = "Beckeneinstauhöhe Max"
        myParameterArray2(36, (pBTBframe - 13)) = ""
        myParameterArray2(36, (pBTBframe - 12)) = "SpaltenNr in CSV-Datei"
        myParameterArray2(36, (pBTBframe - 11)) = "Bsp. 4"

        myParameterArray2(37, (pBTBframe - 14)) = "BE.Höhe Max Zeitpunkt"
        myParameterArray2(37, (pBTBframe - 13)) = ""
        myParameterArray2(37, (pBTBframe - 12)) = "SpaltenNr in CSV-Datei"
        myParameterArray2(37, (pBTBframe - 11)) = "Bsp. 5"

        myParameterArray2(38, (pBTBframe - 14)) = "Beckenüberlauf Beginn"
        myParameterArray2(38, (pBTBframe - 13)) = ""
        myParameterArray2(38, (pBTBframe - 12)) = "SpaltenNr in CSV-Datei"
        myParameterArray2(38, (pBTBframe - 11)) = "Bsp. 6"

        myParameterArray2(39, (pBTBframe - 14)) = "Beckenüberlauf Ende"
        myParameterArray2(39, (pBTBframe - 13)) = ""
        myParameterArray2(39, (pBTBframe - 12)) = "SpaltenNr in CSV-Datei"
        myParameterArray2(39, (pBTBframe - 11)) = "Bsp. 7"

        myParameterArray2(40, (pBTBframe - 14)) = "Beckenüberlauf Dauer"
        myParameterArray2(40, (pBTBframe - 13)) = ""
        myParameterArray2(40, (pBTBframe - 12)) = "SpaltenNr in CSV-Datei"
        myParameterArray2(40, (pBTBframe - 11)) = "Bsp. 8"

        myParameterArray2(41, (pBTBframe - 14)) = "Beckenüberlauf L/s"
        myParameterArray2(41, (pBTBframe - 13)) = ""
        myParameterArray2(41, (pBTBframe - 12)) = "SpaltenNr in CSV-Datei"
        myParameterArray2(41, (pBTBframe - 11)) = "Bsp. 9"

        myParameterArray2(42, (pBTBframe - 14)) = "Beckenüberlauf m3"
        myParameterArray2(42, (pBTBframe - 13)) = ""
        myParameterArray2(42, (pBTBframe - 12)) = "SpaltenNr in CSV-Datei"
        myParameterArray2(42, (pBTBframe - 11)) = "Bsp. 10"

        myParameterArray2(43, (pBTBframe - 14)) = "Klärüberlauf m3"
        myParameterArray2(43, (pBTBframe - 13)) = ""
        myParameterArray2(43, (pBTBframe - 12)) = "SpaltenNr in CSV-Datei"
        myParameterArray2(43, (pBTBframe - 11)) = "Bsp. 11"

        myParameterArray2(44, (pBTBframe - 14)) = "CSV Verdichtungszeit"
        myParameterArray2(44, (pBTBframe - 13)) = "_____________"
        ' The aggregation time is given in minutes, from 15 to 1440 (one day), for example 60 for
        ' hourly values.
        myParameterArray2(44, (pBTBframe - 12)) = "15 bis 1440 [min]"
        myParameterArray2(44, (pBTBframe - 11)) = "Bsp. 60 (=1 Std)"

        myParameterArray2(45, (pBTBframe - 14)) = "CSV VerdichtungsArt"
        myParameterArray2(45, (pBTBframe - 13)) = "_____________"
        myParameterArray2(45, (pBTBframe - 12)) = "Summe"
        myParameterArray2(45, (pBTBframe - 11)) = "Min"
        myParameterArray2(45, (pBTBframe - 10)) = "Mittelwert"
        myParameterArray2(45, (pBTBframe - 9)) = "Max"
        myParameterArray2(45, (pBTBframe - 8)) = "Momentwert"

        '*******************************************************************************

        myParameterArray2(0, (pBTBframe - 2)) = "*** Am Spaltenkopf keine Änderungen vornehmen  -->  ***"
        ' Row 13 is first blanked for all 46 columns and the warning is then placed again in
        ' column 0 only. In the end state, A14 alone holds the text.
        myParameterArray2(0, (pBTBframe - 2)) = ""
        myParameterArray2(1, (pBTBframe - 2)) = ""
        myParameterArray2(2, (pBTBframe - 2)) = ""
        myParameterArray2(3, (pBTBframe - 2)) = ""
        myParameterArray2(4, (pBTBframe - 2)) = ""
        myParameterArray2(5, (pBTBframe - 2)) = ""
        myParameterArray2(6, (pBTBframe - 2)) = ""
        myParameterArray2(7, (pBTBframe - 2)) = ""
        myParameterArray2(8, (pBTBframe - 2)) = ""
        myParameterArray2(9, (pBTBframe - 2)) = ""
        myParameterArray2(10, (pBTBframe - 2)) = ""
        myParameterArray2(11, (pBTBframe - 2)) = ""
        myParameterArray2(12, (pBTBframe - 2)) = ""
        myParameterArray2(13, (pBTBframe - 2)) = ""
        myParameterArray2(14, (pBTBframe - 2)) = ""
        myParameterArray2(15, (pBTBframe - 2)) = ""
        myParameterArray2(16, (pBTBframe - 2)) = ""
        myParameterArray2(17, (pBTBframe - 2)) = ""
        myParameterArray2(18, (pBTBframe - 2)) = ""
        myParameterArray2(19, (pBTBframe - 2)) = ""
        myParameterArray2(20, (pBTBframe - 2)) = ""
        myParameterArray2(21, (pBTBframe - 2)) = ""
        myParameterArray2(22, (pBTBframe - 2)) = ""
        myParameterArray2(23, (pBTBframe - 2)) = ""
        myParameterArray2(24, (pBTBframe - 2)) = ""
        myParameterArray2(25, (pBTBframe - 2)) = ""
        myParameterArray2(26, (pBTBframe - 2)) = ""
        myParameterArray2(27, (pBTBframe - 2)) = ""
        myParameterArray2(28, (pBTBframe - 2)) = ""
        myParameterArray2(29, (pBTBframe - 2)) = ""
        myParameterArray2(30, (pBTBframe - 2)) = ""
        myParameterArray2(31, (pBTBframe - 2)) = ""
        myParameterArray2(32, (pBTBframe - 2)) = ""
        myParameterArray2(33, (pBTBframe - 2)) = ""
        myParameterArray2(34, (pBTBframe - 2)) = ""
        myParameterArray2(35, (pBTBframe - 2)) = ""
        myParameterArray2(36, (pBTBframe - 2)) = ""
        myParameterArray2(37, (pBTBframe - 2)) = ""
        myParameterArray2(38, (pBTBframe - 2)) = ""
        myParameterArray2(39, (pBTBframe - 2)) = ""
        myParameterArray2(40, (pBTBframe - 2)) = ""
        myParameterArray2(41, (pBTBframe - 2)) = ""
        myParameterArray2(42, (pBTBframe - 2)) = ""
        myParameterArray2(43, (pBTBframe - 2)) = ""
        myParameterArray2(44, (pBTBframe - 2)) = ""
        myParameterArray2(45, (pBTBframe - 2)) = ""

        myParameterArray2(0, (pBTBframe - 2)) = "*** Am Spaltenkopf keine Änderungen vornehmen  -->  ***"
        '------------------------------------------------------------------
        '------------------------------------------------------------------
        myParameterArray2(0, (pBTBframe - 1)) = "Parameter"
        myParameterArray2(1, (pBTBframe - 1)) = "DBNr"
        myParameterArray2(2, (pBTBframe - 1)) = "EXDatenEin"
        myParameterArray2(3, (pBTBframe - 1)) = "EXDatenTyp"
        myParameterArray2(4, (pBTBframe - 1)) = "EXDatenPfad"
        myParameterArray2(5, (pBTBframe - 1)) = "EXDatenZiel"
        myParameterArray2(6, (pBTBframe - 1)) = "EXTrennzeichen"
        myParameterArray2(7, (pBTBframe - 1)) = "ExRadioButton"
        myParameterArray2(8, (pBTBframe - 1)) = ""
        myParameterArray2(9, (pBTBframe - 1)) = "EXDaten_DK_Text"
        myParameterArray2(10, (pBTBframe - 1)) = ""
        myParameterArray2(11, (pBTBframe - 1)) = "ExcelBlatt"
        myParameterArray2(12, (pBTBframe - 1)) = "ExcelZelle"
        myParameterArray2(13, (pBTBframe - 1)) = "ExcelAusleseDatum"
        myParameterArray2(14, (pBTBframe - 1)) = "AccessTabelle"
        myParameterArray2(15, (pBTBframe - 1)) = "AccessDatum"
        myParameterArray2(16, (pBTBframe - 1)) = "AccessParameter"
        myParameterArray2(17, (pBTBframe - 1)) = ""
        myParameterArray2(18, (pBTBframe - 1)) = "CSVZeileDatum"
        myParameterArray2(19, (pBTBframe - 1)) = "CSVDatum"
        myParameterArray2(20, (pBTBframe - 1)) = "CSVZeileW"
        myParameterArray2(21, (pBTBframe - 1)) = "CSVWert"
        myParameterArray2(22, (pBTBframe - 1)) = ""
        myParameterArray2(23, (pBTBframe - 1)) = ""
        myParameterArray2(24, (pBTBframe - 1)) = "OPCServerName"
        myParameterArray2(25, (pBTBframe - 1)) = ""
        myParameterArray2(26, (pBTBframe - 1)) = "OPCItemName"
        myParameterArray2(27, (pBTBframe - 1)) = "OPCAusgabeOpt"
        myParameterArray2(28, (pBTBframe - 1)) = "OPCSummeOpt"
        myParameterArray2(29, (pBTBframe - 1)) = "OPCFaktorOpt"
        myParameterArray2(30, (pBTBframe - 1)) = "OPCckNegIstNull"
        myParameterArray2(31, (pBTBframe - 1)) = ""
        myParameterArray2(32, (pBTBframe - 1)) = "OPCtxNegIstNull"
        myParameterArray2(33, (pBTBframe - 1)) = "SBW_BEBeginn"
        myParameterArray2(34, (pBTBframe - 1)) = "SBW_BEEnde"
        myParameterArray2(35, (pBTBframe - 1)) = "SBW_BEDauer"
        myParameterArray2(36, (pBTBframe - 1)) = "SBW_BEHmaxM"
        myParameterArray2(37, (pBTBframe - 1)) = "SBW_BEHmaxZeit"
        myParameterArray2(38, (pBTBframe - 1)) = "SBW_BUBeginn"
        myParameterArray2(39, (pBTBframe - 1)) = "SBW_BUEnde"
        myParameterArray2(40, (pBTBframe - 1)) = "SBW_BUDauer"
        myParameterArray2(41, (pBTBframe - 1)) = "SBW_BUls"
        myParameterArray2(42, (pBTBframe - 1)) = "SBW_BUm3"
        myParameterArray2(43, (pBTBframe - 1)) = "SBW_KUm3"
        myParameterArray2(44, (pBTBframe - 1)) = "csvVerdichtungTB"
        myParameterArray2(45, (pBTBframe - 1)) = "csvVerdichtungsArtTB"
        '------------------------------

        rsBtAdo = dbOpenRs(Cn, "SELECT * FROM tblBt ORDER BY ParKatSort ASC ", CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        If (Not rsBtAdo.EOF) Then
            rsBtAdo.MoveFirst()
        End If
        ' If tblOPC is empty, both recordsets are closed and the handler returns without opening
        ' Excel. An empty tblBt, by contrast, still leads to a sheet with headings only.
        rsDatenAdo = dbOpenRsTBL(Cn, "tblOPC", CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        If (Not rsDatenAdo.EOF) Then
            rsDatenAdo.MoveFirst()
        Else
            '----------------------------- Datennsatz ist NULL ----------------
            rsBtAdo.Close()
            rsDatenAdo.Close()
            Exit Sub
            '-----------------------------
        End If
        ' Every tblBt record is visited. Only the records that are not skipped consume a grid row.
        While (Not rsBtAdo.EOF)

            ' Appending "" turns a Null field into an empty string, so the comparison below and
            ' all later assignments never see DBNull.
            pBTBParameter = rsBtAdo.Fields("Parameter").Value & ""
            ' A record whose Parameter is "ParameterKopieren" is left out entirely, and pBTBframe
            ' does not advance for it.
            If (pBTBParameter = "ParameterKopieren") Then
            Else

                pDBNr = rsBtAdo.Fields("DBNr").Value & ""

                ' ADO Find searches forward from the current record. Rewinding first makes every
                ' lookup scan the whole of tblOPC, so a DBNr lying before the previous match is
                ' still found.
                rsDatenAdo.MoveFirst()
                ' The criterion compares DBNr as text. For example, DBNr 12 gives the criterion
                ' DBNr = '12', and the first matching tblOPC record is used.
                rsDatenAdo.Find("DBNr" & " = '" & pDBNr & "'")

                ' When Find has no match it leaves the cursor at EOF. All buffers then stay empty,
                ' and the row carries only Parameter and DBNr.
                If (Not rsDatenAdo.EOF) Then
                    pExDatenEin = rsDatenAdo.Fields("EXDatenEin").Value & ""      'Checkbox für Dateneinlesen aktivieren
                    pExDatenTyp = rsDatenAdo.Fields("EXDatenTyp").Value & ""      'Typ der einzulesenden Datei [ CSV_1 / CSV_2 / ACCESS / XLS_1 / XLS_2 / XLSX_1 / XLSX_2 / OPC_DA.. ]
                    pExDatenPfad = rsDatenAdo.Fields("EXDatenPfad").Value & ""    'zu findender Dateipfad
                    pExDatenZiel = rsDatenAdo.Fields("EXDatenZiel").Value & ""    'welches Ziel im BTB.... Formular ist hierfür zu verwenden ( SBWerte, Monat oder Tag)
                    pExTrennzeichen = rsDatenAdo.Fields("EXTrennzeichen").Value & ""

                    ' Translates the stored separator into the legend code of column 6. For
                    ' example, "," becomes "2", while any other value, including empty, becomes
                    ' "".
                    If (pExTrennzeichen = ";") Then
                        pExTrennzeichen = ("1")
                    Else
                        If (pExTrennzeichen = ",") Then
                            pExTrennzeichen = ("2")
                        Else
                            If (pExTrennzeichen = "TAB") Then
                                pExTrennzeichen = ("3")
                            Else
                                pExTrennzeichen = ("")
                            End If
                        End If
                    End If
                    pExRadioButton = rsDatenAdo.Fields("ExRadioButton").Value & ""  'RadioButton 1. [ Datei Name = immer gleich / 2 =neueste Datei im Ornder / 3 = Datum im Dateinamen ]
                    pEx_DK_ein = rsDatenAdo.Fields("EXDaten_DK_ein").Value & ""
                    pEx_DK_txt = rsDatenAdo.Fields("EXDaten_DK_Text").Value & ""
                    pEx_DK_dateierweiterung = rsDatenAdo.Fields("EXDaten_DK_DateiErweiterung").Value & ""
                    pExcelBlatt = rsDatenAdo.Fields("ExcelBlatt").Value & ""
                    pexcelzelle = rsDatenAdo.Fields("ExcelZelle").Value & ""
                    pExAusleseDatum = rsDatenAdo.Fields("ExcelAusleseDatum").Value & ""
                    pAccessTab = rsDatenAdo.Fields("AccessTabelle").Value & ""
                    pAccessdatum = rsDatenAdo.Fields("AccessDatum").Value & ""
                    pAccessParam = rsDatenAdo.Fields("AccessParameter").Value & ""
                    pAccessFeldname = rsDatenAdo.Fields("AccessFeldName").Value & ""
                    pCSV_ZeileDatum = rsDatenAdo.Fields("CSVZeileDatum").Value & ""
                    pCSV_DatumSp = rsDatenAdo.Fields("CSVDatum").Value & ""
                    pCSV_ZeileW = rsDatenAdo.Fields("CSVZeileW").Value & ""
                    pCSV_WertSp = rsDatenAdo.Fields("CSVWert").Value & ""
                    pcsvVerdichtungTB = rsDatenAdo.Fields("csvVerdichtungTB").Value & ""  '-->Verdichtungs Anzahl Minuten (15 =10 min Werte verdichten zu einem 15 minütlichen Wert
                    pcsvVerdichtungsArtTB = rsDatenAdo.Fields("csvVerdichtungsArtTB").Value & ""

                    pOPCTyp_is_AD_UA_UA2 = rsDatenAdo.Fields("OPCTyp").Value & ""
                    pOPC_TB_ziel = rsDatenAdo.Fields("OPCBTBZiel").Value & ""
                    pOPC_Server = rsDatenAdo.Fields("OPCServerName").Value & ""
                    pOPC_RF = rsDatenAdo.Fields("OPCUpdateRate").Value & ""
                    pOPC_Itemname = rsDatenAdo.Fields("OPCItemName").Value & ""
                    pOPC_Ausgabe = rsDatenAdo.Fields("OPCAusgabeOpt").Value & ""
                    pOPC_Summe = rsDatenAdo.Fields("OPCSummeOpt").Value & "" '"0"=(Summe) , "1"=Max-Min, "2"=Liter2mal60=stunden durchfluss m3, "3"=m3, "4"=stundenliter
                    pOpcFaktor = rsDatenAdo.Fields("OPCFaktorOpt").Value & ""
                    pOPC_NegIstNull = rsDatenAdo.Fields("OPCckNegIstNull").Value & ""
                    pOPC_Bemerkung = rsDatenAdo.Fields("OPCBemerkungen").Value & ""
                    pOPC_txNegIstNull = rsDatenAdo.Fields("OPCtxNegIstNull").Value & ""

                    pSBW_BEbegin = rsDatenAdo.Fields("SBW_BEBeginn").Value & ""
                    pSBW_BEende = rsDatenAdo.Fields("SBW_BEEnde").Value & ""
                    pSBW_BEdauer = rsDatenAdo.Fields("SBW_BEDauer").Value & ""
                    pSBW_BEHmaxMenge = rsDatenAdo.Fields("SBW_BEHmaxM").Value & ""
                    pSBW_BEHmaxZeit = rsDatenAdo.Fields("SBW_BEHmaxZeit").Value & ""
                    pSBW_BUbegin = rsDatenAdo.Fields("SBW_BUBeginn").Value & ""
                    pSBW_BUende = rsDatenAdo.Fields("SBW_BUEnde").Value & ""
                    pSBW_BUdauer = rsDatenAdo.Fields("SBW_BUDauer").Value & ""
                    pSBW_BU_ls = rsDatenAdo.Fields("SBW_BUls").Value & ""

                    pSBW_BU_m3 = rsDatenAdo.Fields("SBW_BUm3").Value & ""
                    pSBW_m3_KU = rsDatenAdo.Fields("SBW_KUm3").Value & ""


                End If
                ' Copies the buffers into row pBTBframe in the column order of the headings,
                ' clearing each buffer right after its copy.
                myParameterArray2(0, (pBTBframe)) = pBTBParameter
                pBTBParameter = ""

                myParameterArray2(1, (pBTBframe)) = pDBNr
                pDBNr = ""

                myParameterArray2(2, (pBTBframe)) = pExDatenEin
                pExDatenEin = ""

                myParameterArray2(3, (pBTBframe)) = pExDatenTyp
                pExDatenTyp = ""

                myParameterArray2(4, (pBTBframe)) = pExDatenPfad
                pExDatenPfad = ""

                myParameterArray2(5, (pBTBframe)) = pExDatenZiel
                pExDatenZiel = ""

                myParameterArray2(6, (pBTBframe)) = pExTrennzeichen
                pExTrennzeichen = ""

                myParameterArray2(7, (pBTBframe)) = pExRadioButton
                pExRadioButton = ""

                ' Column 8 receives EXDaten_DK_ein and column 10 the file extension. Both columns
                ' have an empty field name in row 14 and the label "x" in row 1.
                myParameterArray2(8, (pBTBframe)) = pEx_DK_ein
                pEx_DK_ein = ""


                myParameterArray2(9, (pBTBframe)) = pEx_DK_txt
                pEx_DK_txt = ""

                myParameterArray2(10, (pBTBframe)) = pEx_DK_dateierweiterung
                pEx_DK_dateierweiterung = ""

                myParameterArray2(11, (pBTBframe)) = pExcelBlatt
                pExcelBlatt = ""

                myParameterArray2(12, (pBTBframe)) = pexcelzelle
                pexcelzelle = ""

                myParameterArray2(13, (pBTBframe)) = pExAusleseDatum
                pExAusleseDatum = ""

                myParameterArray2(14, (pBTBframe)) = pAccessTab
                pAccessTab = ""

                myParameterArray2(15, (pBTBframe)) = pAccessdatum
                pAccessdatum = ""

                myParameterArray2(16, (pBTBframe)) = pAccessParam
                pAccessParam = ""

                ' Column 17 receives AccessFeldName. Like columns 22, 23, 25 and 31 below, its
                ' field-name cell in row 14 is empty.
                myParameterArray2(17, (pBTBframe)) = pAccessFeldname
                pAccessFeldname = ""

                myParameterArray2(18, (pBTBframe)) = pCSV_ZeileDatum
                pCSV_ZeileDatum = ""

                myParameterArray2(19, (pBTBframe)) = pCSV_DatumSp
                pCSV_DatumSp = ""

                myParameterArray2(20, (pBTBframe)) = pCSV_ZeileW
                pCSV_ZeileW = ""

                myParameterArray2(21, (pBTBframe)) = pCSV_WertSp
                pCSV_WertSp = ""

                ' Columns 22, 23 and 25 carry the OPC type, the logbook target and the update
                ' rate. Their row-1 label is "x".
                myParameterArray2(22, (pBTBframe)) = pOPCTyp_is_AD_UA_UA2
                pOPCTyp_is_AD_UA_UA2 = ""

                myParameterArray2(23, (pBTBframe)) = pOPC_TB_ziel
                pOPC_TB_ziel = ""

                myParameterArray2(24, (pBTBframe)) = pOPC_Server
                pOPC_Server = ""

                myParameterArray2(25, (pBTBframe)) = pOPC_RF
                pOPC_RF = ""

                myParameterArray2(26, (pBTBframe)) = pOPC_Itemname
                pOPC_Itemname = ""

                myParameterArray2(27, (pBTBframe)) = pOPC_Ausgabe
                pOPC_Ausgabe = ""

                myParameterArray2(28, (pBTBframe)) = pOPC_Summe
                pOPC_Summe = ""

                myParameterArray2(29, (pBTBframe)) = pOpcFaktor
                pOpcFaktor = ""

                myParameterArray2(30, (pBTBframe)) = pOPC_NegIstNull
                pOPC_NegIstNull = ""

                ' Column 31 carries the free-text remarks field OPCBemerkungen.
                myParameterArray2(31, (pBTBframe)) = pOPC_Bemerkung
                pOPC_Bemerkung = ""

                myParameterArray2(32, (pBTBframe)) = pOPC_txNegIstNull
                pOPC_txNegIstNull = ""

                myParameterArray2(33, (pBTBframe)) = pSBW_BEbegin
                pSBW_BEbegin = ""

                myParameterArray2(34, (pBTBframe)) = pSBW_BEende
                pSBW_BEende = ""

                myParameterArray2(35, (pBTBframe)) = pSBW_BEdauer
                pSBW_BEdauer = ""

                myParameterArray2(36, (pBTBframe)) = pSBW_BEHmaxMenge
                pSBW_BEHmaxMenge = ""

                myParameterArray2(37, (pBTBframe)) = pSBW_BEHmaxZeit
                pSBW_BEHmaxZeit = ""

                myParameterArray2(38, (pBTBframe)) = pSBW_BUbegin
                pSBW_BUbegin = ""

                myParameterArray2(39, (pBTBframe)) = pSBW_BUende
                pSBW_BUende = ""

                myParameterArray2(40, (pBTBframe)) = pSBW_BUdauer
                pSBW_BUdauer = ""

                myParameterArray2(41, (pBTBframe)) = pSBW_BU_ls
                pSBW_BU_ls = ""

                myParameterArray2(42, (pBTBframe)) = pSBW_BU_m3
                pSBW_BU_m3 = ""

                myParameterArray2(43, (pBTBframe)) = pSBW_m3_KU
                pSBW_m3_KU = ""

                myParameterArray2(44, (pBTBframe)) = pcsvVerdichtungTB
                pcsvVerdichtungTB = ""

                myParameterArray2(45, (pBTBframe)) = pcsvVerdichtungsArtTB
                pcsvVerdichtungsArtTB = ""

                ' Advances only for exported parameters, so the data rows stay contiguous.
                pBTBframe += 1
            End If
            ' MoveNext runs for skipped records too, which guarantees the loop reaches EOF.
            rsBtAdo.MoveNext()
        End While
        ' Close errors are swallowed so that the export can continue. The recordset variables are
        ' not local and are reset to Nothing here.
        Try
            rsBtAdo.Close()
            rsBtAdo = Nothing
        Catch ex As Exception
        End Try

        Try

            rsDatenAdo.Close()
            rsDatenAdo = Nothing
        Catch ex As Exception
        End Try

        '-----------------------------Table Parameter Export-------------
        ' Create new Excel sheet and populate it with some strings.
        Dim excel = Nothing
        ' Declared without a type, so every Excel member below is resolved at run time through
        ' late binding.
        Dim excel_workbook = Nothing
        Dim excel_worksheet = Nothing

        Try
            ' GetObject with no path attaches to a running Excel instance and throws if none
            ' exists. CreateObject then starts a new one. If both fail, a message appears in
            ' English when Sprache is "e" and in German otherwise, and the filled grid is
            ' discarded.
            excel = GetObject(, "Excel.Application")
        Catch
            Try
                excel = CreateObject("Excel.Application")
            Catch
                If Sprache = "e" Then
                    MsgBox("MS-Excel is not installed!", vbCritical, "Error")
                    Exit Sub
                Else
                    MsgBox("MS-Excel(c) ist nicht installiert!", vbCritical, "Fehler")
                    Exit Sub
                End If

            End Try
        End Try

        ' Adding a new workbook leaves any workbooks the user already has open untouched. Its
        ' active sheet is the target for all cells.
        excel_workbook = excel.Workbooks.Add()
        excel_worksheet = excel_workbook.ActiveSheet()
        ToolStripProgressBar1.Visible = True
        ' One PerformStep is made per grid row, so the bar is sized from the row count plus a
        ' margin.
        ToolStripProgressBar1.Maximum = pBTBframe + 5
        '-------------------------
        For am = 0 To pBTBframe
            ToolStripProgressBar1.PerformStep()
            ' Columns 0 to 50 map to Excel columns A to AY. Columns 46 to 50 have no values and
            ' are written as empty strings.
            For aj = 0 To 50
                ' Appending "" turns an array element that was never assigned (Nothing) into an
                ' empty string.
                mworksht = myParameterArray2(aj, am) + ""
                ' The cells are addressed on the new workbook's sheet, even if the user switches
                ' workbooks during the export.
                excel_worksheet.Cells(am + 1, aj + 1).value = mworksht

                ' Grid row 1, the column labels, becomes Excel row 2 and is coloured PowderBlue.
                If am = 1 Then
                    ' ToOle converts the .NET colour into the OLE colour number that Excel's
                    ' Interior.Color expects.
                    excel_worksheet.Cells(am + 1, aj + 1).Interior.Color = ToOle(Color.PowderBlue)
                End If
                ' And binds tighter than Or, so three cases are coloured pink: the warning in A14,
                ' the whole field-name row 15, and column B (DBNr) in every data row from Excel
                ' row 16 on.
                If (am = 13) And (aj = 0) Or (am = 14) Or (aj = 1) And (am > 14) Then
                    excel_worksheet.Cells(am + 1, aj + 1).Interior.Color = ToOle(Color.Pink)
                End If
            Next

        Next
        ToolStripProgressBar1.Visible = False
        ' AutoFit runs after all values are in place, so column widths match the longest text,
        ' which is often a heading.
        excel_worksheet.Columns.AutoFit()
        ' Excel is shown only at the end. The workbook is not saved here, so saving it is left to
        ' the user.
        excel.Visible = True

    End Sub

End Class
