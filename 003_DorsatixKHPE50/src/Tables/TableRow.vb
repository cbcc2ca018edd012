' Holds one table row as a 1-based array of TableCell objects with a current-cell index, plus
' row-level formatting that can seed its cells. Cells are appended through Add, either directly or
' by growing Cols. Index selects the cell that Col reads or replaces. Each added cell takes the
' row's Height, whatever the format flag.
Namespace Tables
	Public NotInheritable Class TableRow
		Private mvarText As String
		Private mvarCols As Integer
		''' <summary>
		''' Current cell; it starts at 0, the empty slot.
		''' </summary>
		Private mvarIndexCell As Integer
		''' <summary>
		''' Add never fills slot 0; the upper bound matches mvarCols.
		''' </summary>
		Private mvarFeldCols(0) As TableCell
		Public Width As Integer = 100
		Public Height As Integer = 100
		Public TextAligment As Table.gTableFormat = Table.gTableFormat.Center

		Public LineColorLeft As Color = Color.Black
		Public LineColorTop As Color = Color.Black
		Public LineColorRight As Color = Color.Black
		Public LineColorButtom As Color = Color.Black
		Public LineWidthLeft As Integer = 1
		Public LineWidthTop As Integer = 1
		Public LineWidthRight As Integer = 1
		Public LineWidthButtom As Integer = 1
		Public VCenter As Boolean = False
		Public Backcolor As System.Drawing.Color = System.Drawing.Color.White
		Public Visible As Boolean = True
		Private mvarFont As Font

		Public Sub New()
			mvarFont = New Font
			Me.Backcolor = System.Drawing.Color.White
			Me.Font.IsFontEasy = True
			Me.Font.Size = 10
			Me.Font.FontName = "ARIAL"
			Me.TextAligment = Table.gTableFormat.Center
			Me.Text = ""
		End Sub

		''' <summary>
		''' Empties every cell slot, including the unused slot 0.
		''' </summary>
		Friend Sub Dispose()
			Array.Clear(mvarFeldCols, 0, mvarFeldCols.Length)
		End Sub
		Public Property Text() As String
			Get
				Text = mvarText
			End Get
			Set(ByVal Value As String)
				If Value Is Nothing Then Value = ""
				mvarText = Value
			End Set
		End Property

		Public Property Font() As Font
			Get
				Font = mvarFont
			End Get
			Set(ByVal Value As Font)
				mvarFont = Value
			End Set
		End Property

		Public Property Index() As Integer
			Get
				Index = mvarIndexCell
			End Get
			Set(ByVal Value As Integer)
				' Only the upper bound is checked: any value up to Cols is accepted, including 0,
				' which selects the empty slot.
				If Value > mvarCols Then
					Throw New System.ArgumentException("KHPE 516: Der CellIndex liegt außerhalb des Bereiches", "CellIndex")
				Else
					mvarIndexCell = Value
				End If
			End Set
		End Property

		''' <summary>
		''' Reads or replaces the cell at Index; assigning here does not change Cols.
		''' </summary>
		Public Property Col() As TableCell
			Get

				Col = mvarFeldCols(mvarIndexCell)
			End Get
			Set(ByVal Value As TableCell)
				mvarFeldCols(mvarIndexCell) = Value
			End Set
		End Property

		Public Property Cols() As Integer
			Get
				Cols = mvarCols
			End Get
			Set(ByVal Value As Integer)
				Dim i As Integer
				Dim oCell As TableCell
				If Value < 0 Then Value = 0
				' Resizing first handles truncation; when growing, each Add below redims again to
				' the same bound.
				ReDim Preserve mvarFeldCols(Value)
				' On a shrink, the count drops and Index is pulled back into range: going from 5
				' columns to 2 with Index 4 leaves Index at 2.
				If Value < mvarCols Then mvarCols = Value
				If mvarIndexCell > mvarCols Then mvarIndexCell = mvarCols
				If Value > mvarCols Then
					' New cells get the row's Font and Height and are added without format
					' copying, so their Width stays 0 and their other formatting keeps the
					' TableCell defaults. From 2 to 5 columns, i runs 3 to 5 while Add raises the
					' count to 3, 4, 5.
					For i = mvarCols + 1 To Value
						oCell = New TableCell()
						oCell.Font = Me.Font
						oCell.mvarHeight = Me.Height
						Call Add(oCell, False)
					Next
				End If
			End Set
		End Property

		''' <summary>
		''' Appends Cell after the last cell and always sets its height to the row's Height.
		''' </summary>
		Public Sub Add(ByVal Cell As TableCell, Optional ByVal LastCellFormat As Boolean = False)
			mvarCols = mvarCols + 1
			ReDim Preserve mvarFeldCols(mvarCols)
			mvarFeldCols(mvarCols) = Cell
			mvarFeldCols(mvarCols).mvarHeight = Me.Height
			' With LastCellFormat, the first cell copies the row's formatting and each later cell
			' copies the cell before it, Width included.
			If LastCellFormat Then
				If mvarCols = 1 Then
					mvarFeldCols(mvarCols).Font = Me.Font
					mvarFeldCols(mvarCols).Width = Me.Width
					mvarFeldCols(mvarCols).TextAligment = Me.TextAligment
					mvarFeldCols(mvarCols).LineColorButtom = Me.LineColorButtom
					mvarFeldCols(mvarCols).LineColorLeft = Me.LineColorLeft
					mvarFeldCols(mvarCols).LineColorRight = Me.LineColorRight
					mvarFeldCols(mvarCols).LineColorTop = Me.LineColorTop
					mvarFeldCols(mvarCols).LineWidthLeft = Me.LineWidthLeft
					mvarFeldCols(mvarCols).LineWidthRight = Me.LineWidthRight
					mvarFeldCols(mvarCols).LineWidthTop = Me.LineWidthTop
					mvarFeldCols(mvarCols).LineWidthButtom = Me.LineWidthButtom
					mvarFeldCols(mvarCols).Backcolor = Me.Backcolor
					mvarFeldCols(mvarCols).VCenter = Me.VCenter
				Else
					mvarFeldCols(mvarCols).Font = mvarFeldCols(mvarCols - 1).Font
					mvarFeldCols(mvarCols).Width = mvarFeldCols(mvarCols - 1).Width
					mvarFeldCols(mvarCols).TextAligment = mvarFeldCols(mvarCols - 1).TextAligment
					mvarFeldCols(mvarCols).LineColorButtom = mvarFeldCols(mvarCols - 1).LineColorButtom
					mvarFeldCols(mvarCols).LineColorLeft = mvarFeldCols(mvarCols - 1).LineColorLeft
					mvarFeldCols(mvarCols).LineColorRight = mvarFeldCols(mvarCols - 1).LineColorRight
					mvarFeldCols(mvarCols).LineColorTop = mvarFeldCols(mvarCols - 1).LineColorTop
					mvarFeldCols(mvarCols).LineWidthLeft = mvarFeldCols(mvarCols - 1).LineWidthLeft
					mvarFeldCols(mvarCols).LineWidthRight = mvarFeldCols(mvarCols - 1).LineWidthRight
					mvarFeldCols(mvarCols).LineWidthTop = mvarFeldCols(mvarCols - 1).LineWidthTop
					mvarFeldCols(mvarCols).LineWidthButtom = mvarFeldCols(mvarCols - 1).LineWidthButtom
					mvarFeldCols(mvarCols).Backcolor = mvarFeldCols(mvarCols - 1).Backcolor
					mvarFeldCols(mvarCols).VCenter = mvarFeldCols(mvarCols - 1).VCenter
				End If
			End If
		End Sub

		''' <summary>
		''' Applies one color to all four edges of the row; existing cells keep their own colors.
		''' </summary>
		Public Sub LinesColor(ByVal color As Color)
			Me.LineColorLeft = color
			Me.LineColorTop = color
			Me.LineColorRight = color
			Me.LineColorButtom = color
		End Sub

		''' <summary>
		''' Applies one width to all four edges; a cell takes it only when added as the first cell
		''' with format copying.
		''' </summary>
		Public Sub LinesWidth(ByVal Width As Integer)
			Me.LineWidthButtom = Width
			Me.LineWidthLeft = Width
			Me.LineWidthRight = Width
			Me.LineWidthTop = Width
		End Sub
	End Class
End Namespace
