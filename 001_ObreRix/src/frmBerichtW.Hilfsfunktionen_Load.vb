' Runs the report window: opening the database connections it needs when it loads, laying out the
' report selection buttons, and closing the connections when it closes. On load it resolves the
' selected plant's database path, either from the single-licence registry entry or from frmMain's
' plant name and path arrays, opens Cn on it, then opens CnTB on the daily report database and
' CnTBTemp on TBTemp.mdb in the program folder. Load and FormClosed share the registry section
' "frmBericht", which holds the splitter position and which report was last open. BtnWeitere_Click
' resets the form, lays out the buttons through BtnMen and then loads its content. dbOpenRs and
' dbOpenRsTBL open client-side recordsets on a connection the caller passes in.
Imports dalneVia

Imports ADODB
Imports ADOX

Partial Public Class frmBerichtW
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens sSQL with client-side cursors by default. If Open throws, the exception is swallowed
    ''' and TB_FehlerDBNrFehltInTblFD is set to True. The recordset is returned unopened in that
    ''' case, so callers must check that flag or the recordset state.
    ''' </summary>
    Public Function dbOpenRs(ByVal oConn As ADODB.Connection, ByVal sSQL As String, Optional ByVal CursorType As ADODB.CursorTypeEnum = ADODB.CursorTypeEnum.adOpenDynamic,
                                Optional ByVal LockType As ADODB.LockTypeEnum = ADODB.LockTypeEnum.adLockOptimistic,
                                Optional ByVal CursorLocation As ADODB.CursorLocationEnum = ADODB.CursorLocationEnum.adUseClient) As ADODB.Recordset

        Dim rs As New ADODB.Recordset
        With rs
            .CursorLocation = CursorLocation
            Try
                .Open(sSQL, oConn, CursorType, LockType, ADODB.CommandTypeEnum.adCmdUnspecified)
            Catch t As Exception
                TB_FehlerDBNrFehltInTblFD = True

            End Try
        End With

        Return rs
    End Function

    Public Function dbOpenRsTBL(ByVal oConn As ADODB.Connection, ByVal sSQL As String, Optional ByVal CursorType As ADODB.CursorTypeEnum = ADODB.CursorTypeEnum.adOpenDynamic,
                                    Optional ByVal LockType As ADODB.LockTypeEnum = ADODB.LockTypeEnum.adLockOptimistic,
                                    Optional ByVal CursorLocation As ADODB.CursorLocationEnum = ADODB.CursorLocationEnum.adUseClient) As ADODB.Recordset

        ' A bare table name is wrapped as a query, for example "Messwerte" becomes "SELECT * FROM
        ' Messwerte". The test looks for "select" anywhere in the text, ignoring case, not only at
        ' the start. Unlike dbOpenRs, errors from Open are passed on to the caller.
        If InStr(1, sSQL, "select", CompareMethod.Text) = 0 Then
            sSQL = "SELECT * FROM " & sSQL
        End If

        Dim rs As New ADODB.Recordset
        With rs
            .CursorLocation = CursorLocation
            .Open(sSQL, oConn, CursorType, LockType, ADODB.CommandTypeEnum.adCmdUnspecified)
        End With

        Return rs
    End Function

    Private Function DaysInMonth(ByVal datum As Date) As Integer
        ' Day 0 of the next month is the last day of this month. A February date in a leap year
        ' gives 29 February, so "29" comes back. December rolls over to month 13, which is 31
        ' December. The formatted string is converted to Integer on return.
        Return Format(DateSerial(Year(datum), Month(datum) + 1, 0), "dd")
    End Function

    Shared Function GetDecimals(ByVal vNumber) As Object
        ' Fix truncates toward zero, so the sign is kept: 3.25 gives 0.25 and -2.75 gives -0.75.
        Return vNumber - Fix(vNumber)
    End Function

    Public Shared Function IsFileInUse(ByVal fullFilePath As String) As Boolean
        ' The file counts as in use when it cannot be opened for read and write with an exclusive
        ' lock. If the file does not exist, no Return runs and the function gives the Boolean
        ' default, False.
        Dim nFileNum As Integer = FreeFile()
        If System.IO.File.Exists(fullFilePath) Then
            Try
                FileOpen(nFileNum, fullFilePath, OpenMode.Binary,
                OpenAccess.ReadWrite, OpenShare.LockReadWrite)
                Return False
            Catch ex As Exception
                Return True
            Finally
                ' Runs on both paths so the handle taken from FreeFile is released.
                FileClose(nFileNum)
            End Try
        End If

    End Function

    Private Sub frmBericht_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strLetzterBericht As String = ""
        Dim i As Integer
        Dim j As Integer
        Dim k As String
        Dim OpenLiz As Boolean = False
        Dim ubAnl As Integer
        Dim DBPfadTB As String


        frmMain.MainFarbe()
        Sprache = frmMain.Sprache
        Land = frmMain.Land
        Me.AutoScaleMode = AutoScaleMode.Inherit

        OptionenFensterFlag = False

        ' Restores the saved splitter position, 248 on first run. SplitContainer3 starts with its
        ' lower panel at one sixteenth of its height, and GBWeitere is placed just above that
        ' splitter.
        SplitContainer1.SplitterDistance = GetSetting("DALTETECBtNet", "frmBericht", "SplitterDistance", 248)
        SplitContainer3.SplitterDistance = SplitContainer3.Height - (SplitContainer3.Height / 16)
        GBWeitere.Top = SplitContainer3.SplitterDistance - GBWeitere.Height
        GBWeitere.Left = SplitContainer1.Left
        GBWeitere.Width = SplitContainer1.Width


        'ab 3.6.16 welcher Zeitraum (Quartal oder Jahr, 1Quartal, ..
        cbZeitraumHBelastung.Items.Clear()

        cbZeitraumHBelastung.Items.Add("Jahr")
        cbZeitraumHBelastung.Items.Add("Quartal 1")
        cbZeitraumHBelastung.Items.Add("Quartal 2")
        cbZeitraumHBelastung.Items.Add("Quartal 3")
        cbZeitraumHBelastung.Items.Add("Quartal 4")

        cbZeitraumHBelastung.Items.Add("Januar")
        cbZeitraumHBelastung.Items.Add("Februar")
        cbZeitraumHBelastung.Items.Add("März")
        cbZeitraumHBelastung.Items.Add("April")
        cbZeitraumHBelastung.Items.Add("Mai")
        cbZeitraumHBelastung.Items.Add("Juni")
        cbZeitraumHBelastung.Items.Add("Juli")
        cbZeitraumHBelastung.Items.Add("August")
        cbZeitraumHBelastung.Items.Add("September")
        cbZeitraumHBelastung.Items.Add("Oktober")
        cbZeitraumHBelastung.Items.Add("November")
        cbZeitraumHBelastung.Items.Add("Dezember")


        ' Index 0 is the whole year, 1 to 4 are the quarters and 5 to 16 are the months.
        cbZeitraumHBelastung.SelectedIndex = 0

        VerschiebenFlag = "0"
        Nur12MonateVersion_Flag = False
        JB365Flag = 0
        JBAuswertungFlag = 0
        TBAuswertungFlag = 0
        MessprogZR = ""
        WWADatenZR = ""

        frmMain.BTBEinlesen()

        Dim xAnlage As String
        i = 0
        k = frmMain.cbMainAnlage.Text
        DBPfad = ""
        Dim OpenLizDBPfad As String = ""
        OpenLizDBPfad = GetSetting("DALTETECBtNet", "OpenLiz1", "NameAnlage", "")
        ' When the plant selected in frmMain matches the single-licence entry, both database paths
        ' come from that entry. Otherwise the 21 slots 0 to 20 of ArrNameAnlage are searched.
        If OpenLizDBPfad = k Then
            DBPfad = GetSetting("DALTETECBtNet", "OpenLiz1", "DBPfad", "")
            DBPfadTB = GetSetting("DALTETECBtNet", "OpenLiz1", "DBPfadTB", "")
            OpenLiz = True
        Else


            For j = 0 To 20
                xAnlage = frmMain.ArrNameAnlage(j)

                If xAnlage = "" Then
                    'nichts
                Else
                    ' i keeps the slot of the last match and later selects the registry section
                    ' "Liz" & i. With no match, DBPfad stays empty and i stays 0.
                    If xAnlage = k Then
                        DBPfad = frmMain.ArrDBPfad(j)
                        i = j
                    End If
                    If xAnlage = "" Then
                        'nichts

                    Else
                        ' Counts the slots that hold a plant name.
                        ubAnl = ubAnl + 1
                    End If
                End If
            Next
        End If
        DBDatei = DBPfad


        'Betriebstagebuchdatei

        Cn = New ADODB.Connection
        ' Opened without error handling, so an empty or wrong DBPfad raises here, before any check
        ' of the daily report database.
        With Cn
            .Provider = "Microsoft.Jet.OLEDB.4.0"
            .CursorLocation = CursorLocationEnum.adUseClient
            .Properties("Data Source").Value = DBDatei
            .Open()
        End With
        If OpenLiz = True Then
            DBPfadTB = GetSetting("DALTETECBtNet", "OpenLiz1", "DBPfadTB", "")
        Else
            DBPfadTB = GetSetting("DALTETECBtNet", "Liz" & CInt(i), "DBPfadTB", "")
        End If

        ' With no path configured, the user is sent to the settings and FehlerTBDatenbankFlag is
        ' set. Loading then ends without restoring the last report.
        If DBPfadTB = "" Then
            MsgBox("Die Tagesbericht Datenbank wurde nicht gefunden. " & vbCrLf & "Bitte klicken Sie im Modul 'Einstellungen', TAB 'Datenbank Service'" & vbCrLf & "auf [Datenbank aktualisieren]", MsgBoxStyle.Critical, "Fehler in der Tagesbericht Datenbank !")
            FehlerTBDatenbankFlag = True

        Else
            Dim SDateiF As New System.IO.FileInfo(DBPfadTB)
            If SDateiF.Exists = False Then
                Beep()
                If Sprache = "e" Then
                    MsgBox("Daily report Database was not found. ", MsgBoxStyle.OkOnly, "Operating Log NG")

                Else
                    MsgBox("Die Tagesbericht Datenbank wurde nicht gefunden. " & vbCrLf &
                                        "Diese müssen Sie in 'Einstellungen', TAB 'Datenbank Service'" & vbCrLf & "NEU verbinden.")

                End If
                ' A configured but missing file ends loading early: CnTB and CnTBTemp stay
                ' unopened and the last report is not restored.
                Exit Sub

            End If

            If DBPfadTB <> "" Then
                CnTB = New ADODB.Connection
                With CnTB
                    .Provider = "Microsoft.Jet.OLEDB.4.0"
                    .CursorLocation = CursorLocationEnum.adUseClient
                    .Properties("Data Source").Value = DBPfadTB
                    .Open()
                End With


                Try
                    CnTBTemp = New ADODB.Connection
                    With CnTBTemp
                        .Provider = "Microsoft.Jet.OLEDB.4.0"
                        .CursorLocation = CursorLocationEnum.adUseClient
                        ' TBTemp.mdb is expected in the program's startup folder. A failed open
                        ' only shows a message, and loading continues.
                        .Properties("Data Source").Value = Application.StartupPath & "\TBTemp.mdb"
                        .Open()
                    End With


                Catch ex As Exception
                    MsgBox("Die Datenbank 'TBTemp.mdb' wurde nicht gefunden. " & vbCrLf _
                           & "Bitte installieren Sie das aktuelle Betriebstagebuch - Update!", MsgBoxStyle.Critical, "Datenbankfehler")
                End Try

            Else
                MsgBox("Bitte klicken Sie im Modul 'Einstellungen', TAB 'Datenbank Service'" & vbCrLf & "auf [Datenbank aktualisieren]", MsgBoxStyle.Critical, "Fehler in der Tagesbericht Datenbank !")
            End If

            strLetzterBericht = GetSetting("DALTETECBtNet", "frmBericht", "LetzterBericht", "")
            ' "4" is written by FormClosed when GBWeitere was visible, so the form reopens on the
            ' same view.
            If strLetzterBericht = "4" Then
                BtnWeitere_Click(Nothing, Nothing)
                BtnFlag = "Weitere"

                BtnWeitere.Select()

            End If

        End If

    End Sub

    Private Sub frmBericht_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' Only ever writes "4". Nothing here writes a different value when the group is hidden.
        If GBWeitere.Visible = True Then
            SaveSetting("DALTETECBtNet", "frmBericht", "LetzterBericht", "4")
        End If

        SaveSetting("DALTETECBtNet", "frmBericht", "SplitterDistance", SplitContainer1.SplitterDistance)

        ' Each connection is closed in its own Try, so a connection that was never opened, or is
        ' Nothing, does not stop the others from closing.
        Try
            Cn.Close()
            Cn = Nothing
        Catch ex As Exception

        End Try


        Try
            CnTB.Close()
            CnTB = Nothing
        Catch ex As Exception

        End Try

        Try
            CnTBTemp.Close()
            CnTBTemp = Nothing
        Catch ex As Exception

        End Try

        ' Clears the active form name held by frmMain.
        frmMain.xAktiveForm = ""


    End Sub

    ''' <summary>
    ''' Returns the form to an empty state before another report is shown. It clears the colour and
    ''' line arrays to their default values, empties the grids, hides the panels and closes frmDaBay
    ''' and frmPE.
    ''' </summary>
    Public Sub frmBerichtReset()

        ToolStripStatusLabel1.Text = ""
        frmMain.DSF = ""
        Array.Clear(BCFarbArr, 0, BCFarbArr.Length)
        Array.Clear(FCFarbArr, 0, FCFarbArr.Length)
        Array.Clear(VLineArr, 0, VLineArr.Length)
        Array.Clear(HLineArr, 0, HLineArr.Length)

        GridFW.Rows.Clear()
        GridFW.Cols.Clear()
        GridFW.Visible = False

        GridWeitere.Rows.Clear()
        GridWeitere.Cols.Clear()
        GridWeitere.Visible = False

        GridAmt.Rows.Clear()
        GridAmt.Cols.Clear()

        PanFWTrinkwasser.Visible = False
        PanAmtlMessungen.Visible = False
        PanMessprogramm.Visible = False

        GridAbGEK.Rows.Clear()
        GridAbGEK.Cols.Clear()
        GridAbGEK.Visible = False


        frmDaBay.Close()

        PanelWeitere.Visible = False
        PanAbGEK.Visible = False
        SplitContainer4.Visible = False


        frmPE.Close()
        frmMain.DSF = ""
    End Sub

    Public Sub BtnMen()
        ' relpos Skalierungen, etc
        On Error Resume Next

        Dim TP As Short
        TP = 1

        BtnWeitere.Left = SplitContainer1.Left + 3
        ' The width includes the button's own Left offset. With SplitContainer1.Left = 0 and a
        ' panel width of 248, Left is 3 and Width is 3 + 248 - 11 = 240.
        BtnWeitere.Width = BtnWeitere.Left + SplitContainer1.Panel1.Width - 11
        BtnTag.Left = BtnWeitere.Left
        BtnMonat.Left = BtnWeitere.Left
        BtnJahr.Left = BtnWeitere.Left

        BtnTag.Width = BtnWeitere.Width
        BtnMonat.Width = BtnWeitere.Width
        BtnJahr.Width = BtnWeitere.Width

        ContextMenuStrip1.Items("ToolStripZeileKennzeichnen").Visible = False
        ContextMenuStrip1.Items("ToolStripSeparator2").Visible = False
        ContextMenuStrip1.Items("AuswahlLöschen").Visible = False
        ContextMenuStrip1.Items("MBAuswahlKopieren").Visible = False
        ContextMenuStrip1.Items("ToolStripSeparator1").Visible = False
        ContextMenuStrip1.Items("tsmKurveAusSpalte").Visible = False
        ContextMenuStrip1.Items("tsmSpalteAusSpalte").Visible = False

        BtnMonat.Anchor = System.Windows.Forms.AnchorStyles.Top Or _
        System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        ' Stacks Tag, Monat, Jahr and Weitere in that order, each TP pixels below the one before.
        ' BtnTag's position is the anchor for the rest.
        BtnMonat.Top = BtnTag.Bottom + TP

        BtnJahr.Anchor = System.Windows.Forms.AnchorStyles.Top Or _
       System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        BtnJahr.Top = BtnMonat.Bottom + TP


        BtnWeitere.Anchor = System.Windows.Forms.AnchorStyles.Top Or _
        System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        BtnWeitere.Top = BtnJahr.Bottom + TP


        GBWeitere.Visible = True
        GBWeitere.Top = BtnWeitere.Bottom + TP
        ' GBWeitere fills the space from below BtnWeitere down to the bottom of SplitContainer3's
        ' upper panel, keeping a TP gap at each end.
        GBWeitere.Height = SplitContainer3.Panel1.Bottom - TP - BtnWeitere.Bottom - TP
        GBWeitere.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or _
        System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right


    End Sub

    Public Sub BtnWeitere_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnWeitere.Click

        ' Before day 90, that is until late March, the previous year is preselected. For example,
        ' day 45 selects last year.
        If Now.DayOfYear < 90 Then
            udDTPWeitere.Value = Now.Year - 1
        Else
            udDTPWeitere.Value = Now.Year 'Abfrage ist wichtig für das Jahr des momentan laufenden Messprogramms
        End If

        ' The reset runs before BtnFlag and the layout are set, so the content loaded afterwards
        ' starts from cleared grids and panels.
        frmBerichtReset()

        ToolStripStatusLabel1.Text = ""
        BtnFlag = "Weitere"
        BtnMen()


        Weitere_Ladensteuerung()

    End Sub


    ''' <summary>
    ''' Text(0) becomes the item text and the remaining strings become its subitems in order. For
    ''' example, ("A", "B", "C") adds item "A" with subitems "B" and "C". At least one string is
    ''' needed, because Text(0) is read every time.
    ''' </summary>
    Public Sub lvwAddItem(ByVal lvw As ListView, ByVal ParamArray Text() As String)
        With lvw.Items
            With .Add(Text(0))
                If Text.Length > 1 Then
                    Dim Temp(Text.Length - 2) As String
                    Array.Copy(Text, 1, Temp, 0, Text.Length - 1)
                    .SubItems.AddRange(Temp)
                End If
            End With
        End With
    End Sub


    Private Sub rtbInfobox_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtbInfobox.MouseEnter
        If rtbInfobox.TextLength = 0 Then Exit Sub
        ' Remembers the splitter position so MouseLeave can restore it. The info box then grows to
        ' the lower fifth of the container.
        SplitContainer3SplitterDistance = SplitContainer3.SplitterDistance
        SplitContainer3.SplitterDistance = SplitContainer3.Height - (SplitContainer3.Height / 5)

    End Sub

    Private Sub rtbInfobox_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtbInfobox.MouseLeave

        ' Restores only when there is text, which is the same condition under which MouseEnter
        ' saved the position.
        If rtbInfobox.TextLength = 0 Then Exit Sub
        SplitContainer3.SplitterDistance = SplitContainer3SplitterDistance
    End Sub

    Private Sub SplitContainer3_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SplitContainer3.MouseUp
        ' Dragging SplitContainer3's splitter changes the panel height, so the button stack and
        ' GBWeitere are laid out again.
        BtnMen()
    End Sub
End Class
