' Holds one table cell's text, font, alignment, edge colors and widths, background and visibility.
' TableRow sets its height and may overwrite its formatting when it adds the cell.
Namespace Tables
    Public NotInheritable Class TableCell
        ''' <summary>
        ''' Stays 0 unless it is set directly or copied from a row or a previous cell by
        ''' TableRow.Add.
        ''' </summary>
        Public Width As Integer = 0
        Private mvarText As String = ""
        ''' <summary>
        ''' TableRow sets this to the row's height when it adds the cell; outside the assembly it
        ''' can only be read through Height.
        ''' </summary>
        Friend mvarHeight As Integer
        Public Visible As Boolean = True
        Public TextAligment As Table.gTableFormat = Table.gTableFormat.Center
        Private mvarFont As Font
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

        ''' <summary>
        ''' Defaults to a new Arial font of size 10, centered text, a white background and empty
        ''' text.
        ''' </summary>
        Public Sub New()
            mvarFont = New Font
            Me.Backcolor = System.Drawing.Color.White
            Me.Font.IsFontEasy = True
            Me.Font.Size = 10
            Me.Font.FontName = "ARIAL"
            Me.TextAligment = Table.gTableFormat.Center
            Me.Text = ""
        End Sub

        Public Property Text() As String
            Get
                Text = mvarText
            End Get
            Set(ByVal Value As String)
                ' Nothing is stored as an empty string, so Text never returns Nothing.
                If Value Is Nothing Then Value = ""
                mvarText = Value
            End Set
        End Property

        Public ReadOnly Property Height() As Integer
            Get
                Height = mvarHeight
            End Get
        End Property
        Public Property Font() As Font
            Get
                Font = mvarFont
            End Get
            Set(ByVal Value As Font)
                mvarFont = Value
            End Set
        End Property

        ''' <summary>
        ''' Applies one color to all four edges of this cell.
        ''' </summary>
        Public Sub LinesColor(ByVal color As Color)
            Me.LineColorLeft = color
            Me.LineColorTop = color
            Me.LineColorRight = color
            Me.LineColorButtom = color
        End Sub

        Public Sub LinesWidth(ByVal Width As Integer)
            Me.LineWidthButtom = Width
            Me.LineWidthLeft = Width
            Me.LineWidthRight = Width
            Me.LineWidthTop = Width
        End Sub
    End Class
End Namespace
