' The login dialog of the operating log (frmMain.PWZugang opens it when tblKA holds login rows
' and no "Login_<user>_<password>" argument matched). It is not 002's frmPW (the updater's unlock dialog).
' tblKA login rows: Grunddaten = name, GdWerte = password, GdBemerkungen = the access level
' (MP master password, Adm, Ben, BenTB daily report user, BenWK maintenance user, Les read-only).
Public Class frmPW
    Const LoginSQL As String = "SELECT * FROM tblKA WHERE GDBemerkungen = 'MP' or GDBemerkungen = 'Adm' or GDBemerkungen = 'Ben' or GDBemerkungen = 'BenTB' or GDBemerkungen = 'BenWK' or GDBemerkungen = 'Les' "
    Dim Angemeldet As Boolean = False

    ' The plant database of the plant chosen in frmMain, opened the way PWZugang opens it.
    Private Function Verbinden() As ADODB.Connection
        Dim DBPfad As String = ""
        For i As Integer = 0 To 20
            If frmMain.ArrNameAnlage(i) <> "" AndAlso frmMain.ArrNameAnlage(i) = frmMain.cbMainAnlage.Text Then DBPfad = frmMain.ArrDBPfad(i) : Exit For
        Next
        Dim Cn As New ADODB.Connection
        Cn.Provider = "Microsoft.Jet.OLEDB.4.0"
        Cn.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Cn.Properties("Data Source").Value = DBPfad
        Cn.Open()
        Return Cn
    End Function

    ' Each showing starts a new login (the dialog is shown again when the plant changes).
    Private Sub frmPW_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.VisibleChanged
        If Not Me.Visible Then Exit Sub
        Angemeldet = False
        frmMain.PasswortZugangAbgebrochen = False
        If frmMain.Sprache = "e" Then
            Me.Text = "Login" : Label1.Text = "User:" : Label2.Text = "Password:" : btOK.Text = "Log in" : btAbbrechen.Text = "Cancel"
        End If
        lbAnlage.Text = frmMain.cbMainAnlage.Text
        cbBenutzer.Items.Clear()
        txPasswort.Text = ""
        Try
            Dim Cn As ADODB.Connection = Verbinden()
            Dim rs As ADODB.Recordset = dbOpenRs(Cn, LoginSQL)
            While Not rs.EOF
                If rs.Fields("GdBemerkungen").Value & "" <> "MP" Then cbBenutzer.Items.Add(rs.Fields("Grunddaten").Value & "")
                rs.MoveNext()
            End While
            rs.Close()
            Cn.Close()
        Catch ex As Exception
        End Try
        If cbBenutzer.Items.Count > 0 Then cbBenutzer.SelectedIndex = 0
        txPasswort.Select()
    End Sub

    ' The name's own row decides the access; the master password opens admin access for any name.
    Private Sub btOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btOK.Click
        Dim Rolle As String = ""
        Dim Name As String = Trim(cbBenutzer.Text)
        Try
            Dim Cn As ADODB.Connection = Verbinden()
            Dim rs As ADODB.Recordset = dbOpenRs(Cn, LoginSQL)
            While Not rs.EOF
                Dim Stufe As String = rs.Fields("GdBemerkungen").Value & ""
                Dim Pw As String = rs.Fields("GdWerte").Value & ""
                If Stufe <> "MP" AndAlso String.Compare(rs.Fields("Grunddaten").Value & "", Name, True) = 0 Then
                    If Pw = txPasswort.Text Then Rolle = Stufe Else Rolle = ""
                    Exit While
                ElseIf Stufe = "MP" AndAlso Pw <> "" AndAlso Pw = txPasswort.Text Then
                    Rolle = "MP"
                End If
                rs.MoveNext()
            End While
            rs.Close()
            Cn.Close()
        Catch ex As Exception
        End Try
        If Rolle = "" Then
            If frmMain.Sprache = "e" Then MsgBox("Password is incorrect!", MsgBoxStyle.Critical, "Login") Else MsgBox("Passwort ist nicht korrekt!", MsgBoxStyle.Critical, "Anmeldung")
            txPasswort.Text = ""
            txPasswort.Select()
            Exit Sub
        End If
        ' BenTB and BenWK users read only, except for their daily report or maintenance file
        ' (the combinations frmMain.PWZugangFreigabeSperre knows).
        frmMain.ZugangPerson = Name
        frmMain.ZugangAdmin = (Rolle = "Adm" Or Rolle = "MP")
        frmMain.ZugangNurLesen = (Rolle = "Les" Or Rolle = "BenTB" Or Rolle = "BenWK")
        frmMain.ZugangBenTag = (Rolle = "BenTB")
        frmMain.ZugangBenWK = (Rolle = "BenWK")
        Angemeldet = True
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btAbbrechen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btAbbrechen.Click
        Me.Close()
    End Sub

    ' Leaving without a valid login gives read-only access, never the admin default.
    Private Sub frmPW_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If Angemeldet Then Exit Sub
        frmMain.PasswortZugangAbgebrochen = True
        frmMain.ZugangPerson = ""
        frmMain.ZugangAdmin = False
        frmMain.ZugangNurLesen = True
        frmMain.ZugangBenTag = False
        frmMain.ZugangBenWK = False
    End Sub
End Class
