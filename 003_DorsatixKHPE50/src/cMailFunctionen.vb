''' <summary>
''' Shared, stateless helpers for composing mail headers and bodies. They take apart "Name
''' &lt;address&gt;" strings and format a date in UTC with English day and month names. They also
''' build a multipart boundary from the clock and Rnd, break long text into 76-character lines, and
''' map a file extension to a content type through the registry. A subject with characters above
''' code 127 becomes a Q-encoded word named after cMailQuotedCoding's default charset.
''' </summary>
Friend Class cMailFunctionen

    ' Nimmt die Emailadresse aus IHREM_NAMEN <IHRE_EMAILADRESSE> heraus
    <System.Diagnostics.DebuggerHidden()> _
    Public Shared Function GetEmailAddress(ByVal Value As String, ByVal bolKlammer As Boolean) As String

        If cString.GetStringCount(Value) = 0 Then
            Return ""
        End If

        Value = Value.Trim()
        ' A "<" without ">", or the reverse, makes the input unusable and gives an empty result.
        If ((InStr(Value, "<") > 0) AndAlso (InStr(Value, ">") = 0)) Or _
            ((InStr(Value, ">") > 0) AndAlso (InStr(Value, "<") = 0)) Then
            Return ""
        End If
        ' Example: "A B <c@d>" becomes "<c@d>" here and "c@d" after the bracket step below;
        ' bolKlammer then wraps it in brackets again.
        If (InStr(Value, " ") > 0) Then
            ' Inhalte vor dem letzten Leerzeichen abschneiden
            Value = Mid(Value, InStrRev(Value, " ") + 1)
        End If
        If (InStr(Value, ">") > 0) Then
            ' Inhalte vor < abschneiden
            Value = Mid(Value, InStr(Value, "<") + 1)
            ' Inhalte nach > abschneiden
            Value = Mid(Value, 1, InStr(Value, ">") - 1)
        End If
        If (bolKlammer) Then
            Return "<" & Value & ">"
        End If
        Return Value

    End Function

    <System.Diagnostics.DebuggerHidden()> _
    Public Shared Function GetEmailAddressName(ByVal Value As String, _
        ByVal CharToAdd As String) As String

        If cString.GetStringCount(Value) = 0 Then
            Return ""
        End If

        Value = Value.Trim()
        ' Returns the trimmed text before the first "<", framed by CharToAdd when one is given, so
        ' ("A B <c@d>", a double quote) yields the name in quotes; input without "<" yields an
        ' empty string.
        Dim intStartPos As Integer = InStr(Value, "<")
        If intStartPos > 0 Then

            ' Sonderzeichen ,  einfügen, falls angegeben
            If (CharToAdd <> "") Then
                Return CharToAdd & Trim(Value.Substring(0, intStartPos - 1)) & CharToAdd
            End If

            Return Trim(Value.Substring(0, intStartPos - 1))
        End If

        Return ""

    End Function

    ' Mail Datum
    Public Shared Function GetMailTime(ByVal datTime As Date) As String

        Dim strDayOfWeek() As String = { _
            "Sun", "Mon", "Tue", "Wed", "Thu", "Fri", "Sat"}

        Dim strMonthOfYear() As String = {"Jan", "Feb", "Mar", "Apr", "May", _
            "Jun", "Jul", "Aug", _
            "Sep", "Oct", "Nov", "Dec"}
        ' Day and month names are looked up directly by index, DayOfWeek counting from Sunday = 0
        ' and Month from 1, so those names do not depend on the culture; the time part still comes
        ' from ToLongTimeString.
        Dim datUtc As Date = datTime.ToUniversalTime()
        Return strDayOfWeek(datUtc.DayOfWeek) & ", " & _
            Format(datUtc.Day, "00") & " " & _
            strMonthOfYear(datUtc.Month - 1) & " " & _
            CStr(datUtc.Year) & " " & _
            datUtc.ToLongTimeString & " GMT"

    End Function

    <System.Diagnostics.DebuggerHidden()> _
    Public Shared Function GetBounday() As String

        Randomize()
        ' If the millisecond stays 5, the pieces are "5", "25", "_" and "15625", giving
        ' "525_15625". Large powers print in exponent form, and their "E" is replaced by a Rnd
        ' value. Only after that do commas and plus signs, including any inside that value, become
        ' underscores.
        Dim strBounday As String = Now.Millisecond.ToString()
        strBounday = strBounday & _
            CStr(CDbl(Now.Millisecond ^ 2))
        strBounday = strBounday & "_" & _
            CStr(CDbl(Now.Millisecond ^ 6))
        strBounday = Replace(strBounday, "E", "." & CStr(Rnd(124.5)))
        strBounday = Replace(strBounday, ",", "_")
        strBounday = Replace(strBounday, "+", "_")

        Return "----=_NextPart_" & Trim(strBounday)

    End Function

    <System.Diagnostics.DebuggerHidden()> _
    Public Shared Function GetVbCrLfString76(ByVal Value As String) As String

        If (Len(Value) <= 76) Then
            Return Value
        End If

        Dim strBuffer As New System.Text.StringBuilder()
        Dim lngElem As Long
        ' Emits 76-character chunks, each followed by CrLf; for 200 characters the chunks are
        ' 1–76, 77–152 and 153–200, and the loop ends at lngElem = 3 because 228 >= 200.
        For lngElem = 1 To Value.Length
            strBuffer.Append(Mid(Value, 1 + ((lngElem - 1) * 76), 76) & vbCrLf)
            If lngElem * 76 >= Len(Value) Then
                Exit For
            End If
        Next

        Return strBuffer.ToString()

    End Function

    <System.Diagnostics.DebuggerHidden()>
    Public Shared Function GetContentTypeFromRegistry(ByVal Value As String) As String

        Dim strContentType As String = ""
        Try
            ' Value is a key name under HKEY_CLASSES_ROOT, such as a file extension; a missing key
            ' or value throws here and leaves the result empty, so it falls back to
            ' application/octet-stream.
            strContentType = _
                Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(Value).GetValue("Content Type").ToString()
        Catch ex As Exception
        End Try

        If ((strContentType Is Nothing) Or (strContentType = "")) Then
            strContentType = "application/octet-stream"
        End If
        Return strContentType

    End Function

    <System.Diagnostics.DebuggerHidden()>
    Public Shared Function GetSubject(ByVal Value As String) As String

        ' Subject suchen, nach Bytes > 127 suchen
        ' falls Bytes > 127 gefunden sind
        ' Konvertierung laut MIME
        ' http://www-alg.iai.uni-bonn.de/lehre/iti/WS96/programmierpraktikum/aufgabe4/rfc2047-Quoted.html
        Dim lngASCII As Integer
        Dim strValue As String = ""
        Dim strHex As String = ""
        Try
            strValue = Value
            For lngASCII = 1 To Len(strValue)
                If Asc(Mid(strValue, lngASCII, 1)) > 127 Then
                    Exit For
                End If
            Next
            ' The scan finishes with lngASCII = Len + 1 only when no character is above 127, and
            ' then the subject is returned unchanged.
            If lngASCII > Len(strValue) Then
                Return strValue
            End If
            For lngASCII = 1 To Len(strValue)
                If Asc(Mid(strValue, lngASCII, 1)) > 127 Then
                    ' A character whose Asc code is 252 becomes "=FC"; spaces become "_", and "=",
                    ' "?", "_" and control characters are escaped so the encoded word stays
                    ' parseable.
                    strHex = strHex & "=" & Hex(Asc(Mid(strValue, lngASCII, 1)))
                ElseIf Mid(strValue, lngASCII, 1) = " " Then
                    strHex = strHex & "_"
                ElseIf (InStr("=?_", Mid(strValue, lngASCII, 1)) > 0) Or (Asc(Mid(strValue, lngASCII, 1)) < 32) Then
                    strHex = strHex & "=" & Right("0" & Hex(Asc(Mid(strValue, lngASCII, 1))), 2)
                Else
                    strHex = strHex & Mid(strValue, lngASCII, 1)
                End If
            Next
            ' =?ISO-8859-1?Q? <SOMETHING> ?=
            strValue = "=?" & cMailQuotedCoding.GetTextEncodingNameDefault() & "?Q?" & strHex & "?="
        Catch ex As Exception
        End Try
        Return strValue
    End Function

End Class
