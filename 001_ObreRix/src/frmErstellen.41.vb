' Written for issue 20: the missing methods of frmErstellen.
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
            rsKatAdo.Find("KategorieName = '" & n.Text & "' ")
            If Not rsKatAdo.EOF Then rsKatAdo.Fields("KatSort").Value = TV1KATZähler : rsKatAdo.Update()
            For Each p As TreeNode In n.Nodes
                TV1Zähler += 1
                rsBtAdo.MoveFirst()
                rsBtAdo.Find("Parameter = '" & p.Text & "' ")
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
        Dim rs As ADODB.Recordset = dbOpenRs(Cn, "SELECT * FROM tblKA WHERE Grunddaten = 'SB_" & p & Strings.Right(ComboBox12.Text, 1) & "'", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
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

    ' Copies the rows of the old daily-report database into the new one, then binds the plant to it.
    Sub TB_AlteDatenInNeueTBDatenbankKopieren()
        If TBNeuDatei = "" Then Exit Sub
        Dim CnNeu As New ADODB.Connection
        CnNeu.Provider = "Microsoft.Jet.OLEDB.4.0" : CnNeu.CursorLocation = 3
        CnNeu.Properties("Data Source").Value = TBNeuDatei : CnNeu.Open()
        If CnTB IsNot Nothing AndAlso System.IO.File.Exists(NeuerDBNameTB & "") Then
            Dim rsAlt As ADODB.Recordset = dbOpenRs(CnTB, "SELECT * FROM tblTB", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            Dim rsNeu As ADODB.Recordset = dbOpenRs(CnNeu, "SELECT * FROM tblTB", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
            Do Until rsAlt.EOF
                rsNeu.AddNew()
                For Each f In {"AccessDatum", "AccessParameter", "AccessTabelle", "Datum", "DatumWert", "DatumZeit", "DBNr", "Parameter", "Störung", "TagText", "TagTextMemo", "Wert"}
                    rsNeu.Fields(f).Value = rsAlt.Fields(f).Value
                Next
                rsNeu.Update()
                rsAlt.MoveNext()
            Loop
            rsAlt.Close() : rsNeu.Close()
            CnTB.Close()
        End If
        CnTB = CnNeu
        NeuerDBNameTB = TBNeuDatei
        SaveSetting("DALTETECBtNet", LizSektion(), "DBPfadTB", TBNeuDatei)
    End Sub

End Class
