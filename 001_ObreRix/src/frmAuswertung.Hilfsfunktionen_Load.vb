' Holds the evaluation form's shared helpers and its load and close handlers. The helpers open
' ADODB recordsets, fill ListView rows, get the number of days in a month and count decimal
' places. Load sets the language, takes the database path from the main form's plant arrays for
' the selected plant, and opens connection Cn plus a second connection CnTB. The recordset helpers
' depend on that open connection. FormClosed writes the chart settings to the INI file and then
' closes Cn.
Imports ADODB
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Windows.Forms.DataVisualization

Partial Public Class frmAuswertung
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets CursorLocation before Open, because a recordset accepts that property only while it is
    ''' closed. Defaults are client-side, dynamic and optimistic. The recordset is returned still
    ''' open, so the caller has to close it.
    ''' </summary>
    Public Shared Function dbOpenRs(ByVal oConn As ADODB.Connection, ByVal sSQL As String, _
                             Optional ByVal CursorType As ADODB.CursorTypeEnum = ADODB.CursorTypeEnum.adOpenDynamic, _
                             Optional ByVal LockType As ADODB.LockTypeEnum = ADODB.LockTypeEnum.adLockOptimistic, _
                             Optional ByVal CursorLocation As ADODB.CursorLocationEnum = ADODB.CursorLocationEnum.adUseClient) _
                             As ADODB.Recordset
        Dim oRs As Recordset = New ADODB.Recordset
        With oRs
            .CursorLocation = CursorLocation
            .Open(sSQL, oConn, CursorType, LockType)
        End With
        dbOpenRs = oRs  'Rückgabewert
    End Function

    Public Shared Function dbOpenRsTBL(ByVal oConn As ADODB.Connection, ByVal sSQL As String, _
                         Optional ByVal CursorType As ADODB.CursorTypeEnum = ADODB.CursorTypeEnum.adOpenDynamic, _
                         Optional ByVal LockType As ADODB.LockTypeEnum = ADODB.LockTypeEnum.adLockOptimistic, _
                         Optional ByVal CursorLocation As ADODB.CursorLocationEnum = ADODB.CursorLocationEnum.adUseClient) _
                         As ADODB.Recordset
        ' The check ignores case, so a bare table name such as "Messwerte" becomes "SELECT * FROM
        ' Messwerte". Any text that contains "select" anywhere is passed through unchanged.
        If InStr(1, sSQL, "select", Microsoft.VisualBasic.CompareMethod.Text) = 0 Then
            'kein select vorhanden
            sSQL = "SELECT * FROM " & sSQL
        End If
        Dim oRs As Recordset = New ADODB.Recordset
        With oRs
            .CursorLocation = CursorLocation
            .Open(sSQL, oConn, CursorType, LockType)
        End With
        dbOpenRsTBL = oRs  'Rückgabewert
    End Function

    ''' <summary>
    ''' The first string becomes the item text and the remaining strings become subitems. For
    ''' ("A","B","C"), tmpRest is sized with upper bound 1 and receives "B" and "C". An empty
    ''' argument list fails at Text(0).
    ''' </summary>
    Public Shared Sub lvwAddItem(ByVal lvw As ListView, ByVal ParamArray Text() As String)
        Dim tmpRest() As String
        Dim lvwItem As ListViewItem
        With lvw.Items
            lvwItem = .Add(Text(0))
            If Text.Length > 1 Then
                ReDim tmpRest(Text.Length - 2)
                System.Array.Copy(Text, 1, tmpRest, 0, Text.Length - 1)
                lvwItem.SubItems.AddRange(tmpRest)
            End If
        End With
    End Sub

    Friend Shared Function DaysInMonth(ByVal datum As DateTime) As Integer
        'Hier kommen die Monatstage aus einem echten Datum
        DaysInMonth = Format(DateSerial(Year(datum), Month(datum) + 1, 0), "dd")
    End Function

    ''' <summary>
    ''' Counts the decimal places by reversing the formatted number and finding the culture's
    ''' separator. For 3.125 the reversed text is "521.3", the separator sits at index 3, and the
    ''' result is 3. A number with no separator returns 0.
    ''' </summary>
    Public Function NachkommastellenAnzahl(ByVal Zahl As Double) As Integer
        'Zahl dient nur um die Stellen nach dem Komma zu zählen.
        Dim iResult, i As Integer
        Dim sSeparator, s As String

        'Decimalseparator erfragen
        sSeparator = My.Application.Culture.NumberFormat.NumberDecimalSeparator.ToString

        'Zahl in String umwandeln
        s = Convert.ToString(Zahl)

        s = StrReverse(s)
        i = s.IndexOf(sSeparator)

        'Separator nicht gefunden, number ist ganzzahlig
        If i < 0 Then
            iResult = 0
        Else
            iResult = i
        End If

        Return iResult

    End Function

    ''' <summary>
    ''' Stores each control's state under section "My.Grafik" in INIDatei, so the choices are kept
    ''' between sessions.
    ''' </summary>
    Private Sub frmAuswertung_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        INI.iniW("My.Grafik", "GrafikTyp", ComboDiaTyp.SelectedIndex.ToString(), INIDatei)
        INI.iniW("My.Grafik", "GrafikWerteAnzeigen", CBWerteAnzeigen.Checked, INIDatei)
        INI.iniW("My.Grafik", "Grafik3D", CB3D.Checked, INIDatei)
        INI.iniW("My.Grafik", "GrafikFarbe", NumericUpDown1.Value, INIDatei)
        INI.iniW("My.Grafik", "GrafikZebra", CBZebra.Checked, INIDatei)
        INI.iniW("My.Grafik", "GrafikSlider", TrackBarZoom.Value, INIDatei)
        INI.iniW("My.Grafik", "GrafikcbGanzenTagTB", cbGanzenTagTB.Checked, INIDatei)
        INI.iniW("My.Grafik", "GrafikCBJahr2", CBJahr2.Checked, INIDatei)
        INI.iniW("My.Grafik", "GrafikCBLinieGrenzwertMax", CBLinieGrenzwertMax.Checked, INIDatei)
        INI.iniW("My.Grafik", "GrafikCBLinieGrenzwertMin", CBLinieGrenzwertMin.Checked, INIDatei)
        INI.iniW("My.Grafik", "GrafikCBLinieGrenzwertMaxTW", CBLinieGrenzwertMaxTW.Checked, INIDatei)
        INI.iniW("My.Grafik", "GrafikcbTWGelbEinfarben", cbTWGelbEinfarben.Checked, INIDatei)
        ' The three per-button keys are always reset to "False". The chosen period is kept only in
        ' "GrafikRB" as T, M or J. If no button is checked, GrafikRB is not written and keeps its
        ' earlier value.
        INI.iniW("My.Grafik", "GrafikRBTag", "False", INIDatei)
        INI.iniW("My.Grafik", "GrafikRBMonat", "False", INIDatei)
        INI.iniW("My.Grafik", "GrafikRBJahr", "False", INIDatei)

        If RBTag.Checked Then
            INI.iniW("My.Grafik", "GrafikRB", "T", INIDatei)
        ElseIf RBMonat.Checked Then
            INI.iniW("My.Grafik", "GrafikRB", "M", INIDatei)
        ElseIf RBJahr.Checked Then
            INI.iniW("My.Grafik", "GrafikRB", "J", INIDatei)
        End If

        ' Closes the connection that Load opened, then clears the main form's active-form marker.
        Cn.Close()
        Cn = Nothing
        frmMain.xAktiveForm = ""
    End Sub

    ''' <summary>
    ''' Replaces captions only when Sprache is "e". In every other case the designer texts stay as
    ''' they are.
    ''' </summary>
    Sub Res()

        'Resourcedateien bestücken
        If Sprache = "e" Then
            'Tab1
            Label3.Text = "Graphical evaluation"
            Label1.Text = "Comments on the printout"
            GroupBox1.Text = "Chart Type"
            CBLog.Text = "Logarithmic"
            CB3D.Text = "3D"
            CBZebra.Text = "Zebra"
            CBNullWert.Text = "0 = last value"
            CBWerteAnzeigen.Text = "Show values"
            GroupBox6.Text = "Lines"
            Label6.Text = "Color"
            CBLinie85.Text = "%"
            ToolTip1.SetToolTip(CBLinie85, "Percentile")
            CBGM.Text = "FA"
            ToolTip1.SetToolTip(CBGM, "Floating average value")
            CBLinieiM.Text = "Average"
            GroupBox2.Text = "Evaluation period"
            RBMonat.Text = "Month"
            RBJahr.Text = "Year"
            CBJahr2.Text = "Comparison"

        End If
    End Sub

    'Laden
    Private Sub frmAuswertung_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim i, x As Short
        Dim Directory, DBZuAnlage, xMainAnlage As String
        Dim AnzahlAnlagen As Short

        ' Sprache has to be set before Res runs, because Res tests it.
        Sprache = frmMain.Sprache
        Land = frmMain.Land

        Res()

        frmMain.BTBEinlesen()

        xMainAnlage = frmMain.cbMainAnlage.Text
        DBPfad = ""
        ' Scans slots 0 to 20 of the main form's arrays. DBPfad comes from the slot whose name
        ' matches the selected plant; if several slots match, the last one wins. If none matches,
        ' DBPfad stays empty.
        For i = 0 To 20
            DBZuAnlage = frmMain.ArrNameAnlage(i)
            If DBZuAnlage = "" Then
            Else
                If DBZuAnlage = xMainAnlage Then
                    DBPfad = frmMain.ArrDBPfad(i)
                End If
                If Not DBZuAnlage = "" Then AnzahlAnlagen = CType(AnzahlAnlagen + 1, Short)
            End If
        Next i
        DBDatei = DBPfad  'Parameterübergabe DBDatei in DBDatei
        'Die Anlage ist schuld an der Entscheidung, welche DBPfad gezogen werden soll.

        Cn = New ADODB.Connection
        ' Opens the database file through the Jet OLE DB provider with a client-side cursor.
        ' Connection errors here are not caught.
        With Cn
            .Provider = "Microsoft.Jet.OLEDB.4.0"
            .CursorLocation = ADODB.CursorLocationEnum.adUseClient
            .Properties("Data Source").Value = DBDatei
            .Open()
        End With
        ' Opens CnTB with the path from frmMain.AuswDBPfadTB. Any exception is swallowed, so the
        ' form still loads when this file cannot be opened, and later code that uses CnTB must
        ' expect it to be unopened.
        Try
            Dim BTBDatei As String
            BTBDatei = frmMain.AuswDBPfadTB

            CnTB = New ADODB.Connection
            With CnTB
                .Provider = "Microsoft.Jet.OLEDB.4.0"
                .CursorLocation = ADODB.CursorLocationEnum.adUseClient
                .Properties("Data Source").Value = BTBDatei
                .Open()
            End With
        Catch ex As Exception
        End Try

    End Sub

End Class
