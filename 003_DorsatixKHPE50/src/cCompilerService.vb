''' <summary>
''' Conversion helpers in the style of Visual Basic conversions. DebuggerHidden makes the debugger
''' step over them.
''' </summary>
Friend Class cCompilerService

    <System.Diagnostics.DebuggerHidden()> _
    Public Shared Function GetDouble(ByRef Value As Object) As Double
        ' Nothing yields 0 rather than an exception. Any other value goes through the Visual Basic
        ' runtime conversion, so numeric strings are parsed and a value with no conversion throws
        ' InvalidCastException.
        If Value Is Nothing Then
            Return 0
        End If
        Return CType(Value, Double)
    End Function

    <System.Diagnostics.DebuggerHidden()> _
    Public Shared Function GetLong(ByRef Value As Object) As Long
      ' Covers the Int64 range of the Long result. A larger value throws
      ' OverflowException.
      Return CLng(Value)
    End Function

    <System.Diagnostics.DebuggerHidden()> _
    Public Shared Function GetLong(ByRef Value As String) As Long
      ' The string is parsed as a number and then rounded to a whole Long. Under banker's rounding
      ' "12.5" gives 12 and "12.6" gives 13.
      Return CLng(Value)
    End Function

    <System.Diagnostics.DebuggerHidden()> _
    Public Shared Function GetInteger(ByRef Value As Object) As Integer
        If Value Is Nothing Then
            Return 0
        End If
        ' Fractional values round half to even, so 2.5 gives 2 and 3.5 gives 4. Values beyond the
        ' Int32 range throw OverflowException.
        Return CType(Value, Integer)
    End Function

    <System.Diagnostics.DebuggerHidden()> _
    Public Shared Function GetInteger(ByRef Value As String) As Integer
      ' The string is parsed first, then the same rounding and overflow rules as the Object
      ' overload apply.
      Return CType(Value, Integer)
    End Function

    <System.Diagnostics.DebuggerHidden()> _
    Public Shared Function GetBoolean(ByRef Value As Object) As Boolean
        ' Nothing yields False and nonzero numbers give True. A string must read as True, False or
        ' a number.
        Return CType(Value, Boolean)
    End Function

    <System.Diagnostics.DebuggerHidden()> _
    Public Shared Function GetStringFromValue(ByRef Value As Double) As String
      ' Formatting follows the current culture, so 1.5 may come out as "1,5".
      Return Value.ToString()
    End Function

  <System.Diagnostics.DebuggerHidden()> _
  Public Shared Function GetStringFromValue(ByRef Value As Long) As String
    Return Value.ToString()
  End Function

  <System.Diagnostics.DebuggerHidden()> _
  Public Shared Function GetStringFromValue(ByRef Value As Integer) As String
    Return Value.ToString()
  End Function

  <System.Diagnostics.DebuggerHidden()> _
  Public Shared Function GetStringFromValue(ByRef Value As Char) As String
    Return Value.ToString()
  End Function

  <System.Diagnostics.DebuggerHidden()> _
    Public Shared Function GetStringFromValue(ByVal Value As Object) As String
        ' Nothing throws NullReferenceException here, whereas AddObject treats Nothing as an empty
        ' string.
        Return Value.ToString()
    End Function

    <System.Diagnostics.DebuggerHidden()> _
    Public Shared Function StringCompare(ByVal String1 As String, ByVal String2 As String) As Integer
      ' Text comparison ignores case. The result is -1, 0 or 1.
      Return StrComp(String1, String2, CompareMethod.Text)
    End Function

    <System.Diagnostics.DebuggerHidden()> _
    Public Shared Function AddObject(ByVal Obj1 As Object, ByVal Obj2 As Object) As String
        ' Each Nothing operand becomes an empty string. So AddObject(Nothing, 5) returns "5", and
        ' two Nothing arguments return an empty string.
        If Obj1 Is Nothing Then
            Obj1 = ""
        End If
        If Obj2 Is Nothing Then
            Obj2 = ""
        End If
        Return Obj1.ToString() & Obj2.ToString()
    End Function

    <System.Diagnostics.DebuggerHidden()> _
    Public Shared Sub MidStmtStr(ByRef sDest As String, ByVal StartPosition As Integer, ByVal sInsert As String)
        ' Overwrites characters of sDest with sInsert, starting at the 1-based StartPosition, and
        ' never changes the length of sDest. A Nothing sDest or sInsert counts as length 0.
        Dim DestLen As Integer
        Dim SourceLen As Integer
        Dim DestRemaining As Integer
        Dim SourceLenToCopy As Integer
        Dim DestLenToReplace As Integer = Int32.MaxValue
        Dim sResult As System.Text.StringBuilder
        If Not sDest Is Nothing Then
            DestLen = sDest.Length
        End If
        If Not sInsert Is Nothing Then
            SourceLen = sInsert.Length
        End If
        ' This converts the start to a 0-based index. A start before 1 or past the end throws, so
        ' a Nothing or empty sDest always throws.
        StartPosition = StartPosition - 1
        If ((StartPosition < 0) OrElse (StartPosition >= DestLen)) Then
            Throw New ArgumentException("MidStmtStr Start")
        End If
        If (DestLenToReplace < 0) Then
            Throw New ArgumentException("MidStmtStr Lenght")
        End If
        If (SourceLen > DestLenToReplace) Then
            SourceLen = DestLenToReplace
        End If
        SourceLenToCopy = SourceLen
        ' The insert is clipped to the room left in sDest. For example, "abcdef" with start 3
        ' gives index 2 and room for 4 characters, so insert "XYZW" produces "abXYZW" and insert
        ' "XY" produces "abXYef".
        If (SourceLenToCopy > (DestLen - StartPosition)) Then
            SourceLenToCopy = DestLen - StartPosition
        End If
        ' An empty insert leaves sDest untouched.
        If (SourceLenToCopy = 0) Then
            Return
        End If
        sResult = New System.Text.StringBuilder(DestLen)
        If (StartPosition > 0) Then
            sResult.Append(sDest, 0, StartPosition)
        End If
        sResult.Append(sInsert, 0, SourceLenToCopy)
        ' Characters after the replaced run are kept, so the result has exactly DestLen
        ' characters.
        DestRemaining = DestLen - (StartPosition + SourceLenToCopy)
        If (DestRemaining > 0) Then
            sResult.Append(sDest, StartPosition + SourceLenToCopy, DestRemaining)
        End If
        ' Because sDest is ByRef, only this assignment changes the caller's variable.
        sDest = sResult.ToString()
    End Sub

    <System.Diagnostics.DebuggerHidden()> _
    Public Shared Function CopyArray(ByVal arySrc As Array, ByVal aryDest As Array) As Array
        ' Copies elements of arySrc into aryDest and returns aryDest. A Nothing or empty source
        ' leaves aryDest unchanged.
        Dim SourceLen As Integer
        Dim DimIndex As Integer
        If ((Not arySrc Is Nothing)) Then
            SourceLen = arySrc.Length
            If (SourceLen = 0) Then
                Return aryDest
            End If
            ' The ranks must match, and every dimension except the last must have the same upper
            ' bound. Only the last dimension may differ in length.
            If (aryDest.Rank <> arySrc.Rank) Then
                Throw New ArgumentException("CopyArray Array_RankMismatch")
            End If
            For DimIndex = 0 To aryDest.Rank - 2
                If (aryDest.GetUpperBound(DimIndex) <> arySrc.GetUpperBound(DimIndex)) Then
                    Throw New ArgumentException("CopyArray Array_TypeMismatch")
                End If
            Next
            ' At most the destination length is copied, so a longer source is truncated.
            If (SourceLen > aryDest.Length) Then
                SourceLen = aryDest.Length
            End If
            ' The last dimension is contiguous in memory, so each run is copied separately.
            ' Example: a 2x3 source into a 2x5 destination copies 3 elements to offsets 0 and 5.
            ' The division cannot be by zero because an empty source returned earlier.
            If (arySrc.Rank > 1) Then
                Dim UpperDimIndex As Integer
          UpperDimIndex = arySrc.Rank
          Dim SourceLenUpperDimIndex As Integer = arySrc.GetLength(UpperDimIndex - 1)
          Dim DestLenUpperDimIndex As Integer = aryDest.GetLength(UpperDimIndex - 1)
          ' A last dimension of length zero means the destination has no elements to fill.
          If (DestLenUpperDimIndex = 0) Then
            Return aryDest
          End If
          ' Each row copies the shorter of the two last-dimension lengths. So a 2x5 source copied
          ' into a 2x3 destination drops the last 2 elements of each row.
          Dim SourceLenUpperDimIndexToCopy As Integer = Math.Min(SourceLenUpperDimIndex, DestLenUpperDimIndex)
          For DimIndex = 0 To (arySrc.Length / SourceLenUpperDimIndex) - 1
            Array.Copy(arySrc, (DimIndex * SourceLenUpperDimIndex), aryDest, (DimIndex * DestLenUpperDimIndex), SourceLenUpperDimIndexToCopy)
          Next
          Return aryDest
        End If
        ' A rank-1 array copies SourceLen elements from index 0 in a single call.
        Array.Copy(arySrc, aryDest, SourceLen)
      End If
      Return aryDest
    End Function

End Class
