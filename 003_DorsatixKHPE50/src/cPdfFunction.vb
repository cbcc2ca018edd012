''' <summary>
''' Helper routines for PDF output. They format numbers with a dot as the decimal separator, and
''' they turn millimetres into PDF points and hex colours into RGB operands. They also escape text
''' for PDF literal strings, pack byte buffers with PDF run-length coding and append Windows-1252
''' lines to a file number the caller has opened. Every member is shared and keeps no state, so the
''' routines can be called in any order.
''' </summary>
Friend Class cPdfFunction

    Public Shared Sub zzBStringInit(ByRef Item As System.Text.StringBuilder)
        ' Setting Length to 0 empties the builder for reuse instead of creating a new one.
        Item.Length = 0
    End Sub
    Public Shared Sub zzBStringAdd(ByRef Item As System.Text.StringBuilder, ByRef Value As String)
        Item.Append(Value)
    End Sub
    ''' <summary>
    ''' Builds a 14-digit stamp, year then month, day, hour, minute and second, each padded to two
    ''' digits. All parts come from a single read of DateTime.Now.
    ''' </summary>
    Public Shared Function GetTime() As String
        Dim value As String
        Dim stamp As DateTime = DateTime.Now

        value = stamp.Year.ToString

        value = value & Get2(stamp.Month.ToString)
        value = value & Get2(stamp.Day.ToString)

        value = value & Get2(stamp.Hour.ToString) & Get2(stamp.Minute.ToString) & Get2(stamp.Second.ToString)
        GetTime = value
    End Function
    Private Shared Function Get2(ByVal value As String) As String
        ' Only a one-character value is padded, so "7" becomes "07" and longer values pass through
        ' unchanged.
        If value.Length = 1 Then value = "0" & value
        Get2 = value
    End Function
    Private Shared Function GetSeconds() As String
        GetSeconds = Get2(DateTime.Now.Hour) & Get2(DateTime.Now.Minute) & Get2(DateTime.Now.Second)
    End Function

    Public Shared Sub WriteToPdfFile(ByRef f As Integer, ByVal Value As String)
        FilePut(f, System.Text.Encoding.GetEncoding(1252).GetBytes(Value & vbCrLf)) ' the file is opened Binary: Windows-1252 bytes as PDF needs, on Mono too
    End Sub

    ''' <summary>
    ''' Encodes InBuf with PDF run-length coding. BufCount is the index of the last input byte, not
    ''' a count. On return it holds the index of the closing 128 marker. A header 0 to 127 is
    ''' followed by header plus one literal bytes. A header 129 to 255 means the next byte repeats
    ''' 257 minus header times. Example: A A A B with BufCount 3 gives 254 A 0 B 128, and BufCount
    ''' becomes 4.
    ''' </summary>
    Public Shared Function ConvertToRLD(ByRef InBuf() As Byte, ByRef BufCount As Int64)
        Dim tempOutBuf() As Byte
        Dim Counter As Long
        Dim pointerOut, pointerIn As Long
        Dim BufTemp As Byte
        Dim TempBufCount As Long

        TempBufCount = BufCount
        ' Sized at twice the input plus one to leave room for run headers and the end marker.
        ReDim tempOutBuf(2 * (TempBufCount + 1))
        Counter = 0

        BufTemp = 0
        pointerIn = 0
        Do While pointerIn <= TempBufCount
            Counter = Counter + 1
            pointerOut = Counter
            ' A last byte reached on its own is written as a one-byte literal with header 0.
            If pointerIn = TempBufCount Then
                tempOutBuf(pointerOut - 1) = &H0
                tempOutBuf(pointerOut) = InBuf(pointerIn)
                Counter = pointerOut + 1
                pointerIn = pointerIn + 1
            Else
                If InBuf(pointerIn) = InBuf(pointerIn + 1) Then
                    BufTemp = 1
                    ' A run grows while the next byte matches, up to 128 bytes (header 129). It
                    ' stops at the last index so InBuf(pointerIn + 1) is never read beyond it.
                    Do While (InBuf(pointerIn) = InBuf(pointerIn + 1) And BufTemp < 128)
                        pointerIn = pointerIn + 1
                        BufTemp = BufTemp + 1
                        If pointerIn = TempBufCount Then Exit Do
                    Loop
                    tempOutBuf(pointerOut - 1) = (257 - BufTemp)
                    tempOutBuf(pointerOut) = InBuf(pointerIn)
                    Counter = pointerOut + 1
                    pointerIn = pointerIn + 1
                Else
                    BufTemp = 0
                    ' A literal stretch stops before two equal neighbours so they can start a run,
                    ' and at 128 bytes. Its header slot at pointerOut - 1 is filled after the
                    ' loop.
                    Do While (InBuf(pointerIn) <> InBuf(pointerIn + 1) And BufTemp < 128)
                        Counter = Counter + 1
                        tempOutBuf(Counter - 1) = InBuf(pointerIn)
                        pointerIn = pointerIn + 1
                        BufTemp = BufTemp + 1
                        If pointerIn = TempBufCount Then Exit Do
                    Loop
                    ' If the stretch reached the last index with room left, the final byte joins
                    ' it; otherwise the outer loop writes that byte alone.
                    If pointerIn = TempBufCount And BufTemp < 128 Then
                        BufTemp = BufTemp + 1
                        Counter = Counter + 1
                        tempOutBuf(Counter - 1) = InBuf(TempBufCount)
                        pointerIn = pointerIn + 1
                    End If
                    tempOutBuf(pointerOut - 1) = (BufTemp - 1)
                End If
            End If
        Loop
        tempOutBuf(Counter) = &H80
        ConvertToRLD = tempOutBuf
        BufCount = Counter
    End Function

    Public Shared Function ConvertToPdfString(ByVal TEMP As String) As String
        ' Backslashes are doubled first. Doing it after the parentheses would also double the
        ' backslashes added for them.
        TEMP = zzReplace(TEMP, "\", "\\")
        TEMP = zzReplace(TEMP, "(", "\(")
        TEMP = zzReplace(TEMP, ")", "\)")
        ConvertToPdfString = TEMP
    End Function

    Public Shared Function zzReplace(ByRef Text As String, ByRef sOld As String, ByRef sNew As String, Optional ByVal Start As Long = 1, Optional ByVal Count As Long = &H7FFFFFFF) As String
        ' An empty search string returns Text unchanged; otherwise every occurrence is replaced.
        If Len(sOld) > 0 Then
            zzReplace = Replace(Text, sOld, sNew, 1)
        Else
            zzReplace = Text
        End If
    End Function

    Public Shared Function ConvertSingleToString(ByVal Value As Single) As String
        ' ToString follows the current culture, so a comma separator such as "1,5" becomes the
        ' "1.5" PDF expects.
        ConvertSingleToString = zzReplace(cMath.RoundSng_3(Value).ToString, ",", ".")
    End Function

    Public Shared Function ConvertDblToDot(ByVal Value As Double, Optional ByVal Dec As Short = 3) As String
        ' With the default Dec of 3, 2.34567 becomes 2.346 before any comma is swapped for a dot.
        Value = Math.Round(Value, Dec)
        ConvertDblToDot = Replace(Value.ToString, ",", ".")
    End Function

    Public Shared Function zzFRGB(ByRef Value As String) As String
        Dim TEMP As Long
        ' The first character is skipped and the next six are read as hexadecimal, so "#FF8000"
        ' gives &HFF8000.
        TEMP = CInt("&H" & Mid(Value, 2, 6))
        ' Multiplication binds tighter than And, so the masks are 255 shifted by 16, 8 and 0 bits.
        ' Each channel is divided by 255 to give an operand from 0 to 1. For example, &HFF8000
        ' gives 1, about 0.502 and 0 before rounding.
        zzFRGB = zzReplace(cMath.RoundSng_3((((TEMP And 255 * 256 * 256) / 65536) / 255)).ToString & " " & cMath.RoundSng_3((((TEMP And 255 * 256) / 256) / 255)).ToString & " " & cMath.RoundSng_3(((TEMP And 255) / 255)).ToString, ",", ".")
    End Function

    Public Shared Function ConvertValueToScaleGetString(ByVal Value As Single) As String
        ' 72 / 25.4 turns millimetres into PDF points (72 per inch, 25.4 mm per inch), so 210 mm
        ' becomes about 595.28.
        ConvertValueToScaleGetString = Replace(cMath.RoundSng_3((Value * (72 / 25.4F))).ToString, ",", ".")
    End Function
    Public Shared Function ConvertValueToScaleGetSingle(ByVal Value As Single) As Single
        ConvertValueToScaleGetSingle = (Value * (72 / 25.4F))
    End Function
    Public Shared Function ConvertScaleToValueGetSingle(ByVal Value As Single) As Single
        ConvertScaleToValueGetSingle = (Value / (72 / 25.4F))
    End Function

End Class
