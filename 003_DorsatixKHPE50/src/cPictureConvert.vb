' Converts one image file into a heavily compressed JPEG of a fixed pixel size. The caller sets
' FileFrom, FileTo, Width and Height, and optionally DeleteFile and ID, then calls the public
' ConvertToJpg. That method stretches the whole source into a bitmap of that size, saves it with
' the JPEG encoder and records success in Result. ConvertIsFinish fires with the ID after every
' attempt, successful or not, so handlers must read Result to tell the two apart.
Option Strict On
Option Explicit On

Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Imports System.Drawing.Graphics
Imports System.Drawing.Drawing2D

Friend Class cPictureConvert

    ''' <summary>
    ''' Raised once per conversion on both paths; the ID lets a handler match the event to the
    ''' instance that ran.
    ''' </summary>
    Public Event ConvertIsFinish(ByVal ID As Integer)
    Private mvarFileFrom As String 'lokale Kopie
    Private mvarFileTo As String  'lokale Kopie
    Private mvarHeight As Integer   'lokale Kopie
    Private mvarWidth As Integer   'lokale Kopie
    ''' <summary>
    ''' Starts False and is set to True only after a successful save. It is reset to False at the
    ''' start of each conversion.
    ''' </summary>
    Private mvarResult As Boolean
    ''' <summary>
    ''' When True, the source file is deleted, but only after a successful save.
    ''' </summary>
    Private mvarDelFile As Boolean
    Private mvarId As Integer

    Public Property ID() As Integer
        Get
            ID = mvarId
        End Get
        Set(ByVal Value As Integer)
            mvarId = Value
        End Set
    End Property


    Public Property FileFrom() As String
        <DebuggerHidden()> Get
            FileFrom = mvarFileFrom
        End Get
        <DebuggerHidden()> Set(ByVal Value As String)
            mvarFileFrom = Value
        End Set
    End Property

    Public Property FileTo() As String
        <DebuggerHidden()> Get
            FileTo = mvarFileTo
        End Get
        <DebuggerHidden()> Set(ByVal Value As String)
            mvarFileTo = Value
        End Set
    End Property

    Public Property Height() As Integer
        <DebuggerHidden()> Get
            Height = mvarHeight
        End Get
        <DebuggerHidden()> Set(ByVal Value As Integer)
            mvarHeight = Value
        End Set
    End Property

    Public Property Width() As Integer
        <DebuggerHidden()> Get
            Width = mvarWidth
        End Get
        <DebuggerHidden()> Set(ByVal Value As Integer)
            mvarWidth = Value
        End Set
    End Property

    Public Property DeleteFile() As Boolean
        <DebuggerHidden()> Get
            DeleteFile = mvarDelFile
        End Get
        <DebuggerHidden()> Set(ByVal Value As Boolean)
            mvarDelFile = Value
        End Set
    End Property

    Public ReadOnly Property Result() As Boolean
        <DebuggerHidden()> Get
            Result = mvarResult
        End Get
    End Property

    ''' <summary>
    ''' Width and Height are pixel sizes and must be positive; New Bitmap throws otherwise and the
    ''' failure path runs.
    ''' </summary>
    Public Sub ConvertToJpg()
        ConvertToJpg(mvarFileFrom, mvarFileTo, mvarWidth, mvarHeight)
    End Sub

    Private Sub ConvertToJpg(ByVal src As String, ByVal dest As String, ByVal w As Integer, ByVal h As Integer)
        mvarResult = False
        Dim imgSource As System.Drawing.Image = Nothing
        Dim DestinationImage As Bitmap = Nothing
        Dim d As System.Drawing.Graphics = Nothing
        Try
            imgSource = System.Drawing.Image.FromFile(src)
            DestinationImage = New Bitmap(w, h)
            ' The target rectangle covers the whole bitmap, so the source is stretched to w×h
            ' without keeping its proportions; for example, 800×600 drawn into 100×100 squashes
            ' the width more than the height.
            Dim drect As Rectangle = New Rectangle(0, 0, w, DestinationImage.Height)
            d = System.Drawing.Graphics.FromImage(DestinationImage)
            d.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.Default
            d.CompositingQuality = System.Drawing.Drawing2D.CompositingQuality.AssumeLinear
            d.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.Low
            d.DrawImage(imgSource, drect, 0, 0, imgSource.Width, imgSource.Height, GraphicsUnit.Pixel)
            d.Dispose()

            'Einstellungen 
            Dim enc As Encoder
            Dim arEncs() As ImageCodecInfo
            arEncs = ImageCodecInfo.GetImageEncoders
            Dim RealcodecInfo As ImageCodecInfo = Nothing
            Dim i As Integer
            ' Picks the first encoder whose FormatDescription is exactly "JPEG"; if none matches,
            ' RealcodecInfo stays Nothing.
            For i = 0 To arEncs.Length - 1
                If arEncs(i).FormatDescription.Equals("JPEG") Then
                    RealcodecInfo = arEncs(i)
                    Exit For
                End If
            Next
            enc = Encoder.Quality
            Dim ep As New EncoderParameters(1)
            ' Quality 10 on the encoder's 0–100 scale gives small, strongly compressed output.
            Dim epr As New EncoderParameter(enc, 10L)
            ep.Param(0) = epr
            DestinationImage.Save(dest, RealcodecInfo, ep)
            DestinationImage.Dispose()
            imgSource.Dispose()
            ' Set only after Save has returned, and before the optional deletion of the source.
            mvarResult = True
            If mvarDelFile = True Then cFile.KillFile(src)
        Catch
            ' On any exception the GDI objects are released and both source and destination are
            ' deleted, whatever DeleteFile says.
            If d IsNot Nothing Then d.Dispose()
            If DestinationImage IsNot Nothing Then DestinationImage.Dispose()
            If imgSource IsNot Nothing Then imgSource.Dispose()
            cFile.KillFile(src)
            cFile.KillFile(dest)
        End Try
        ' Reached on both paths because the Catch swallows the exception.
        RaiseEvent ConvertIsFinish(mvarId)
    End Sub


End Class
