Option Strict On
Option Explicit On

Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Imports System.Drawing.Graphics
Imports System.Drawing.Drawing2D

''' <summary>
''' Shared helpers that read picture sizes, fit a size into a frame and save a picture as JPEG.
''' </summary>
Friend Class cPicture

    ''' <summary>
    ''' Returns the raw width or height field of a BMP header. Returns 0 if the file is missing, is
    ''' not a BMP, or cannot be read.
    ''' </summary>
    <DebuggerHidden()> _
    Public Shared Function GetPictureSize(ByVal FileName As String, ByVal Width As Boolean) As Integer
        'Funktion:      Schreibt die Höhe bzw. Breite eines Bildes in cm
        'Parameter:     FileName    = Datei
        '               Width       = Breite zurückgegeben oder Höhe?
        'Rückgabewert: Das Ergebnis

        Dim Result As Integer
        Dim Filehead As Short
        Dim ReservedField As Integer
        Dim BitmapDummyH As String
        Dim FileNr As Integer
        Dim Groesse As Integer
        Dim WithBild As Integer
        Dim HeightBild As Integer

        'Prüfung vorhandensein der Datei
        If cFile.FileExist(FileName) = False Then Exit Function

        'Holt die Höhe und die Breite aus einer Bitmap-Datei
        Try
            'Vorbereitung des Laufes
            BitmapDummyH = Space(2)

            'Öffne die Datei zum lesen
            FileNr = FreeFile()
            ' In binary mode FileGet reads fixed sizes: 2 bytes for the 2-character string, 4 for
            ' Integer, 2 for Short.
            FileOpen(FileNr, FileName, OpenMode.Binary, OpenAccess.Read)

            'werte den Bitmap-Stempel - steht in den ersten beiden Bytes
            FileGet(FileNr, BitmapDummyH)
            ' Bytes 0-1 hold the signature, 2-5 the file size, 6-9 two reserved Shorts and 10-13
            ' the pixel data offset.
            FileGet(FileNr, ReservedField)
            FileGet(FileNr, Filehead)
            FileGet(FileNr, Filehead)
            FileGet(FileNr, Groesse)

            If BitmapDummyH = "BM" Then
                'Datei ist vom Format BMP
                FileGet(FileNr, ReservedField)
                ' Bytes 14-17 hold the header size, 18-21 the width and 22-25 the height.
                FileGet(FileNr, WithBild)
                FileGet(FileNr, HeightBild)

                'Rückgabe...
                If Width Then
                    Result = WithBild
                Else
                    ' The value is returned as stored, so a top-down bitmap gives a negative
                    ' height.
                    Result = HeightBild
                End If
            End If

            FileClose(FileNr)
            FileNr = 0
        Catch
            If FileNr <> 0 Then FileClose(FileNr)
        End Try
        Return Result
    End Function

    ''' <summary>Gibt die Größe eines Bildes in mm zurück
    ''' (Ergebinsse werden möglicherweise fehlerhaft angezeigt)</summary>
    ''' <param name="FileName">Datei</param>
    ''' <remarks>Diese Funktion ist unzuverlässig wenn das Bild
    ''' nach außen anders geliefert wird!</remarks>
    <DebuggerHidden()> _
    Public Shared Function GetWidht(ByVal FileName As String) As Integer
        ' Returns 0 if the file is missing or cannot be loaded.
        If cFile.FileExist(FileName) = False Then        'Prüfung vorhandensein der Datei
            Exit Function
        End If
        Try
            Dim w As Image = Drawing.Image.FromFile(FileName)
            ' The resolution is rounded to a whole dpi and the result is scaled by 10. For
            ' example, 100.04 from GetMMFromPixel becomes 1000.
            Dim Width As Integer = CType(cMath.GetMMFromPixel(w.Width, CType(w.HorizontalResolution, Integer)) * 10.0!, Integer)

            w.Dispose()
            w = Nothing
            Return Width
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>Gibt die Größe eines Bildes in mm zurück
    ''' (Ergebinsse werden möglicherweise fehlerhaft angezeigt)</summary>
    ''' <param name="FileName">Datei</param>
    ''' <remarks>Diese Funktion ist unzuverlässig wenn das Bild
    ''' nach außen anders geliefert wird!</remarks>
    <DebuggerHidden()> _
    Public Shared Function GetHeight(ByVal FileName As String) As Integer
        If cFile.FileExist(FileName) = False Then        'Prüfung vorhandensein der Datei
            Exit Function
        End If
        Try
            Dim w As Image = Drawing.Image.FromFile(FileName)
            ' Same rules as GetWidht, using the height and vertical resolution.
            Dim Height As Integer = CType(cMath.GetMMFromPixel(w.Height, CType(w.VerticalResolution, Integer)) * 10.0!, Integer)

            w.Dispose()
            w = Nothing
            Return Height
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>Legt die Höhe und die Breite der Grafik fest, so dass das
    ''' das Bild proportional in den festgelegten Rahmen (NewWidth, NewHeight)
    ''' passt</summary>
    ''' <param name="Width">Breite der Grafik (normlerweise in mm durch 10)</param>
    ''' <param name="Height">Höhe der Grafik (normlerweise in mm durch 10)</param>
    ''' <param name="NewWidth">Neue Breite (normlerweise in mm durch 10)</param>
    ''' <param name="NewHeight">Neue Höhe (normlerweise in mm durch 10)</param>
    <DebuggerHidden()> _
    Public Shared Sub MaxSize(ByVal Width As Integer, ByVal Height As Integer, ByRef NewWidth As Integer, ByRef NewHeight As Integer)
        ' A value of zero or less means that side is not set. When only one side is set, the
        ' picture is shrunk proportionally but never enlarged. For example, a 2000 x 1000 picture
        ' with NewWidth 500 gives f = 0.25 and NewHeight 250. When both sides are set, they are
        ' kept as given and the aspect ratio is ignored.
        If NewWidth <= 0 And NewHeight <= 0 Then
            'Kompletter Abdruck
            NewWidth = Width
            NewHeight = Height
        ElseIf NewWidth > 0 And NewHeight <= 0 Then
            'Breite festgel
            If NewWidth < Width Then
                'Größerreduzieren
                Dim f As Single = CType(NewWidth / Width, Single)
                ' If Width is 0, this branch is not reached because NewWidth < Width is false, so
                ' no division by zero occurs.
                NewHeight = CType(Height * f, Integer)
            Else
                'Nicht größer
                NewHeight = Height
            End If
        ElseIf NewHeight > 0 And NewWidth <= 0 Then
            'Höhe festgelegt
            If NewHeight < Height Then
                'Reduzierung übernehmen
                Dim f As Single = CType(NewHeight / Height, Single)
                NewWidth = CType(Width * f, Integer)
            Else
                'Es darf nicht größer werden
                NewWidth = Width
            End If
        Else
            'werde einfach übernehemn, wahrscheinlich ist ein abschneiden --> ganz ich unlogisch
            NewWidth = NewWidth
            NewHeight = NewHeight
        End If
    End Sub

    ''' <summary>Wandelt ein Bild in eine JPG-Datei um</summary>
    ''' <param name="src">Quelle</param>
    ''' <param name="dest">Destination</param>
    ''' <param name="w">Breite (in Pixel)</param>
    ''' <param name="h">Höhe (in Pixel)</param>
    ''' <returns>True: Auftrag erfolgreich angenommen</returns>
    ''' <remarks>false: Auftrag konnte nicht durchgeführt werden</remarks>
    <DebuggerHidden()> _
    Public Shared Function ConvertToJpg(ByVal src As String, ByVal dest As String, ByVal w As Integer, ByVal h As Integer) As Boolean
        ' Stretches the whole source picture to exactly w x h without keeping its aspect ratio.
        ' Returns True on success and False on any exception. If w or h is zero or less, the
        ' Bitmap constructor throws, which also gives False.
        Dim imgSource As System.Drawing.Image = Nothing
        Dim DestinationImage As Bitmap = Nothing
        Dim d As System.Drawing.Graphics = Nothing
        Try
            imgSource = System.Drawing.Image.FromFile(src)
            DestinationImage = New Bitmap(w, h)
            Dim drect As Rectangle = New Rectangle(0, 0, w, DestinationImage.Height)
            d = System.Drawing.Graphics.FromImage(DestinationImage)
            d.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.Default
            d.CompositingQuality = System.Drawing.Drawing2D.CompositingQuality.AssumeLinear
            d.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.Low
            d.DrawImage(imgSource, drect, 0, 0, imgSource.Width, imgSource.Height, GraphicsUnit.Pixel)

            'Einstellungen 
            Dim enc As Encoder
            Dim arEncs() As ImageCodecInfo
            arEncs = ImageCodecInfo.GetImageEncoders
            Dim RealcodecInfo As ImageCodecInfo = Nothing
            Dim i As Integer
            For i = 0 To arEncs.Length - 1
                ' The encoder is matched by its description. If none matches, RealcodecInfo stays
                ' Nothing, Save fails, and the function returns False.
                If arEncs(i).FormatDescription.Equals("JPEG") Then
                    RealcodecInfo = arEncs(i)
                    Exit For
                End If
            Next
            enc = Encoder.Quality
            Dim ep As New EncoderParameters(1)
            ' Quality is on a 0-100 scale, so 10 gives strong compression.
            Dim epr As New EncoderParameter(enc, 10L)
            ep.Param(0) = epr
            DestinationImage.Save(dest, RealcodecInfo, ep)
            DestinationImage.Dispose()
            imgSource.Dispose()
            Return True
        Catch
        Finally
            If d IsNot Nothing Then d.Dispose()
            If DestinationImage IsNot Nothing Then DestinationImage.Dispose()
            If imgSource IsNot Nothing Then imgSource.Dispose()
        End Try
    End Function

End Class
