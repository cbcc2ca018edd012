Option Strict On
Option Explicit On

Imports System.Drawing
Imports System.Runtime.InteropServices

''' <summary>
''' Shared helpers for enhanced metafiles: create, close and play them through the API module, turn
''' a picture into a BMP, paint a white background, and copy a metafile to the clipboard.
''' </summary>
Friend Class cMetafile

    Private Declare Function OpenClipboard Lib "user32.dll" (ByVal hWnd As IntPtr) As Boolean

    Private Declare Function EmptyClipboard Lib "user32.dll" () As Boolean

    Private Declare Function SetClipboardData Lib "user32.dll" (ByVal uFormat As Integer, ByVal hWnd As IntPtr) As IntPtr

    Private Declare Function CloseClipboard Lib "user32.dll" () As Boolean

    Private Declare Function CopyEnhMetaFile Lib "gdi32.dll" Alias "CopyEnhMetaFileA" (ByVal hemfSrc As IntPtr, ByVal hNULL As IntPtr) As IntPtr

    Private Declare Function DeleteEnhMetaFile Lib "gdi32.dll" (ByVal hemfSrc As IntPtr) As Boolean

    <DebuggerHidden()> _
    Public Shared Function NewMetafileOpen(ByVal hdc As IntPtr, ByVal Filename As String, ByVal rRect As API.RECT) As IntPtr
        'Funktion:      Erstellt eine Dateinen Meta
        'Parameter:     hdc         = Handle
        '               Filename    = Desitantionsdatei für die Metafile
        '               rRect       = Bereich
        'Rückgabewert:  API.CreateEnh
        Return API.CreateEnh(hdc, Filename, rRect)
    End Function

    ''' <summary>
    ''' Returns True only when API.CloseMeta yields a nonzero value.
    ''' </summary>
    <DebuggerHidden()> _
    Public Shared Function NewMetafileClose(ByVal hdc As IntPtr) As Boolean
        'Funktion:      Schließe eine Metafile
        'Parameter:     hdc         = Handle
        'Rückgabewert:  API.CloseMeta (= IntPtr)
        Return API.CloseMeta(hdc) <> 0
    End Function

    ''' <summary>
    ''' Returns True only when API.PlayMeta yields a nonzero value.
    ''' </summary>
    <DebuggerHidden()> _
    Public Shared Function PlayEnhMetafile(ByVal Filename As String, ByVal hdc As System.IntPtr, ByVal rRect As API.RECT) As Boolean
        'Funktion:      Öffnet einen den Meta (Datei-Aufruf der Datei)
        'Parameter:     Filename    = Datei
        '               hdc         = Handle
        '               rRect       = Bereich
        'Rückgabewert:  API.PlayMeta
        PlayEnhMetafile = CInt(API.PlayMeta(hdc, Filename, rRect)) <> 0
    End Function

    ''' <summary>
    ''' Returns the path of a temporary BMP copy, which the caller then owns, or an empty string on
    ''' any failure. In that case the temporary file is deleted and errors from deleting it are
    ''' ignored.
    ''' </summary>
    <DebuggerHidden()> _
    Public Shared Function PictureElseToBmp(ByVal FileName As String) As String
        'Funktion:      Ändert einen Bild in ein Bitmap
        'Parameter:     FileName        = Datei
        'Rückgabewert:  Temporargeneriter Dateiname
        Dim TempFileName As String = cFile.GetTempName
        Dim Bild As Image = Nothing
        Try
            ' Image.FromFile keeps the source file locked until Dispose is called.
            Bild = System.Drawing.Image.FromFile(FileName)
            Bild.Save(TempFileName, System.Drawing.Imaging.ImageFormat.Bmp)
            Bild.Dispose() : Bild = Nothing
            Return TempFileName
        Catch ex As Exception
            If Bild IsNot Nothing Then Bild.Dispose()
        End Try

        'Fehler: Lösche die Datei und gibt einen leeren Text zurück
        Try
            Call cFile.KillFile(TempFileName)
        Catch ex As Exception
        End Try
        Return ""
    End Function

    ''' <summary>Löscht den Hintergrund einer Metafile und bekommt ausschließlich
    ''' eines weißen Hintergrund</summary>
    ''' <param name="intPtrMetafile">Handle zu der Metafile</param>
    ''' <param name="rRect">Bereich</param>
    <DebuggerHidden()> _
    Public Shared Sub HintergrundWeiß(ByVal intPtrMetafile As IntPtr, rRect As API.RECT)
        'Ändern des Hintergrundes auf Weiß
        Dim IPWeißerPinsel As IntPtr = API.CreateSolidBrush(ColorTranslator.ToWin32(Color.White))
        ' SelectObject returns the brush that was selected before, kept here so it can be put
        ' back.
        Dim NeuerPinsel As IntPtr = API.SelectObject(intPtrMetafile, IPWeißerPinsel)

        ' The pen is white like the brush so the rectangle's outline matches its fill.
        Dim IPNeuerBleistift As IntPtr = API.CreatePen(KPStyle.PS_SOLID, 0, ColorTranslator.ToWin32(Color.White))
        Dim IPAlterBleistift As IntPtr = API.SelectObject(intPtrMetafile, IPNeuerBleistift)

        'Augenblick, mehr lösen bringt nichts unbedingt eine Aktutlisierung überden bereich
        API.Rectangle(intPtrMetafile, 0, 0, rRect.Right, rRect.Bottom)

        'Rückkopplung machen
        Call API.SetTheOld(intPtrMetafile, IPAlterBleistift, IPNeuerBleistift)
        ' Pen and brush are put back in reverse order of selection, each passed with the object
        ' created for it.
        Call API.SetTheOld(intPtrMetafile, NeuerPinsel, IPWeißerPinsel)
    End Sub

    ''' <summary>
    ''' Copies the metafile to the clipboard as an enhanced metafile. Returns False on any failure
    ''' or exception.
    ''' </summary>
    Public Shared Function PutEnhMetafileOnClipboard(ByVal hWnd As IntPtr, ByVal mf As System.Drawing.Imaging.Metafile) As Boolean
        Dim bResult As Boolean
        Try
            Dim hEMF As IntPtr
            Dim hEMF2 As IntPtr
            bResult = False
            ' After GetHenhmetafile the Metafile object can no longer be drawn with. The handle
            ' now belongs to this code, which is why it is deleted below.
            hEMF = mf.GetHenhmetafile()
            If Not hEMF.Equals(New IntPtr(0)) Then
                ' A separate copy goes to the clipboard, so deleting hEMF later does not affect
                ' the clipboard data.
                hEMF2 = CopyEnhMetaFile(hEMF, New IntPtr(0))
                If Not hEMF2.Equals(New IntPtr(0)) Then
                    If OpenClipboard(hWnd) Then
                        If EmptyClipboard() Then
                            Dim hRes As IntPtr
                            ' Format 14 is CF_ENHMETAFILE. The clipboard takes ownership of hEMF2
                            ' when SetClipboardData succeeds, which shows as the same handle being
                            ' returned.
                            hRes = SetClipboardData(14, hEMF2)
                            bResult = hRes.Equals(hEMF2)
                        End If
                        CloseClipboard()
                    End If
                    If Not bResult Then DeleteEnhMetaFile(hEMF2)
                End If
                ' Runs whether or not the clipboard step worked, so mf is unusable after this call
                ' in every case.
                DeleteEnhMetaFile(hEMF)
            End If
            Return bResult
        Catch ex As Exception
            Return False
        End Try
    End Function


End Class
