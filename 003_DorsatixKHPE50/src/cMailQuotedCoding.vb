''' <summary>
''' Decodes header text containing encoded words of the form =?charset?Q?text?= or
''' =?charset?B?text?=, and converts bytes to strings under a named charset. Decode walks the text,
''' copies the plain parts unchanged and passes each complete word to DecodeOne. DecodeOne splits
''' the word on "?", turns the payload into bytes through GetByteArray or Base64, and passes them
''' with the charset to GetEncodingText. GetTextEncodingName resolves charset names through
''' System.Text.Encoding and returns an empty string for unknown ones, which the converters treat as
''' no conversion.
''' </summary>
Friend Class cMailQuotedCoding

    ' Liest einen in Teilen codierten Text mittels 
    ' ISO-8859-1 und BASE64/QUOTED PRINTABLE Codec aus. Decodiert ihn
    ' und gibt den decodierten Text zurück
    <System.Diagnostics.DebuggerHidden()> _
    Public Shared Function Decode(ByVal Value As String) As String

        Dim lngEndIndex As Integer
        Dim strDecoded As New System.Text.StringBuilder()

        ' Die letzte Index-Position einer decodierten Teilsequenz.
        lngEndIndex = 0
        ' Die Methode durchsucht den Teilsequenz-Text nach Beginn/Ende-Markierungen und
        ' extrahiert die Teilsequenz zwischen solchen Markierungen.
        ' Es werden immer wieder von neuen gefundene Teilsequenzen decodiert.
        Dim lngBeginIndex As Integer = 0
        Do
            lngBeginIndex = Value.IndexOf("=?", lngBeginIndex)
            If (lngBeginIndex = -1) Then
                strDecoded.Append(Value, lngEndIndex, Value.Length - lngEndIndex)
                Return strDecoded.ToString()
            End If

            ' Skipping the two "?" after the charset and the Q/B letter keeps "?=" from matching
            ' too early; in "=?iso-8859-1?Q?a?=" the indexes found are 12, 14 and then 16, so the
            ' substring spans all 18 characters.
            Dim lngIndex As Integer = Value.IndexOf("?"c, lngBeginIndex + 2)
            If (lngIndex <> -1) Then lngIndex = Value.IndexOf("?"c, lngIndex + 1)
            lngIndex = Value.IndexOf("?=", If(lngIndex = -1, lngBeginIndex + 2, lngIndex + 1))
            If (lngIndex = -1) Then
                ' A start marker without an end marker returns the whole input undecoded,
                ' discarding what was decoded so far.
                Return Value
            End If
            strDecoded.Append(Value, lngEndIndex, lngBeginIndex - lngEndIndex)
            strDecoded.Append(DecodeOne(Value.Substring(lngBeginIndex, lngIndex - lngBeginIndex + 2)))
            lngBeginIndex = lngIndex + 2
            lngEndIndex = lngIndex + 2
        Loop

    End Function

    Private Shared Function DecodeOne(ByVal Value As String) As String

        ' Kodierte TeilSequenz.
        '  Ganz-Sequenz:    Beginn-Markierung Teil1 [Teil2 Ende-Marker]
        '  Beginn-Markierung: =?
        '  Ende-Markierung:   ?=
        '  Teil1 (Kopf):      Zeichenkodierung ?
        '                     Kodierungstyp (Q, B) ?
        '  Teil2 (Body):      Kodierte Informationen in kodierter Zeichenkodierung.

        Dim btResult As Byte()
        Dim chrSep As Char = "?"c
        ' A well-formed word splits into "=", charset, type, payload and "="; only an uppercase Q
        ' or B is decoded, and anything else comes back as given.
        Dim strSeparated As String() = Value.Split(chrSep)

        If (Not strSeparated(0).Equals("=")) Then
            Return Value
        End If
        If (strSeparated(2) = "Q") Then
            btResult = GetByteArray(strSeparated(3))
        ElseIf (strSeparated(2) = "B") Then
            btResult = System.Convert.FromBase64String(strSeparated(3))
        Else
            Return Value
        End If

        Return GetEncodingText(btResult, strSeparated(1))

    End Function

    <System.Diagnostics.DebuggerHidden()> _
    Private Shared Function GetByteArray(ByVal Value As String) As Byte()

        ' Each input character yields at most one byte, so the input length bounds the array,
        ' which is trimmed at the end; "a=FC_b" gives 97, 252, 32, 98.
        Dim btResult As Byte() = New Byte(Value.Length - 1) {}
        Dim lngInd As Integer
        Dim lngLength As Integer = 0
        lngInd = 0
        Do While (lngInd < Value.Length)
            If (Value(lngInd) = "="c) Then
                ' Soft-Umbruch ignorieren
                If (Value(lngInd + 1) = vbCr AndAlso Value(lngInd + 2) = vbLf) Then
                    ' An "=" before CR LF is a soft line break: this decrement cancels the later
                    ' increment, so its three characters are skipped without producing a byte.
                    lngLength -= 1
                Else
                    btResult(lngLength) = System.Convert.ToByte(Value.Substring(lngInd + 1, 2), 16)
                End If
                lngInd += 2
            ElseIf (Value(lngInd) = "_"c) Then
                btResult(lngLength) = 32
            Else
                btResult(lngLength) = CByte(AscW(Value(lngInd)))
            End If
            lngLength += 1
            lngInd += 1
        Loop
        Array.Resize(btResult, lngLength)

        Return btResult

    End Function

    Public Shared Function GetEncodingText(ByRef Value As String, _
        ByVal Charset As String) As String

        Dim btResult As Byte()
        Dim strCharset As String = GetTextEncodingName(Charset)

        If (strCharset = "") Then
            Return Value
        End If
        ' The string is turned back into bytes with the system default encoding, and those bytes
        ' are reread in the named charset.
        btResult = System.Text.Encoding.Default.GetBytes(Value)

        Return New String(System.Text.Encoding.GetEncoding(strCharset).GetChars(btResult))

    End Function

    Public Shared Function GetEncodingText(ByRef Value As Byte(), _
        ByVal Charset As String) As String

        Dim strCharset As String = GetTextEncodingName(Charset)
        If (strCharset = "") Then
            Return cString.GetStringFromBytes(Value)
        End If

        Return New String(System.Text.Encoding.GetEncoding(strCharset).GetChars(Value))

    End Function

    Public Shared Function GetTextEncodingNameDefault() As String

        ' Code page 0 selects the system default encoding; BodyName gives that encoding's charset
        ' name for mail bodies.
        Return System.Text.Encoding.GetEncoding(0).BodyName

    End Function

    Public Shared Function GetTextEncodingName(ByVal Value As String) As String

        Dim enc As System.Text.Encoding
        Dim strCharset As String

        Try
            enc = System.Text.Encoding.GetEncoding(Value)
            strCharset = enc.BodyName
        Catch ex As Exception
            strCharset = ""
        End Try

        Return strCharset

    End Function

End Class
