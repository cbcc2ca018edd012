''' <summary>
''' Measures the screen's resolution once, in the constructor, and exposes it through read-only
''' IDesktop properties. The constructor gets the whole-screen device context with
''' GetDC(IntPtr.Zero) and reads LOGPIXELSX and LOGPIXELSY (pixels per inch). It divides each by
''' 25.4 to get pixels per millimetre, then multiplies by 10 for the Zmm values. At 96 DPI that
''' gives 96 / 25.4 ≈ 3.7795 pixels per mm and ≈ 37.795 per Zmm. It then releases the context with
''' the same null window handle. The cached values do not follow later DPI changes, so a fresh
''' instance is needed to see them.
''' </summary>
Friend Class cDesktop
    Implements IDesktop

    Private mvarPixelProZoll_Y As Single
    Private mvarPixelProZoll_X As Single
    Private mvarPixelProMM_Y As Single
    Private mvarPixelProMM_X As Single
    Private mvarXPixelProZmm As Single
    Private mvarYPixelProZmm As Single

    Public ReadOnly Property PixelProMM_X() As Single Implements IDesktop.PixelProMM_X
        Get
            PixelProMM_X = mvarPixelProMM_X
        End Get
    End Property

    Public ReadOnly Property PixelProMM_Y() As Single Implements IDesktop.PixelProMM_Y
        Get
            PixelProMM_Y = mvarPixelProMM_Y
        End Get
    End Property

    Public ReadOnly Property PixelProZoll_X() As Single Implements IDesktop.PixelProZoll_X
        Get
            PixelProZoll_X = mvarPixelProZoll_X
        End Get
    End Property

    Public ReadOnly Property PixelProZoll_Y() As Single Implements IDesktop.PixelProZoll_Y
        Get
            PixelProZoll_Y = mvarPixelProZoll_Y
        End Get
    End Property

    Public ReadOnly Property XPixelProZmm() As Single Implements IDesktop.XPixelProZmm
        Get
            XPixelProZmm = mvarXPixelProZmm
        End Get
    End Property

    Public ReadOnly Property YPixelProZmm() As Single Implements IDesktop.YPixelProZmm
        Get
            YPixelProZmm = mvarYPixelProZmm
        End Get
    End Property

    Public Sub New()
        Dim lhdc As IntPtr
        Dim lRetVal As Integer

        lhdc = API.GetDC(System.IntPtr.Zero)

        mvarPixelProZoll_Y = API.GetDeviceCaps(lhdc, API.LOGPIXELSY)
        mvarPixelProZoll_X = API.GetDeviceCaps(lhdc, API.LOGPIXELSX)
        mvarPixelProMM_Y = PixelProZoll_Y / 25.4
        mvarPixelProMM_X = PixelProZoll_X / 25.4
        mvarXPixelProZmm = mvarPixelProMM_X * 10
        mvarYPixelProZmm = mvarPixelProMM_Y * 10
        lRetVal = API.ReleaseDC(System.IntPtr.Zero, lhdc)
    End Sub

End Class
