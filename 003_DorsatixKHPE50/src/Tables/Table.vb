' Holds a table as a 1-based array of TableRow objects, each of which holds TableCell objects in
' the same way, plus table-wide default formatting and placement. Rows are appended through Add,
' either directly or by growing Rows. With format copying on, the first row takes the table's
' defaults and each later row copies the row before it. RowIndex picks the current row, which Row
' and Col then read or replace.
Namespace Tables
    Public NotInheritable Class Table
        ''' <summary>
        ''' Table-wide defaults for text alignment, edge colors, edge widths, vertical centering and
        ''' background; a row receives them only when Add copies formatting into the first row.
        ''' </summary>
        Public TextAligment As gTableFormat = gTableFormat.Center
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

        Private mvarX As Integer
        Private mvarY As Integer
        Private mvarWidth As Integer = 100
        Private mvarHeight As Integer = 100
        ''' <summary>
        ''' Column count used only to bound ColIndex; setting it adds no cells to any row.
        ''' </summary>
        Private mvarCols As Integer = 0
        Private mvarRows As Integer = 0
        ''' <summary>
        ''' Row storage is 1-based: Add never fills slot 0, and every resize keeps the upper bound
        ''' equal to mvarRows.
        ''' </summary>
        Private mvarFeldRows(0) As TableRow
        ''' <summary>
        ''' Current row; it starts at 0, which selects the empty slot until RowIndex is set.
        ''' </summary>
        Private mvarIndexRow As Integer
        Private mvarIndexCol As Integer
        Private mvarShowBorder As Boolean
        Private mvarAutoHeight As Boolean
        Private mvarFont As Font
        Friend testproperty As Integer

        Public Enum gTableFormat
            Left = 0
            Center
            Right
        End Enum
        ''' <summary>
        ''' Sets a default size of 100 by 100, no rows or columns, centered text and a new Arial
        ''' font of size 10.
        ''' </summary>
        Public Sub New()
            mvarHeight = 100
            mvarWidth = 100
            mvarCols = 0
            mvarRows = 0
            Me.Backcolor = System.Drawing.Color.White
            mvarFont = New Font
            Me.Font.IsFontEasy = True
            Me.Font.Size = 10
            Me.Font.FontName = "ARIAL"
            Me.TextAligment = gTableFormat.Center
        End Sub


        ''' <summary>
        ''' Calls Dispose on each stored row, which empties that row's cell slots, then empties the
        ''' row slots.
        ''' </summary>
        Public Sub Dispose()
            If mvarRows = 0 Then Exit Sub
            Dim ii As Integer
            ' Starts at 0, so the unused slot is visited too; the Nothing check skips it.
            For ii = 0 To mvarRows
                If Not mvarFeldRows(ii) Is Nothing Then mvarFeldRows(ii).Dispose()
            Next
            Array.Clear(mvarFeldRows, 0, mvarFeldRows.Length)
        End Sub


        Public Property Font() As Font
            Get
                Font = mvarFont
            End Get

            Set(ByVal Value As Font)
                mvarFont = Value
            End Set
        End Property
        Public Property TableShowBorder() As Boolean
            Get
                Return Me.mvarShowBorder
            End Get
            Set(ByVal value As Boolean)
                Me.mvarShowBorder = value
            End Set
        End Property

        Public Property TableAutoHeight() As Boolean
            Get
                Return Me.mvarAutoHeight
            End Get
            Set(ByVal value As Boolean)
                Me.mvarAutoHeight = value
            End Set
        End Property

        Public Property X() As Integer
            Get
                X = mvarX
            End Get
            Set(ByVal Value As Integer)
                mvarX = Value
            End Set
        End Property


        Public Property Y() As Integer
            Get
                Y = mvarY
            End Get
            Set(ByVal Value As Integer)
                mvarY = Value
            End Set
        End Property

        Public Property Cols() As Integer
            Get
                Cols = mvarCols
            End Get
            Set(ByVal Value As Integer)
                ' Negative counts become zero.
                If Value < 0 Then Value = 0
                mvarCols = Value
            End Set
        End Property
        ''' <summary>
        ''' Setting Rows grows or truncates the row array. Growing appends new TableRow objects
        ''' through Add with format copying on, so going from 1 to 3 rows gives rows 2 and 3 the
        ''' formatting of row 1. Shrinking drops the rows above the new count.
        ''' </summary>
        Public Property Rows() As Integer
            Get
                Rows = mvarRows
            End Get
            Set(ByVal Value As Integer)
                Dim i As Integer
                Dim oRow As TableRow
                If Value < 0 Then Value = 0
                ' Resizing first covers the shrink case; when growing, each Add below bumps
                ' mvarRows and redims again to the same bound.
                ReDim Preserve mvarFeldRows(Value)
                If Value > mvarRows Then
                    ' The loop bounds are fixed before the first Add, so the changing mvarRows
                    ' does not alter the count: from 0 to 3, i runs 1, 2, 3 while Add raises
                    ' mvarRows to 1, 2, 3.
                    For i = mvarRows + 1 To Value
                        oRow = New TableRow()
                        Call Add(oRow, True)
                    Next
                Else
                    mvarRows = Value
                    ' Pulls the current row back into the truncated range.
                    If mvarIndexRow > Value Then mvarIndexRow = Value
                End If
            End Set
        End Property
        Public Property Width() As Integer
            Get
                Width = mvarWidth
            End Get
            Set(ByVal Value As Integer)
                mvarWidth = Value
            End Set
        End Property
        Public Property Height() As Integer
            Get
                Height = mvarHeight
            End Get
            Set(ByVal Value As Integer)
                mvarHeight = Value
            End Set
        End Property
        ''' <summary>
        ''' Reads or replaces the current cell of the current row, chosen by that row's own Index;
        ''' RowIndex must point at an existing row first.
        ''' </summary>
        Public Property Col() As TableCell
            Get
                Col = mvarFeldRows(mvarIndexRow).Col
            End Get
            Set(ByVal Value As TableCell)
                mvarFeldRows(mvarIndexRow).Col = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns or replaces the row at RowIndex; while RowIndex is still 0 this is slot 0, which
        ''' Add never fills.
        ''' </summary>
        Public Property Row() As TableRow
            Get
                Row = mvarFeldRows(mvarIndexRow)
            End Get
            Set(ByVal Value As TableRow)
                mvarFeldRows(mvarIndexRow) = Value
            End Set
        End Property

        Public Property ColIndex() As Integer
            Get
                ColIndex = mvarIndexCol
            End Get
            Set(ByVal Value As Integer)
                ' Valid range is 1 to Cols inclusive; with Cols at 0 every value is rejected.
                If Value > mvarCols Or Value < 1 Then
                    Throw New System.ArgumentException("KHPE 513: Der ColIndex liegt außerhalb des Bereiches", "ColIndex")
                Else
                    mvarIndexCol = Value
                End If
            End Set
        End Property

        Public Property RowIndex() As Integer
            Get
                RowIndex = mvarIndexRow
            End Get
            Set(ByVal Value As Integer)
                ' Valid range is 1 to Rows inclusive, so with 3 rows only 1, 2 or 3 is accepted;
                ' with no rows every value throws.
                If Value > mvarRows Or Value < 1 Then
                    Throw New System.ArgumentException("KHPE 514: Der RowIndex liegt außerhalb des Bereiches", "RowIndex")
                Else
                    mvarIndexRow = Value
                End If
            End Set
        End Property

        ''' <summary>
        ''' Appends Row at index count+1 and grows the array by one. With LastRowFormat, a
        ''' formatting change made to row 2 carries into rows added after it.
        ''' </summary>
        Public Sub Add(ByVal Row As TableRow, Optional ByVal LastRowFormat As Boolean = False)
            mvarRows = mvarRows + 1
            ReDim Preserve mvarFeldRows(mvarRows)
            mvarFeldRows(mvarRows) = Row
            If LastRowFormat Then
                If mvarRows = 1 Then
                    mvarFeldRows(mvarRows).Font = Me.Font
                    mvarFeldRows(mvarRows).Width = Me.Width
                    mvarFeldRows(mvarRows).TextAligment = Me.TextAligment
                    mvarFeldRows(mvarRows).LineColorButtom = Me.LineColorButtom
                    mvarFeldRows(mvarRows).LineColorLeft = Me.LineColorLeft
                    mvarFeldRows(mvarRows).LineColorRight = Me.LineColorRight
                    mvarFeldRows(mvarRows).LineColorTop = Me.LineColorTop
                    mvarFeldRows(mvarRows).LineWidthLeft = Me.LineWidthLeft
                    mvarFeldRows(mvarRows).LineWidthRight = Me.LineWidthRight
                    mvarFeldRows(mvarRows).LineWidthTop = Me.LineWidthTop
                    mvarFeldRows(mvarRows).LineWidthButtom = Me.LineWidthButtom
                    mvarFeldRows(mvarRows).Backcolor = Me.Backcolor
                    mvarFeldRows(mvarRows).VCenter = Me.VCenter
                Else
                    mvarFeldRows(mvarRows).Font = mvarFeldRows(mvarRows - 1).Font
                    mvarFeldRows(mvarRows).Width = mvarFeldRows(mvarRows - 1).Width
                    mvarFeldRows(mvarRows).TextAligment = mvarFeldRows(mvarRows - 1).TextAligment
                    mvarFeldRows(mvarRows).LineColorButtom = mvarFeldRows(mvarRows - 1).LineColorButtom
                    mvarFeldRows(mvarRows).LineColorLeft = mvarFeldRows(mvarRows - 1).LineColorLeft
                    mvarFeldRows(mvarRows).LineColorRight = mvarFeldRows(mvarRows - 1).LineColorRight
                    mvarFeldRows(mvarRows).LineColorTop = mvarFeldRows(mvarRows - 1).LineColorTop
                    mvarFeldRows(mvarRows).LineWidthLeft = mvarFeldRows(mvarRows - 1).LineWidthLeft
                    mvarFeldRows(mvarRows).LineWidthRight = mvarFeldRows(mvarRows - 1).LineWidthRight
                    mvarFeldRows(mvarRows).LineWidthTop = mvarFeldRows(mvarRows - 1).LineWidthTop
                    mvarFeldRows(mvarRows).LineWidthButtom = mvarFeldRows(mvarRows - 1).LineWidthButtom
                    mvarFeldRows(mvarRows).Backcolor = mvarFeldRows(mvarRows - 1).Backcolor
                    mvarFeldRows(mvarRows).VCenter = mvarFeldRows(mvarRows - 1).VCenter
                End If
            End If
        End Sub


        ''' <summary>
        ''' Sets all four edge colors at once; like the other table defaults, it reaches only a
        ''' first row added with format copying.
        ''' </summary>
        Public Sub LinesColor(ByVal color As Color)
            Me.LineColorLeft = color
            Me.LineColorTop = color
            Me.LineColorRight = color
            Me.LineColorButtom = color
        End Sub

        ''' <summary>
        ''' Sets all four edge widths; it reaches rows the same way as LinesColor.
        ''' </summary>
        Public Sub LinesWidth(ByVal Width As Integer)
            Me.LineWidthButtom = Width
            Me.LineWidthLeft = Width
            Me.LineWidthRight = Width
            Me.LineWidthTop = Width
        End Sub
    End Class
End Namespace
