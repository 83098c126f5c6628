' Stand-in for System.Windows.Forms.DataVisualization.Charting (the chart control): Mono's build of that
' library throws NotImplementedException from its collections and init calls. Holds the chart's elements and
' points the add-in sets; draws nothing.
Imports System.Collections.ObjectModel
Imports System.Drawing

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum SeriesChartType
        Point = 0
        FastPoint
        Bubble
        Line
        Spline
        StepLine
        FastLine
        Bar
        StackedBar
        StackedBar100
        Column
        StackedColumn
        StackedColumn100
        Area
        SplineArea
        StackedArea
        StackedArea100
        Pie
        Doughnut
        Stock
        Candlestick
        Range
        SplineRange
        RangeBar
        RangeColumn
        Radar
        Polar
        ErrorBar
        BoxPlot
        Renko
        ThreeLineBreak
        Kagi
        PointAndFigure
        Funnel
        Pyramid
    End Enum
    Public Enum ScrollBarButtonStyles
        None = 0
        ResetZoom = 1
        SmallScroll = 2
        All = 3
    End Enum
    Public Enum PointSortOrder
        Ascending
        Descending
    End Enum
    Public Enum MarkerStyle
        None
        Square
        Circle
        Diamond
        Triangle
        Cross
        Star4
        Star5
        Star6
        Star10
    End Enum
    Public Enum ChartImageFormat
        Jpeg
        Png
        Bmp
        Tiff
        Gif
        Emf
        EmfDual
        EmfPlus
    End Enum
    Public Enum LightStyle
        None
        Simplistic
        Realistic
    End Enum
    Public Enum GradientStyle
        None
        LeftRight
        TopBottom
        Center
        DiagonalLeft
        DiagonalRight
        HorizontalCenter
        VerticalCenter
    End Enum
    Public Enum ChartHatchStyle
        None
        Percent50 = 27
    End Enum
    Public Enum Docking
        Top
        Right
        Bottom
        Left
    End Enum
    Public Enum ChartValueType
        Auto
        [Double]
        [Single]
        Int32
        Int64
        UInt32
        UInt64
        [String]
        Int
        [Date]
        DateTime
        Time
        DateTimeOffset
    End Enum
    Public Enum AxisName
        X
        Y
        X2
        Y2
    End Enum

    ''' <summary>An element a chart collection can find by name.</summary>
    Public MustInherit Class ChartNamedElement
        Public Property Name As String
    End Class

    Public Class ChartNamedElementCollection(Of T As {ChartNamedElement, New})
        Inherits Collection(Of T)
        Public Overloads Function Add(name As String) As T
            Dim e As New T With {.Name = name}
            Add(e)
            Return e
        End Function
        Default Public Overloads ReadOnly Property Item(name As String) As T
            Get
                Return FindByName(name)
            End Get
        End Property
        Public Function FindByName(name As String) As T
            Return Me.FirstOrDefault(Function(x) x.Name = name)
        End Function
        Public Overloads Function IndexOf(name As String) As Integer
            Dim e = FindByName(name)
            Return If(e Is Nothing, -1, IndexOf(e))
        End Function
    End Class

    Public Class Title
        Inherits ChartNamedElement
        Public Sub New()
        End Sub
        Public Sub New(text As String)
            Me.Text = text
        End Sub
        Public Property Text As String
        Public Property Font As Font
        Public Property ForeColor As Color
        Public Property Docking As Docking
        Public Property ShadowColor As Color
        Public Property ShadowOffset As Integer
    End Class

    Public Class Legend
        Inherits ChartNamedElement
        Public Sub New()
        End Sub
        Public Sub New(name As String)
            Me.Name = name
        End Sub
        Public Property Title As String
        Public Property Font As Font
        Public Property BackColor As Color
        Public Property Enabled As Boolean = True
        Public Property Docking As Docking
        Public Property Alignment As StringAlignment
        Public Property IsDockedInsideChartArea As Boolean
        Public Property IsTextAutoFit As Boolean = True
        Public Property DockedToChartArea As String
    End Class

    Public Class Grid
        Public Property Enabled As Boolean = True
        Public Property LineColor As Color
        Public Property Interval As Double
    End Class

    Public Class LabelStyle
        Public Property Angle As Integer
        Public Property Format As String
        Public Property Interval As Double
        Public Property Font As Font
        Public Property Enabled As Boolean = True
    End Class

    Public Class AxisScrollBar
        Public Property Enabled As Boolean = True
        Public Property ButtonStyle As ScrollBarButtonStyles
        Public Property IsPositionedInside As Boolean
        Public Property Size As Double
        Public Property BackColor As Color
    End Class

    Public Class AxisScaleView
        Public Property Zoomable As Boolean = True
        Public Property Position As Double = Double.NaN
        Public Property Size As Double = Double.NaN
        Public Sub Zoom(viewStart As Double, viewEnd As Double)
            Position = viewStart
            Size = viewEnd - viewStart
        End Sub
        Public Sub ZoomReset()
            Position = Double.NaN
            Size = Double.NaN
        End Sub
    End Class

    Public Class Axis
        Public Property Title As String
        Public Property TitleFont As Font
        Public Property Interval As Double
        Public Property Minimum As Double = Double.NaN
        Public Property Maximum As Double = Double.NaN
        Public Property IsMarginVisible As Boolean = True
        Public Property Enabled As Boolean = True
        Public ReadOnly Property LabelStyle As New LabelStyle
        Public ReadOnly Property MajorGrid As New Grid
        Public ReadOnly Property MinorGrid As New Grid With {.Enabled = False}
        Public ReadOnly Property ScrollBar As New AxisScrollBar
        Public ReadOnly Property ScaleView As New AxisScaleView
    End Class

    Public Class Cursor
        Public Property IsUserEnabled As Boolean
        Public Property IsUserSelectionEnabled As Boolean
        Public Property Interval As Double = 1
        Public Property AutoScroll As Boolean = True
        Public Property Position As Double = Double.NaN
    End Class

    Public Class ChartArea3DStyle
        Public Property Enable3D As Boolean
        Public Property LightStyle As LightStyle
        Public Property Inclination As Integer
        Public Property Rotation As Integer
        Public Property IsClustered As Boolean
        Public Property IsRightAngleAxes As Boolean = True
        Public Property Perspective As Integer
        Public Property WallWidth As Integer = 7
    End Class

    Public Class ChartArea
        Inherits ChartNamedElement
        Public Sub New()
        End Sub
        Public Sub New(name As String)
            Me.Name = name
        End Sub
        Public ReadOnly Property AxisX As New Axis
        Public ReadOnly Property AxisY As New Axis
        Public ReadOnly Property AxisX2 As New Axis
        Public ReadOnly Property AxisY2 As New Axis
        Public ReadOnly Property CursorX As New Cursor
        Public ReadOnly Property CursorY As New Cursor
        Public ReadOnly Property Area3DStyle As New ChartArea3DStyle
        Public Property BackColor As Color
        Public Property BackSecondaryColor As Color
        Public Property BackGradientStyle As GradientStyle
        Public Property BackHatchStyle As ChartHatchStyle
        Public Property BorderColor As Color
    End Class

    Public Class DataPoint
        Public Sub New()
        End Sub
        Public Sub New(xValue As Double, yValue As Double)
            Me.XValue = xValue
            YValues = {yValue}
        End Sub
        Public Property XValue As Double
        Public Property YValues As Double() = {0.0}
        Public Property Label As String
        Public Property AxisLabel As String
        Public Property LegendText As String
        Public Property ToolTip As String
        Public Property Color As Color
        Public Property IsValueShownAsLabel As Boolean
    End Class

    Public Class DataPointCollection
        Inherits Collection(Of DataPoint)

        Private Shared Function Num(v As Object) As Double
            Dim d As Double
            Return If(v IsNot Nothing AndAlso Double.TryParse(v.ToString(), d), d, 0.0)
        End Function

        ''' <summary>Adds a point; a text X value becomes the point's axis label, X being its position.</summary>
        Public Function AddXY(xValue As Object, ParamArray yValue As Object()) As Integer
            Dim p As New DataPoint With {.YValues = yValue.Select(AddressOf Num).ToArray()}
            If TypeOf xValue Is String Then
                p.AxisLabel = CStr(xValue)
                p.XValue = Count + 1
            ElseIf TypeOf xValue Is Date Then
                p.XValue = CDate(xValue).ToOADate()
            Else
                p.XValue = Num(xValue)
            End If
            Add(p)
            Return Count - 1
        End Function

        Public Function AddY(ParamArray yValue As Object()) As Integer
            Add(New DataPoint With {.XValue = Count + 1, .YValues = yValue.Select(AddressOf Num).ToArray()})
            Return Count - 1
        End Function

        Public Sub DataBindXY(xValue As Global.System.Collections.IEnumerable, ParamArray yValues As Global.System.Collections.IEnumerable())
            Clear()
            Dim xs = xValue.Cast(Of Object)().ToList()
            Dim ys = yValues.Select(Function(y) y.Cast(Of Object)().ToList()).ToList()
            For i = 0 To xs.Count - 1
                Dim k = i
                AddXY(xs(i), ys.Select(Function(y) y(k)).ToArray())
            Next
        End Sub

        Public Sub DataBindY(ParamArray yValue As Global.System.Collections.IEnumerable())
            Clear()
            Dim ys = yValue.Select(Function(y) y.Cast(Of Object)().ToList()).ToList()
            For i = 0 To If(ys.Count = 0, 0, ys(0).Count) - 1
                Dim k = i
                AddY(ys.Select(Function(y) y(k)).ToArray())
            Next
        End Sub
    End Class

    Public Class Series
        Inherits ChartNamedElement
        Private ReadOnly custom As New Dictionary(Of String, String)
        Public Sub New()
        End Sub
        Public Sub New(name As String)
            Me.Name = name
        End Sub
        ''' <summary>A custom property of the series (e.g. "PieLabelStyle").</summary>
        Default Public Property Item(name As String) As String
            Get
                Dim v As String = Nothing
                custom.TryGetValue(name, v)
                Return v
            End Get
            Set(value As String)
                custom(name) = value
            End Set
        End Property
        Public ReadOnly Property Points As New DataPointCollection
        Public Property ChartType As SeriesChartType = SeriesChartType.Column
        Public Property ChartArea As String
        Public Property Legend As String
        Public Property LegendText As String
        Public Property Label As String
        Public Property ToolTip As String
        Public Property Color As Color
        Public Property Font As Font
        Public Property LabelForeColor As Color
        Public Property BorderWidth As Integer = 1
        Public Property MarkerStyle As MarkerStyle
        Public Property MarkerSize As Integer = 5
        Public Property MarkerColor As Color
        Public Property IsValueShownAsLabel As Boolean
        Public Property IsVisibleInLegend As Boolean = True
        Public Property IsXValueIndexed As Boolean
        Public Property XValueMember As String
        Public Property YValueMembers As String
        Public Property XValueType As ChartValueType
        Public Property YValueType As ChartValueType
        Public Property Enabled As Boolean = True
        Public Property BorderColor As Color
        ''' <summary>Custom properties as "name=value, name=value"; setting it replaces them all.</summary>
        Public Property CustomProperties As String
            Get
                Return String.Join(", ", custom.Select(Function(kv) kv.Key & "=" & kv.Value))
            End Get
            Set(value As String)
                custom.Clear()
                For Each pair In If(value, "").Split(","c)
                    Dim kv = pair.Split("="c)
                    If kv.Length = 2 Then custom(kv(0).Trim()) = kv(1).Trim()
                Next
            End Set
        End Property

        Public Sub Sort(order As PointSortOrder)
            Dim sorted = If(order = PointSortOrder.Ascending, Points.OrderBy(Function(p) p.YValues(0)), Points.OrderByDescending(Function(p) p.YValues(0))).ToList()
            Points.Clear()
            For Each p In sorted
                Points.Add(p)
            Next
        End Sub
    End Class

    ''' <summary>The chart control: holds its series, areas, legends and titles.</summary>
    Public Class Chart
        Inherits Control
        Implements Global.System.ComponentModel.ISupportInitialize

        Public ReadOnly Property Series As New ChartNamedElementCollection(Of Series)
        Public ReadOnly Property ChartAreas As New ChartNamedElementCollection(Of ChartArea)
        Public ReadOnly Property Legends As New ChartNamedElementCollection(Of Legend)
        Public ReadOnly Property Titles As New ChartNamedElementCollection(Of Title)
        Public Property DataSource As Object
        Public Property BorderlineColor As Color
        Public Property BorderlineWidth As Integer = 1
        Public Property BorderlineDashStyle As ChartDashStyle
        Public Property Palette As ChartColorPalette
        Public Property BackSecondaryColor As Color
        Public ReadOnly Property DataManipulator As New DataManipulator(Me)

        Public Sub BeginInit() Implements Global.System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements Global.System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        ''' <summary>Fills each series' points from DataSource by its X and Y value members.</summary>
        Public Sub DataBind()
            Dim rows As IEnumerable(Of Object) = Nothing
            If TypeOf DataSource Is Global.System.Data.DataTable Then
                rows = CType(DataSource, Global.System.Data.DataTable).Rows.Cast(Of Object)()
            ElseIf TypeOf DataSource Is Global.System.Data.DataView Then
                rows = CType(DataSource, Global.System.Data.DataView).Cast(Of Object)()
            End If
            If rows Is Nothing Then Return
            For Each s In Series
                If String.IsNullOrEmpty(s.YValueMembers) Then Continue For
                s.Points.Clear()
                For Each r In rows
                    Dim fieldValue = Function(col As String) If(TypeOf r Is Global.System.Data.DataRow, CType(r, Global.System.Data.DataRow)(col), CType(r, Global.System.Data.DataRowView)(col))
                    s.Points.AddXY(If(String.IsNullOrEmpty(s.XValueMember), Nothing, fieldValue(s.XValueMember)), s.YValueMembers.Split(","c).Select(Function(c) fieldValue(c.Trim())).ToArray())
                Next
            Next
        End Sub

        ''' <summary>Saves what the control shows as an image.</summary>
        Public Sub SaveImage(imageFileName As String, format As ChartImageFormat)
            Using bmp As New Bitmap(Math.Max(Width, 1), Math.Max(Height, 1))
                DrawToBitmap(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height))
                bmp.Save(imageFileName)
            End Using
        End Sub

        Public Sub SaveImage(imageStream As Global.System.IO.Stream, format As Global.System.Drawing.Imaging.ImageFormat)
            Using bmp As New Bitmap(Math.Max(Width, 1), Math.Max(Height, 1))
                DrawToBitmap(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height))
                bmp.Save(imageStream, format)
            End Using
        End Sub
    End Class

    ''' <summary>Sorts a chart's series.</summary>
    Public Class DataManipulator
        Private ReadOnly chart As Chart
        Friend Sub New(chart As Chart)
            Me.chart = chart
        End Sub
        ''' <summary>Sorts the points of the named series (comma-separated) by their first Y value.</summary>
        Public Sub Sort(order As PointSortOrder, sortBy As String, seriesName As String)
            For Each n In seriesName.Split(","c)
                chart.Series(n.Trim())?.Sort(order)
            Next
        End Sub
    End Class

    Public Enum ChartDashStyle
        NotSet
        Dash
        DashDot
        DashDotDot
        Dot
        Solid
    End Enum
    Public Enum ChartColorPalette
        None
        Bright
        Grayscale
        Excel
        Light
        Pastel
        EarthTones
        SemiTransparent
        Berry
        Chocolate
        Fire
        SeaGreen
        BrightPastel
    End Enum
End Namespace
