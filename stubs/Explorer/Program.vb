' Stand-in for the Windows Explorer program (explorer.exe) that 001's archive button starts with
' a folder path: it opens a window that lists that folder's subfolders and files.
' Mono starts it when it lies in the current folder (ObreRix started from its own folder).
Imports System.IO
Imports System.Windows.Forms

Namespace Explorer
    Module Program
        Sub Main(args As String())
            Dim Ordner = String.Join(" ", args)
            ' The caller quotes the folder; an unquoted one with spaces comes in parts.
            If Not Directory.Exists(Ordner) Then MessageBox.Show("Ordner nicht gefunden: " & Ordner, "Explorer") : Exit Sub
            Dim Liste As New ListBox With {.Dock = DockStyle.Fill}
            Liste.Items.AddRange(Directory.GetFileSystemEntries(Ordner).Select(Function(p) Path.GetFileName(p)).OrderBy(Function(n) n).ToArray())
            Dim Fenster As New Form With {.Text = Ordner}
            Fenster.Controls.Add(Liste)
            Application.Run(Fenster)
        End Sub
    End Module
End Namespace
