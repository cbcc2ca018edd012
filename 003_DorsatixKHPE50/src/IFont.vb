' Declares read-write font settings: a name, integer size, escapement and weight, byte-sized style
' flags, and a drawing color.
Imports System.Drawing
'''<exclude/>
Friend Interface IFont
	Property FontName() As String
	Property Size() As Integer
	Property Escapement() As Integer
	Property Weight() As Integer
	Property Italic() As Byte
	Property Underline() As Byte
	Property Strikeout() As Byte
	Property Color() As Color
End Interface
