''' <summary>
''' Keeps a growable, 1-based list of named entries, each holding either a string or an integer
''' value and a flag marking it for deletion. Callers add entries with AddValue, look them up by
''' name, by integer value or by position, and finally call DeleteFiles. DeleteFiles treats each
''' flagged name as a file path, deletes it through cFile, and then empties the list. Slot 0 of the
''' array is never filled.
''' </summary>
Friend Class cFileCollection
    Private Structure TempFiles
        Public ValueName As String
        Public Index As Integer
        Public TempInteger As Integer
        Public Value As String
        Public Delete As Boolean
    End Structure
    ''' <summary>
    ''' Entries live in slots 1 to mvarCount. Every AddValue grows the array by one with ReDim
    ''' Preserve.
    ''' </summary>
    Private mvarFeld() As TempFiles
    'Protokolldatei
    Public ErrFile As String

    Private mvarCount As Integer


    Sub New()
        ReDim mvarFeld(0)
        mvarCount = 0
    End Sub

    Public ReadOnly Property Count() As Integer
        Get
            Return mvarCount
        End Get
    End Property

    Public Sub AddValue(ByVal ValueName As String, ByVal Value As String, ByVal Delete As Boolean)
        mvarCount = mvarCount + 1
        ReDim Preserve mvarFeld(mvarCount)
        mvarFeld(mvarCount).ValueName = ValueName
        mvarFeld(mvarCount).Index = mvarCount
        mvarFeld(mvarCount).Value = Value
        mvarFeld(mvarCount).Delete = Delete
    End Sub

    ''' <summary>
    ''' The integer overload sets only TempInteger, so Value stays Nothing. The string overload
    ''' leaves TempInteger at 0.
    ''' </summary>
    Public Sub AddValue(ByVal ValueName As String, ByVal Value As Integer, ByVal Delete As Boolean)
        mvarCount = mvarCount + 1
        ReDim Preserve mvarFeld(mvarCount)
        mvarFeld(mvarCount).ValueName = ValueName
        mvarFeld(mvarCount).Index = mvarCount
        mvarFeld(mvarCount).TempInteger = Value
        mvarFeld(mvarCount).Delete = Delete
    End Sub

    Public Function GetValueFromInteger(ByVal Value As Integer) As String
        Dim i As Integer
        ' Returns the first match. Because string entries keep TempInteger 0, searching for 0 can
        ' return one of them.
        For i = 1 To mvarCount
            If mvarFeld(i).TempInteger = Value Then
                Return mvarFeld(i).ValueName
            End If
        Next
        Return ""
    End Function

    Public Function GetValueFromValueName(ByVal Value As String) As String
        Dim i As Integer
        For i = 1 To mvarCount
            If mvarFeld(i).ValueName = Value Then
                Return mvarFeld(i).Value
            End If
        Next
        Return ""
    End Function

    Public Function GetValueName(ByVal Index As Integer) As String
        ' Index is 1-based. Index 0 reads the unused slot and returns Nothing.
        If Index <= mvarCount Then Return mvarFeld(Index).ValueName
        Return ""
    End Function

    Public Sub DeleteFiles()
        Dim i As Integer
        For i = 1 To mvarCount
            Try
                If mvarFeld(i).Delete Then
                    ' KillFile catches its own errors and returns False, which is ignored here, so
                    ' a file that cannot be deleted is skipped silently.
                    cFile.KillFile(mvarFeld(i).ValueName)
                End If
            Catch exp As Exception
                cFile.ErrorFileWrite(ErrFile, exp.StackTrace & ": " & exp.TargetSite.ToString)
            End Try
        Next

        ' After Erase the array is Nothing. The next AddValue's ReDim Preserve builds a new array,
        ' so the object can be reused.
        Erase mvarFeld
        mvarCount = 0
    End Sub

End Class
