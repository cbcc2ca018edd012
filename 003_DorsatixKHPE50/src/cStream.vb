' Text is built up in memory and written to a file only when Dispose runs. FileOpen only records
' the target name, so it must be called before Dispose, which hands that name and the whole buffer
' to cFile.WriteFileStream. The AppendSeek overloads insert at a character offset, so callers can
' patch text they wrote earlier. The parameterless GetSeek returns the current length, which is
' the offset where the next append will land.
Imports System.Text

Friend Class cStream
    Private mvarStream As New StringBuilder
    Private mvarFileName As String


    Public Sub Append_vbCrLf(ByRef Text As String)
        mvarStream.Append(Text & vbCrLf)
    End Sub
    Public Sub Append(ByRef Text As String)
        mvarStream.Append(Text)
    End Sub
    Public Sub Append(ByRef Text As Int16)
        mvarStream.Append(Text)
    End Sub
    Public Sub Append(ByRef Text As Int32)
        mvarStream.Append(Text)
    End Sub
    Public Sub Append(ByRef Text As Int64)
        mvarStream.Append(Text)
    End Sub
    ''' <summary>
    ''' Seek is a character offset from 0 to the current length, and StringBuilder.Insert throws
    ''' ArgumentOutOfRangeException outside that range.
    ''' </summary>
    Public Sub AppendSeek(ByVal Seek As Int32, ByVal Text As Int16)
        mvarStream.Insert(Seek, Text)
    End Sub
    Public Sub AppendSeek(ByVal Seek As Int32, ByVal Text As Int32)
        mvarStream.Insert(Seek, Text)
    End Sub
    Public Sub AppendSeek(ByVal Seek As Int32, ByVal Text As String)
        mvarStream.Insert(Seek, Text)
    End Sub
#Disable Warning BC42353
    Public Function GetSeek(ByVal Seek As Int32, ByVal value As Int32) As Int32
#Enable Warning BC42353
        Dim data(3) As Char
        mvarStream.CopyTo(Seek, data, 0, 4)
        Return Nothing
    End Function
    Public Function GetSeek() As Int32
        Return mvarStream.Length
    End Function

    ''' <summary>
    ''' Each byte becomes one character through Chr. The line is ended with vbCrLf and then followed
    ''' by a vbCr and another vbCrLf.
    ''' </summary>
    Public Sub Append_VbCR(ByRef Text() As Byte)
        Dim sw As New StringBuilder
        Dim i As Integer
        For i = 0 To Text.Length - 1
            sw.Append(Chr(Text(i)))
        Next
        Append_vbCrLf(sw.ToString)
        Append_vbCrLf(vbCr)
    End Sub

    Public Sub Dispose()
        cFile.WriteFileStream(mvarFileName, mvarStream.ToString, False)
    End Sub
    Public Sub FileOpen(ByVal Filename As String)
        mvarFileName = Filename
    End Sub
End Class
