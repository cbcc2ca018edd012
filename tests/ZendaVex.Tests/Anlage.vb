' The plant the loggers work on, as a new user makes it in ObreRix (001): its demo start (sewage plant) and
' the restart it asks for, then in Einstellungen (frmErstellen) a category and its parameters (Bedienung), through
' the forms' own handlers; then ObreRix is closed. Message boxes are answered OK/Yes, an InputBox with the next
' of Antworten.
Imports System.Reflection
Imports System.Windows.Forms
Imports Microsoft.Data.Sqlite

Friend Module Anlage
    Friend ReadOnly Antworten As New Queue(Of String)
    Private ReadOnly Schliesser As New Timer With {.Interval = 300}
    Private Db_ As String

    ' The demo start in a new HOME (the registry is one per process); the plant database's path.
    Friend Function DemoStart(Home As String) As String
        If Db_ IsNot Nothing Then Return Db_
        Directory.CreateDirectory(Home)
        Environment.SetEnvironmentVariable("HOME", Home)
        SQLitePCL.Batteries_V2.Init()
        AddHandler Schliesser.Tick, AddressOf Beantworten
        Dim Ordner = ObreRix.My.MyProject.Application.Info.DirectoryPath
        File.Delete(Path.Combine(Ordner, "Demo_DB_KA.mdb"))
        ObreRix.Datenbanken.DemoDatenbankenErstellen(Ordner)
        Schliesser.Start()
        Dim m = ObreRix.My.MyProject.Forms.frmMain
        m.Show() ' no licence yet: the demo chooser
        m.cbDemoTyp.SelectedIndex = 0
        m.btDemoStart.PerformClick() ' closes frmMain: to be started again
        m = ObreRix.My.MyProject.Forms.frmMain
        If m.Visible Then m.Close() Else m.swErrorDatei.Close() : m.Dispose()
        ObreRix.My.MyProject.Forms.frmMain.Show()
        Application.DoEvents()
        Schliesser.Stop()
        Db_ = Replace(GetSetting("DALTETECBtNet", "Liz0", "DBPfad", ""), "\", "/")
        Return Db_
    End Function

    ' A category (btKatNeu) and in it the parameters (Button7) made in Einstellungen, then ObreRix closed; the
    ' parameters' DBNr by name.
    Friend Function ParameterAnlegen(Kategorie As String, ParamArray Parameter() As String) As Dictionary(Of String, String)
        Schliesser.Start()
        Dim f As New ObreRix.frmErstellen
        f.Show()
        Application.DoEvents()
        Bedienung.ParameterAnlegen(f, Kategorie, Parameter)
        f.Close()
        ObreRix.My.MyProject.Forms.frmMain.Close()
        Schliesser.Stop()
        Return Parameter.ToDictionary(Function(p) p, Function(p) Wert(Db_, "SELECT DBNr FROM tblBt WHERE Parameter = '" & p & "'"))
    End Function

    ' Answers the dialogs for as long as Tu runs.
    Friend Sub MitAntworten(Tu As Action)
        Schliesser.Start()
        Try
            Tu()
        Finally
            Schliesser.Stop()
        End Try
    End Sub

    ' A message box gets its OK/Yes (or is closed), an InputBox (a plain Form under Mono) the next answer.
    Private Sub Beantworten(sender As Object, e As EventArgs)
        For Each f In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType().Name.Contains("MessageBox") Or (x.GetType() Is GetType(Form) And Antworten.Count > 0)).ToList()
            If f.GetType() Is GetType(Form) Then f.Controls.OfType(Of TextBox).First().Text = Antworten.Dequeue()
            Dim Knopf = f.Controls.OfType(Of Button).FirstOrDefault(Function(b) {"OK", "Yes", "Ja"}.Contains(b.Text.Replace("&", "")))
            If Knopf Is Nothing Then f.Close() Else Knopf.PerformClick()
        Next
    End Sub

    Friend Function Wert(Datei As String, Sql As String) As String
        Using c As New SqliteConnection("Data Source=" & Datei & ";Pooling=False")
            c.Open()
            Using cmd = c.CreateCommand()
                cmd.CommandText = Sql
                Return cmd.ExecuteScalar() & ""
            End Using
        End Using
    End Function

    Friend Sub Sql(Datei As String, Befehl As String)
        Using c As New SqliteConnection("Data Source=" & Datei & ";Pooling=False")
            c.Open()
            Using cmd = c.CreateCommand() : cmd.CommandText = Befehl : cmd.ExecuteNonQuery() : End Using
        End Using
    End Sub

    ' Answers the settings import's dialogs as a user does: a message box closed, the password box with the
    ' password its code asks for, the file dialog with the given file. The logger's own window (Haupt) is left alone.
    Friend Function Dialoge(Datei As String, Haupt As Type) As Timer
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               For Each o In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType() IsNot Haupt).ToList()
                                   Dim c = Teile(o)
                                   If o.GetType().Name = "MessageBoxForm" Then
                                       o.Close()
                                   ElseIf c.OfType(Of ComboBox).Any() Then
                                       c.OfType(Of ComboBox).First(Function(x) x.GetType() Is GetType(ComboBox) AndAlso x.DropDownStyle = ComboBoxStyle.DropDown).Text = Datei
                                       c.OfType(Of Button).First(Function(b) b.Text = "Open").PerformClick()
                                   Else
                                       c.OfType(Of TextBox).First().Text = "24816"
                                       c.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
                                   End If
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    Private Function Teile(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(Teile(x)))
    End Function
End Module
