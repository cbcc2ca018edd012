''' <summary>
''' Small GDI constants the reader uses, the default-printer switch, the registration store and
''' the preview's about box.
''' </summary>
Friend Enum KPBackgroundMode
    TRANSPARENT = 1
    OPAQUE = 2
End Enum

Friend Enum KPStyle
    PS_SOLID = 0
    PS_GEOMETRIC = &H10000
End Enum

Friend Class cVarType
    Public Const DT_NOPREFIX As Integer = &H800
End Class

''' <summary>
''' Makes a printer the system's default one (CUPS: lpadmin -d, else lpoptions -d).
''' </summary>
Friend Class SetDefaultPrinter
    Public Function c_SetDefaultPrinter(ByVal PrinterName As String) As Boolean
        If PrinterName = "" Then Return False
        For Each tool As String In New String() {"lpadmin", "lpoptions"}
            Try
                Dim p As Process = Process.Start(New ProcessStartInfo(tool, "-d """ & PrinterName & """") With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
                p.WaitForExit(10000)
                If p.ExitCode = 0 Then Return True
            Catch ex As Exception
            End Try
        Next
        Return False
    End Function
End Class

''' <summary>
''' Stores the registration data that KHPE.Reg was given. It only stores: whether the library
''' counts as registered is decided by IsVollversion alone.
''' </summary>
Friend Class cSetRegSoftware
    Private Const RegPath As String = "Software\Dorsatix\KHPE5\Registration"
    Public Shared Function SetKey(ByVal Firma As String, ByVal Name As String, ByVal Key As String) As Boolean
        Try
            Using rk As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(RegPath)
                rk.SetValue("Firma", Firma)
                rk.SetValue("Name", Name)
                rk.SetValue("Key", Key)
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
End Class

''' <summary>
''' The preview's about box: product, version and homepage.
''' </summary>
Friend Class frmInfo
    Inherits Form
    Public Sub New()
        Text = "Info"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False : MinimizeBox = False : ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(320, 130)
        Dim lbl As New Label With {.AutoSize = False, .Location = New Point(12, 12), .Size = New Size(296, 70),
            .Text = cConst.KHPE & vbCrLf & "Version " & cConst.Version & vbCrLf & cConst.Homepage}
        Dim btn As New Button With {.Text = "OK", .Location = New Point(233, 92), .Size = New Size(75, 25), .DialogResult = DialogResult.OK}
        AddHandler btn.Click, Sub() Close()
        Controls.Add(lbl) : Controls.Add(btn)
        AcceptButton = btn
        Try
            Icon = My.Resources.khpe
        Catch ex As Exception
        End Try
    End Sub
End Class
