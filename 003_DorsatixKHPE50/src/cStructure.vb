Imports System.Drawing.Printing

''' <summary>
''' The job's settings: the logic of a job, the preview window's look and the printer's
''' measures. Public fields, because the code assigns them through member chains.
''' </summary>
Friend Class cStructure

    ''' <summary>
    ''' FormPreviewStructur.Language is declared Short, not as this enum.
    ''' </summary>
    Public Enum LanguageEnum
        German = 0
        English = 1
    End Enum

    Public Structure PdfStructur
        Dim CreateNativ As Boolean
        Dim Author As String
        Dim Title As String
        Dim FileNative As String
        Dim FileGhost As String
        Dim Compress As Boolean
    End Structure

    ''' <summary>
    ''' ZoomToPrint and Kopie are plain values; nothing in this class limits their range.
    ''' </summary>
    Public Structure LogigStructure
        Dim BarcodeScale As Integer
        Dim Druckvorschau As Boolean
        Dim ErrorFile As String
        Dim FileIsTemp As Boolean
        Dim JobName As String
        Dim Kopie As Integer
        Dim PdfStructure As PdfStructur
        Dim Testverion As Boolean
        Dim ZoomToPrint As Single
    End Structure

    Public Structure FormPreviewStructur
        Dim ButtonClipboard As Boolean
        Dim ButtonEmail As Boolean
        Dim ButtonFileOpen As Boolean
        Dim ButtonFileSave As Boolean
        Dim ButtonInfo As Boolean
        Dim ButtonPrint As Boolean
        Dim ButtonPrintMenü As Boolean
        Dim Color1 As Integer
        Dim Color2 As Integer
        Dim DirOpenPath As String
        Dim DirSavePath As String
        Dim EinsToEins As Boolean
        Dim FormFirstZoom As Boolean
        Dim FormModi As Boolean
        Dim Icon As Icon
        Dim Language As Short
        Dim Name As String
        Dim Opacity As Single
        ''' <summary>
        ''' Copying the structure copies the reference to this PictureBox, not the control itself.
        ''' </summary>
        Dim PicturePreview As PictureBox
        Dim ShowBorder As Boolean
        Dim ShowKillDoc As Boolean
        Dim ShowMsgBox As Boolean
        Dim ShowPrintDialog As Boolean
        Dim ShowSavePictureDialog As Boolean
        Dim ShowToolbar As Boolean
        Dim ZoomIndex As Integer
        Dim rRect As KHPE.RECT
    End Structure

    Public Structure PrinterStructur
        Dim PixelProMM_X As Single
        Dim PixelProMM_Y As Single
        Dim PixelProZoll_X As Single
        Dim PixelProZoll_Y As Single
        Dim PrinterDeviceName As String
        Dim PapersizeInteger As Integer
        Dim PaperOrientation As KHPE.PrinterOrientation
        Dim Paperbin As PaperSourceKind
        Dim PaperXzmm As Single
        Dim PaperYzmm As Single
        Dim Quality As PrinterResolutionKind
        Dim RandLinks As Single
        Dim RandOben As Single
        Dim RandRechts As Single
        Dim RandUnten As Single
    End Structure

    ''' <summary>
    ''' These are fields, not properties, so a chain such as T_LogigStructure.PdfStructure.Title = x
    ''' changes the stored structure. Through a property, the structure would come back as a copy,
    ''' and VB rejects assigning to a member of that copy.
    ''' </summary>
    Public T_LogigStructure As LogigStructure
    Public T_FormPreviewStructur As FormPreviewStructur
    ''' <summary>
    ''' All three structures start zeroed, with Nothing strings, until the caller fills them in.
    ''' </summary>
    Public T_PrinterStructur As PrinterStructur

End Class
