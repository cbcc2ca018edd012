Imports System.Text

''' <summary>
''' Managed bodies for the kernel32 profile functions (GetPrivateProfileString/WritePrivateProfileString)
''' that 005/006 declare; a Module, so both INI.iniR and bare iniR reach it.
''' </summary>
Public Module INI

    ' One read or write at a time in the process, as kernel32's profile functions across threads.
    Private ReadOnly IniSperre As New Object

    ' WritePrivateProfileString: Key Nothing drops the section, Value Nothing the key; returns 1.
    Public Function iniW(ByVal Sektion As String, ByVal Key As String, ByVal Value As String, ByVal Dateiname As String) As Integer
        SyncLock IniSperre
            Dim L = IniLines(Dateiname), i = IniFind(L, Sektion, Key)
            If i < 0 Then L.Add("[" & Sektion & "]") : i = L.Count - 1
            Dim j = i + 1
            If Key Is Nothing Then
                While j < L.Count AndAlso Not L(j).TrimStart.StartsWith("[") : L.RemoveAt(j) : End While
                L.RemoveAt(i)
            ElseIf Not L(i).TrimStart.StartsWith("[") Then
                If Value Is Nothing Then L.RemoveAt(i) Else L(i) = Key & "=" & Value
            ElseIf Value IsNot Nothing Then
                While j < L.Count AndAlso Not L(j).TrimStart.StartsWith("[") AndAlso L(j).Trim <> "" : j += 1 : End While
                L.Insert(j, Key & "=" & Value)
            End If
            Try
                IO.File.WriteAllLines(IniPfad(Dateiname), L, Encoding.Default)
                Return 1
            Catch
                Return 0
            End Try
        End SyncLock
    End Function

    ' GetPrivateProfileString: fills Result with at most Size-1 characters (or StandartVal) and returns their count.
    Public Function iniR(ByVal Sektion As String, ByVal Key As String, ByVal StandartVal As String, ByVal Result As StringBuilder, ByVal Size As Integer, ByVal Dateiname As String) As Integer
        SyncLock IniSperre
            Dim L = IniLines(Dateiname), i = IniFind(L, Sektion, Key)
            Dim v = If(i >= 0 AndAlso Not L(i).TrimStart.StartsWith("["), L(i).Substring(L(i).IndexOf("=") + 1).Trim, If(StandartVal, ""))
            If v.Length > Size - 1 Then v = v.Substring(0, Math.Max(Size - 1, 0))
            Result.Length = 0 : Result.Append(v)
            Return v.Length
        End SyncLock
    End Function

    ' A path with "\" means the same path with "/" here.
    Private Function IniPfad(ByVal f As String) As String
        Return If(IO.Path.DirectorySeparatorChar = "/"c, f.Replace("\", "/"), f)
    End Function
    Private Function IniLines(ByVal f As String) As List(Of String)
        Return If(f <> "" AndAlso IO.File.Exists(IniPfad(f)), IO.File.ReadAllLines(IniPfad(f), Encoding.Default).ToList, New List(Of String))
    End Function
    ' Index of the key's line in the section, else of the section's header, else -1 (case-insensitive, as kernel32).
    Private Function IniFind(ByVal L As List(Of String), ByVal s As String, ByVal k As String) As Integer
        Dim h = -1
        For i = 0 To L.Count - 1
            Dim t = L(i).Trim
            If t.StartsWith("[") Then
                If h >= 0 Then Exit For
                If String.Equals(t.Trim("["c, "]"c), s, StringComparison.OrdinalIgnoreCase) Then h = i
            ElseIf h >= 0 AndAlso k IsNot Nothing AndAlso t.Contains("=") AndAlso String.Equals(t.Substring(0, t.IndexOf("=")).Trim, k, StringComparison.OrdinalIgnoreCase) Then
                Return i
            End If
        Next
        Return h
    End Function

End Module
