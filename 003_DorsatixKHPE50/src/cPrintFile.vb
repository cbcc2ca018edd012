' Prints a chosen set of report pages through its own cPrintDocument, built from copies of the
' caller's settings. Print fills mvarCollSeiten, sets the copy count and the first page's
' orientation, then starts the job. Before each page, QueryPageSettings sets size and orientation
' through mvarKhrRead. PrintPage then renders the page to an image file, draws it and advances
' mvarAktSeite until the last page. The Prints event reports 1 at start, 4 per page, 2 at the end
' and 5 on cancel.
Imports System.Drawing.Printing

Friend Class cPrintFile

    Public Event Prints(ByVal Prints As Integer)

    Private WithEvents mvarPrintDocument As cPrintDocument
    Private mvarKhrRead As cKhrRead
    Private mvarCollSeiten As New cFileCollection
    Private mvarPdfTempName As String = ""
    Private mvarCopie As Integer = 0
    ''' <summary>
    ''' One-based position in mvarCollSeiten, shared by QueryPageSettings and PrintPage so both
    ''' handle the same page.
    ''' </summary>
    Private mvarAktSeite As Integer = 0 'Welche Seiten werden aktuell gedruckt
    ''' <summary>
    ''' The report's page before printing, written back after the last page.
    ''' </summary>
    Private mvarAktSeiteOriginal As Integer
    Private mvarErrFile As String
    Private mvarKillDoc As Boolean = False
    Private mvarKhrFile As cKhrFile

    Public Sub KillDoc()
        mvarKillDoc = True
    End Sub

    Public Sub New(ByRef pd As cPrintDocument, ByRef KhrFile As cKhrFile, ByVal ErrFile As String)
        mvarKhrFile = KhrFile
        mvarAktSeiteOriginal = KhrFile.SeiteAktuell
        mvarPrintDocument = New cPrintDocument
        ' The settings are cloned so per-page changes leave the caller's document alone;
        ' mvarKhrRead still receives the original pd.
        mvarPrintDocument.PrinterSettings = CType(pd.PrinterSettings.Clone(), PrinterSettings)
        mvarPrintDocument.DocumentName = pd.DocumentName
        mvarPrintDocument.DefaultPageSettings = CType(pd.DefaultPageSettings.Clone(), PageSettings)
        mvarPrintDocument.Zoom = pd.Zoom
        ' Resolution and margins must match the copied settings, because PrintPage sizes pixels
        ' with them.
        mvarPrintDocument.RefreshPrinterProperty()
        mvarErrFile = ErrFile
        mvarKhrRead = New cKhrRead(pd, KhrFile, mvarErrFile)
    End Sub

    Public Property Copies() As Integer
        Get
            Copies = mvarCopie
        End Get
        Set(ByVal Value As Integer)
            mvarCopie = Value
        End Set
    End Property

    Private Sub mvarPrintDocument_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles mvarPrintDocument.EndPrint

    End Sub
    ''' <summary>
    ''' Runs before each PrintPage for the page at mvarAktSeite and sets that page's orientation.
    ''' </summary>
    Private Sub m_PrintDocument_QueryPage(ByVal sender As Object, ByVal e As QueryPageSettingsEventArgs) Handles mvarPrintDocument.QueryPageSettings
        Dim tSeite As Integer
        tSeite = mvarCollSeiten.GetValueName(mvarAktSeite) 'Die Seite ermitteln
        mvarKhrRead.SetPageSize(tSeite) 'Die Seite einstellen
        If mvarKhrRead.PaperOrientation = KHPE.PrinterOrientation.Portrait Then
            e.PageSettings.Landscape = False
        Else
            e.PageSettings.Landscape = True
        End If
    End Sub

    Private Sub m_PrintDocument_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles mvarPrintDocument.PrintPage
        ' A cancelled job, or KillDoc having set the flag, ends printing here with code 5 while
        ' HasMorePages stays False.
        If e.Cancel = True Then
            RaiseEvent Prints(5)
            Exit Sub
        ElseIf mvarKillDoc Then
            e.Cancel = True
            RaiseEvent Prints(5)
            Exit Sub
        End If

        RaiseEvent Prints(4)
        Dim TempRECT As API.RECT
        TempRECT.Left = 0
        TempRECT.Top = 0
        ' The paper size in millimetres becomes printer pixels for the rendering rectangle.
        TempRECT.Right = cMath.GetInchFromMM(mvarKhrRead.PaperXmm) * mvarPrintDocument.PixelProZoll_X
        TempRECT.Bottom = cMath.GetInchFromMM(mvarKhrRead.PaperYmm) * mvarPrintDocument.PixelProZoll_Y

        Dim TempString As String
        Dim TempImageY As Integer
        Dim TempSeite As Integer

        TempSeite = mvarCollSeiten.GetValueName(mvarAktSeite) 'Die Seite ermitteln

        ' Returns the path of the rendered page image, which is loaded next.
        TempString = mvarKhrRead.WriteMetafileOnDevice(IntPtr.Zero, TempSeite, TempRECT)

        Dim bmp As Image
        bmp = Image.FromFile(TempString)
        e.Graphics.PageUnit = GraphicsUnit.Millimeter

        Dim TempImageX As Integer
        ' Zoom is a percentage, so a 210 mm page at Zoom 90 is drawn 189 wide.
        TempImageX = mvarKhrRead.PaperXmm * mvarPrintDocument.Zoom / 100
        TempImageY = mvarKhrRead.PaperYmm * mvarPrintDocument.Zoom / 100

        ' The image is shifted left and up by the report margins plus 1, in millimetres because
        ' PageUnit was just set.
        KHPENative.Gdi.DrawPage(e.Graphics, bmp, TempString, 0 - mvarKhrRead.RandLinks - 1, 0 - mvarKhrRead.RandOben - 1, TempImageX, TempImageY)

        ' Another page follows until the position equals Count; after the last one, the report's
        ' page is restored and code 2 raised.
        If Not mvarAktSeite = mvarCollSeiten.Count Then
            'Die nächste Seite kommt
            e.HasMorePages = True
            mvarAktSeite = mvarAktSeite + 1
        Else
            'Es gibt keine nächste Seite mehr, Ende
            e.HasMorePages = False
            mvarKhrFile.SeiteAktuell = mvarAktSeiteOriginal
            RaiseEvent Prints(2)
        End If


        ' Disposing releases the image file, which Image.FromFile keeps open.
        bmp.Dispose()
    End Sub

    Public Sub Print(ByVal Seiten As cFileCollection, ByVal FileName As String)
        ' When the report cannot be opened, nothing is printed and no event is raised.
        If mvarKhrRead.OpenReportToRead Then
            RaiseEvent Prints(1)
            Dim i As Integer
            For i = 1 To Seiten.Count
                mvarCollSeiten.AddValue(Seiten.GetValueName(i), 0, False)
            Next i
            mvarPrintDocument.PrinterSettings.Copies = Copies
            mvarAktSeite = 1
            ' Mono makes the print surface from DefaultPageSettings and leaves QueryPageSettings' orientation
            ' unused: the first page's orientation goes there.
            mvarKhrRead.SetPageSize(mvarCollSeiten.GetValueName(1))
            mvarPrintDocument.DefaultPageSettings.Landscape = (mvarKhrRead.PaperOrientation = KHPE.PrinterOrientation.Landscape)
            mvarPrintDocument.Print()
        End If
    End Sub

End Class
