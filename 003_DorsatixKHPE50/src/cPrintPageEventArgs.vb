Option Strict On
Option Explicit On

Imports System.Drawing.Printing
Imports System.Drawing

''' <summary>
''' Prepares a borderless page of a given size on a cPrintDocument and returns page event arguments
''' for it.
''' </summary>
Friend Class cPrintPageEventArgs

    Private mvarPrintPageEventArgs As System.Drawing.Printing.PrintPageEventArgs

    ''' <summary>
    ''' Changes pd's page settings directly: paper size, and all margins set to 0.
    ''' </summary>
    Public Function GetPrintPageEventArgs(ByRef pd As cPrintDocument, ByVal Width As Integer, ByVal Height As Integer, ByVal Scaling As ScalePage) As System.Drawing.Printing.PrintPageEventArgs

        'Stellt das Papier (eine Datei) individuell ein oder die Originalgröße
        If Scaling = ScalePage.zmm Then
            'Umwandlung von mm / 10 in mm
            Width = CType(Width / 10, Integer)
            Height = CType(Height / 10, Integer)
        End If
        ' If both sides are 0, the current paper size stays. If only one is below 1, that side is
        ' taken from the current paper, already in hundredths of an inch.
        If Width <> 0 Or Height <> 0 Then 'sonst Originalgröße
            'Festlegen der Papiergröße (Datei)
            If Width < 1 Then 'Breite von der Datei
                Width = pd.DefaultPageSettings.PaperSize.Width
            Else 'Breite in 1/100 Inch
                ' Converted because PaperSize expects hundredths of an inch.
                Width = CType(cMath.Get100InchFromMM(Width), Integer)
            End If
            If Height < 1 Then 'Höhe von der Datei
                Height = pd.DefaultPageSettings.PaperSize.Height
            Else 'Höhe in 1/100 Inch
                Height = CType(cMath.Get100InchFromMM(Height), Integer)
            End If
            pd.DefaultPageSettings.PaperSize = cPrinter.SetPaperSize("User1", Width, Height)
        End If

        'Setze die Denfistionen auf den Wert 0
        pd.DefaultPageSettings.Margins.Left = 0
        pd.DefaultPageSettings.Margins.Top = 0
        pd.DefaultPageSettings.Margins.Right = 0
        pd.DefaultPageSettings.Margins.Bottom = 0
        pd.DefaultPageSettings.PrinterSettings.DefaultPageSettings.Margins.Left = 0
        pd.DefaultPageSettings.PrinterSettings.DefaultPageSettings.Margins.Top = 0
        pd.DefaultPageSettings.PrinterSettings.DefaultPageSettings.Margins.Right = 0
        pd.DefaultPageSettings.PrinterSettings.DefaultPageSettings.Margins.Bottom = 0

        'Rückgabe
        Return New PrintPageEventArgs(Graphics.FromHdc(pd.GetHdc), pd.DefaultPageSettings.Bounds, pd.DefaultPageSettings.Bounds, pd.DefaultPageSettings)
    End Function

    Public Enum ScalePage 'Größe einer Seite einstellen
        mm = 0 'Millimeter
        zmm = 1 'Zehntelmillimeter, mit 10 teilen
    End Enum

End Class
