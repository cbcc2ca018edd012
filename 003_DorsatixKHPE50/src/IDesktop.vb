''' <summary>
''' Declares six read-only Single properties, in X and Y pairs, that implementers supply as pixel
''' scale factors.
''' </summary>
Friend Interface IDesktop
	ReadOnly Property PixelProMM_Y() As Single
	ReadOnly Property PixelProMM_X() As Single
	ReadOnly Property PixelProZoll_Y() As Single
	ReadOnly Property PixelProZoll_X() As Single
	ReadOnly Property XPixelProZmm() As Single
	ReadOnly Property YPixelProZmm() As Single

End Interface
