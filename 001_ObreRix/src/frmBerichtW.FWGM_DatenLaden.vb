' Loads and stores the settings for a report form. For four checkboxes and one text field, it
' reads a named setting row from tblKA, or creates that row with a default, and shows its value.
' For the year chosen in udDTPWeitere, it reads values from tblFW and falls back to fixed defaults
' when that year has no row. The form's buttons close this form and start the matching report on
' frmBericht. When the form is shown, its radio buttons take the font size held by frmMain.
Imports ADODB
Partial Public Class frmBerichtW
    Inherits System.Windows.Forms.Form

    Public Sub FWGM_DatenLaden()

        ' tblKA works as a key/value store: Grunddaten names a setting and GdWerte holds its
        ' value. Each block below finds one key, adds it with a default if it is missing, then
        ' copies the value into its control.
        rsKAAdo = dbOpenRsTBL(Cn, "tblKA", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        ' Find searches forward from the current row, so MoveFirst before each Find makes sure a
        ' key lying before the cursor is still found and not added a second time.
        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'FWGM_ck1' ")
        ' EOF after Find means no match. After Update the cursor stays on the new row, so the read
        ' just below sees the default that was just written (True for ck1).
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "FWGM_ck1"
            rsKAAdo.Fields("GdWerte").Value = True
            CheckBox5.Checked = True
            rsKAAdo.Update()
        End If
        ' Appending "" turns a DBNull into an empty string. An empty value or "False" unchecks the
        ' box; any other text, such as "True", checks it.
        Dim ZuTestenderString As String = rsKAAdo.Fields("GdWerte").Value & ""
        If ZuTestenderString = "" Or ZuTestenderString = "False" Then
            CheckBox5.Checked = False
        Else
            CheckBox5.Checked = True
        End If

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'FWGM_ck2' ")
        ' Same pattern as ck1, but ck2, ck3 and ck4 default to False.
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "FWGM_ck2"
            rsKAAdo.Fields("GdWerte").Value = False
            CheckBox6.Checked = False
            rsKAAdo.Update()
        End If
        ZuTestenderString = rsKAAdo.Fields("GdWerte").Value & ""
        If ZuTestenderString = "" Or ZuTestenderString = "False" Then
            CheckBox6.Checked = False
        Else
            CheckBox6.Checked = True
        End If

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'FWGM_ck3' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "FWGM_ck3"
            rsKAAdo.Fields("GdWerte").Value = False
            CheckBox7.Checked = False
            rsKAAdo.Update()
        End If
        ZuTestenderString = rsKAAdo.Fields("GdWerte").Value & ""
        If ZuTestenderString = "" Or ZuTestenderString = "False" Then
            CheckBox7.Checked = False
        Else
            CheckBox7.Checked = True
        End If

        rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'FWGM_ck4' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "FWGM_ck4"
            rsKAAdo.Fields("GdWerte").Value = False
            CheckBox8.Checked = False
            rsKAAdo.Update()
        End If
        ZuTestenderString = rsKAAdo.Fields("GdWerte").Value & ""
        If ZuTestenderString = "" Or ZuTestenderString = "False" Then
            CheckBox8.Checked = False
        Else
            CheckBox8.Checked = True
        End If

        rsKAAdo.MoveFirst()
        ' Gleitzeit is stored as text. "21" is used both when the row is created and when its
        ' stored value is empty.
        rsKAAdo.Find("Grunddaten = 'FWGM_Gleitzeit' ")
        If rsKAAdo.EOF Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "FWGM_Gleitzeit"

            rsKAAdo.Fields("GdWerte").Value = "21"
            TextBox1.Text = "21"
            rsKAAdo.Update()
        End If
        ZuTestenderString = rsKAAdo.Fields("GdWerte").Value & ""
        If ZuTestenderString = "" Then
            TextBox1.Text = "21"
        Else
            TextBox1.Text = ZuTestenderString
        End If


        rsKAAdo.Close()
        rsKAAdo = Nothing

        ' tblFW is searched by year. fwJahr is compared as a string with the year from
        ' udDTPWeitere, so 2023 gives the filter fwJahr = '2023'.
        rsFDAdo = dbOpenRsTBL(Cn, "tblFW", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
        Dim jj = udDTPWeitere.Value
        Dim zuTestenderDTP As String = jj.ToString

        ' A freshly opened recordset starts at its first row, so no MoveFirst is needed here. If
        ' the year is missing, the field shows "0".
        rsFDAdo.Find("fwJahr = '" & zuTestenderDTP & "' ")
        If rsFDAdo.EOF = False Then
            TextBox2.Text = rsFDAdo.Fields("FWGM_SWAbfluss").Value & ""
        Else
            TextBox2.Text = "0"
        End If
        ' The first Find left the cursor on the match or past the end, so it has to be rewound
        ' before searching again. The BOF And EOF test skips MoveFirst when the table is empty.
        If Not (rsFDAdo.BOF And rsFDAdo.EOF) Then rsFDAdo.MoveFirst()
        rsFDAdo.Find("fwJahr = '" & zuTestenderDTP & "' ")

        If rsFDAdo.EOF = False Then
            tbQMMischwasserabfluss.Text = rsFDAdo.Fields("FW_Res1").Value & ""
        Else
            tbQMMischwasserabfluss.Text = "0"
        End If

        If rsFDAdo.EOF = False Then
            rsFDAdo.MoveFirst()
        End If

        rsFDAdo.Close()
        ' Reopening the recordset puts the next Find back at the first row. When the year has no
        ' row, the defaults are 25 for fwMax and 0 for fwEW and fwIn.
        rsFDAdo = dbOpenRsTBL(Cn, "tblFW", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)

        jj = udDTPWeitere.Value
        zuTestenderDTP = jj.ToString

        rsFDAdo.Find("fwJahr = '" & zuTestenderDTP & "' ")
        If rsFDAdo.EOF = False Then
            TextBox65.Text = rsFDAdo.Fields("fwMax").Value & ""
            TextBox67.Text = rsFDAdo.Fields("fwEW").Value & ""
            TextBox66.Text = rsFDAdo.Fields("fwIn").Value & ""
        Else
            TextBox65.Text = "25"
            TextBox67.Text = "0"
            TextBox66.Text = "0"
        End If

        rsFDAdo.Close()
        rsFDAdo = Nothing

        Dim cal1 As New Globalization.GregorianCalendar()
        ' GetDaysInYear returns 365 or 366, so 2024 shows 366.
        Label36.Text = cal1.GetDaysInYear(Convert.ToInt32(udDTPWeitere.Value)).ToString
    End Sub

    Public Sub EinstellungenLV()
        ' Moves the four holiday date pickers into the year from udDTPWeitere while keeping each
        ' one's day and month. The "d.m.yyyy" text is converted to Date when it is assigned.
        Dim j, t, i As Integer
        j = Convert.ToInt32(udDTPWeitere.Value)

        ' If a day and month do not exist in the target year, such as 29.2 moved to 2023, an
        ' exception is thrown and swallowed. That picker and every picker after it keep their old
        ' dates.
        Try
        t = DTP_Hvon.Value.Day
        i = DTP_Hvon.Value.Month
        DTP_Hvon.Value = t & "." & i & "." & j
        t = DTP_Hbis.Value.Day
        i = DTP_Hbis.Value.Month
        DTP_Hbis.Value = t & "." & i & "." & j

        t = DTP_Nvon.Value.Day
        i = DTP_Nvon.Value.Month
        DTP_Nvon.Value = t & "." & i & "." & j
        t = DTP_Nbis.Value.Day
        i = DTP_Nbis.Value.Month
        DTP_Nbis.Value = t & "." & i & "." & j

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Each report button first calls BerichtAndocken, closes this form and shows frmBericht. It
    ''' then calls that form's matching button handler with Nothing arguments, so the daily, monthly
    ''' or yearly report starts there.
    ''' </summary>
    Private Sub BtnTag_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnTag.Click
        BerichtAndocken()
        Me.Close()
        frmBericht.Show()
        frmBericht.BtnTag_Click(Nothing, Nothing)
    End Sub

    Private Sub BtnMonat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnMonat.Click
        BerichtAndocken()
        Me.Close()
        frmBericht.Show()
        frmBericht.BtnMonat_Click(Nothing, Nothing)
    End Sub

    Private Sub BtnJahr_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnJahr.Click
        BerichtAndocken()
        Me.Close()
        frmBericht.Show()
        frmBericht.BtnJahr_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Fonts are applied first, then BtnMen runs, each time the form is shown.
    ''' </summary>
    Private Sub frmBerichtW_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        SchriftgrößeBerichteW()
        BtnMen()
    End Sub

    Public Sub SchriftgrößeBerichteW()

        ' Every radio button gets a new regular font at the size held in frmMain.SchriftGr, so
        ' changing that value resizes them the next time the form is shown.
        rbFWBericht.Font = New Drawing.Font("Microsoft Sans Serif", frmMain.SchriftGr, FontStyle.Regular)
        rbFWausTrinkwasser.Font = New Drawing.Font("Microsoft Sans Serif", frmMain.SchriftGr, FontStyle.Regular)
        rbFWBerichtGM.Font = New Drawing.Font("Microsoft Sans Serif", frmMain.SchriftGr, FontStyle.Regular)
        rbFWBerichtGMBy.Font = New Drawing.Font("Microsoft Sans Serif", frmMain.SchriftGr, FontStyle.Regular)
        rbLeistungsvergleich.Font = New Drawing.Font("Microsoft Sans Serif", frmMain.SchriftGr, FontStyle.Regular)
        rbAmlicheMsg.Font = New Drawing.Font("Microsoft Sans Serif", frmMain.SchriftGr, FontStyle.Regular)
        rbMessprogramm.Font = New Drawing.Font("Microsoft Sans Serif", frmMain.SchriftGr, FontStyle.Regular)
        rbAbGEK.Font = New Drawing.Font("Microsoft Sans Serif", frmMain.SchriftGr, FontStyle.Regular)
        rbEKVO.Font = New Drawing.Font("Microsoft Sans Serif", frmMain.SchriftGr, FontStyle.Regular)
        rbEinzelParameter.Font = New Drawing.Font("Microsoft Sans Serif", frmMain.SchriftGr, FontStyle.Regular)
        rbEHBogen1.Font = New Drawing.Font("Microsoft Sans Serif", frmMain.SchriftGr, FontStyle.Regular)
        rbEHBogen2.Font = New Drawing.Font("Microsoft Sans Serif", frmMain.SchriftGr, FontStyle.Regular)
        rbEHBogen31.Font = New Drawing.Font("Microsoft Sans Serif", frmMain.SchriftGr, FontStyle.Regular)
        rbEHBogen32.Font = New Drawing.Font("Microsoft Sans Serif", frmMain.SchriftGr, FontStyle.Regular)

    End Sub

End Class
