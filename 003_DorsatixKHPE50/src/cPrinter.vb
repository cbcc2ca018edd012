Option Strict On
Option Explicit On

Imports System.Drawing.Printing

''' <summary>
''' Shared helpers to find, check and list printers and to build paper sizes.
''' </summary>
Friend Class cPrinter

    ''' <summary>
    ''' A new PrintDocument starts on the default printer. Returns an empty string when that printer
    ''' is not valid or an error occurs.
    ''' </summary>
    <DebuggerHidden()> _
    Public Shared Function GetDefaultPrinter() As String
        'Funktion:      Gibt den Standarddrucker zurück
        Dim Result As String = ""
        Try
            'Erstelle ein Druckdokument
            Dim PrintDoc As Printing.PrintDocument = New Printing.PrintDocument
            'Prüfe die Eigenschaften
            If PrintDoc.PrinterSettings.IsValid = True Then Result = PrintDoc.PrinterSettings.PrinterName
            PrintDoc.Dispose() : PrintDoc = Nothing         'Gibt das Objekt wieder frei
            Return Result
        Catch
        End Try
        Return ""
    End Function

    <DebuggerHidden()> _
    Public Shared Function SetPaperSize(ByVal Name As String, ByVal Width As Integer, ByVal Height As Integer) As PaperSize
        'Funktion:      Setzt die Papiergrösse
        'Parameter:     Name        = Papiername
        '               Width       = Breite
        '               Height      = Höhe
        'Rückgabewert:  Papiereinstellungen
        SetPaperSize = New PaperSize
        ' PaperSize measures in hundredths of an inch. The name is only a label.
        SetPaperSize.PaperName = Name
        SetPaperSize.Width = Width
        SetPaperSize.Height = Height
    End Function

    <DebuggerHidden()> _
    Public Shared Function GetPrinterIsValid(ByVal Printer As String) As Boolean
        'Funktion:      Prüft die Gültigkeit eines Druckers
        'Parameter:     Printer = Drucker
        'Rückgabewert:  True = Gültig; Sonst False
        Try
            'Erstelle ein Druckdokument
            Dim PrintDoc As Printing.PrintDocument = New Printing.PrintDocument
            ' An unknown printer name makes IsValid False; it does not throw.
            PrintDoc.PrinterSettings.PrinterName = Printer
            'Prüfe die Eigenschaften
            Dim Ergebnis As Boolean = PrintDoc.PrinterSettings.IsValid
            PrintDoc.Dispose() : PrintDoc = Nothing         'Gibt das Objekt wieder frei
            Return Ergebnis
        Catch
        End Try
        Return False
    End Function

    <DebuggerHidden()> _
    Public Shared Function GetPrinters() As ArrayList
        'Funktion:      Gibt einen Array mit den Druckernamen zurück
        Dim Ergebnis As New ArrayList
        ' If no printers are installed, an empty list is returned.
        For Each printer As String In PrinterSettings.InstalledPrinters
            Ergebnis.Add(printer)
        Next
        Return Ergebnis
    End Function

End Class
