Imports System.Collections.Generic
Imports System.Linq
Imports System.Reflection
Imports System.Windows.Forms

' The plant as a user makes it in ObreRix's own windows, through their handlers: in Einstellungen (frmErstellen)
' a category (btKatNeu) and in it parameters (Button7), each named through its InputBox, and a parameter's settings
' (chosen in the tree, saved by Button10); in the report window (frmBericht) a report template, month values and
' day readings typed in; in the extras (frmModule) a storm-overflow structure and its events. Also linked into the logger tests.
Friend Module Bedienung

    ' The InputBoxes that Tu shows (plain Forms under Mono) answered with the answers in turn.
    Friend Sub Eingeben(Antworten As IEnumerable(Of String), Tu As Action)
        Dim q As New Queue(Of String)(Antworten)
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               Dim b = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(o) o.GetType() Is GetType(Form))
                               If b Is Nothing OrElse q.Count = 0 Then Exit Sub
                               b.Controls.OfType(Of TextBox).First().Text = q.Dequeue()
                               b.Controls.OfType(Of Button).First(Function(k) k.Text.Replace("&", "") = "OK").PerformClick()
                           End Sub
        t.Start()
        Tu()
        t.Stop()
    End Sub

    ' In Einstellungen f the category (when it is new) and in it the parameters.
    Friend Sub ParameterAnlegen(f As ObreRix.frmErstellen, Kat As String, ParamArray Para() As String)
        Dim Neu = Not f.CBKategorien.Items.Contains(Kat)
        Eingeben(If(Neu, {Kat}, {}).Concat(Para), Sub()
                                                      If Neu Then Rufe(f, "btKatNeu_Click")
                                                      For Each p In Para
                                                          f.CBKategorien.Text = Kat
                                                          Rufe(f, "Button7_Click")
                                                      Next
                                                  End Sub)
    End Sub

    ' The parameter's node chosen in the tree, as a click on it does (its settings are loaded).
    Friend Sub Waehlen(f As ObreRix.frmErstellen, Para As String)
        f.TreeView1.SelectedNode = f.TreeView1.Nodes.Cast(Of TreeNode).SelectMany(Function(n) n.Nodes.Cast(Of TreeNode)).First(Function(n) n.Text = Para)
        Rufe(f, "TreeView1_KeyUp", f.TreeView1, New KeyEventArgs(Keys.Down))
    End Sub

    ' The parameter chosen, its fields set by Setzen, and its settings saved.
    Friend Sub Einstellen(f As ObreRix.frmErstellen, Para As String, Setzen As Action)
        Waehlen(f, Para)
        Setzen()
        Rufe(f, "Button10_Click")
    End Sub

    ' On the options page the 2h marker "2h" and the parameter "Probenart" as the sample type in Feld, saved.
    Friend Sub Probenahme(f As ObreRix.frmErstellen, Feld As ComboBox)
        f.TabControl1.SelectedTab = f.TabControl1.TabPages("TabOptionen")
        f.TextBox72.Text = "2h"
        Feld.Text = "Probenart"
        Rufe(f, "Button20_Click")
    End Sub

    ' A formula's input picked on screen (on the formula page): a click on the field shows the picker ComboBox6, a
    ' choice fills it (the controls' events raised as a click and a choice raise them).
    Friend Sub Picken(f As ObreRix.frmErstellen, Feld As TextBox, Para As String)
        f.TabControl2.SelectedTab = f.TabPage7
        Rufe(Feld, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        Xunit.Assert.True(f.ComboBox6.Visible)
        f.ComboBox6.SelectedItem = Para
        Rufe(f.ComboBox6, "OnSelectionChangeCommitted", EventArgs.Empty)
    End Sub

    ' A report template (Art "Tag", "Monat" or "Jahr") made in the report window's template editor with the
    ' parameters named, or all.
    Friend Sub Vorlage(Art As String, Name As String, ParamArray Para() As String)
        Dim b = Bericht(Art)
        Rufe(b, "btKatNeu_Click")
        For Each i As ListViewItem In b.ListView1.Items
            i.Selected = Para.Length = 0 OrElse Para.Contains(i.SubItems(1).Text)
        Next
        Rufe(b, "Button4_Click")
        b.txtMoBeName.Text = Name
        Rufe(b, "Button10_Click")
        b.Close()
    End Sub

    ' A new report window at the report type (its BtnTag/BtnMonat/BtnJahr), a template chosen.
    Friend Function Bericht(Art As String, Optional Vorlage As String = Nothing) As ObreRix.frmBericht
        Dim b As New ObreRix.frmBericht
        b.Show()
        Application.DoEvents()
        Rufe(b, "Btn" & Art & "_Click", Nothing, Nothing)
        If Vorlage IsNot Nothing Then Teil(b, "ListBox" & Art).SelectedItem = Vorlage
        Return b
    End Function

    ' The month report of a template on show (the year set, the month's button clicked).
    Friend Function Monatsbericht(Vorlage As String, Jahr As Integer, Monat As Integer) As ObreRix.frmBericht
        Dim b = Bericht("Monat", Vorlage)
        b.udMonat.Value = Jahr
        Rufe(b, "btnMonatX_Click", Teil(b, "btnMonat" & Monat), EventArgs.Empty)
        Return b
    End Function

    ' A value typed into a month cell (double-click, Enter); Nothing leaves the value a formula column prefills.
    Friend Sub Eingabe(b As ObreRix.frmBericht, Spalte As Integer, Tag As Integer, Wert As String)
        b.Grid1.FocusCell = New Drawing.Point(Spalte, Tag + 3)
        Rufe(b, "Grid1_CellDoubleClick", b.Grid1, New dalneVia.CellClickEventArgs(MouseButtons.Left, Spalte, Tag + 3))
        If Wert IsNot Nothing Then b.TextEditBox.Text = Wert
        Rufe(b, "TextBox1_KeyDown", Nothing, New KeyEventArgs(Keys.Enter))
    End Sub

    ' The day report of a template at a day, in the data entry view.
    Friend Function Tagesbericht(Vorlage As String, Tag As Date) As ObreRix.frmBericht
        Dim b = Bericht("Tag", Vorlage)
        b.MonthCalendar1.SetDate(Tag)
        b.RB1TB.Checked = True
        Rufe(b, "MonthCalendar1_DateSelected", Nothing, Nothing)
        Return b
    End Function

    ' A reading typed into a row of the day report: its time (double-click, the time picked, Enter), then its value.
    Friend Sub Ablesung(b As ObreRix.frmBericht, Zeile As Integer, Zeit As Date, Wert As String)
        b.GridTB.FocusCell = New Drawing.Point(0, Zeile)
        Rufe(b, "GridTB_CellDoubleClick", b.GridTB, Nothing)
        b.DTP_TB.Value = Zeit
        Rufe(b, "DTP_TB_KeyPress", Nothing, New KeyPressEventArgs(ControlChars.Cr))
        b.TextEditBoxTB.Text = Wert
        Rufe(b, "TextEditBoxTB_KeyDown", Nothing, New KeyEventArgs(Keys.Enter))
    End Sub

    ' A new storm-overflow structure in the extras' storm-overflow view (its name through the InputBox).
    Friend Sub Sonderbauwerk(m As ObreRix.frmModule, Name As String)
        Rufe(m, "rbRUEB_Click")
        Eingeben({Name}, Sub() Rufe(m, "SB_btnAnlagenNameNeu_Click"))
    End Sub

    ' A value put into a cell of the structure's event grid (double-click, the date picked or the text typed, Enter).
    Friend Sub SBEingabe(m As ObreRix.frmModule, Zeile As Integer, Spalte As Integer, Wert As Object)
        m.GridSB.FocusCell = New Drawing.Point(Spalte, Zeile)
        Rufe(m, "GridSB_CellDoubleClick", m.GridSB, Nothing)
        Dim Feld As Control = If(TypeOf Wert Is Date, m.dtpSB, m.txGridSB)
        Xunit.Assert.True(Feld.Visible)
        If TypeOf Wert Is Date Then m.dtpSB.Value = Wert Else m.txGridSB.Text = Wert
        Rufe(m, "txGridSB_KeyDown", Feld, New KeyEventArgs(Keys.Enter))
    End Sub

    ' A control of the form by its field (the controls are Friend fields of the program).
    Private Function Teil(f As Object, Name As String) As Object
        Return f.GetType().GetProperty(Name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(f)
    End Function

    ' In the extras' maintenance settings the parameters whose name starts with Praefix taken into the maintenance
    ' list, the first two of it given the task Aufgabe every Stunden operating hours; then the maintenance list shown.
    Friend Sub Wartungsaufgaben(f As ObreRix.frmModule, Praefix As String, Aufgabe As String, Stunden As String)
        Rufe(f, "btWakaEinstellungen_Click")
        For Each i As ListViewItem In f.ListView1.Items
            i.Selected = i.SubItems(1).Text.StartsWith(Praefix)
        Next
        Rufe(f, "Button3_Click")
        For i = 0 To 1
            f.ListView2.SelectedItems.Clear()
            f.ListView2.Items(i).Selected = True
            f.TextBox10.Text = Aufgabe : f.TextBox16.Text = Stunden
            Rufe(f, "Button10_Click")
        Next
        Rufe(f, "rbWaka_Click")
    End Sub

    ' A handler or method of f run as its event runs it; with no arguments given, as (Nothing, EventArgs.Empty).
    Friend Sub Rufe(f As Object, Name As String, ParamArray a() As Object)
        f.GetType().GetMethod(Name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(f, If(a.Length = 0, New Object() {Nothing, EventArgs.Empty}, a))
    End Sub
End Module
