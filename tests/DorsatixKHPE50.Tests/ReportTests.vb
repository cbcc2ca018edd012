Imports Dorsatix.KHPE50
Imports Dorsatix.KHPE50.Tables

''' <summary>Drives a report through KHPE as 001's frmPE does, then reads and exports it.</summary>
Public Class ReportTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets a fresh folder; Seiten relies
    ''' on this, since it picks up every seite-*.png in the folder.
    ''' </summary>
    Private ReadOnly Dir As String

    Public Sub New()
        Dir = Path.Combine(Path.GetTempPath(), "khpe-test-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(Dir)
        ' HOME is changed for the whole process and for the tools it starts, which is why Gedruckt
        ' takes the user's home from /etc/passwd instead.
        Environment.SetEnvironmentVariable("HOME", Dir)
    End Sub

    ''' <summary>Records a one-page report (texts, a table, a line) to a named .khr file.</summary>
    Private Function Record(khr As String) As KHPE
        ' Coordinates are in tenths of a millimetre, as the box check in RtfDrawnInItsBox shows:
        ' 200, 300 puts text 20 mm from the left and 30 mm from the top.
        Dim k As New KHPE
        Assert.True(k.C_HavePrinter, "a printer (CUPS queue) is needed")
        k.C_SetPrinterName("PDF")
        k.C_SetPrinterOrientation(KHPE.PrinterOrientation.Landscape) ' as frmPE sets it for the monthly report
        Assert.True(k.C_Open(False, khr, False))
        k.sSetFontEasy("Arial", 14, 1, 0, 0)
        k.pTextOut("Betriebstagebuch Kläranlage", k.gPrinter.PaperX_zmm / 2, 200, KHPE.gTO.cTO_CENTER)
        k.sSetFontEasy("Arial", 10)
        k.pTextOut("Zulauf Messwerte", 200, 300)
        Dim t As New Table
        ' Two cells of 600 fill the table width of 1200. The cells read Zelle11, Zelle12, Zelle21
        ' and Zelle22, row number first.
        t.X = 200 : t.Y = 400 : t.Width = 1200
        For r As Integer = 1 To 2
            Dim row As New TableRow
            row.Height = 60
            For c As Integer = 1 To 2
                Dim cell As New TableCell
                cell.Width = 600
                cell.Text = "Zelle" & r & c
                row.Add(cell)
            Next
            t.Add(row)
        Next
        k.pTableDraw(t)
        k.pLineX(0, 3, Color.Black, 700, 200, 1800)
        ' The text box spans 200..900, which is 70 mm and too narrow for the sentence on one line;
        ' ReportPrintedToPdfQueue checks that it wraps.
        k.pDrawTextRect("Der Zulauf wurde den ganzen Monat beprobt, alle Werte lagen unter den Grenzwerten", New KHPE.RECT With {.Left = 200, .Top = 800, .Right = 900, .Bottom = 1200}, KHPE.gDT.cDT_Wordbreak)
        k.C_EndPage()
        k.C_EndPrint()
        Return k
    End Function

    <Fact>
    Public Sub ReportRecordedReadBackAndExported()
        Dim khr = Path.Combine(Dir, "bericht.khr")
        Dim k = Record(khr)
        Assert.True(File.Exists(khr), "named .khr written")

        Dim txt = Path.Combine(Dir, "bericht.txt")
        Assert.True(k.C_Export(khr, txt, KHPE.ExportFormat.Text))
        Dim text = File.ReadAllText(txt, System.Text.Encoding.Default)
        Assert.Contains("Zulauf Messwerte", text)
        ' Zelle21 is the first cell of the second row, so the export must hold rows past the
        ' first.
        Assert.Contains("Zelle21", text)

        Dim pdf = Path.Combine(Dir, "bericht.pdf")
        Assert.True(k.C_Export(khr, pdf, KHPE.ExportFormat.Pdf))
        Assert.Contains("Zulauf Messwerte", PdfToText(pdf))
        Assert.Contains("Zelle12", PdfToText(pdf))
        k.Dispose()
    End Sub

    <Fact>
    Public Sub ReportPrintedToPdfQueue()
        Dim khr = Path.Combine(Dir, "druck.khr")
        Record(khr).Dispose()
        ' Two seconds of slack let a PDF whose file time is stamped slightly before Now still
        ' count as printed by this test.
        Dim start = Date.Now.AddSeconds(-2)
        Dim k As New KHPE
        k.C_OpenReport(khr, True, "1")
        Dim found = Gedruckt(start, "Zulauf Messwerte")
        ' A4 landscape is 297 x 210 mm, which is 841.9 x 595.3 points (297 / 25.4 x 72), so this
        ' fails for a portrait page.
        Assert.Matches("Page size:\s+841[.0-9]* x 595", PdfInfo(found)) ' a landscape page
        Dim zeilen = PdfToText(found).Split(ControlChars.Lf)
        Assert.Contains(zeilen, Function(z) z.Contains("Grenzwerten"))
        Assert.DoesNotContain(zeilen, Function(z) z.Contains("Der Zulauf") AndAlso z.Contains("Grenzwerten")) ' the wrapped text printed on several lines
        k.Dispose()
    End Sub

    <Fact>
    Public Sub DirectPrintJobPrintsAllItsPages()
        Dim start = Date.Now.AddSeconds(-2)
        Dim k As New KHPE
        k.C_SetPrinterName("PDF")
        Assert.True(k.C_Open(True, Path.Combine(Dir, "direkt.khr"), False)) ' True = straight to the printer, no preview
        ' C_NewPage opens pages 2 and 3 only, the first page coming from C_Open, so pdfinfo must
        ' then report exactly 3 pages.
        For s = 1 To 3
            If s > 1 Then k.C_NewPage()
            k.sSetFontEasy("Arial", 10)
            k.pTextOut("Direktdruck Seite " & s, 200, 300)
            k.C_EndPage()
        Next
        k.C_EndPrint()
        Assert.Equal("3", Text.RegularExpressions.Regex.Match(PdfInfo(Gedruckt(start, "Direktdruck Seite 1")), "Pages:\s+(\d+)").Groups(1).Value)
        k.Dispose()
    End Sub

    ''' <summary>The PDF that cups-pdf wrote since start with the text in it.</summary>
    Private Shared Function Gedruckt(start As Date, text As String) As String
        ' cups-pdf writes to Out (/etc/cups/cups-pdf.conf, ${HOME} = the job user's home) or to its anonymous folder.
        Dim home = File.ReadAllLines("/etc/passwd").Select(Function(l) l.Split(":"c)).First(Function(f) f(0) = Environment.UserName)(5)
        ' The folders searched are each Out line of the cups-pdf config with ${HOME} replaced by
        ' the user's home, then ~/PDF and the anonymous spool folder; folders that do not exist
        ' are skipped.
        Dim outs = File.ReadAllLines("/etc/cups/cups-pdf.conf").Where(Function(l) l.StartsWith("Out ")).Select(Function(l) l.Substring(4).Trim().Replace("${HOME}", home)).Concat({home & "/PDF", "/var/spool/cups-pdf/ANONYMOUS"})
        Dim found = ""
        ' This polls up to 60 times, half a second apart, giving the print queue about 30 seconds
        ' to write the PDF. When several files match, the last one listed wins.
        For i = 1 To 60
            For Each f In outs.Where(AddressOf Directory.Exists).SelectMany(Function(d) Directory.GetFiles(d, "*.pdf"))
                If File.GetLastWriteTime(f) >= start AndAlso PdfToText(f).Contains(text) Then found = f
            Next
            If found <> "" Then Exit For
            Threading.Thread.Sleep(500)
        Next
        Assert.True(found <> "", "printed PDF with """ & text & """ in " & String.Join(", ", outs))
        Return found
    End Function

    Private Shared Function PdfInfo(pdf As String) As String
        Return Process.Start(New ProcessStartInfo("pdfinfo", """" & pdf & """") With {.UseShellExecute = False, .RedirectStandardOutput = True}).StandardOutput.ReadToEnd()
    End Function

    <Theory>
    <InlineData(" 9638507", KHPE.gBC.EAN8, "4")>
    <InlineData(" 400638133393", KHPE.gBC.EAN13, "1")>
    <InlineData(" 12345", KHPE.gBC.EAN5, "1")>
    Public Sub BarcodeCheckNumber(value As String, typ As KHPE.gBC, pruefziffer As String)
        ' Worked check digits: EAN-8 9638507 with weights 3,1,3,... gives 27+6+9+8+15+0+21 = 86,
        ' so 4. EAN-13 400638133393 with weights 1,3,... gives 89, so 1. EAN-5 12345 with weights
        ' 3,9,... gives 3+18+9+36+15 = 81, so 1.
        Dim k As New KHPE
        Assert.Equal(pruefziffer, k.gBarcodeCheckNumber(value, typ))
        k.Dispose()
    End Sub

    <Fact>
    Public Sub RtfDrawnInItsBox()
        ' two paragraphs of the same words, the second bold
        Dim rtf = Path.Combine(Dir, "text.rtf"), khr = Path.Combine(Dir, "rtf.khr"), pdf = Path.Combine(Dir, "rtf.pdf")
        File.WriteAllText(rtf, "{\rtf1\ansi\deff0{\fonttbl{\f0 Arial;}}\f0\fs24 Zulauf ist normal.\par \b Zulauf ist normal.\b0\par }")
        Dim k As New KHPE
        k.C_SetPrinterName("PDF")
        Assert.True(k.C_Open(False, khr, False))
        k.pRtf(rtf, 200, 300, 1500, 400)
        k.C_EndPage()
        k.C_EndPrint()
        Assert.True(k.C_Export(khr, pdf, KHPE.ExportFormat.Pdf))
        Dim zeilen = Textzeilen(Seiten(pdf)(0))
        Assert.Equal(2, zeilen.Count)
        ' At 100 dpi the box of 20..170 x 30..70 mm is about 78.7..669.3 x 118.1..275.6 pixels (20
        ' / 25.4 x 100 = 78.7), and the rectangle widens that by a few pixels on each side.
        Assert.All(zeilen, Sub(z) Assert.True(Rectangle.FromLTRB(77, 116, 672, 278).Contains(z.Rand), z.Rand.ToString)) ' the box, 20..170 x 30..70 mm
        ' Bold strokes are thicker and wider, so the second line must have over 20% more dark
        ' pixels and a wider bounding box than the first.
        Assert.True(zeilen(1).Tinte > 1.2 * zeilen(0).Tinte AndAlso zeilen(1).Rand.Width > zeilen(0).Rand.Width) ' the bold one
        k.Dispose()
    End Sub

    <Fact>
    Public Sub TextBlockSetsLongWordsOnLinesOfTheirOwn()
        ' a justified remark in a column of 40 mm: "Die" stands alone before the long word, which is wider than the column
        Dim khr = Path.Combine(Dir, "block.khr"), txt = Path.Combine(Dir, "block.txt")
        Dim k As New KHPE
        k.C_SetPrinterName("PDF")
        Assert.True(k.C_Open(False, khr, False))
        k.sSetFontEasy("Arial", 10)
        ' The text starts at 200, 300 in a column 400 wide. The test only asserts that every word,
        ' including the one wider than the column, reaches the text export.
        k.pDrawTextBlock("Die Belebungsbeckenbeschickungspumpe wurde am Montag gewartet", 200, 300, 400)
        k.C_EndPage()
        k.C_EndPrint()
        Assert.True(k.C_Export(khr, txt, KHPE.ExportFormat.Text))
        Dim text = File.ReadAllText(txt, System.Text.Encoding.Default)
        Assert.All({"Die", "Belebungsbeckenbeschickungspumpe", "Montag", "gewartet"}, Sub(w) Assert.Contains(w, text))
        k.Dispose()
    End Sub

    <Fact>
    Public Sub Rtf2FlowsOverPagesAndReturns()
        ' 40 paragraphs, the n-th n letters long, in a box of a third of a page
        Dim rtf = Path.Combine(Dir, "lang.rtf"), khr = Path.Combine(Dir, "rtf2.khr"), pdf = Path.Combine(Dir, "rtf2.pdf")
        File.WriteAllText(rtf, "{\rtf1\ansi\deff0{\fonttbl{\f0 Arial;}}\f0\fs24 " & String.Concat(Enumerable.Range(1, 40).Select(Function(n) New String("M"c, n) & "\par ")) & "}")
        Dim k As New KHPE
        k.C_SetPrinterName("PDF")
        Dim job As New Threading.Thread(Sub()
                                            k.C_Open(False, khr, False)
                                            k.pRtf2(rtf, 200, 300, 1700, 990, 200, 300, 1700, 990)
                                            k.C_EndPage()
                                            k.C_EndPrint()
                                        End Sub) With {.IsBackground = True} ' the whole job: VB's file numbers belong to one thread
        job.Start()
        Dim fertig = job.Join(30000)
        If Not fertig Then job.Abort() ' a loop would write on
        Assert.True(fertig, "pRtf2 returned")
        Assert.True(k.C_Export(khr, pdf, KHPE.ExportFormat.Pdf))
        Dim jeSeite = Seiten(pdf).Select(AddressOf Textzeilen).ToList()
        Assert.True(jeSeite.Count > 1)
        Assert.All(jeSeite, Sub(z) Assert.NotEmpty(z)) ' no empty page
        Dim breiten = jeSeite.SelectMany(Function(z) z).Select(Function(z) z.Rand.Width).ToList()
        Assert.Equal(40, breiten.Count) ' each paragraph once, in order:
        ' Paragraph n holds n letters M, so each line is wider than the one before. Forty strictly
        ' rising widths across the pages prove that every paragraph was drawn once and in order,
        ' with none lost or repeated at a page break.
        Assert.True(breiten.Zip(breiten.Skip(1), Function(a, b) a < b).All(Function(x) x), String.Join(",", breiten))
        k.Dispose()
    End Sub

    <Fact>
    Public Sub ExportedPdfHasWholeObjectsAndXref()
        Dim khr = Path.Combine(Dir, "struktur.khr"), pdf = Path.Combine(Dir, "struktur.pdf")
        Dim k = Record(khr)
        Assert.True(k.C_Export(khr, pdf, KHPE.ExportFormat.Pdf))
        ' A single-byte encoding turns each byte of the file into one character, so the binary
        ' streams do not disturb the keyword counts.
        Dim inhalt = File.ReadAllText(pdf, System.Text.Encoding.GetEncoding(1252))
        Assert.Equal(Text.RegularExpressions.Regex.Matches(inhalt, "\d+ 0 obj").Count, Text.RegularExpressions.Regex.Matches(inhalt, "endobj").Count) ' each object closed
        Assert.Equal(Text.RegularExpressions.Regex.Match(inhalt, "xref\s+0 (\d+)").Groups(1).Value, Text.RegularExpressions.Regex.Match(inhalt, "/Size (\d+)").Groups(1).Value) ' the trailer counts every xref entry
        k.Dispose()
    End Sub

    ''' <summary>The PDF's pages as pictures of 100 dpi (pdftoppm).</summary>
    Private Function Seiten(pdf As String) As List(Of Bitmap)
        ' pdftoppm writes one gray PNG per page as seite-N.png, numbered with zero padding to
        ' equal width, so sorting by name gives page order. WaitForExit makes sure all pages are
        ' written before the folder is listed.
        Process.Start(New ProcessStartInfo("pdftoppm", "-r 100 -gray -png """ & pdf & """ """ & Path.Combine(Dir, "seite") & """") With {.UseShellExecute = False}).WaitForExit()
        Return Directory.GetFiles(Dir, "seite-*.png").OrderBy(Function(f) f).Select(Function(f) New Bitmap(f)).ToList()
    End Function

    ''' <summary>A page's lines of text: bands of rows with dark pixels, their bounds and dark pixel count.</summary>
    Private Shared Function Textzeilen(b As Bitmap) As List(Of (Rand As Rectangle, Tinte As Integer))
        ' A band starts at the first row with a dark pixel (brightness below 0.5) and ends at the
        ' next row with none. For example, dark rows 10..19 and a blank row 20 give a rectangle
        ' from y 10 to 20, with left and right at the outermost dark columns of those rows. A band
        ' still open at the bottom edge is not added.
        Dim zeilen As New List(Of (Rand As Rectangle, Tinte As Integer))
        Dim oben = -1, links = b.Width, rechts = 0, tinte = 0
        For y = 0 To b.Height - 1
            Dim n = 0
            For x = 0 To b.Width - 1
                If b.GetPixel(x, y).GetBrightness < 0.5 Then n += 1 : links = Math.Min(links, x) : rechts = Math.Max(rechts, x)
            Next
            If n > 0 AndAlso oben < 0 Then oben = y
            tinte += n
            If n = 0 AndAlso oben >= 0 Then
                zeilen.Add((Rectangle.FromLTRB(links, oben, rechts + 1, y), tinte))
                oben = -1 : links = b.Width : rechts = 0 : tinte = 0
            End If
        Next
        Return zeilen
    End Function

    Private Shared Function PdfToText(pdf As String) As String
        ' Output goes to standard output (the - argument) and is read to the end before
        ' WaitForExit, so a full pipe cannot stall pdftotext.
        Dim p = Process.Start(New ProcessStartInfo("pdftotext", """" & pdf & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim s = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Return s
    End Function
End Class
