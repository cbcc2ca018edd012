Imports Dorsatix.KHPE50
Imports Dorsatix.KHPE50.Tables

''' <summary>Drives a report through KHPE as 001's frmPE does, then reads and exports it.</summary>
Public Class ReportTests
    Private ReadOnly Dir As String

    Public Sub New()
        Dir = Path.Combine(Path.GetTempPath(), "khpe-test-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(Dir)
        Environment.SetEnvironmentVariable("HOME", Dir)
    End Sub

    ''' <summary>Records a one-page report (texts, a table, a line) to a named .khr file.</summary>
    Private Function Record(khr As String) As KHPE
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
        Dim start = Date.Now.AddSeconds(-2)
        Dim k As New KHPE
        k.C_OpenReport(khr, True, "1")
        ' cups-pdf writes to Out (/etc/cups/cups-pdf.conf, ${HOME} = the job user's home) or to its anonymous folder.
        Dim home = File.ReadAllLines("/etc/passwd").Select(Function(l) l.Split(":"c)).First(Function(f) f(0) = Environment.UserName)(5)
        Dim outs = File.ReadAllLines("/etc/cups/cups-pdf.conf").Where(Function(l) l.StartsWith("Out ")).Select(Function(l) l.Substring(4).Trim().Replace("${HOME}", home)).Concat({home & "/PDF", "/var/spool/cups-pdf/ANONYMOUS"})
        Dim found = ""
        For i = 1 To 60
            For Each f In outs.Where(AddressOf Directory.Exists).SelectMany(Function(d) Directory.GetFiles(d, "*.pdf"))
                If File.GetLastWriteTime(f) >= start AndAlso PdfToText(f).Contains("Zulauf Messwerte") Then found = f
            Next
            If found <> "" Then Exit For
            Threading.Thread.Sleep(500)
        Next
        Assert.True(found <> "", "printed PDF with the report's text in " & String.Join(", ", outs))
        Dim info = Process.Start(New ProcessStartInfo("pdfinfo", """" & found & """") With {.UseShellExecute = False, .RedirectStandardOutput = True}).StandardOutput.ReadToEnd()
        Assert.Matches("Page size:\s+841[.0-9]* x 595", info) ' a landscape page
        Dim zeilen = PdfToText(found).Split(ControlChars.Lf)
        Assert.Contains(zeilen, Function(z) z.Contains("Grenzwerten"))
        Assert.DoesNotContain(zeilen, Function(z) z.Contains("Der Zulauf") AndAlso z.Contains("Grenzwerten")) ' the wrapped text printed on several lines
        k.Dispose()
    End Sub

    <Fact>
    Public Sub RtfTextInExportedPdf()
        Dim rtf = Path.Combine(Dir, "text.rtf"), khr = Path.Combine(Dir, "rtf.khr"), pdf = Path.Combine(Dir, "rtf.pdf")
        File.WriteAllText(rtf, "{\rtf1\ansi\deff0{\fonttbl{\f0 Arial;}}\f0\fs24 Zulauf normal beprobt.\par \b Ablauf fett markiert.\b0\par }")
        Dim k As New KHPE
        k.C_SetPrinterName("PDF")
        Assert.True(k.C_Open(False, khr, False))
        k.pRtf(rtf, 200, 300, 1500, 400)
        k.C_EndPage()
        k.C_EndPrint()
        Assert.True(k.C_Export(khr, pdf, KHPE.ExportFormat.Pdf))
        Dim zeilen = PdfToText(pdf).Split(ControlChars.Lf)
        Assert.Contains(zeilen, Function(z) z.Contains("Zulauf normal beprobt."))
        Assert.Contains(zeilen, Function(z) z.Contains("Ablauf fett markiert.") AndAlso Not z.Contains("Zulauf")) ' a paragraph of its own
        Assert.Contains("/Helvetica-Bold", File.ReadAllText(pdf)) ' the bold paragraph
        k.Dispose()
    End Sub

    Private Shared Function PdfToText(pdf As String) As String
        Dim p = Process.Start(New ProcessStartInfo("pdftotext", """" & pdf & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim s = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Return s
    End Function
End Class
