''' <summary>
''' Paints a two-colour gradient straight onto a form's client area through GDI calls, in bands
''' whose count depends on the screen's colour depth. The caller sets Color1, Color2 and Direction
''' and then calls MakeGradient. The gradient starts at Color2 on the bottom edge (Horizontal) or
''' the right edge (otherwise) and moves band by band toward Color1. Colours are integers with red
''' in the low byte, then green, then blue.
''' </summary>
Friend Class cGradient


    Private mvarColor1 As Integer
    Private mvarColor2 As Integer
    Private mvarDirection As KHPE.Orientation
    Private mvarForm As System.Windows.Forms.Form

    Public Sub New(ByRef TheForm As System.Windows.Forms.Form)
        mvarForm = TheForm
    End Sub


    Public Property Color1() As Integer
        Get
            Return mvarColor1
        End Get
        Set(ByVal value As Integer)
            mvarColor1 = value
        End Set
    End Property

    Public Property Color2() As Integer
        Get
            Return mvarColor2
        End Get
        Set(ByVal value As Integer)
            mvarColor2 = value
        End Set
    End Property

    Public Property Direction() As KHPE.Orientation
        Get
            Return mvarDirection
        End Get
        Set(ByVal value As KHPE.Orientation)
            mvarDirection = value
        End Set
    End Property

    Public Sub MakeGradient()
        Dim MaxSteps As Int32
        Dim Schritte As Int16 'Automatisch ermittelt durch Farbtiefe
        Dim h As Integer 'Höhe
        Dim w As Integer 'Breite
        Dim rSchr, gSchr, bSchr As Integer
        Dim rAlt As Int16
        Dim gAlt As Int16
        Dim bAlt As Int16
        Dim i As Int16
        Dim r As API.RECT
        Dim hBrush As IntPtr

        ' The device context is released in Finally, so it is returned even when painting throws.
        Dim hDC As IntPtr = API.GetDC(mvarForm.Handle)
        Try

        Dim iHoehe As Integer
        Dim iHDCBreite As Integer

        Dim f As System.Windows.Forms.Form = mvarForm
        'Kleinstmöglichen Schritt ermitteln
        If MaxSteps = 0 Then
            'Anzahl der Farben ermitteln
            iHDCBreite = API.GetDeviceCaps(hDC, API.BITSPIXEL)
            iHoehe = API.GetDeviceCaps(hDC, API.PLANES)
            MaxSteps = iHDCBreite * iHoehe

            ' Colour depth is bits per pixel times planes. 15 bits gets 32 bands. 8 bits, 4 bits
            ' and any other depth get 64. 16, 24 and 32 bits get 256.
            Select Case MaxSteps
                Case 32     '4.294.967.296
                    Schritte = 256
                Case 24    '16.777.216
                    Schritte = 256
                Case 16     '65.536
                    Schritte = 256
                Case 15     '32.768
                    Schritte = 32
                Case 8      '256
                    Schritte = 64
                Case 4      '16
                    Schritte = 64
                Case Else   'Default = 16 Farben
                    MaxSteps = 4
                    Schritte = 64
            End Select
        End If


        h = f.ClientRectangle.Height
        w = f.ClientRectangle.Width

        'Die einzelnen Schritte berechnen
        rSchr = CInt(Fix((ColorRed(mvarColor1) - ColorRed(mvarColor2)) / Schritte * 100))
        ' The per-band change is in hundredths of a colour unit, so integer sums keep two
        ' decimals. For example, red 0 to 255 over 256 bands gives (255-0)/256*100 = 99.6,
        ' truncated to 99 per band.
        gSchr = CInt(Fix((ColorGreen(mvarColor1) - ColorGreen(mvarColor2)) / Schritte * 100))
        bSchr = CInt(Fix((ColorBlue(mvarColor1) - ColorBlue(mvarColor2)) / Schritte * 100))

        '********************************************************
        ' initial color value
        '********************************************************
        rAlt = ColorRed(mvarColor2) * 100
        gAlt = ColorGreen(mvarColor2) * 100
        bAlt = ColorBlue(mvarColor2) * 100

        '********************************************************
        ' increment
        '********************************************************
        Dim iSubWidth As Integer = Int(CDbl(w) / CDbl(Schritte) * 100)
        Dim iSubHeight As Integer = Int(CDbl(h) / CDbl(Schritte) * 100)


        '********************************************************
        ' initialize the rect structure
        '********************************************************
        With r
            .Left = 0
            .Top = 0
            .Right = w
            .Bottom = h
        End With

        '********************************************************
        ' paint the gradient
        '********************************************************
        Dim x As Integer

        For i = 0 To Schritte - 1

            hBrush = API.CreateSolidBrush(RGB((rAlt / 100), (gAlt / 100), (bAlt / 100)))

            If mvarDirection = KHPE.Orientation.Horizontal Then
                ' AbsteigendHorizontal
                r.Top = h - i * iSubHeight / 100
                x = API.FillRect(hDC, r, hBrush)
                r.Bottom = r.Top
            Else
                r.Left = w - i * iSubWidth / 100
                x = API.FillRect(hDC, r, hBrush)
                r.Right = r.Left
            End If
            x = API.DeleteObject(hBrush)

            ' The step is skipped after the last band, so the colour used to fill the remainder
            ' below is the last band's colour.
            If i < Schritte - 1 Then
                rAlt = rAlt + rSchr
                gAlt = gAlt + gSchr
                bAlt = bAlt + bSchr
            End If
        Next
        'Letztes Stück nachschleifen, da die Division immer eine Rundungsungenauigkeit nach unten hat
        'bsonders krass auf Bildschirmen mit mehr als 1024 * 768
        r.Top = 0
        r.Left = 0
        hBrush = API.CreateSolidBrush(RGB(Int(rAlt / 100), Int(gAlt / 100), Int(bAlt / 100)))

        x = CShort(API.FillRect(hDC, r, hBrush))

        x = CShort(API.DeleteObject(hBrush))

        f = Nothing
        Finally
        API.ReleaseDC(mvarForm.Handle, hDC)
        End Try
    End Sub

    Private Shared Function ColorBlue(ByVal Color As Integer) As Int16
        ' For &H00FF8040, blue is &HFF = 255, green (below) is &H80 = 128 and red is &H40 = 64.
        Return CShort(Color \ 65536 And 255)
    End Function

    Private Shared Function ColorRed(ByVal Color As Integer) As Int16
        Return CShort(Color And 255)
    End Function

    Private Shared Function ColorGreen(ByVal Color As Integer) As Int16
        Return CShort(Color \ 256 And 255)
    End Function

End Class
