Imports System.Text

''' <summary>
''' Both functions wrap kernel32 INI calls. A Declare without Auto marshals the strings as ANSI.
''' </summary>
Public Class INI

    ''' <summary>
    ''' iniR fills Result with at most Size characters, or with StandartVal when the key is missing.
    ''' </summary>
    ' kernel32 WritePrivateProfileString, as a managed body
    Public Shared Function iniW _
    (ByVal Sektion As String, _
     ByVal Key As String, _
     ByVal Value As String, _
     ByVal Dateiname As String) As Integer
        Dim L = IniLines(Dateiname), i = IniFind(L, Sektion, Key)
        If i < 0 Then L.Add("[" & Sektion & "]") : i = L.Count - 1
        Dim j = i + 1
        If Key Is Nothing Then
            While j < L.Count AndAlso Not L(j).StartsWith("[") : L.RemoveAt(j) : End While
            L.RemoveAt(i)
        ElseIf Not L(i).StartsWith("[") Then
            If Value Is Nothing Then L.RemoveAt(i) Else L(i) = Key & "=" & Value
        ElseIf Value IsNot Nothing Then
            While j < L.Count AndAlso Not L(j).StartsWith("[") AndAlso L(j).Trim <> "" : j += 1 : End While
            L.Insert(j, Key & "=" & Value)
        End If
        IO.File.WriteAllLines(IniPfad(Dateiname), L, Encoding.Default)
        Return 1
    End Function
    '13 Byte
    ' kernel32 GetPrivateProfileString, as a managed body
    Public Shared Function iniR _
    (ByVal Sektion As String, _
     ByVal Key As String, _
     ByVal StandartVal As String, _
     ByVal Result As StringBuilder, _
     ByVal Size As Integer, _
     ByVal Dateiname As String) As Integer
        Dim L = IniLines(Dateiname), i = IniFind(L, Sektion, Key)
        Dim v = If(i >= 0 AndAlso Not L(i).StartsWith("["), L(i).Substring(L(i).IndexOf("=") + 1).Trim, If(StandartVal, ""))
        If v.Length > Size - 1 Then v = v.Substring(0, Math.Max(Size - 1, 0))
        Result.Length = 0 : Result.Append(v)
        Return v.Length
    End Function

    ' The INI file as lines; a path with "\" means the same path with "/" here.
    Private Shared Function IniPfad(ByVal f As String) As String
        Return If(IO.Path.DirectorySeparatorChar = "/"c, f.Replace("\", "/"), f)
    End Function
    Private Shared Function IniLines(ByVal f As String) As List(Of String)
        Return If(IO.File.Exists(IniPfad(f)), IO.File.ReadAllLines(IniPfad(f), Encoding.Default).ToList, New List(Of String))
    End Function
    ' Index of the key's line in the section, else of the section's header, else -1 (case-insensitive, as kernel32).
    Private Shared Function IniFind(ByVal L As List(Of String), ByVal s As String, ByVal k As String) As Integer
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

End Class
