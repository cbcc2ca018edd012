' The missing methods of frmErstellen.
Partial Public Class frmErstellen

    Private TBNeuErzwingen As Boolean
    Private TBNeuDatei As String = ""

    ' Empties the parameter fields of TabControl2 (settings, formulas, reports) for the next parameter.
    Sub FormCleaner(Optional ByVal c As Control = Nothing)
        For Each k As Control In If(c, TabControl2).Controls
            If TypeOf k Is TextBoxBase Then k.Text = ""
            If TypeOf k Is CheckBox Then CType(k, CheckBox).Checked = False
            If TypeOf k Is ListBox Then CType(k, ListBox).Items.Clear()
            If k.HasChildren Then FormCleaner(k)
        Next
        If c Is Nothing And ComboBox5.Items.Count > 0 Then ComboBox5.SelectedIndex = 0
    End Sub

    ' The variables of an own formula ("a = Parameter" per ListBox2 line) as frmBericht reads them.
    Sub EigeneFormelSpeichern()
        ParameterVariable = String.Join(";", ListBox2.Items.Cast(Of Object).Select(Function(o) o.ToString).Where(Function(s) s <> ""))
    End Sub

    ' Rewrites KatSort (tblKAT) and ParKatSort (tblBt) in the order the tree shows.
    Sub CallRecursive(ByVal t As TreeView)
        For Each n As TreeNode In t.Nodes
            TV1KATZähler += 1
            If Not rsKatAdo.EOF Or rsKatAdo.RecordCount > 0 Then rsKatAdo.MoveFirst()
            rsKatAdo.Find("KategorieName = '" & Replace(n.Text, "'", "''") & "' ")
            If Not rsKatAdo.EOF Then rsKatAdo.Fields("KatSort").Value = TV1KATZähler : rsKatAdo.Update()
            For Each p As TreeNode In n.Nodes
                TV1Zähler += 1
                rsBtAdo.MoveFirst()
                rsBtAdo.Find("Parameter = '" & Replace(p.Text, "'", "''") & "' ")
                If Not rsBtAdo.EOF Then rsBtAdo.Fields("ParKatSort").Value = TV1Zähler : rsBtAdo.Update()
            Next
        Next
    End Sub

    Function CleanFilename(ByVal s As String, ByVal r As String) As String
        For Each ch In System.IO.Path.GetInvalidFileNameChars().Concat({"\"c, "/"c, ":"c, "*"c, "?"c, """"c, "<"c, ">"c, "|"c})
            s = s.Replace(ch, r)
        Next
        Return s
    End Function

    ' The stored limit of the chosen parameter (ComboBox11) and stage (ComboBox12) into TextBox70.
    Sub SBStufeAuslesen()
        If ComboBox11.Text = "" Or ComboBox12.Text = "" Then Exit Sub
        Dim p As String = Replace(Replace(Replace(Replace(Replace(ComboBox11.Text, "BSB5", "BSB"), "BOD5", "BSB"), "COD", "CSB"), "NH4-N", "NH4"), " ", "")
        Dim rs As ADODB.Recordset = dbOpenRsTBL(Cn, "tblKA", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        rs.Find("Grunddaten = 'SB_" & p & Strings.Right(ComboBox12.Text, 1) & "' ")
        TextBox70.Text = If(rs.EOF, "", rs.Fields("GdWerte").Value & "")
        rs.Close()
    End Sub

    ' A daily-report database beside the plant database, from the empty template (My.Resources.TBTemp).
    ' Without the button's request it is made only where the plant has none.
    Sub TB_DatenbankErstellen()
        TBNeuDatei = ""
        If Not TBNeuErzwingen And System.IO.File.Exists(NeuerDBNameTB & "") Then Exit Sub
        If DBDatei = "" Then Exit Sub
        TBNeuDatei = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(DBDatei), "TB_" & Format(Now, "yyyyMMdd_HHmmss") & "_" & System.IO.Path.GetFileName(DBDatei))
        System.IO.File.WriteAllBytes(TBNeuDatei, My.Resources.TBTemp)
    End Sub

    ' Copies the day readings into the new daily-report database, one table per parameter (named by its
    ' DBNr, columns as Button7 makes them): those of the old daily-report database and those an older
    ' plant database kept in its own tblTB (same columns, frmErstellen.DBreparieren.vb); then binds the plant to the new file.
    Sub TB_AlteDatenInNeueTBDatenbankKopieren()
        If TBNeuDatei = "" Then Exit Sub
        Dim CnNeu As New ADODB.Connection
        CnNeu.Provider = "Microsoft.Jet.OLEDB.4.0" : CnNeu.CursorLocation = 3
        CnNeu.Properties("Data Source").Value = TBNeuDatei : CnNeu.Open()
        Dim Alt As Boolean = CnTB IsNot Nothing AndAlso System.IO.File.Exists(NeuerDBNameTB & "")
        Dim rsBt As ADODB.Recordset = dbOpenRs(Cn, "SELECT DBNr FROM tblBt", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        Do Until rsBt.EOF
            Dim Nr As String = rsBt.Fields("DBNr").Value & ""
            Dim cat As New ADOX.Catalog
            cat.ActiveConnection = CnNeu
            Dim tbl As New ADOX.Table With {.Name = Nr, .ParentCatalog = cat}
            tbl.Columns.Append("ID", ADOX.DataTypeEnum.adInteger)
            tbl.Columns("ID").Properties("Autoincrement").Value = True
            For Each f In {"dblDatumUhrzeit", "DatumWert", "DatumZeit", "DBNr", "Wert"}
                tbl.Columns.Append(f, ADOX.DataTypeEnum.adVarWChar, 50)
            Next
            cat.Tables.Append(tbl)
            Dim rsNeu As ADODB.Recordset = dbOpenRsTBL(CnNeu, Nr, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            Dim rsTB As ADODB.Recordset = If(IstTabelleInDBAdo("tblTB", Cn), dbOpenRsTBL(Cn, "tblTB", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient), Nothing)
            If rsTB IsNot Nothing Then rsTB.Find("DBNr = '" & Nr & "' ")
            For Each rsAlt As ADODB.Recordset In {If(Alt AndAlso IstTabelleInDBAdo("[" & Nr & "]", CnTB), dbOpenRsTBL(CnTB, Nr, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient), Nothing), rsTB}
                Do While rsAlt IsNot Nothing AndAlso Not rsAlt.EOF
                    rsNeu.AddNew()
                    For Each f In {"dblDatumUhrzeit", "DatumWert", "DatumZeit", "DBNr", "Wert"}
                        rsNeu.Fields(f).Value = rsAlt.Fields(f).Value
                    Next
                    rsNeu.Update()
                    If rsAlt Is rsTB Then rsAlt.Find("DBNr = '" & Nr & "' ", 1) Else rsAlt.MoveNext()
                Loop
            Next
            rsNeu.Close()
            rsBt.MoveNext()
        Loop
        rsBt.Close()
        If Alt Then CnTB.Close()
        CnTB = CnNeu
        NeuerDBNameTB = TBNeuDatei
        SaveSetting("DALTETECBtNet", LizSektion(), "DBPfadTB", TBNeuDatei)
    End Sub

    ' The last repair of DBreparieren: in each category's data table (named by its KatID) the text
    ' date Datum gets the dd.MM.yyyy of its day number DatumWert, as the reports write it
    ' (frmBericht.MBSpeichern.vb, frmErstellen.DBUmstellen.vb), where the two disagree.
    Sub DatumInDBkorrigieren()
        Dim rsK As ADODB.Recordset = dbOpenRs(Cn, "SELECT KatID FROM tblKAT", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        Do Until rsK.EOF
            If Not IstTabelleInDBAdo(rsK.Fields("KatID").Value & "", Cn) Then rsK.MoveNext() : Continue Do ' Intern_Data has none
            Dim rs As ADODB.Recordset = dbOpenRs(Cn, "SELECT Datum, DatumWert FROM [" & rsK.Fields("KatID").Value & "]", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            Do Until rs.EOF
                Dim W As String = rs.Fields("DatumWert").Value & ""
                If IsNumeric(W) AndAlso rs.Fields("Datum").Value & "" <> Format(Date.FromOADate(CDbl(W)), "dd.MM.yyyy") Then
                    rs.Fields("Datum").Value = Format(Date.FromOADate(CDbl(W)), "dd.MM.yyyy")
                    rs.Update()
                End If
                rs.MoveNext()
            Loop
            rs.Close()
            rsK.MoveNext()
        Loop
        rsK.Close()
    End Sub

End Class
