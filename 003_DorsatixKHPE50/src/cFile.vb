''' <summary>
''' Static helpers for file I/O: they open binary files through VB runtime file numbers, read and
''' write text through System.IO streams, list directories, delete files, take path and extension
''' parts, and Base64-convert strings. Most of them catch exceptions and return 0, "" or False
''' instead of throwing. The text loggers WriteDebugFile and ErrorFileWrite both append through
''' WriteFileStream. FileSplit copies between two file numbers that the caller has already opened,
''' for example with OpenFileBinaryGetFreeFile. The three dialog wrappers are instance methods, so
''' they need a cFile object.
''' </summary>
Friend Class cFile
    ''' <summary>
    ''' Opens the file in Binary mode on the next free runtime file number and returns that number,
    ''' which the caller must later FileClose. Access is read-only unless WriteOnFile is True. Any
    ''' failure, such as a missing file in read mode, returns 0, which FreeFile never hands out.
    ''' </summary>
    Public Shared Function OpenFileBinaryGetFreeFile(ByVal FileName As String, ByVal WriteOnFile As Boolean) As Integer
        Try
            Dim i As Integer = FreeFile()

            If WriteOnFile Then
                FileOpen(i, FileName, OpenMode.Binary, OpenAccess.ReadWrite)
            Else
                FileOpen(i, FileName, OpenMode.Binary, OpenAccess.Read)
            End If
            Return i
        Catch exp As Exception
            Return 0
        End Try
    End Function

    Public Shared Sub WriteDebugFile(ByVal File As String, ByVal value As String)
        Try
            If File = "" Then Exit Sub

            ' Stamps the line with the short date and short time, without seconds, unlike
            ' ErrorFileWrite.
            value = Now.ToShortDateString & ", " & Now.ToShortTimeString & ": " & value

            WriteFileStream(File, value, True)
        Catch exp As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Appends when bolAppend is True and otherwise replaces the file's content, always adding CRLF
    ''' after the text. Any I/O error gives False. strStream is ByRef but is not changed.
    ''' </summary>
    Public Shared Function WriteFileStream(ByVal strFile As String, ByRef strStream As String, ByVal bolAppend As Boolean) As Boolean
        Dim objFile As System.IO.StreamWriter
        Try
            objFile = New System.IO.StreamWriter(strFile, bolAppend)
            objFile.Write(strStream & vbCrLf)
            objFile.Close()
            objFile.Dispose()
            Return True
        Catch exp As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads the whole file as text. A missing or unreadable file returns "", which looks the same
    ''' as an empty file.
    ''' </summary>
    Public Shared Function GetFileStream(ByVal strFile As String) As String
        Try
            Dim objFile As System.IO.StreamReader
            objFile = New System.IO.StreamReader(strFile)
            Dim strstream As String
            strstream = objFile.ReadToEnd
            objFile.Close()
            objFile.Dispose()
            Return strstream
        Catch exp As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Uses its ByRef argument both ways: the path goes in and, on success, the file's content
    ''' comes back in the same variable. On failure the path stays in place and the result is False.
    ''' </summary>
    Public Shared Function GetFileStreamByRef(ByRef strFile As String) As Boolean
        Try
            Dim objFile As System.IO.StreamReader
            objFile = New System.IO.StreamReader(strFile)
            strFile = objFile.ReadToEnd
            objFile.Close()
            objFile.Dispose()
            Return True
        Catch exp As Exception
            Return False
        End Try
    End Function

    Public Shared Function GetFiles(ByVal strPath As String, Optional ByVal Filter As String = "") As System.IO.FileInfo()
        ' Drops one trailing backslash except on short roots: "C:\Temp\" becomes "C:\Temp", while
        ' "C:\" (length 3) is kept.
        If strPath.EndsWith("\") And strPath.Length > 3 Then
            strPath = strPath.Substring(0, strPath.Length - 1)
        End If
        Dim Info As System.IO.DirectoryInfo
        Info = New System.IO.DirectoryInfo(strPath)
        If Filter = "" Then
            Return Info.GetFiles
        Else
            Return Info.GetFiles(Filter)
        End If
    End Function

    Public Shared Function GetDirs(ByVal strPath As String) As System.IO.DirectoryInfo()
        If strPath.EndsWith("\") And strPath.Length > 3 Then
            strPath = strPath.Substring(0, strPath.Length - 1)
        End If
        Dim Info As System.IO.DirectoryInfo
        Info = New System.IO.DirectoryInfo(strPath)
        Return Info.GetDirectories
    End Function

    Public Shared Function AppPath() As String
        ' Returns the process's working directory, which can differ from the executable's folder
        ' and can change at runtime.
        AppPath = System.Environment.CurrentDirectory
    End Function

    Public Shared Function FileExist(ByVal strFile As String) As Boolean
        Return System.IO.File.Exists(strFile)
    End Function
    Public Shared Function GetExistPath(ByVal strPath As String) As Boolean
        Return System.IO.Directory.Exists(strPath)
    End Function

    Public Shared Function GetCheckFilenameOK(ByVal strFile As String) As Boolean
        Dim i As Integer

        ' Takes the position of the last separator of either kind. For "C:\data\x.txt" i is 8, so
        ' the folder tested below is "C:\data\".
        i = Math.Max(InStrRev(strFile, "\"), InStrRev(strFile, "/"))

        ' A bare name with no separator skips the check and returns the default False.
        If Not i = 0 Then
            Return GetExistPath(Mid(strFile, 1, i))
        End If
    End Function

    Public Shared Function GetTempPaths() As String
        Try
            GetTempPaths = System.IO.Path.GetTempPath
        Catch exp As Exception
            GetTempPaths = ""
        End Try
    End Function

    Public Shared Function GetTempName() As String
        Try
            ' GetTempFileName also creates the zero-byte file on disk, so the caller owns its
            ' deletion.
            GetTempName = System.IO.Path.GetTempFileName
        Catch exp As Exception
            GetTempName = ""
        End Try
    End Function

    Public Function DlgDir(ByVal strPrompt As String) As String
        Dim Dlg As New FolderBrowserDialog
        Dim DR As DialogResult


        Dlg.Description = strPrompt
        Dlg.ShowNewFolderButton = True
        DR = Nothing
        DR = Dlg.ShowDialog()

        ' Any result other than Cancel returns SelectedPath.
        If DR = DialogResult.Cancel Then
            Return ""
        Else
            Return Dlg.SelectedPath
        End If
    End Function

    Public Function DlgFileOpen(Optional ByVal strFileName As String = "", Optional ByVal strFilter As String = "", Optional ByVal strDir As String = "") As String
        Dim Dlg As New OpenFileDialog
        Dim DR As DialogResult

        Try
            Dlg.CheckFileExists = True
            ' A malformed filter string makes the Filter setter throw, which ends in the Catch and
            ' returns "".
            Dlg.Filter = strFilter
            Dlg.Title = "Datei öffnen"
            Dlg.FileName = strFileName
            Dlg.InitialDirectory = strDir
            DR = Dlg.ShowDialog()

            If DR = DialogResult.Cancel Then
                DlgFileOpen = ""
            Else
                DlgFileOpen = Dlg.FileName
            End If
        Catch exp As Exception
            DlgFileOpen = ""
        End Try
    End Function

    Public Function DlgFileSave(Optional ByVal strFileName As String = "", Optional ByVal strFilter As String = "", Optional ByVal strDir As String = "") As String
        Dim Dlg As New SaveFileDialog
        Dim DR As DialogResult
        Try
            Dlg.FileName = strFileName
            Dlg.Filter = strFilter
            Dlg.InitialDirectory = strDir
            Dlg.CheckFileExists = False
            Dlg.Title = "Datei speichern unter"

            DR = Dlg.ShowDialog()
            If DR = DialogResult.Cancel Then
                DlgFileSave = ""
            Else
                DlgFileSave = Dlg.FileName
            End If
        Catch exp As Exception
            DlgFileSave = ""
        End Try
    End Function

    ''' <summary>
    ''' Text goes to bytes through the platform's default encoding, so decoding only gives back the
    ''' text on a machine with the same default encoding. Empty input and invalid Base64 both give
    ''' "".
    ''' </summary>
    Public Shared Function Base64(ByRef vData As String, ByVal Encode As Boolean) As String
        If vData = "" Then Return ""
        Try
            If Encode Then
                Base64 = System.Convert.ToBase64String(System.Text.Encoding.Default.GetBytes(vData))
            Else
                Base64 = System.Text.Encoding.Default.GetString(System.Convert.FromBase64String(vData))
            End If
        Catch exp As Exception
            Base64 = ""
        End Try
    End Function

    ''' <summary>
    ''' Returns True when the file is gone afterwards, including when it never existed. Returns
    ''' False if deletion throws or the file is still present.
    ''' </summary>
    Public Shared Function KillFile(ByVal strFile As String) As Boolean
        If FileExist(strFile) Then
            Try
                System.IO.File.Delete(strFile)
                If FileExist(strFile) Then
                    Return False
                Else
                    Return True
                End If
            Catch exp As Exception
                Return False
            End Try
        Else
            Return True
        End If
    End Function


    Public Shared Function FileExtension(ByVal Value As String) As String
        Dim i As Integer
        Try
            ' Returns the text after the last dot: "a.tar.gz" gives "gz", "name." gives "", and a
            ' name without a dot gives "".
            i = InStrRev(Value, ".")
            If i > 0 Then
                Return Right(Value, Value.Length - i)
            Else
                Return ""
            End If
        Catch exp As Exception
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Scans back to the last "\" or "/" and returns what follows: "C:\a\b.txt" gives "b.txt". A
    ''' name with no separator returns "", not the name itself.
    ''' </summary>
    Public Shared Function ExtractFile(ByVal strFile As String) As String
        Dim x%
        x = Len(strFile)
        Do While x >= 1
            If Mid(strFile, x, 1) = "\" OrElse Mid(strFile, x, 1) = "/" Then Exit Do
            x = x - 1
        Loop

        If x = 0 Then Return ""

        Return Right(strFile, Len(strFile) - x)
    End Function

    Public Shared Function IsRTF(ByVal strFile As String) As Boolean
        Dim DateiNummer As Integer
        Try
            Dim strInhalt As String
            strInhalt = Space(7)
            DateiNummer = FreeFile()
            FileOpen(DateiNummer, strFile, OpenMode.Binary)
            ' With a fixed-length string the read takes as many characters as the 7-space buffer
            ' holds, starting at the file's beginning. A match is checked case-insensitively
            ' against "{\rtf1\". A failure or a mismatch returns the default False.
            FileGet(DateiNummer, strInhalt, -1, True)
            FileClose(DateiNummer)
            ' Clearing the number keeps the Catch from closing the file a second time.
            DateiNummer = 0

            If UCase(strInhalt) = UCase("{\rtf1\") Then
                Return True
            End If
        Catch exp As Exception
            If DateiNummer <> 0 Then
                Try
                    FileClose(DateiNummer)
                Catch
                End Try
            End If
        End Try
    End Function


    Public Shared Sub ErrorFileWrite(ByVal File As String, ByVal Value As String)
        If File = "" Then Exit Sub

        ' Uses the long time, with seconds, unlike WriteDebugFile's format.
        Value = Now.ToShortDateString & " " & Now.ToLongTimeString & ": " & Value
        WriteFileStream(File, Value, True)
    End Sub

    ''' <summary>
    ''' Copies nSize bytes from the current position of lngGet to lngPut in chunks of
    ''' cConst.FileSplit. Both file numbers must already be open in Binary mode. Each buffer's Space
    ''' length sets how many bytes are read.
    ''' </summary>
    Public Shared Sub FileSplit(ByVal lngGet As Integer, ByVal lngPut As Integer, ByVal nSize As Long)
        Dim Antwort As String
        Dim i As Long

        For i = 0 To nSize - 1 Step cConst.FileSplit
            Antwort = ""
            ' The last chunk is cut to the remainder, so no bytes past nSize are copied.
            If nSize - i < cConst.FileSplit Then
                Antwort = Space(nSize - i)
            Else
                Antwort = Space(cConst.FileSplit)
            End If
            FileGet(lngGet, Antwort, -1, True)
            FilePut(lngPut, Antwort, -1, True)
        Next

    End Sub

End Class
