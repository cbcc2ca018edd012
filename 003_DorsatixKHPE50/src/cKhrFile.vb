' Reads and writes a paged print-job file. While writing, drawing calls append typed records to
' the final file (the Methode file). A temporary Logig file holds a 48-byte global header plus one
' 48-byte block per page, with the page's record range, paper data and font markers. EndPrintW
' appends the Logig data, the embedded picture files and a 50-byte trailer to the final file. For
' reading, GetFileHeader and FileVersion parse the trailer, OpenReport_PartOpenAndExtractLogig
' copies the pictures out to temp files, and ExportToFile and ExportToPdf walk each page's record
' range and decode the records with the ReadKhr overloads. Writing needs NewFileW, then drawing
' calls with EndPageW before each NewPageW, then EndPrintW.
Imports System.IO
''' <summary>
''' One instance is used either to build a new file or to read an existing one; both paths share the
''' page counters, the sizes taken from the trailer and the printer object.
''' </summary>
Friend Class cKhrFile

  ''' <summary>
  ''' Holds both paths and both open file numbers; a file number of 0 means that file is closed, and
  ''' OpenReport_SetFFMethode and the close paths rely on that.
  ''' </summary>
  Private tFile As T_File
  Private mvarOrientation As KHPE.PrinterOrientation ' vbPRORPortrait (1) or vbPRORLandscape (2)
  ''' <summary>
  ''' Paper sizes are kept in the printer's unit. The trailer stores them divided by 10 and
  ''' GetFileHeader multiplies back, so 2105 is stored as 210 (CInt rounds 210.5 to even) and read
  ''' back as 2100.
  ''' </summary>
  Private mvarPaperXzmm As Integer
  Private mvarPaperYzmm As Integer
  Private mvarPaperSize As Integer
  Private mvarPaperBin As Integer
  Private mvarPaperQuality As Integer
  Private mvarPictureCount As Integer
  ''' <summary>
  ''' Taken from the trailer, where -1 is written when pictures were appended; CBool turns that into
  ''' True.
  ''' </summary>
  Private mvarPictureIsSaved As Boolean
  Private mvarFilename As String
  Private mvarRandLinks As Integer
  Private mvarRandOben As Integer
  Private mvarRandRechts As Integer
  Private mvarRandUnten As Integer
  ''' <summary>
  ''' Byte length of the record area (M). The copied Logig block starts at M+1, and every read
  ''' offset adds M to a 1-based block position.
  ''' </summary>
  Private mvarDateigrößeMethode As Integer
  ''' <summary>
  ''' Byte length of the copied Logig block (L); the picture block starts at M+L+1.
  ''' </summary>
  Private mvarDateigrößeLogig As Integer
  ''' <summary>
  ''' Total length of the final file; ExtractPictures rejects any picture length that would run past
  ''' it.
  ''' </summary>
  Private mvarDateigröße As Integer
  ''' <summary>
  ''' Page count while writing, and the index of the 48-byte page block that writes currently
  ''' target.
  ''' </summary>
  Private mvarSeitenzahl As Integer
  ''' <summary>
  ''' 1-based page chosen for reading; every per-page offset is 48 + (page-1)*48 past the Logig
  ''' block start, so it must be set before the per-page readers are called.
  ''' </summary>
  Private mvarSeiteAktuell As Integer
  Private mvarFileIsTemp As Boolean
  ''' <summary>
  ''' 0 means not yet determined. NewFileW sets 50, and FileVersion caches its trailer result here,
  ''' using -1 for an unrecognised tag.
  ''' </summary>
  Private mvarVersion As Single
  ''' <summary>
  ''' Source files registered by pPictureW; EndFileSaveAndCloseW embeds them in this order.
  ''' </summary>
  Public mvarPicturesWrite As cFileCollection
  ''' <summary>
  ''' Temp files filled by ExtractPictures and looked up by ExportToPdf.
  ''' </summary>
  Public mvarPicturesRead As cFileCollection
  Public mvarPictureBarCode As cFileCollection
  ''' <summary>
  ''' Printer object shared with the caller: it supplies paper and margins when writing, and
  ''' GetPageSize changes it when reading.
  ''' </summary>
  Private mvarCPrinter As cPrintDocument
  Private mvarErrFile As String
  ''' <summary>
  ''' Path that cFile.ErrorFileWrite logs read failures to.
  ''' </summary>
  Public Property ErrFile() As String
    Get
      Return mvarErrFile
    End Get
    Set(ByVal Value As String)
      mvarErrFile = Value
    End Set
  End Property
  ''' <summary>
  ''' Set by GetFileHeader when reading, or by EndFileSaveAndCloseW once writing is finished.
  ''' </summary>
  Public ReadOnly Property FileLenght() As Integer
    Get
      Return mvarDateigröße
    End Get
  End Property

  ''' <summary>
  ''' True when NewFileW got an empty name; picture extraction and PDF export choose their picture
  ''' handling by this flag.
  ''' </summary>
  Public Property FileIsTemp() As Boolean
    Get
      Return mvarFileIsTemp
    End Get
    Set(ByVal Value As Boolean)
      mvarFileIsTemp = Value
    End Set
  End Property

  Public Property SeiteAktuell() As Integer
    Get
      Return mvarSeiteAktuell
    End Get
    Set(ByVal Value As Integer)
      mvarSeiteAktuell = Value
    End Set
  End Property


  ''' <summary>
  ''' Opens both files for writing and builds the global header: 12 zero ints reserve 48 bytes, then
  ''' the page count goes at byte 1, 24680 at byte 5, X and Y at bytes 9 and 13, and the margins as
  ''' shorts at bytes 29 to 35. It ends by writing page 1's block.
  ''' </summary>
  Public Sub NewFileW(ByVal NewFileName As String)
    ' With the version set to 50 here, FileVersion never tries to read a trailer from a file that
    ' is still being written.
    mvarVersion = 50
    If NewFileName <> "" Then
      FileName = NewFileName
      FileIsTemp = False
    Else
      FileName = cFile.GetTempName
      FileIsTemp = True
    End If
    ' The Logig path is always a temp file; EndFileSaveAndCloseW deletes it after copying its
    ' contents.
    tFile.FileLogig = cFile.GetTempName
    tFile.FileMethode = FileName
    tFile.FFLogig = cFile.OpenFileBinaryGetFreeFile(tFile.FileLogig, True)
    tFile.FFMethode = cFile.OpenFileBinaryGetFreeFile(tFile.FileMethode, True)
    mvarSeitenzahl = 1
    For l1 As Integer = 1 To 12
      Call WriteFile(tFile.FFLogig, 0)
    Next
    FilePut(tFile.FFLogig, mvarSeitenzahl, 1)
    FilePut(tFile.FFLogig, 24680, 5)
    ' With no position argument, FilePut continues after the previous write, so X and Y land at
    ' bytes 9 and 13.
    FilePut(tFile.FFLogig, CInt(mvarCPrinter.PaperSizeXzmm))
    FilePut(tFile.FFLogig, CInt(mvarCPrinter.PaperSizeYzmm))
    FilePut(tFile.FFLogig, CShort(mvarCPrinter.RandLinks), 29)
    FilePut(tFile.FFLogig, CShort(mvarCPrinter.RandRechts), 31)
    FilePut(tFile.FFLogig, CShort(mvarCPrinter.RandOben), 33)
    FilePut(tFile.FFLogig, CShort(mvarCPrinter.RandUnten), 35)
    ' The Methode file is still empty, so Loc+1 makes page 1's records start at byte 1.
    Call WriteByteNeueSeiteW()
  End Sub

  ''' <summary>
  ''' Opens the file only when it is not already open, so it can be called repeatedly; every caller
  ''' later closes the file and resets the number to 0.
  ''' </summary>
  Public Sub OpenReport_SetFFMethode()
    If tFile.FFMethode = 0 Then tFile.FFMethode = cFile.OpenFileBinaryGetFreeFile(tFile.FileMethode, False)
  End Sub

  ''' <summary>
  ''' Reads the trailer, applies page 1's paper to the printer, rejects the version, then reopens
  ''' the file just long enough to extract the pictures. Returns False when the trailer can't be
  ''' read or the version is outside 20 to 50.
  ''' </summary>
  Public Function OpenReport_PartOpenAndExtractLogig() As Boolean
    If Not GetFileHeader() Then Return False
    GetPageSize(True)
    ' Examples: 50 and 21.012 pass; -1 from an unknown tag falls under Is < 20 and is rejected.
    Select Case FileVersion
      Case 0, Is < 20, Is > 50
        Return False
    End Select
    tFile.FFMethode = cFile.OpenFileBinaryGetFreeFile(tFile.FileMethode, False)
    Call ExtractPictures()
    FileClose(tFile.FFMethode)
    tFile.FFMethode = 0
    Return True
  End Function

  Public Sub CloseMethode()
    FileClose(tFile.FFMethode)
    tFile.FFMethode = 0
  End Sub
  Public Enum FileReaderPosition
    FirstPage_SetFont = 1
    FirstPage_SetFontColor = 2
    Pos_Methode = 3
    Pos_Logig = 4
    Pos_Picture = 5
  End Enum
  Private Structure T_File
    Public FileLogig As String
    Public FileMethode As String
    Public FFLogig As Integer
    Public FFMethode As Integer
  End Structure
  ''' <summary>
  ''' Seeks and returns Loc, which in binary mode is the position of the last byte before the next
  ''' read. For Pos_Logig that value is the block base M, to which callers add 1-based block
  ''' offsets: with M=1000 the seek goes to 1001, the call returns 1000, and +9 addresses header
  ''' byte 9.
  ''' </summary>
  Public Function SetDataReaderPosition(ByVal pos As FileReaderPosition) As Integer
    Select Case pos
      Case FileReaderPosition.FirstPage_SetFont
        Seek(tFile.FFMethode, 9)
      Case FileReaderPosition.FirstPage_SetFontColor
        Seek(tFile.FFMethode, 17)
      Case FileReaderPosition.Pos_Logig
        Seek(tFile.FFMethode, FileLenghtMethode + 1)
      Case FileReaderPosition.Pos_Methode
        Seek(tFile.FFMethode, 1)
      Case FileReaderPosition.Pos_Picture
        Seek(tFile.FFMethode, FileLenghtMethode + FileLenghtLogig + 1)
    End Select
    Return CInt(Loc(tFile.FFMethode))
  End Function

  ''' <summary>
  ''' Reads the record range of SeiteAktuell from its block, the start at offset 1 and the end at
  ''' offset 5. Example: page 2 with M=1000 reads bytes 1097 and 1101.
  ''' </summary>
  Public Sub SetDataReader_nSTart_nEnde(ByRef nStart As Integer, ByRef nEnde As Integer)
    FileGet(tFile.FFMethode, nStart, FileLenghtMethode + (48 + ((mvarSeiteAktuell - 1) * 48)) + 1)
    FileGet(tFile.FFMethode, nEnde, FileLenghtMethode + (48 + ((mvarSeiteAktuell - 1) * 48)) + 5)
  End Sub

  ''' <summary>
  ''' Reads the int at an absolute byte; the export loops use it to fetch each record's type code.
  ''' </summary>
  Public Sub SetDataReaderPosition(ByVal pos As Integer, ByRef Value As Integer)
    FileGet(tFile.FFMethode, Value, pos)
  End Sub

  Public Function GetDataReaderPosition() As Integer
    Return CInt(Loc(tFile.FFMethode))
  End Function

  ''' <summary>
  ''' Returns in intFont the Methode byte of the most recent font record set on an earlier page, or
  ''' 0. It checks the flag at header byte 9, which the font writers set to 1, scans earlier page
  ''' blocks backwards for the marker at block offset 9, then reads the position stored at block
  ''' offset 29.
  ''' </summary>
  Public Sub SetFontOnPage(ByRef intFont As Integer)
    intFont = 0
    ' Page 1 has no earlier page, so it always yields 0.
    If SeiteAktuell < 2 Then Exit Sub
    FileGet(tFile.FFMethode, intFont, SetDataReaderPosition(FileReaderPosition.Pos_Logig) + 9)
    Dim l_Pos As Integer
    Dim l_Pos2 As Integer
    Dim i As Short
    If intFont = 1 Then
      l_Pos = SetDataReaderPosition(FileReaderPosition.Pos_Logig)
      ' Example, page 3 with M=1000: the scan starts at 1105 (page 2's offset 9), then tries 1057
      ' (page 1), and stops at M+57.
      intFont = l_Pos + ((48 + (((mvarSeiteAktuell - 2) * 48) + 9)))
      ' Files of version 40 or lower mark a page with the int 1; newer files use the short 5678.
      If FileVersion <= 40 Then
        For l_Pos2 = intFont To l_Pos + 48 + 9 Step -48
          FileGet(tFile.FFMethode, l_Pos, l_Pos2)
          If l_Pos = 1 Then Exit For
        Next
        If l_Pos <> 1 Then intFont = 0 : Exit Sub
        ' The 4-byte read leaves Loc at l_Pos2+3, so +17 reaches block offset 29: 1057+3+17 = 1077
        ' = 1000+48+29.
        FileGet(tFile.FFMethode, l_Pos, CInt(Loc(tFile.FFMethode)) + 17)
      Else
        For l_Pos2 = intFont To l_Pos + 48 + 9 Step -48
          FileGet(tFile.FFMethode, i, l_Pos2)
          If i = 5678 Then Exit For
        Next
        If i <> 5678 Then intFont = 0 : Exit Sub
        ' The 2-byte read leaves Loc at l_Pos2+1, so +19 also reaches offset 29: 1057+1+19 = 1077.
        FileGet(tFile.FFMethode, l_Pos, CInt(Loc(tFile.FFMethode)) + 17 + 2)
      End If
      ' intFont ends up as a file position, not as font data.
      FileGet(tFile.FFMethode, intFont, l_Pos)
    Else
      intFont = 0
    End If
  End Sub

  ''' <summary>
  ''' Same scheme as SetFontOnPage for the text colour: the flag is at header byte 17, the marker at
  ''' block offset 17 (old files) or 11 (newer files), and the record position at block offset 37.
  ''' Returns 0 when nothing is found.
  ''' </summary>
  Public Sub SetFontColorOnPage(ByRef intColor As Integer)
    intColor = 0
    If SeiteAktuell < 2 Then Exit Sub
    FileGet(tFile.FFMethode, intColor, SetDataReaderPosition(FileReaderPosition.Pos_Logig) + 17)
    Dim l_Pos As Integer
    Dim l_Pos2 As Integer
    Dim i As Short
    If intColor = 1 Then
      l_Pos = SetDataReaderPosition(FileReaderPosition.Pos_Logig)
      If FileVersion <= 40 Then
        intColor = l_Pos + ((48 + (((mvarSeiteAktuell - 2) * 48) + 17)))
        For l_Pos2 = intColor To l_Pos + 48 + 17 Step -48
          FileGet(tFile.FFMethode, l_Pos, l_Pos2)
          If l_Pos = 1 Then Exit For
        Next
        If l_Pos <> 1 Then intColor = 0 : Exit Sub
        ' Old files: the int read at M+b+17 leaves Loc at M+b+20, and +17 gives M+b+37.
        FileGet(tFile.FFMethode, l_Pos, CInt(Loc(tFile.FFMethode)) + 17)
        FileGet(tFile.FFMethode, intColor, l_Pos)
      Else
        ' Example, page 2 with M=1000: the scan starts at 1059, the short read leaves Loc at 1060,
        ' and +25 gives 1085 = 1000+48+37.
        intColor = l_Pos + ((48 + (((mvarSeiteAktuell - 2) * 48) + 11)))
        For l_Pos2 = intColor To l_Pos + 48 + 11 Step -48
          FileGet(tFile.FFMethode, i, l_Pos2)
          If i = 5678 Then Exit For
        Next
        If i <> 5678 Then intColor = 0 : Exit Sub
        FileGet(tFile.FFMethode, l_Pos, CInt(Loc(tFile.FFMethode)) + 25)
        FileGet(tFile.FFMethode, intColor, l_Pos)
      End If
    End If
  End Sub

  ''' <summary>
  ''' Copies each embedded picture out of the picture block into its own temp file and registers it
  ''' in mvarPicturesRead under its 0-based order.
  ''' </summary>
  Private Sub ExtractPictures()
    ' Version 50 files only write the picture block when pictures exist; older files always have
    ' their count read.
    If FileVersion > 40 AndAlso PictureCount = 0 Then Exit Sub
    Seek(tFile.FFMethode, FileLenghtMethode + FileLenghtLogig + 1)
    Dim nLenght As Integer
    Dim mvarPictureCount As Integer
    ' Record number -1 reads at the current position, right after the seek. The local count
    ' shadows the field, which stays unchanged.
    FileGet(tFile.FFMethode, mvarPictureCount, -1)
    ' And binds tighter than OrElse, so this runs for temp files, or for named files whose trailer
    ' says pictures were saved.
    If FileIsTemp = False And PictureIsSaved = True OrElse FileIsTemp Then
      For l1 As Integer = 0 To mvarPictureCount - 1 Step 1
        Try
          Dim s As String
          FileGet(tFile.FFMethode, nLenght)
          ' A negative length, or one running past the file end, logs an error and stops; pictures
          ' already extracted stay registered.
          If nLenght < 0 OrElse CInt(Loc(tFile.FFMethode)) + nLenght > FileLenght Then
            cFile.ErrorFileWrite(mvarErrFile, "Cant read the Picture from khr-File: The khr-File is corrupt. KHR-Version: " & FileVersion)
            Exit For
          End If
          s = cFile.GetTempName
          mvarPicturesRead.AddValue(s, l1, True)
          Dim l2 As Integer = cFile.OpenFileBinaryGetFreeFile(s, True)
          cFile.FileSplit(tFile.FFMethode, l2, nLenght)
          FileClose(l2)
          l2 = 0
        Catch ex As Exception
          cFile.ErrorFileWrite(mvarErrFile, ex.StackTrace & ": " & ex.TargetSite.ToString & " | khr-Version: " & FileVersion)
          Exit For
        End Try
      Next l1
    End If
  End Sub
  ''' <summary>
  ''' Stores the last Methode byte written at offset 5 of the current page's block, so a page's
  ''' range is start..end inclusive. This must run before NewPageW, which moves to the next block.
  ''' </summary>
  Public Sub EndPageW()
    FilePut(tFile.FFLogig, CInt(Loc(tFile.FFMethode)), 48 + ((mvarSeitenzahl - 1) * 48) + 5)
  End Sub

  Public Sub NewPageW()
    mvarSeitenzahl = mvarSeitenzahl + 1
    Call WriteByteNeueSeiteW()
  End Sub
  ''' <summary>
  ''' Closes the last page the same way EndPageW does, then finalises; both file numbers are 0
  ''' afterwards.
  ''' </summary>
  Public Sub EndPrintW()
    Dim i As Integer
    i = 48 + ((mvarSeitenzahl - 1) * 48) + 5
    FilePut(tFile.FFLogig, CInt(Loc(tFile.FFMethode)), i)
    EndFileSaveAndCloseW()
    mvarSeitenzahl = mvarSeitenzahl
  End Sub
  ''' <summary>
  ''' Final layout is [records 1..M][Logig copy, L bytes][picture block][50-byte trailer]. M and L
  ''' are measured before anything is appended.
  ''' </summary>
  Private Sub EndFileSaveAndCloseW()
    ' Schreibt die Werte aus der Logig-File in die Methode-File
    ' DateiLöscht die Logig-File
    Dim FileLogig As UInteger
    Dim FileMethode As UInteger
    Dim FilePicture As UInteger
    FileMethode = LOF(tFile.FFMethode) ' Size of FFMehode '
    FileLogig = LOF(tFile.FFLogig) ' Size of FFLogig '
    Dim s As String
    Dim FFPicture As Integer
    Dim Value As Integer
    ' The Logig file consists only of 48-byte units, so it copies in whole 4-byte reads;
    ' position-less FilePut appends after the last record.
    For l1 As Integer = 1 To CInt(FileLogig) Step 4
      FileGet(tFile.FFLogig, Value, l1)
      FilePut(tFile.FFMethode, Value)
    Next l1
    ' Picture block: the count, then for each picture its length and raw bytes, the layout
    ' ExtractPictures reads back.
    If PictureCount > 0 Then
      FilePut(tFile.FFMethode, PictureCount)
      For l1 As Integer = 1 To PictureCount Step 1
        s = mvarPicturesWrite.GetValueName(l1)
        FilePicture = FileLen(s)
        FilePut(tFile.FFMethode, CInt(FilePicture))
        FFPicture = cFile.OpenFileBinaryGetFreeFile(s, False)
        cFile.FileSplit(FFPicture, tFile.FFMethode, FilePicture)
        FileClose(FFPicture)
        FFPicture = 0
      Next l1
    End If
    ' A 10-character tag plus 10 ints makes 50 bytes, which is why FileVersion seeks to length-49
    ' and GetFileHeader to length-39.
    FilePut(tFile.FFMethode, "khpe50.000", , True)
    FilePut(tFile.FFMethode, CInt(FileMethode))
    FilePut(tFile.FFMethode, CInt(FileLogig))
    FilePut(tFile.FFMethode, mvarCPrinter.PaperSizeInteger)
    FilePut(tFile.FFMethode, CInt(mvarCPrinter.DefaultPageSettings.PrinterResolution.Kind))
    FilePut(tFile.FFMethode, CInt(mvarCPrinter.PaperOrientation))
    FilePut(tFile.FFMethode, PictureCount)
    ' Stored divided by 10, for example 2970 becomes 297.
    FilePut(tFile.FFMethode, CInt(mvarCPrinter.PaperSizeYzmm / 10))
    FilePut(tFile.FFMethode, CInt(mvarCPrinter.PaperSizeXzmm / 10))
    If PictureCount > 0 Then
      FilePut(tFile.FFMethode, -1)
    Else
      FilePut(tFile.FFMethode, 0)
    End If
    FilePut(tFile.FFMethode, -3)
    FileClose(tFile.FFLogig)
    tFile.FFLogig = 0
    FileClose(tFile.FFMethode)
    tFile.FFMethode = 0
    ' Records the final length, then deletes the Logig temp file.
    mvarDateigröße = FileLen(tFile.FileMethode)
    cFile.KillFile(tFile.FileLogig)
  End Sub
  ''' <summary>
  ''' Writes a 48-byte page block: offset 1 start, 5 end, 9 the value 24680, 13 orientation, 17 X,
  ''' 21 Y, 25/27/29/31 margin shorts, 33 paper size, 35 the short 26, and 37 to 48 three zero ints.
  ''' </summary>
  Private Sub WriteByteNeueSeiteW()
    ' The page count at header byte 1 is rewritten for each page, so it always equals the number
    ' of blocks.
    FilePut(tFile.FFLogig, mvarSeitenzahl, 1)
    Dim i As Integer
    ' Example, page 2: 48+48+1 = 97, so the block covers bytes 97 to 144.
    i = 48 + ((mvarSeitenzahl - 1) * 48) + 1
    ' Loc+1 is the next byte to be written in the Methode file, which is the first byte of this
    ' page's first record.
    FilePut(tFile.FFLogig, CInt(Loc(tFile.FFMethode)) + 1, i)
    ' Placeholder for the end, filled in by EndPageW or EndPrintW.
    FilePut(tFile.FFLogig, 0)
    ' Offsets 9 and 11 are later overwritten by the font and colour markers when those are set on
    ' the page.
    FilePut(tFile.FFLogig, 24680)
    FilePut(tFile.FFLogig, CInt(mvarCPrinter.PaperOrientation))
    FilePut(tFile.FFLogig, CInt(mvarCPrinter.PaperSizeXzmm))
    FilePut(tFile.FFLogig, CInt(mvarCPrinter.PaperSizeYzmm))
    FilePut(tFile.FFLogig, CShort(mvarCPrinter.RandLinks))
    FilePut(tFile.FFLogig, CShort(mvarCPrinter.RandRechts))
    FilePut(tFile.FFLogig, CShort(mvarCPrinter.RandOben))
    FilePut(tFile.FFLogig, CShort(mvarCPrinter.RandUnten))
    FilePut(tFile.FFLogig, CShort(mvarCPrinter.PaperSizeInteger))
    FilePut(tFile.FFLogig, CShort(26))
    ' Offset 37 later receives the colour record position from sSetFontColorW.
    For l1 As Integer = 1 To 3
      FilePut(tFile.FFLogig, 0)
    Next l1
  End Sub

  ''' <summary>
  ''' Sets the font flag, marks the page block and records the position, then writes code 1204, the
  ''' name length, the name characters, then size, bold, italic and underline as ints.
  ''' </summary>
  Public Sub sSetFontEasyW(ByVal FontName As String, ByVal Size As Integer, Optional ByVal Bold As Byte = 0, Optional ByVal Italic As Byte = 0, Optional ByVal Underline As Byte = 0)
    Dim i As Integer
    ' In VB, Nothing = "" is True, so a null name also becomes ARIAL.
    If FontName = "" Then FontName = "ARIAL"
    i = 48 + ((mvarSeitenzahl - 1) * 48)
    FilePut(tFile.FFLogig, 1, 9)
    FilePut(tFile.FFLogig, 5678S, i + 9)
    ' A later font call on the same page overwrites this position, so the last one wins for
    ' SetFontOnPage.
    FilePut(tFile.FFLogig, CInt(Loc(tFile.FFMethode)) + 1, i + 29)
    Call WriteFile(tFile.FFMethode, 1204)
    Call WriteFile(tFile.FFMethode, FontName.Length)
    Call WriteFile(tFile.FFMethode, FontName)
    Call WriteFile(tFile.FFMethode, Size)
    Call WriteFile(tFile.FFMethode, CInt(Bold))
    Call WriteFile(tFile.FFMethode, CInt(Italic))
    Call WriteFile(tFile.FFMethode, CInt(Underline))
  End Sub

  ''' <summary>
  ''' Same bookkeeping as sSetFontEasyW, with code 1200 followed by six ints; it always returns
  ''' True.
  ''' </summary>
  Public Function sSetFontW(ByVal FontName As String, ByVal Height As Integer, ByVal Escapement As Integer, ByVal Weight As Integer, ByVal Italic As Integer, ByVal Underline As Integer, ByVal StrikeOut As Integer) As Boolean
    Dim i As Integer
    If FontName = "" Then FontName = "ARIAL"
    ' Only one wrap is applied: 4500 becomes 900, but 7300 becomes 3700.
    If Escapement >= 3600 Then Escapement = Escapement - 3600
    i = 48 + ((mvarSeitenzahl - 1) * 48)
    FilePut(tFile.FFLogig, 1, 9)
    FilePut(tFile.FFLogig, 5678S, i + 9)
    FilePut(tFile.FFLogig, CInt(Loc(tFile.FFMethode)) + 1, i + 29)
    Call WriteFile(tFile.FFMethode, 1200)
    Call WriteFile(tFile.FFMethode, FontName.Length)
    Call WriteFile(tFile.FFMethode, FontName)
    Call WriteFile(tFile.FFMethode, Height)
    Call WriteFile(tFile.FFMethode, Escapement)
    Call WriteFile(tFile.FFMethode, Weight)
    Call WriteFile(tFile.FFMethode, Italic)
    Call WriteFile(tFile.FFMethode, Underline)
    Call WriteFile(tFile.FFMethode, StrikeOut)
    Return True
  End Function

  ''' <summary>
  ''' Sets the flag at header byte 17, the 5678 marker at block offset 11 and the record position at
  ''' offset 37, then writes code 1208 and the colour.
  ''' </summary>
  Public Function sSetFontColorW(ByVal Color As Integer) As Boolean
    Dim i As Integer
    i = 48 + ((mvarSeitenzahl - 1) * 48)
    FilePut(tFile.FFLogig, 1, 17)
    FilePut(tFile.FFLogig, 5678S, i + 11)
    FilePut(tFile.FFLogig, CInt(Loc(tFile.FFMethode)) + 1, i + 37)
    Call WriteFile(tFile.FFMethode, 1208)
    Call WriteFile(tFile.FFMethode, Color)
    Return True
  End Function

  ''' <summary>
  ''' The table markers are a bare code with no payload; ExportToFile turns them into text lines.
  ''' </summary>
  Public Sub pTableStartW()
    Call WriteFile(tFile.FFMethode, 12)
  End Sub

  Public Sub pTableEndW()
    Call WriteFile(tFile.FFMethode, 13)
  End Sub

  Public Sub pTableNewLineW()
    Call WriteFile(tFile.FFMethode, 14)
  End Sub

  ''' <summary>
  ''' The string goes in without a length prefix, so the length int must come first; ReadKhrString
  ''' uses it to size the buffer.
  ''' </summary>
  Public Sub pDrawPageNumber(ByVal Text As String, ByVal X As Integer, ByVal Y As Integer, ByVal Format As Integer)
    Call WriteFile(tFile.FFMethode, 10)
    Call WriteFile(tFile.FFMethode, Text.Length)
    Call WriteFile(tFile.FFMethode, Text)
    Call WriteFile(tFile.FFMethode, X)
    Call WriteFile(tFile.FFMethode, Y)
    Call WriteFile(tFile.FFMethode, Format)
  End Sub

  Public Sub pTextOutW(ByVal Text As String, ByVal X As Integer, ByVal Y As Integer, ByVal Format As Integer)
    Call WriteFile(tFile.FFMethode, 4)
    Call WriteFile(tFile.FFMethode, Text.Length)
    Call WriteFile(tFile.FFMethode, Text)
    Call WriteFile(tFile.FFMethode, X)
    Call WriteFile(tFile.FFMethode, Y)
    Call WriteFile(tFile.FFMethode, Format)
  End Sub

  ''' <summary>
  ''' Len(Text) equals Text.Length for non-null text, giving the same layout as pTextOutW.
  ''' </summary>
  Public Function pDrawTextW(ByVal Text As String, ByVal Left As Integer, ByVal Top As Integer, ByVal Right As Integer, ByVal Bottom As Integer, ByVal Format As Integer) As Boolean
    Call WriteFile(tFile.FFMethode, 8)
    Call WriteFile(tFile.FFMethode, Len(Text))
    Call WriteFile(tFile.FFMethode, Text)
    Call WriteFile(tFile.FFMethode, Left)
    Call WriteFile(tFile.FFMethode, Top)
    Call WriteFile(tFile.FFMethode, Right)
    Call WriteFile(tFile.FFMethode, Bottom)
    Call WriteFile(tFile.FFMethode, Format)
    Return True
  End Function

  Public Function pLineXW(ByVal Style As Integer, ByVal Width As Integer, ByVal Color As Integer, ByVal Top As Integer, ByVal X1 As Integer, ByVal X2 As Integer) As Boolean
    Call WriteFile(tFile.FFMethode, 104)
    Call WriteFile(tFile.FFMethode, Style)
    Call WriteFile(tFile.FFMethode, Width)
    Call WriteFile(tFile.FFMethode, Color)
    Call WriteFile(tFile.FFMethode, Top)
    Call WriteFile(tFile.FFMethode, X1)
    Call WriteFile(tFile.FFMethode, X2)
    Return True
  End Function

  Public Function pLineYW(ByVal Style As Integer, ByVal Width As Integer, ByVal Color As Integer, ByVal Left As Integer, ByVal Y1 As Integer, ByVal Y2 As Integer) As Boolean
    Call WriteFile(tFile.FFMethode, 108)
    Call WriteFile(tFile.FFMethode, Style)
    Call WriteFile(tFile.FFMethode, Width)
    Call WriteFile(tFile.FFMethode, Color)
    Call WriteFile(tFile.FFMethode, Left)
    Call WriteFile(tFile.FFMethode, Y1)
    Call WriteFile(tFile.FFMethode, Y2)
    Return True
  End Function

  Public Function pLineXYW(ByVal Style As Integer, ByVal Width As Integer, ByVal Color As Integer, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer) As Boolean
    Call WriteFile(tFile.FFMethode, 112)
    Call WriteFile(tFile.FFMethode, Style)
    Call WriteFile(tFile.FFMethode, Width)
    Call WriteFile(tFile.FFMethode, Color)
    Call WriteFile(tFile.FFMethode, X1)
    Call WriteFile(tFile.FFMethode, Y1)
    Call WriteFile(tFile.FFMethode, X2)
    Call WriteFile(tFile.FFMethode, Y2)
    Return True
  End Function
  ''' <summary>
  ''' Same layout as pLineXYW under code 116.
  ''' </summary>
  Public Function pLineXYPreviewW(ByVal Style As Integer, ByVal Width As Integer, ByVal Color As Integer, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer) As Boolean
    Call WriteFile(tFile.FFMethode, 116)
    Call WriteFile(tFile.FFMethode, Style)
    Call WriteFile(tFile.FFMethode, Width)
    Call WriteFile(tFile.FFMethode, Color)
    Call WriteFile(tFile.FFMethode, X1)
    Call WriteFile(tFile.FFMethode, Y1)
    Call WriteFile(tFile.FFMethode, X2)
    Call WriteFile(tFile.FFMethode, Y2)
    Return True
  End Function
  ''' <summary>
  ''' Writes ColorLine before Color, the reverse of pRectangleW; ExportToPdf swaps them back.
  ''' </summary>
  Public Function pEllipseW(ByVal xLeft As Integer, ByVal xTop As Integer, ByVal xRight As Integer, ByVal xBottom As Integer, ByVal Color As Integer, ByVal ColorLine As Integer) As Boolean
    Call WriteFile(tFile.FFMethode, 120)
    Call WriteFile(tFile.FFMethode, xLeft)
    Call WriteFile(tFile.FFMethode, xTop)
    Call WriteFile(tFile.FFMethode, xRight)
    Call WriteFile(tFile.FFMethode, xBottom)
    Call WriteFile(tFile.FFMethode, ColorLine)
    Call WriteFile(tFile.FFMethode, Color)
    Return True
  End Function

  Public Function pRectangleW(ByVal rLeft As Integer, ByVal rTop As Integer, ByVal rRight As Integer, ByVal rBottom As Integer, ByVal Color As Integer, ByVal ColorLine As Integer) As Boolean
    Call WriteFile(tFile.FFMethode, 124)
    Call WriteFile(tFile.FFMethode, rLeft)
    Call WriteFile(tFile.FFMethode, rTop)
    Call WriteFile(tFile.FFMethode, rRight)
    Call WriteFile(tFile.FFMethode, rBottom)
    Call WriteFile(tFile.FFMethode, Color)
    Call WriteFile(tFile.FFMethode, ColorLine)
    Return True
  End Function

  ''' <summary>
  ''' Stores the path passed through cString.funcKryp with True and 5, then six ints. It counts the
  ''' picture and registers the source file so EndFileSaveAndCloseW embeds it.
  ''' </summary>
  Public Function pPictureW(ByVal File As String, ByVal Index As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal maxWidth As Integer, ByVal maxHeight As Integer, ByVal Align As Integer, ByVal Delete As Boolean) As Boolean
    Dim s As String = cString.funcKryp(File, True, 5)
    Call WriteFile(tFile.FFMethode, 160)
    Call WriteFile(tFile.FFMethode, s.Length)
    Call WriteFile(tFile.FFMethode, s)
    Call WriteFile(tFile.FFMethode, Index)
    Call WriteFile(tFile.FFMethode, X)
    Call WriteFile(tFile.FFMethode, Y)
    Call WriteFile(tFile.FFMethode, maxWidth)
    Call WriteFile(tFile.FFMethode, maxHeight)
    Call WriteFile(tFile.FFMethode, Align)
    mvarPictureCount = mvarPictureCount + 1
    mvarPicturesWrite.AddValue(File, Index, Delete)
    Return True
  End Function
  ''' <summary>
  ''' The WriteFile overloads write at the current position.
  ''' </summary>
  Public Sub WriteFile(ByVal Number As Integer, ByRef Value As Byte)
    FilePut(Number, Value)
  End Sub
  Public Sub WriteFile(ByVal Number As Integer, ByRef Value As Short)
    FilePut(Number, Value)
  End Sub
  Public Sub WriteFile(ByVal Number As Integer, ByRef Value As Integer)
    FilePut(Number, Value)
  End Sub
  Public Sub WriteFile(ByVal Number As Integer, ByRef Value As Boolean)
    FilePut(Number, Value)
  End Sub
  ''' <summary>
  ''' Fixed-length string write: the characters only, with no length prefix.
  ''' </summary>
  Public Sub WriteFile(ByVal Number As Integer, ByRef Value As String)
    FilePut(Number, Value, , True)
  End Sub

  Public Sub GetFile(ByVal Number As Integer, ByRef Value As Byte)
    FileGet(Number, Value)
  End Sub
  Public Sub GetFile(ByVal Number As Integer, ByRef Value As Short)
    FileGet(Number, Value)
  End Sub
  Public Sub GetFile(ByVal Number As Integer, ByRef Value As Integer)
    FileGet(Number, Value)
  End Sub
  ''' <summary>
  ''' Reads as many characters as Value already holds, so the caller must size it first.
  ''' </summary>
  Public Sub GetFile(ByVal Number As Integer, ByRef Value As String)
    FileGet(Number, Value, , True)
  End Sub

  ReadOnly Property FileLenghtLogig() As Long
    Get
      FileLenghtLogig = mvarDateigrößeLogig
    End Get
  End Property

  ReadOnly Property FileLenghtMethode() As Long
    Get
      FileLenghtMethode = mvarDateigrößeMethode
    End Get
  End Property

  ''' <summary>
  ''' The setter also makes this the Methode path, the file that is read and exported.
  ''' </summary>
  Property FileName() As String
    Get
      FileName = mvarFilename
    End Get
    Set(ByVal Value As String)
      mvarFilename = Value
      tFile.FileMethode = Value
    End Set
  End Property

  ''' <summary>
  ''' Reads the 10-character tag at the start of the trailer once and caches the number; -1 means
  ''' unknown or unreadable.
  ''' </summary>
  ReadOnly Property FileVersion() As Single
    Get
      'Nicht verändern!
      If mvarVersion <> 0 Then Return mvarVersion
      Dim bOkay As Boolean
      Dim l2 As Integer
      Try
        Dim ss As String = Space(10)
        Dim l3 As Integer = CInt(FileLen(FileName))
        l2 = cFile.OpenFileBinaryGetFreeFile(FileName, False)
        Seek(l2, l3 - 49)
        FileGet(l2, ss, , True)
        FileClose(l2)
        l2 = 0
        If ss = "khpe.dll20" Or ss = "khpe20.168" Or ss = "khpe21.000" Or ss = "khpe21.012" Or ss = "khpe40.000" Or ss = "khpe50.000" Then bOkay = True
        If bOkay Then
          ' Examples: "khpe.dll20" becomes "dll20", then "20", giving 20; "khpe21.012" becomes
          ' "21.012", giving 21.012.
          ss = ss.Replace("khpe.", "")
          ss = ss.Replace("khpe", "")
          ss = ss.Replace("dll", "")
          mvarVersion = CSng(Val(ss))
        Else
          mvarVersion = -1
        End If
      Catch ex As Exception
        If l2 <> 0 Then FileClose(l2)
        mvarVersion = -1
      End Try
      Return mvarVersion
    End Get
  End Property
  ReadOnly Property PaperBin() As Integer
    Get
      PaperBin = mvarPaperBin
    End Get
  End Property

  ReadOnly Property PaperOrientation() As KHPE.PrinterOrientation
    Get
      PaperOrientation = mvarOrientation ' vbPRORPortrait (1) or vbPRORLandscape (2)
    End Get
  End Property

  ReadOnly Property PaperSize() As Integer
    Get
      PaperSize = mvarPaperSize
    End Get
  End Property

  ReadOnly Property PaperXzmm() As Integer
    Get
      PaperXzmm = mvarPaperXzmm
    End Get
  End Property

  ReadOnly Property PaperYzmm() As Integer
    Get
      PaperYzmm = mvarPaperYzmm
    End Get
  End Property

  ReadOnly Property PictureCount() As Integer
    Get
      PictureCount = mvarPictureCount
    End Get
  End Property

  ReadOnly Property PictureIsSaved() As Boolean
    Get
      PictureIsSaved = mvarPictureIsSaved
    End Get
  End Property

  ReadOnly Property Quality() As Integer
    Get
      Quality = mvarPaperQuality
    End Get
  End Property

  ReadOnly Property RandLinks() As Integer
    Get
      RandLinks = mvarRandLinks
    End Get
  End Property

  ReadOnly Property RandOben() As Integer
    Get
      RandOben = mvarRandOben
    End Get
  End Property

  ReadOnly Property RandRechts() As Integer
    Get
      RandRechts = mvarRandRechts
    End Get
  End Property

  ReadOnly Property RandUnten() As Integer
    Get
      RandUnten = mvarRandUnten
    End Get
  End Property

  ReadOnly Property Seitenzahl() As Integer
    Get
      Seitenzahl = mvarSeitenzahl
    End Get
  End Property

  ''' <summary>
  ''' For files above version 40, reads SeiteAktuell's orientation (offset 13), X (17), Y (21) and
  ''' paper size short (33). With SetPrinter it then adjusts the shared printer to match.
  ''' </summary>
  Public Sub GetPageSize(ByVal SetPrinter As Boolean)
    If FileVersion > 40 Then
      Call OpenReport_SetFFMethode()
      Dim intOrienation As Integer
      FileGet(tFile.FFMethode, intOrienation, FileLenghtMethode + (48 + ((SeiteAktuell - 1) * 48)) + 13)
      FileGet(tFile.FFMethode, mvarPaperXzmm, FileLenghtMethode + (48 + ((SeiteAktuell - 1) * 48)) + 17)
      FileGet(tFile.FFMethode, mvarPaperYzmm, FileLenghtMethode + (48 + ((SeiteAktuell - 1) * 48)) + 21)
      Dim s As Short
      FileGet(tFile.FFMethode, s, FileLenghtMethode + (48 + ((SeiteAktuell - 1) * 48)) + 33)
      mvarPaperSize = s
      ' Any value other than 1 counts as Landscape.
      If intOrienation = 1 Then mvarOrientation = KHPE.PrinterOrientation.Portrait Else mvarOrientation = KHPE.PrinterOrientation.Landscape
      If SetPrinter Then
        ' Only closed when SetPrinter is set; without it the export keeps reading from the open
        ' file.
        FileClose(tFile.FFMethode)
        tFile.FFMethode = 0
      End If
    End If
    If Not SetPrinter Then Exit Sub
    ' The printer is changed only on a mismatch, and the size and margins are then copied back
    ' from it.
    If mvarPaperSize <> mvarCPrinter.PaperSizeInteger Then
      mvarCPrinter.C_SetPrinterPapersize(mvarPaperSize, 0, 0)
      mvarPaperXzmm = CInt(mvarCPrinter.PaperSizeXzmm)
      mvarPaperYzmm = CInt(mvarCPrinter.PaperSizeYzmm)
      mvarRandLinks = CInt(mvarCPrinter.RandLinks)
      mvarRandOben = CInt(mvarCPrinter.RandOben)
      mvarRandRechts = CInt(mvarCPrinter.RandRechts)
      mvarRandUnten = CInt(mvarCPrinter.RandUnten)
    End If
    If mvarOrientation <> mvarCPrinter.PaperOrientation Then
      mvarCPrinter.C_PrinterSetOrientation(mvarOrientation)
      mvarPaperXzmm = CInt(mvarCPrinter.PaperSizeXzmm)
      mvarPaperYzmm = CInt(mvarCPrinter.PaperSizeYzmm)
      mvarRandLinks = CInt(mvarCPrinter.RandLinks)
      mvarRandOben = CInt(mvarCPrinter.RandOben)
      mvarRandRechts = CInt(mvarCPrinter.RandRechts)
      mvarRandUnten = CInt(mvarCPrinter.RandUnten)
    End If
  End Sub

  ''' <summary>
  ''' Parses the trailer ints in the order EndFileSaveAndCloseW writes them, then reads the page
  ''' count from header byte 1 of the Logig block; returns False if the file can't be opened or
  ''' read.
  ''' </summary>
  Public Function GetFileHeader() As Boolean
    Dim ff As Integer
    Try
      mvarDateigröße = CInt(FileLen(FileName))
      ff = cFile.OpenFileBinaryGetFreeFile(FileName, False)
    Catch ex As Exception
    End Try
    ' If opening threw, ff is still 0 (Nothing for Integer).
    If ff = Nothing Then Return False
    Try
      ' length-39 skips the 10-character tag.
      Seek(ff, mvarDateigröße - 39)
      Dim i As Integer
      FileGet(ff, i)
      mvarDateigrößeMethode = i
      FileGet(ff, i)
      mvarDateigrößeLogig = i
      FileGet(ff, i)
      mvarPaperSize = i
      FileGet(ff, i)
      mvarPaperBin = i
      FileGet(ff, i)
      mvarOrientation = CType(i, KHPE.PrinterOrientation)
      FileGet(ff, i)
      mvarPictureCount = i
      FileGet(ff, i)
      ' Multiplying by 10 reverses the division made when the trailer was written.
      mvarPaperYzmm = i * 10
      FileGet(ff, i)
      mvarPaperXzmm = i * 10
      FileGet(ff, i)
      mvarPictureIsSaved = CBool(i)
      FileGet(ff, i)
      If i <> &H12D687 Then mvarPaperQuality = i
      FileGet(ff, i, mvarDateigrößeMethode + 1)
      mvarSeitenzahl = i
      FileGet(ff, i, mvarDateigrößeMethode + 5)
      Dim s As Short
      FileGet(ff, s, mvarDateigrößeMethode + 29)
      mvarRandLinks = s
      FileGet(ff, s, mvarDateigrößeMethode + 33)
      mvarRandOben = s
      FileGet(ff, s, mvarDateigrößeMethode + 31)
      mvarRandRechts = s
      FileGet(ff, s, mvarDateigrößeMethode + 35)
      mvarRandUnten = s
      FileClose(ff)
      ff = 0
      ' RandLinks and the other margin properties end up reporting the printer's current margins.
      mvarRandLinks = CInt(mvarCPrinter.RandLinks)
      mvarRandOben = CInt(mvarCPrinter.RandOben)
      mvarRandRechts = CInt(mvarCPrinter.RandRechts)
      mvarRandUnten = CInt(mvarCPrinter.RandUnten)
      Return True
    Catch ex As Exception
      If ff <> 0 Then FileClose(ff)
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Writes a plain-text dump of each page's text records to FileDest. Shape and font records are
  ''' read only so the read position moves past them; returns False on the first read error.
  ''' </summary>
  Public Function ExportToFile(ByVal FileDest As String) As Boolean
    Dim sP As String = ""
    Call OpenReport_SetFFMethode()
    Dim m_Stream As New cStream()
    m_Stream.FileOpen(FileDest)
    Dim i_DrawText1 As Integer, i_DrawText2 As Integer, i_width As Integer, i_height As Integer, l_Format As Integer, l_Color As Integer
    Dim l_Type As Integer, l_Escapement As Integer, l_Len As Integer
    Dim l_BackgroundType As Integer, l_Background As Integer
    Dim l_FontName As Integer, l_PaperSize As Integer
    Dim l_DrawText As Integer
    Dim l_IntPage As Integer
    Dim l_Readerpos As cConst.KhrTypes
    Dim l_Startpos As Integer, l_nEnde As Integer, l_nPos As Integer, l_lPos As Integer
    For l_IntPage = 1 To Me.Seitenzahl
      SeiteAktuell = l_IntPage
      Call SetDataReader_nSTart_nEnde(l_Startpos, l_nEnde)
      Try
        ' l_nPos is reset to Loc after each record, so Next lands on the following record's first
        ' byte; the loop ends after the page's last byte.
        For l_nPos = l_Startpos To l_nEnde
          ' Keeps the UI responsive during long exports.
          Application.DoEvents()
          Call SetDataReaderPosition(l_nPos, l_lPos)
          l_Readerpos = CType(l_lPos, cConst.KhrTypes)
          Select Case l_Readerpos
            ' Writer codes below 100 are text and table records, 100 to 400 are shapes and
            ' pictures, and higher codes are font records.
            Case Is < 100
              Select Case l_Readerpos
                Case cConst.KhrTypes.TextOut
                  Call ReadKhr(sP, l_Len, i_DrawText1, i_DrawText2, l_Format)
                  m_Stream.Append_vbCrLf(sP)
                Case cConst.KhrTypes.DrawText
                  Call ReadKhr(sP, l_Len, i_DrawText1, i_DrawText2, l_Format, i_width, i_height)
                  m_Stream.Append_vbCrLf(sP)
                Case cConst.KhrTypes.DrawPageNumber
                  Call ReadKhr(sP, l_Len, i_DrawText1, i_DrawText2, l_Format)
                  m_Stream.Append_vbCrLf(sP & " " & l_IntPage.ToString)
                Case cConst.KhrTypes.TableStart
                  m_Stream.Append_vbCrLf("<Table Start>")
                Case cConst.KhrTypes.TableEnd
                  m_Stream.Append_vbCrLf("<Table End>")
                Case cConst.KhrTypes.TableNewRow
                  m_Stream.Append_vbCrLf("<Table NewRow>")
              End Select
            Case 100 To 400
              Select Case l_Readerpos
                Case cConst.KhrTypes.LineX
                  Call ReadKhr(l_DrawText, i_DrawText1, i_DrawText2, i_width, i_height, l_Format)
                Case cConst.KhrTypes.LineY
                  Call ReadKhr(l_DrawText, i_DrawText1, i_DrawText2, i_width, i_height, l_Format)
                Case cConst.KhrTypes.LineXY_Selection, cConst.KhrTypes.LineXY_Selection2, cConst.KhrTypes.LineXY_Selection3, cConst.KhrTypes.LineXY_Selection4, cConst.KhrTypes.LineXY_Selection5
                  Call ReadKhr(l_DrawText, i_DrawText1, i_DrawText2, i_width, i_height, l_Format, l_Color)
                Case cConst.KhrTypes.Ellipse
                  Call ReadKhr(l_DrawText, i_DrawText1, i_DrawText2, i_width, i_height, l_Format)
                Case cConst.KhrTypes.Rectangel
                  Call ReadKhr(l_DrawText, i_DrawText1, i_DrawText2, i_width, i_height, l_Format)
                Case cConst.KhrTypes.Picture
                  Call ReadKhr(sP, l_Len, i_DrawText1, i_DrawText2, l_Format, i_width, i_height, l_Color)
                Case cConst.KhrTypes.PictureObject ' Ist für weiteres geplant '
                  Call ReadKhr(l_DrawText, i_DrawText1, i_DrawText2, i_width, i_height, l_Format)
              End Select

            Case Else
              Select Case l_Readerpos
                Case cConst.KhrTypes.SetFonrEasy
                  Call ReadKhr(sP, l_FontName, l_PaperSize, l_Type, l_Background, l_BackgroundType)
                Case cConst.KhrTypes.SetFont
                  Call ReadKhr(sP, l_FontName, i_DrawText2, i_width, l_Format, l_Escapement, l_Background, l_BackgroundType)
                Case cConst.KhrTypes.SetFontColor
                  Call ReadKhr(i_DrawText1)
              End Select
          End Select
          l_nPos = CInt(Loc(tFile.FFMethode))
        Next
      Catch Ex As Exception
        Call cFile.ErrorFileWrite(mvarErrFile, Ex.StackTrace & ": " & Ex.TargetSite.ToString)
        Try
          FileClose(tFile.FFMethode)
          tFile.FFMethode = 0
        Catch Exx As Exception
        End Try
        m_Stream.Dispose()
        Return False
      End Try
    Next
    FileClose(tFile.FFMethode)
    tFile.FFMethode = 0
    m_Stream.Dispose()
    m_Stream = Nothing
    Return True
  End Function

  ''' <summary>
  ''' Renders every page into a PDF through cWritePdf, using each page's own paper size for version
  ''' 50 files; returns False if the PDF can't be created or a read fails.
  ''' </summary>
  Public Function ExportToPdf(ByVal s As cStructure) As Boolean
    Dim l_Type As Integer, l_Escapement As Integer, l_Background As Integer
    Dim l_BackgroundType As Integer, l_FontName As Integer, l_PaperSize As Integer
    Dim m_PdfStream As New cWritePdf
    m_PdfStream.FileName = s.T_LogigStructure.PdfStructure.FileNative
    m_PdfStream.Author = s.T_LogigStructure.PdfStructure.Author
    m_PdfStream.Title = s.T_LogigStructure.PdfStructure.Title
    m_PdfStream.Compress = s.T_LogigStructure.PdfStructure.Compress
    Dim sP As String = ""
    Call OpenReport_SetFFMethode()
    SeiteAktuell = 1
    GetPageSize(False)
    ' Example: 2100 becomes 210 mm.
    m_PdfStream.PaperXmm = CSng(PaperXzmm / 10)
    m_PdfStream.PaperYmm = CSng(PaperYzmm / 10)
    m_PdfStream.Compress = s.T_LogigStructure.PdfStructure.Compress
    If Not m_PdfStream.C_PdfCreate() Then
      m_PdfStream = Nothing
      Call CloseMethode()
      Return False
    End If
    Dim l_IntPage As Integer
    Dim i_DrawText1 As Integer, i_DrawText2 As Integer, i_width As Integer, i_height As Integer, l_Format As Integer, l_Color As Integer
    Dim l_DrawText As Integer, l_lPos As Integer, l_nPos As Integer, l_nEnde As Integer, l_Startpos As Integer, l_Readerpos As cConst.KhrTypes
    Dim l_Y1 As Integer, l_Y2 As Integer, l_X1 As Integer, l_X2 As Integer, l_EllipseColor As Integer, l_DrawColor As Integer
    Dim i_pic As Integer
    For l_IntPage = 1 To Seitenzahl
      SeiteAktuell = l_IntPage
      GetPageSize(False)
      m_PdfStream.PaperXmm = CSng(PaperXzmm / 10)
      m_PdfStream.PaperYmm = CSng(PaperYzmm / 10)
      Call SetDataReader_nSTart_nEnde(l_Startpos, l_nEnde)
      If l_IntPage > 1 Then m_PdfStream.NewPage()
      Try
        ' Each page starts from Arial 10 in black before its own font records apply.
        m_PdfStream.sSetFontEasy("ARIAL", 10, 0, 0, 0)
        m_PdfStream.sSetFontColor(0)
        For l_nPos = l_Startpos To l_nEnde
          Application.DoEvents()
          Call SetDataReaderPosition(l_nPos, l_lPos)
          l_Readerpos = CType(l_lPos, cConst.KhrTypes)
          Select Case l_Readerpos
            Case Is < 100
              Select Case l_Readerpos
                Case cConst.KhrTypes.TextOut
                  ' The length goes into i_DrawText2, which the Y value then overwrites, since
                  ' both ByRef arguments are the same variable.
                  Call ReadKhr(sP, i_DrawText2, i_DrawText1, i_DrawText2, l_Format)
                  m_PdfStream.pTextOut(sP, i_DrawText1, i_DrawText2, l_Format)
                Case cConst.KhrTypes.DrawText
                  Call ReadKhr(sP, i_DrawText2, i_DrawText1, i_DrawText2, l_Format, i_width, i_height)
                  m_PdfStream.pDrawText(sP, i_DrawText1, i_DrawText2, l_Format, i_width, i_height)
                Case cConst.KhrTypes.DrawPageNumber
                  Call ReadKhr(sP, i_DrawText2, i_DrawText1, i_DrawText2, l_Format)
                  m_PdfStream.pTextOut(sP & " " & l_IntPage.ToString, i_DrawText1, i_DrawText2, l_Format)
                Case cConst.KhrTypes.TableStart
                Case cConst.KhrTypes.TableNewRow
                Case cConst.KhrTypes.TableEnd
              End Select
            Case 100 To 400
              Select Case l_Readerpos
                Case cConst.KhrTypes.LineX
                  Call ReadKhr(i_DrawText1, i_DrawText2, i_width, i_height, l_Format, l_DrawColor)
                  m_PdfStream.pLineX(i_DrawText1, i_DrawText2, i_width, i_height, l_Format, l_DrawColor)
                Case cConst.KhrTypes.LineY
                  Call ReadKhr(i_DrawText1, i_DrawText2, i_width, i_height, l_Format, l_DrawColor)
                  m_PdfStream.pLineY(i_DrawText1, i_DrawText2, i_width, i_height, l_Format, l_DrawColor)
                Case cConst.KhrTypes.LineXY_Selection, cConst.KhrTypes.LineXY_Selection2, cConst.KhrTypes.LineXY_Selection3, cConst.KhrTypes.LineXY_Selection4, cConst.KhrTypes.LineXY_Selection5
                  Call ReadKhr(i_DrawText1, i_DrawText2, i_width, i_height, l_Format, l_DrawColor, l_Color)
                  ' All five selection codes are read to skip their bytes, but only
                  ' LineXY_Selection is drawn.
                  If l_Readerpos = cConst.KhrTypes.LineXY_Selection Then m_PdfStream.pLineXY(i_DrawText1, i_DrawText2, i_width, i_height, l_Format, l_DrawColor, l_Color)
                Case cConst.KhrTypes.Ellipse
                  ' The slots arrive in write order (left, top, right, bottom, ColorLine, Color),
                  ' and the colours are passed as Color then ColorLine.
                  Call ReadKhr(l_X1, l_X2, l_Y1, l_Y2, l_EllipseColor, l_DrawColor)
                  m_PdfStream.pEllipse(l_X1, l_X2, l_Y1, l_Y2, l_DrawColor, l_EllipseColor)
                Case cConst.KhrTypes.Rectangel
                  Call ReadKhr(i_DrawText1, i_DrawText2, i_width, i_height, l_Format, l_Color)
                  m_PdfStream.pRectangle(i_DrawText1, i_DrawText2, i_width, i_height, l_Format, l_Color)
                Case cConst.KhrTypes.Picture
                  ' Mapping: Index to i_DrawText1, X to i_DrawText2, Y to l_Format, max width and
                  ' height, then Align to l_Color.
                  Call ReadKhr(sP, i_DrawText2, i_DrawText1, i_DrawText2, l_Format, i_width, i_height, l_Color)
                  If FileIsTemp Then
                    sP = cString.funcKryp(sP, False, 5) 'temporäre Pictures sind verschlüsselt 
                    ' Temp files look up the extracted picture by its recorded Index plus one.
                    m_PdfStream.pPicturePdf(mvarPicturesRead.GetValueName(i_DrawText1 + 1), i_DrawText2, l_Format, i_width, i_height, l_Color)
                  Else
                    sP = cString.funcKryp(sP, False, 5) 'temporäre Pictures sind verschlüsselt 
                    ' The count runs across the pages of this export;
                    ' pictures are matched by their order in the file.
                    i_pic = i_pic + 1
                    ' i_pic counts pictures across all pages; beyond the extracted count, the
                    ' decoded stored path is used.
                    If i_pic <= mvarPicturesRead.Count Then sP = mvarPicturesRead.GetValueName(i_pic)
                    m_PdfStream.pPicturePdf(sP, i_DrawText2, l_Format, i_width, i_height, l_Color)
                  End If
                Case cConst.KhrTypes.PictureObject ' Ist für weiteres geplant '
                  Call ReadKhr(l_DrawText, i_DrawText1, i_DrawText2, i_width, i_height, l_Format)
              End Select
            Case Else
              Select Case l_Readerpos
                Case cConst.KhrTypes.SetFonrEasy
                  Call ReadKhr(sP, l_FontName, l_PaperSize, l_Type, l_Background, l_BackgroundType)
                  m_PdfStream.sSetFontEasy(sP, l_PaperSize, CByte(l_Type), CByte(l_Background), CByte(l_BackgroundType))
                Case cConst.KhrTypes.SetFont
                  Call ReadKhr(sP, l_FontName, i_DrawText2, i_width, l_Format, l_Escapement, l_Background, l_BackgroundType)
                  m_PdfStream.sSetFont(sP, i_DrawText2, i_width, l_Format, l_Escapement, l_Background, l_BackgroundType)
                Case cConst.KhrTypes.SetFontColor
                  Call ReadKhr(l_lPos)
                  m_PdfStream.sSetFontColor(l_lPos)
              End Select
          End Select
          l_nPos = CInt(Loc(tFile.FFMethode))
        Next
      Catch Ex As Exception
        Call cFile.ErrorFileWrite(mvarErrFile, Ex.StackTrace & ": " & Ex.TargetSite.ToString)
        Try
          FileClose(tFile.FFMethode)
          tFile.FFMethode = 0
          m_PdfStream.C_ClosePdf()
          m_PdfStream = Nothing
        Catch Exx As Exception
        End Try
        Return False
      End Try
      ' Closes the page only after all its records were read without error.
      m_PdfStream.EndPage()
    Next
    FileClose(tFile.FFMethode)
    tFile.FFMethode = 0
    m_PdfStream.C_ClosePdf()
    m_PdfStream = Nothing
    Return True
  End Function
  ''' <summary>
  ''' Reads a length int, then that many characters.
  ''' </summary>
  Private Function ReadKhrString(ByRef i1 As Integer) As String
    Call GetFile(tFile.FFMethode, i1)
    ' The length is checked against the bytes left in the file; a negative or oversized value
    ' throws, which the exports' Catch handles.
    If i1 < 0 OrElse i1 > LOF(tFile.FFMethode) - Loc(tFile.FFMethode) Then
      Throw New InvalidDataException("Invalid string length in khr-File: " & i1.ToString)
    End If
    Dim s As String = (New String(" "c, i1))
    Call GetFile(tFile.FFMethode, s)
    Return s
  End Function
  ''' <summary>
  ''' String record followed by six ints; used for SetFont and Picture records.
  ''' </summary>
  Public Sub ReadKhr(ByRef s As String, ByRef i1 As Integer, ByRef i2 As Integer, ByRef i3 As Integer, ByRef i4 As Integer, ByRef i5 As Integer, ByRef i6 As Integer, ByRef i7 As Integer)
    s = ReadKhrString(i1)
    Call GetFile(tFile.FFMethode, i2)
    Call GetFile(tFile.FFMethode, i3)
    Call GetFile(tFile.FFMethode, i4)
    Call GetFile(tFile.FFMethode, i5)
    Call GetFile(tFile.FFMethode, i6)
    Call GetFile(tFile.FFMethode, i7)
  End Sub
  ''' <summary>
  ''' String record followed by seven ints.
  ''' </summary>
  Public Sub ReadKhr(ByRef s As String, ByRef i1 As Integer, ByRef i2 As Integer, ByRef i3 As Integer, ByRef i4 As Integer, ByRef i5 As Integer, ByRef i6 As Integer, ByRef i7 As Integer, ByRef i8 As Integer)
    s = ReadKhrString(i1)
    Call GetFile(tFile.FFMethode, i2)
    Call GetFile(tFile.FFMethode, i3)
    Call GetFile(tFile.FFMethode, i4)
    Call GetFile(tFile.FFMethode, i5)
    Call GetFile(tFile.FFMethode, i6)
    Call GetFile(tFile.FFMethode, i7)
    Call GetFile(tFile.FFMethode, i8)
  End Sub
  ''' <summary>
  ''' String record followed by four ints; used for SetFontEasy.
  ''' </summary>
  Public Sub ReadKhr(ByRef s As String, ByRef i1 As Integer, ByRef i2 As Integer, ByRef i3 As Integer, ByRef i4 As Integer, ByRef i5 As Integer)
    s = ReadKhrString(i1)
    Call GetFile(tFile.FFMethode, i2)
    Call GetFile(tFile.FFMethode, i3)
    Call GetFile(tFile.FFMethode, i4)
    Call GetFile(tFile.FFMethode, i5)
  End Sub
  ''' <summary>
  ''' String record followed by five ints; used for DrawText.
  ''' </summary>
  Public Sub ReadKhr(ByRef s As String, ByRef i1 As Integer, ByRef i2 As Integer, ByRef i3 As Integer, ByRef i4 As Integer, ByRef i5 As Integer, ByRef i6 As Integer)
    s = ReadKhrString(i1)
    Call GetFile(tFile.FFMethode, i2)
    Call GetFile(tFile.FFMethode, i3)
    Call GetFile(tFile.FFMethode, i4)
    Call GetFile(tFile.FFMethode, i5)
    Call GetFile(tFile.FFMethode, i6)
  End Sub
  ''' <summary>
  ''' String record followed by three ints; used for TextOut and DrawPageNumber.
  ''' </summary>
  Public Sub ReadKhr(ByRef s As String, ByRef i1 As Integer, ByRef i2 As Integer, ByRef i3 As Integer, ByRef i4 As Integer)
    s = ReadKhrString(i1)
    Call GetFile(tFile.FFMethode, i2)
    Call GetFile(tFile.FFMethode, i3)
    Call GetFile(tFile.FFMethode, i4)
  End Sub
  ''' <summary>
  ''' Six ints; used for LineX, LineY, Ellipse and Rectangle.
  ''' </summary>
  Public Sub ReadKhr(ByRef i1 As Integer, ByRef i2 As Integer, ByRef i3 As Integer, ByRef i4 As Integer, ByRef i5 As Integer, ByRef i6 As Integer)
    Call GetFile(tFile.FFMethode, i1)
    Call GetFile(tFile.FFMethode, i2)
    Call GetFile(tFile.FFMethode, i3)
    Call GetFile(tFile.FFMethode, i4)
    Call GetFile(tFile.FFMethode, i5)
    Call GetFile(tFile.FFMethode, i6)
  End Sub
  ''' <summary>
  ''' Seven ints; used for the LineXY variants.
  ''' </summary>
  Public Sub ReadKhr(ByRef i1 As Integer, ByRef i2 As Integer, ByRef i3 As Integer, ByRef i4 As Integer, ByRef i5 As Integer, ByRef i6 As Integer, ByRef i7 As Integer)
    Call GetFile(tFile.FFMethode, i1)
    Call GetFile(tFile.FFMethode, i2)
    Call GetFile(tFile.FFMethode, i3)
    Call GetFile(tFile.FFMethode, i4)
    Call GetFile(tFile.FFMethode, i5)
    Call GetFile(tFile.FFMethode, i6)
    Call GetFile(tFile.FFMethode, i7)
  End Sub
  Public Sub ReadKhr(ByRef i1 As Integer)
    Call GetFile(tFile.FFMethode, i1)
  End Sub
  ''' <summary>
  ''' Keeps the caller's printer object, which both writing and GetPageSize use, and creates empty
  ''' picture collections.
  ''' </summary>
  Public Sub New(ByRef cPrintDocument As cPrintDocument)
    mvarCPrinter = cPrintDocument
    mvarPicturesWrite = New cFileCollection()
    mvarPicturesRead = New cFileCollection()
    mvarPictureBarCode = New cFileCollection()
  End Sub

End Class
