' Stand-in for System.Windows.Forms.DataVisualization.Charting (the framework's chart control): the
' model the callers fill - chart areas, axes, series, data points, legends, titles and the enums they
' name. Mono's copy of the library throws NotImplementedException; Chart.vb draws this model.
' Only the members the callers use (plus the few that the chart options of frmAuswertung name).
Imports System.ComponentModel

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum SeriesChartType
        Point = 0 : FastPoint = 1 : Line = 3 : Spline = 4 : StepLine = 5 : FastLine = 6 : Bar = 7
        Column = 10 : StackedColumn = 11 : Area = 13 : SplineArea = 14 : Pie = 17
    End Enum
    Public Enum Docking
        Top = 0 : Right = 1 : Bottom = 2 : Left = 3
    End Enum
    Public Enum LegendStyle
        Column = 0 : Row = 1 : Table = 2
    End Enum
    Public Enum ChartColorPalette
        None = 0 : Bright : Grayscale : Excel : Light : Pastel : EarthTones : SemiTransparent : Berry : Chocolate : Fire : SeaGreen : BrightPastel
    End Enum
    Public Enum IntervalAutoMode
        FixedCount = 0 : VariableCount = 1
    End Enum
    Public Enum ChartImageFormat
        Jpeg = 0 : Png = 1 : Bmp = 2 : Tiff = 3 : Gif = 4 : Emf = 5
    End Enum
    Public Enum MarkerStyle
        None = 0 : Square : Circle : Diamond : Triangle : Cross : Star4 : Star5 : Star6 : Star10
    End Enum
    Public Enum ChartDashStyle
        NotSet = 0 : Dash : DashDot : DashDotDot : [Dot] : Solid
    End Enum
    Public Enum ChartValueType
        Auto = 0 : [Double] : [Single] : Int32 : Int64 : UInt32 : UInt64 : [String] : DateTime : [Date] : Time
    End Enum
    Public Enum DateTimeIntervalType
        Auto = 0 : Number : Years : Months : Weeks : Days : Hours : Minutes : Seconds : Milliseconds : NotSet
    End Enum

    ''' <summary>Base of every chart part: a change repaints the chart that holds it.</summary>
    Public MustInherit Class ChartElement
        Friend ParentElement As Object
        Public Property Tag As Object
        Friend Sub Changed()
            Dim p As Object = ParentElement
            Do While TypeOf p Is ChartElement
                p = DirectCast(p, ChartElement).ParentElement
            Loop
            If TypeOf p Is Chart Then DirectCast(p, Chart).Invalidate()
        End Sub
    End Class

    Public MustInherit Class ChartNamedElement
        Inherits ChartElement
        Public Property Name As String = ""
        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

    ''' <summary>The chart's named collections; Add(name) makes a new element of that name.</summary>
    Public Class ChartNamedElementCollection(Of T As {ChartNamedElement, New})
        Implements IEnumerable(Of T)
        Private ReadOnly _items As New List(Of T)
        Friend ReadOnly Owner As Object
        Friend Sub New(owner As Object)
            Me.Owner = owner
        End Sub
        Private Sub Changed()
            If TypeOf Owner Is Chart Then DirectCast(Owner, Chart).Invalidate()
        End Sub
        ''' <summary>
        ''' Names are not checked, so a duplicate name is accepted and FindByName returns the first
        ''' match. The library's collection rejects a duplicate name with ArgumentException.
        ''' </summary>
        Public Sub Add(item As T)
            item.ParentElement = Owner
            _items.Add(item) : Changed()
        End Sub
        Public Function Add(name As String) As T
            Dim item As New T()
            item.Name = name
            Add(item)
            Return item
        End Function
        Public Sub Insert(index As Integer, item As T)
            item.ParentElement = Owner
            _items.Insert(index, item) : Changed()
        End Sub
        Default Public ReadOnly Property Item(index As Integer) As T
            Get
                Return _items(index)
            End Get
        End Property
        Default Public ReadOnly Property Item(name As String) As T
            Get
                Dim found = FindByName(name)
                If found Is Nothing Then Throw New ArgumentException("A chart element with the name '" & name & "' could not be found.")
                Return found
            End Get
        End Property
        Public Function FindByName(name As String) As T
            Return _items.FirstOrDefault(Function(x) x.Name = name)
        End Function
        Public Function IndexOf(name As String) As Integer
            Return _items.FindIndex(Function(x) x.Name = name)
        End Function
        Public ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property
        Public Sub Clear()
            _items.Clear() : Changed()
        End Sub
        Public Function Remove(item As T) As Boolean
            Dim ok = _items.Remove(item) : Changed() : Return ok
        End Function
        Public Sub RemoveAt(index As Integer)
            _items.RemoveAt(index) : Changed()
        End Sub
        Public Function GetEnumerator() As IEnumerator(Of T) Implements IEnumerable(Of T).GetEnumerator
            Return _items.GetEnumerator()
        End Function
        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _items.GetEnumerator()
        End Function
    End Class

    Public Class SeriesCollection
        Inherits ChartNamedElementCollection(Of Series)
        Friend Sub New(owner As Object)
            MyBase.New(owner)
        End Sub
    End Class
    Public Class ChartAreaCollection
        Inherits ChartNamedElementCollection(Of ChartArea)
        Friend Sub New(owner As Object)
            MyBase.New(owner)
        End Sub
    End Class
    Public Class LegendCollection
        Inherits ChartNamedElementCollection(Of Legend)
        Friend Sub New(owner As Object)
            MyBase.New(owner)
        End Sub
    End Class
    Public Class TitleCollection
        Inherits ChartNamedElementCollection(Of Title)
        Friend Sub New(owner As Object)
            MyBase.New(owner)
        End Sub
    End Class

    Public Class Title
        Inherits ChartNamedElement
        Private _text As String = ""
        Public Sub New()
        End Sub
        Public Sub New(text As String)
            _text = text
        End Sub
        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = value : Changed()
            End Set
        End Property
        Public Property Font As Font = New Font(FontFamily.GenericSansSerif, 8.0!)
        Public Property ForeColor As Color = Color.Black
        Public Property Alignment As ContentAlignment = ContentAlignment.MiddleCenter
        Public Property Docking As Docking = Docking.Top
        Public Property Visible As Boolean = True
    End Class

    Public Class Legend
        Inherits ChartNamedElement
        Public Property Enabled As Boolean = True
        Public Property Docking As Docking = Docking.Right
        Public Property Alignment As StringAlignment = StringAlignment.Near
        Public Property LegendStyle As LegendStyle = LegendStyle.Table
        Public Property Font As Font = New Font(FontFamily.GenericSansSerif, 8.0!)
        Public Property TitleFont As Font = New Font(FontFamily.GenericSansSerif, 8.0!, FontStyle.Bold)
        Public Property Title As String = ""
        Public Property ForeColor As Color = Color.Black
        Public Property BackColor As Color = Color.Empty
        Public Property IsTextAutoFit As Boolean = True
        Public Property ShadowOffset As Integer
        Public Property MaximumAutoSize As Single = 50.0!
    End Class

    Public Class Grid
        Inherits ChartElement
        Public Property Enabled As Boolean = True
        Public Property Interval As Double
        Public Property LineWidth As Integer = 1
        Public Property LineColor As Color = Color.Black
        Public Property LineDashStyle As ChartDashStyle = ChartDashStyle.Solid
    End Class

    Public Class LabelStyle
        Inherits ChartElement
        Public Property Enabled As Boolean = True
        Public Property Format As String = ""
        Public Property Angle As Integer
        Public Property Interval As Double
        Public Property Font As Font = New Font(FontFamily.GenericSansSerif, 8.0!)
        Public Property ForeColor As Color = Color.Black
    End Class

    Public Class CustomLabel
        Inherits ChartElement
        Public Property FromPosition As Double
        Public Property ToPosition As Double
        Public Property Text As String = ""
        Public Property ForeColor As Color = Color.Black
    End Class

    ''' <summary>
    ''' Only the three-argument Add sets the owner and repaints the chart. Add(CustomLabel), Insert
    ''' and Remove come from List and do neither, while the library's collection repaints on such
    ''' changes.
    ''' </summary>
    Public Class CustomLabelsCollection
        Inherits List(Of CustomLabel)
        Friend Owner As Axis
        Public Overloads Function Add(fromPosition As Double, toPosition As Double, text As String) As CustomLabel
            Dim l As New CustomLabel With {.FromPosition = fromPosition, .ToPosition = toPosition, .Text = text, .ParentElement = Owner}
            MyBase.Add(l) : Owner.Changed()
            Return l
        End Function
    End Class

    ''' <summary>A band (StripWidth &gt; 0) or a line (StripWidth = 0) across the plot at IntervalOffset, repeated every Interval if set.</summary>
    Public Class StripLine
        Inherits ChartElement
        Public Property IntervalOffset As Double
        Public Property Interval As Double
        Public Property StripWidth As Double
        Public Property BackColor As Color = Color.Empty
        Public Property BorderColor As Color = Color.Empty
        Public Property BorderWidth As Integer = 1
        Public Property BorderDashStyle As ChartDashStyle = ChartDashStyle.Solid
        Public Property Text As String = ""
        Public Property ForeColor As Color = Color.Black
        Public Property Font As Font = New Font(FontFamily.GenericSansSerif, 8.0!)
    End Class

    Public Class Axis
        Inherits ChartElement
        Private _min As Double = Double.NaN, _max As Double = Double.NaN, _interval As Double
        Public Sub New()
            MajorGrid.ParentElement = Me : MinorGrid.ParentElement = Me : LabelStyle.ParentElement = Me
            MinorGrid.Enabled = False
            CustomLabels.Owner = Me
        End Sub
        ''' <summary>NaN (the default) takes the range from the data.</summary>
        Public Property Minimum As Double
            Get
                Return _min
            End Get
            Set(value As Double)
                _min = value : Changed()
            End Set
        End Property
        Public Property Maximum As Double
            Get
                Return _max
            End Get
            Set(value As Double)
                _max = value : Changed()
            End Set
        End Property
        ''' <summary>0 (the default) picks an interval from the space there is.</summary>
        Public Property Interval As Double
            Get
                Return _interval
            End Get
            Set(value As Double)
                _interval = value : Changed()
            End Set
        End Property
        Public Property IntervalType As DateTimeIntervalType = DateTimeIntervalType.Auto
        Public Property IntervalAutoMode As IntervalAutoMode = IntervalAutoMode.FixedCount
        Public Property Title As String = ""
        Public Property TitleFont As Font = New Font(FontFamily.GenericSansSerif, 8.0!)
        Public ReadOnly Property MajorGrid As New Grid()
        Public ReadOnly Property MinorGrid As New Grid()
        Public ReadOnly Property LabelStyle As New LabelStyle()
        Public ReadOnly Property CustomLabels As New CustomLabelsCollection()
        ''' <summary>
        ''' This is a plain List, so adding or removing strip lines does not repaint the chart,
        ''' unlike the library's StripLinesCollection.
        ''' </summary>
        Public ReadOnly Property StripLines As New List(Of StripLine)
        Public Property LabelAutoFitMaxFontSize As Integer = 10
        Public Property IsLogarithmic As Boolean
        Public Property LogarithmBase As Double = 10
        Public Property IsStartedFromZero As Boolean = True
        Public Property IsMarginVisible As Boolean = True
        Public Property IsInterlaced As Boolean
        Public Property InterlacedColor As Color = Color.Empty
        Public Property LineColor As Color = Color.Black
        ''' <summary>
        ''' This is a Boolean here. The library's Axis.Enabled is an AxisEnabled value whose
        ''' default, Auto, shows the axis only when it has data.
        ''' </summary>
        Public Property Enabled As Boolean = True
    End Class

    Public Class Area3DStyle
        Public Property Enable3D As Boolean
        Public Property Inclination As Integer = 30
        Public Property Rotation As Integer = 30
    End Class

    Public Class Cursor
        Public Property IsUserSelectionEnabled As Boolean
    End Class

    Public Class ChartArea
        Inherits ChartNamedElement
        Public Sub New()
            For Each a In {AxisX, AxisY, AxisX2, AxisY2}
                a.ParentElement = Me
            Next
        End Sub
        Public Sub New(name As String)
            Me.New()
            Me.Name = name
        End Sub
        Public ReadOnly Property AxisX As New Axis()
        Public ReadOnly Property AxisY As New Axis()
        Public ReadOnly Property AxisX2 As New Axis()
        Public ReadOnly Property AxisY2 As New Axis()
        Public Property BackColor As Color = Color.White
        Public Property Visible As Boolean = True
        Public ReadOnly Property Area3DStyle As New Area3DStyle()
        Public ReadOnly Property CursorX As New Cursor()
    End Class

    Public Class DataPoint
        Inherits ChartElement
        Public Sub New()
        End Sub
        Public Sub New(xValue As Double, yValue As Double)
            Me.XValue = xValue : Me.YValues = {yValue}
        End Sub
        Public Property XValue As Double
        Public Property YValues As Double() = {0.0}
        Public Property IsEmpty As Boolean
        Public Property Label As String = ""
        Public Property AxisLabel As String = ""
        Public Property ToolTip As String = ""
        Public Property Color As Color = Color.Empty
        Public Property IsValueShownAsLabel As Boolean
    End Class

    ''' <summary>
    ''' Only AddXY, Add and Clear set the owner and repaint. Insert, AddRange and the other List
    ''' members inherited here skip both, while the library's collection handles every change.
    ''' </summary>
    Public Class DataPointCollection
        Inherits List(Of DataPoint)
        Friend Owner As Series
        ''' <summary>Adds a point; a Date X counts as its OLE date, a text X as the point's number with that axis label.</summary>
        Public Function AddXY(xValue As Object, ParamArray yValue() As Object) As Integer
            Dim p As New DataPoint With {.ParentElement = Owner}
            If TypeOf xValue Is Date Then
                p.XValue = CDate(xValue).ToOADate() : Owner.XIsDate = True
            ElseIf TypeOf xValue Is String AndAlso Not IsNumeric(xValue) Then
                p.XValue = Count + 1 : p.AxisLabel = CStr(xValue)
            ElseIf xValue Is Nothing OrElse IsDBNull(xValue) Then
                p.XValue = Count + 1
            Else
                p.XValue = Convert.ToDouble(xValue)
            End If
            SetY(p, yValue)
            MyBase.Add(p) : Owner.Changed()
            Return Count - 1
        End Function
        Public Overloads Sub Add(point As DataPoint)
            point.ParentElement = Owner
            MyBase.Add(point) : Owner.Changed()
        End Sub
        Public Overloads Sub Clear()
            MyBase.Clear() : Owner.Changed()
        End Sub
        Private Shared Sub SetY(p As DataPoint, yValue() As Object)
            If yValue Is Nothing OrElse yValue.Length = 0 OrElse yValue(0) Is Nothing OrElse IsDBNull(yValue(0)) Then
                p.IsEmpty = True : p.YValues = {0.0}
            Else
                p.YValues = yValue.Select(Function(v) If(v Is Nothing OrElse IsDBNull(v), 0.0, Convert.ToDouble(v))).ToArray()
            End If
        End Sub
    End Class

    Public Class Series
        Inherits ChartNamedElement
        Private _type As SeriesChartType = SeriesChartType.Column
        Private _color As Color = Color.Empty
        Friend XIsDate As Boolean
        Public Sub New()
            Points.Owner = Me
        End Sub
        Public Sub New(name As String)
            Me.New()
            Me.Name = name
        End Sub
        Public ReadOnly Property Points As New DataPointCollection()
        Public Property ChartType As SeriesChartType
            Get
                Return _type
            End Get
            Set(value As SeriesChartType)
                _type = value : Changed()
            End Set
        End Property
        Public Property Color As Color
            Get
                Return _color
            End Get
            Set(value As Color)
                _color = value : Changed()
            End Set
        End Property
        Public Property ChartArea As String = ""
        Public Property Legend As String = ""
        Public Property LegendText As String = ""
        Public Property BorderWidth As Integer = 1
        Public Property BorderDashStyle As ChartDashStyle = ChartDashStyle.Solid
        Public Property IsValueShownAsLabel As Boolean
        Public Property IsVisibleInLegend As Boolean = True
        Public Property Enabled As Boolean = True
        Public Property Label As String = ""
        Public Property LabelFormat As String = ""
        Public Property ToolTip As String = ""
        Public Property Font As Font = New Font(FontFamily.GenericSansSerif, 8.0!)
        Public Property MarkerStyle As MarkerStyle = MarkerStyle.None
        Public Property MarkerSize As Integer = 5
        Public Property MarkerColor As Color = Color.Empty
        Public Property XValueType As ChartValueType = ChartValueType.Auto
    End Class

End Namespace
