Imports Microsoft.Data.Sqlite

''' <summary>
''' Turns the schema scripts shipped with 001 (Schema.sql: plant database, SchemaTB.sql: daily-report
''' database) into the SQLite .mdb files the code copies and opens: at the start the demo databases
''' in the program folder when they are missing, and My.Resources.TBTemp.
''' </summary>
Public Module Datenbanken

    ' Demo file -> plant name shown for it (frmMain.DALTETECRettungsring.vb btDemoStart_Click picks the file by cbDemoTyp).
    Private ReadOnly DemoDBs As String(,) = {{"Demo_DB_KA.mdb", "Demo-Kläranlage"}, {"Demo_DB_WW.mdb", "Demo-Wasserwerk"},
        {"Demo_DB_TE.mdb", "Demo-Talsperre"}, {"Demo_DB_IN.mdb", "Demo-Industrieanlage"}, {"Demo_DB_WK.mdb", "Demo-Wasserkraft"},
        {"eDemo_WasteW.mdb", "Demo waste water plant"}, {"eDemo_DrinkW.mdb", "Demo drinking water plant"}, {"Demo_Datenbank.mdb", "Demo-Anlage"}}

    ' Makes the missing demo databases in the folder (DemoTB_.mdb holds the daily-report tables).
    Public Sub DemoDatenbankenErstellen(ByVal Ordner As String)
        For i = 0 To DemoDBs.GetUpperBound(0)
            Dim f = IO.Path.Combine(Ordner, DemoDBs(i, 0))
            If Not IO.File.Exists(f) Then DatenbankErstellen(f, "Schema.sql", DemoDBs(i, 1))
        Next
        If Not IO.File.Exists(IO.Path.Combine(Ordner, "DemoTB_.mdb")) Then DatenbankErstellen(IO.Path.Combine(Ordner, "DemoTB_.mdb"), "SchemaTB.sql")
    End Sub

    ' A new SQLite file from one of the embedded schema scripts; a plant database gets the plant's name in tblKA.
    Public Sub DatenbankErstellen(ByVal Datei As String, ByVal Schema As String, Optional ByVal AnlagenName As String = Nothing)
        Using r As New IO.StreamReader(GetType(Datenbanken).Assembly.GetManifestResourceStream("ObreRix." & Schema)),
              cn As New SqliteConnection("Data Source=" & Datei & ";Pooling=False")
            cn.Open()
            Using cmd = cn.CreateCommand()
                cmd.CommandText = r.ReadToEnd()
                cmd.ExecuteNonQuery()
                If AnlagenName IsNot Nothing Then
                    cmd.CommandText = "INSERT INTO tblKA (Grunddaten, GdWerte) VALUES ('KläranlagenName', $name)"
                    cmd.Parameters.AddWithValue("$name", AnlagenName)
                    cmd.ExecuteNonQuery()
                End If
            End Using
        End Using
    End Sub

    ' The empty daily-report template database as bytes (My.Resources.TBTemp).
    Public Function TBTempBytes() As Byte()
        Dim f = IO.Path.Combine(IO.Path.GetTempPath(), "TBTemp_" & Guid.NewGuid.ToString("N") & ".mdb")
        DatenbankErstellen(f, "SchemaTB.sql")
        Try
            Return IO.File.ReadAllBytes(f)
        Finally
            IO.File.Delete(f)
        End Try
    End Function

End Module

Namespace My
    Partial Friend Class MyApplication
        Private Sub DemoDatenbanken_Startup(ByVal sender As Object, ByVal e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            Datenbanken.DemoDatenbankenErstellen(Application.Info.DirectoryPath)
        End Sub
    End Class
End Namespace
