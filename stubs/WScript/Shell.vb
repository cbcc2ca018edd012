' Stand-in for the Windows Script Host shell object (COM "WScript.Shell", reached by
' CreateObject): only CreateShortcut and the shortcut's TargetPath, WindowStyle, IconLocation,
' WorkingDirectory and Save. Save writes the shortcut as a plain text file at the given path.
Imports System.IO
Imports System.Runtime.InteropServices

Namespace WScript

    <ProgId("WScript.Shell")>
    Public Class Shell
        Public Function CreateShortcut(PathLink As String) As WshShortcut
            Return New WshShortcut(PathLink)
        End Function
    End Class

    Public Class WshShortcut
        Public ReadOnly Property FullName As String
        Public Property TargetPath As String = ""
        Public Property WindowStyle As Integer = 1
        Public Property IconLocation As String = ""
        Public Property WorkingDirectory As String = ""

        Friend Sub New(path As String)
            FullName = path
        End Sub

        Public Sub Save()
            Dim p = FullName
            If Path.DirectorySeparatorChar <> "\"c Then p = p.Replace("\"c, Path.DirectorySeparatorChar)
            Directory.CreateDirectory(Path.GetDirectoryName(p)) ' a new HOME under Xvfb has no desktop folder yet
            File.WriteAllLines(p, {"[Shortcut]", "TargetPath=" & TargetPath, "WorkingDirectory=" & WorkingDirectory,
                                   "IconLocation=" & IconLocation, "WindowStyle=" & WindowStyle})
        End Sub
    End Class

End Namespace
