' Shared string helpers: substring extraction around a search string, case-insensitive counting
' and locating through InStr with CompareMethod.Text, repeat-until-stable replacements, a
' per-character code shift, and conversions between strings and byte or integer arrays.
' GetStringBetween2Chars chains GetStringAfterFirstChar and GetStringUntilFirstChar. Positions
' from the InStr-based helpers are 1-based, and 0 means not found.
Imports System.Text
Imports System.Drawing.Imaging


Friend Class cString
    ''' <summary>
    ''' Collects the last Lenght characters by walking back from the end. For example, "abcdef" with
    ''' 3 visits i = 6, 5, 4 and gives "def". A Lenght longer than the string returns the whole
    ''' string, and 0 or a negative value gives "".
    ''' </summary>
    Public Shared Function GetVbRight(ByVal Value As String, ByVal Lenght As Integer) As String
        If GetStringCount(Value) = 0 Then Return ""

        Dim tmp As String = ""
        For i = Value.Length To Math.Max(1, Value.Length - Lenght + 1) Step -1
            tmp = Value.Substring(i - 1, 1) & tmp
        Next
        Return tmp
    End Function

    Public Shared Function GetStringCount(ByVal value As String) As Int64
        If value Is Nothing OrElse value = "" Then Return 0
        Return value.Length
    End Function
    ''' <summary>
    ''' The loop is needed because a single Replace pass shrinks runs but does not remove them: four
    ''' spaces become two, and only the next pass makes them one.
    ''' </summary>
    Public Shared Sub ReplaceDoppelSpaceToSpace(ByRef Value As String)
        Do While InStr(Value, "  ") > 0
            Value = Replace(Value, "  ", " ")
        Loop
    End Sub
    ''' <summary>
    ''' Matches are counted without overlap, ignoring case, because the search resumes just past
    ''' each hit. For example, "aaa" searched for "aa" counts 1.
    ''' </summary>
    Public Shared Function GetCountStringInString(ByRef Value As String, ByVal toSearch As String) As Int32
        Dim position As Int32 = 1
        Dim count As Int32

        Do
            position = InStr(position, Value, toSearch, CompareMethod.Text)
            If position > 0 Then
                count += 1
                position = position + toSearch.Length
            Else
                Exit Do
            End If

        Loop
        Return count
    End Function

    ''' <summary>
    ''' Returns the 1-based position of the fromFounded-th non-overlapping, case-insensitive match,
    ''' or 0 once matches run out. A fromFounded of 0 or less therefore always ends in 0.
    ''' </summary>
    Public Shared Function GetPosStringInString(ByRef Value As String, ByVal toSearch As String, ByVal fromFounded As Int32) As Int32
        Dim position As Int32 = 1
        Dim count As Int32

        Do
            position = InStr(position, Value, toSearch, CompareMethod.Text)
            If position > 0 Then
                count += 1
                If count = fromFounded Then Return position
                position = position + toSearch.Length
            Else
                Return 0
            End If

        Loop
        Return 0
    End Function

    ''' <summary>
    ''' A single Replace pass on three line breaks in a row leaves a double break behind, so the
    ''' loop repeats until no two line breaks touch.
    ''' </summary>
    Public Shared Sub ReplaceVbCrLfVbCrLf_To_VbCrLFSpaceVbCrLf(ByRef Value As String)
        Do While InStr(Value, vbCrLf & vbCrLf) > 0
            Value = Replace(Value, vbCrLf & vbCrLf, vbCrLf & " " & vbCrLf)
        Loop
    End Sub

#Disable Warning BC42105
    ''' <summary>
    ''' When Krp is False, Wert is added to every character code; when it is True, Wert is
    ''' subtracted. A True call with the same Wert therefore reverses a False call.
    ''' </summary>
    Public Shared Function funcKryp(ByVal S_Text As String, ByVal Krp As Boolean, ByVal Wert As Int16) As String
        Dim I As Integer
#Enable Warning BC42105
        Dim Krpw As Boolean
        Dim S As String

        Krpw = True

        ' An empty S_Text skips both loops and returns this "".
        funcKryp = ""
        If Krp = False Then
            For I = 0 To S_Text.Length - 1
                S = S_Text.Substring(I, 1)
                funcKryp = CStr(funcKryp) & Chr(Asc(S) + Wert)
            Next
            Exit Function
        ElseIf Krp = Krpw Then
            For I = 0 To S_Text.Length - 1
                S = S_Text.Substring(I, 1)
                funcKryp = CStr(funcKryp) & Chr(Asc(S) - Wert)
            Next
            Exit Function
        End If
    End Function
    ''' <summary>
    ''' Any failure to load the file as an image is swallowed, and Nothing is returned. Disposing
    ''' the image releases the file that Image.FromFile holds open.
    ''' </summary>
    Public Shared Function GetImageFormat(ByVal File As String) As ImageFormat
        Dim format As ImageFormat = Nothing
        Try
            Dim image As Drawing.Image = Drawing.Image.FromFile(File)
            format = image.RawFormat
            image.Dispose()
        Catch ex As Exception
        End Try
        Return format
    End Function
#Region "bytes"

    ''' <summary>
    ''' Nothing and "" both equal vbNullString here and return Nothing. Each character code is
    ''' stored in one byte; a code above 255 becomes "?", as ISO-8859-1 encodes it.
    ''' </summary>
    Public Shared Function GetISOBytes(ByVal text As String) As Byte()
        If text = vbNullString Then Return Nothing

        Dim i As Integer
        Dim l As Integer = text.Length

        Dim bytes(l - 1) As Byte

        For i = 0 To l - 1
            bytes(i) = If(AscW(text.Chars(i)) < 256, AscW(text.Chars(i)), AscW("?"c))
        Next

        Return bytes
    End Function
    ''' <summary>
    ''' Unlike GetISOBytes, codes above 255 are kept unchanged as full UTF-16 code units.
    ''' </summary>
    Public Shared Function GetISOIntegersFromString(ByVal text As String) As Int32()
        If text = vbNullString Then Return Nothing

        Dim i As Integer
        Dim l As Integer = text.Length

        Dim ints(l - 1) As Int32

        For i = 0 To l - 1
            ints(i) = AscW(text.Chars(i))
        Next

        Return ints
    End Function
    ''' <summary>
    ''' Appends Chr of each value in order. Chr goes through the ANSI code page, while
    ''' GetISOIntegersFromString uses AscW.
    ''' </summary>
    Public Shared Function GetISOIntegersToString(ByVal text() As Integer) As String
        Dim tmp As String = ""

        Dim i As Integer

        For i = 0 To text.Length - 1
            tmp &= Chr(text(i))
        Next

        Return tmp
    End Function

    ''' <summary>
    ''' Rounds up to the next whole number. CLng uses banker's rounding, so 2.5 gives 2, which is
    ''' less than 2.5, so the result is 3. 2.7 gives 3, which is not less, so 3 is kept. -2.3 gives
    ''' -2, which is not less, so -2 is returned.
    ''' </summary>
    Public Shared Function GetAbsValue(ByVal value As Single) As Int64
        If CLng(value) < value Then
            Return CLng(value) + 1
        Else
            Return CLng(value)
        End If
    End Function


    ''' <summary>
    ''' Takes the text before the first case-insensitive match, or the whole value when search is
    ''' absent. For example, "key = val" with "=" and trimming gives "key".
    ''' </summary>
    Public Shared Function GetStringUntilFirstChar(ByRef value As String, ByVal search As String, ByVal TrimTheString As Boolean) As String
        If GetStringCount(value) = 0 Then Return ""
        Dim i As Integer = InStr(value, search, CompareMethod.Text)

        If i > 0 Then
            If TrimTheString Then
                Return Trim(value.Substring(0, i - 1))
            Else
                Return value.Substring(0, i - 1)
            End If
        Else
            If TrimTheString Then
                Return Trim(value.Substring(0))
            Else
                Return value
            End If
        End If
    End Function

    Public Shared Function GetStringAfterFirstChar(ByRef value As String, ByVal search As String, ByVal TrimTheString As Boolean) As String
        If GetStringCount(value) = 0 Then Return ""
        Dim i As Integer = InStr(value, search, CompareMethod.Text)

        ' InStr's 1-based start is moved to the match's last character, so Substring(i) begins
        ' right after it. For example, "a::b" with "::" moves i from 2 to 3 and returns "b".
        If i > 0 Then
            If search.Length > 1 Then
                i = i + search.Length - 1
            End If
            If TrimTheString Then
                Return Trim(value.Substring(i))
            Else
                Return value.Substring(i)
            End If
        Else
            If TrimTheString Then
                Return Trim(value.Substring(0))
            Else
                Return value
            End If
        End If
    End Function

    Public Shared Function GetStringBetween2Chars(ByRef value As String, ByVal s1 As String, ByVal s2 As String, ByVal TrimTheString As Boolean) As String
        If GetStringCount(value) = 0 Then Return ""

        ' If s1 is absent, the whole trimmed value is cut at s2 instead. For example, "x[ab]y"
        ' with "[" and "]" gives "ab]y" and then "ab".
        Dim t As String = GetStringAfterFirstChar(value, s1, True)
        t = GetStringUntilFirstChar(t, s2, False)

        If TrimTheString Then
            Return Trim(t)
        Else
            Return t
        End If
    End Function
    ''' <summary>
    ''' Uses Encoding.Default. Empty or Nothing input returns a one-element zero byte array, not an
    ''' empty array.
    ''' </summary>
    Public Shared Function GetBytesFromString(ByVal Value As String) As Byte()
        If GetStringCount(Value) > 0 Then
            Return System.Text.Encoding.Default.GetBytes(Value)
        End If
        Dim b(0) As Byte
        Return b
    End Function
    Public Shared Function GetStringFromBytes(ByVal Value As Byte()) As String
        If Not Value Is Nothing AndAlso Value.Length > 0 Then
            Return System.Text.Encoding.Default.GetString(Value)
        End If
        Return ""
    End Function
#End Region
End Class
