' Stands in for Excel's object model (Microsoft.Office.Interop.Excel): objects attached to cells and sheets.
' Hyperlinks, comments, unique-value conditional formats and query tables go to the cells through ClosedXML; shapes,
' charts, sparklines and pivot tables are plain objects that keep what is set on them.
Imports System.Collections
Imports System.Collections.Generic
Imports System.Linq
Imports ClosedXML.Excel

Namespace Microsoft.Office.Interop.Excel
    ' ---------- hyperlinks ----------
    Public Class Hyperlinks
        Implements IEnumerable
        Private ReadOnly _ws As Worksheet
        Private ReadOnly _r As Range
        Friend Sub New(ws As Worksheet, r As Range)
            _ws = ws : _r = r
        End Sub
        Private Function List() As List(Of Hyperlink)
            Return _ws.XL.Hyperlinks.Where(Function(h) _r Is Nothing OrElse _r.Contains(h.Cell.Address.RowNumber, h.Cell.Address.ColumnNumber)).
                Select(Function(h) New Hyperlink(_ws, h)).ToList()
        End Function
        ''' <summary>Adds a link on the anchor cell: Address for a file/web link, SubAddress ("'Sheet'!A1") for a place in the workbook.</summary>
        Public Function Add(Anchor As Object, Address As String, Optional SubAddress As Object = Nothing, Optional ScreenTip As Object = Nothing,
                            Optional TextToDisplay As Object = Nothing) As Object
            Dim r = DirectCast(Anchor, Range)
            Dim c = r.Cell(r.A.R1, r.A.C1)
            Dim target = If(String.IsNullOrEmpty(Address), ArgStr(SubAddress, ""), Address)
            Dim h = New XLHyperlink(target)
            If Not IsMissing(ScreenTip) Then h.Tooltip = CStr(ScreenTip)
            c.SetHyperlink(h)
            If Not IsMissing(TextToDisplay) Then c.Value = CStr(TextToDisplay) Else If c.Value.IsBlank Then c.Value = target
            Return New Hyperlink(_ws, h)
        End Function
        Public ReadOnly Property Count As Integer
            Get
                Return List().Count
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Object) As Hyperlink
            Get
                Return List()(CInt(Index) - 1)
            End Get
        End Property
        Public Sub Delete()
            For Each h In List()
                h.Delete()
            Next
        End Sub
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List().GetEnumerator()
        End Function
    End Class
    Public Class Hyperlink
        Private ReadOnly _ws As Worksheet
        Private ReadOnly _h As XLHyperlink
        Friend Sub New(ws As Worksheet, h As XLHyperlink)
            _ws = ws : _h = h
        End Sub
        Public ReadOnly Property Address As String
            Get
                Return If(_h.IsExternal, _h.ExternalAddress.OriginalString, "")
            End Get
        End Property
        Public ReadOnly Property SubAddress As String
            Get
                Return If(_h.IsExternal, "", _h.InternalAddress)
            End Get
        End Property
        Public Property TextToDisplay As String
            Get
                Return _h.Cell.GetFormattedString()
            End Get
            Set(value As String)
                _h.Cell.Value = value
            End Set
        End Property
        Public ReadOnly Property Range As Range
            Get
                Return New Range(_ws, New Area(_h.Cell.Address.RowNumber, _h.Cell.Address.ColumnNumber, _h.Cell.Address.RowNumber, _h.Cell.Address.ColumnNumber))
            End Get
        End Property
        Public ReadOnly Property Name As String
            Get
                Return If(Address <> "", Address, SubAddress)
            End Get
        End Property
        Public Sub Delete()
            _ws.XL.Hyperlinks.Delete(_h.Cell.Address)
        End Sub
    End Class

    ' ---------- comments ----------
    Public Class Comments
        Implements IEnumerable
        Private ReadOnly _ws As Worksheet
        Friend Sub New(ws As Worksheet)
            _ws = ws
        End Sub
        Private Function List() As List(Of Comment)
            Return _ws.XL.CellsUsed(XLCellsUsedOptions.Comments).Where(Function(c) c.HasComment).Select(Function(c) New Comment(c)).ToList()
        End Function
        Public ReadOnly Property Count As Integer
            Get
                Return List().Count
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Integer) As Comment
            Get
                Return List()(Index - 1)
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List().GetEnumerator()
        End Function
    End Class
    Public Class Comment
        Private ReadOnly _c As IXLCell
        Friend Sub New(c As IXLCell)
            _c = c
            Shape = New Shape(Nothing, "Comment", 4)
        End Sub
        ''' <summary>Text() reads the comment; Text(newText) replaces it.</summary>
        Public Function Text(Optional Text_ As Object = Nothing, Optional Start As Object = Nothing, Optional Overwrite As Object = Nothing) As String
            If Not IsMissing(Text_) Then
                _c.Clear(XLClearOptions.Comments)
                _c.CreateComment().AddText(CStr(Text_))
            End If
            Return If(_c.HasComment, _c.GetComment().Text, "")
        End Function
        Public ReadOnly Property Shape As Shape
        Public Property Visible As Boolean
        Public Sub Delete()
            _c.Clear(XLClearOptions.Comments)
        End Sub
    End Class

    ' ---------- error checking, conditional formats ----------
    Public Class Errors
        Private ReadOnly _items As New Dictionary(Of Integer, [Error])
        Default Public ReadOnly Property Item(Index As Object) As [Error]
            Get
                Dim e As [Error] = Nothing
                If Not _items.TryGetValue(CInt(Index), e) Then e = New [Error]() : _items(CInt(Index)) = e
                Return e
            End Get
        End Property
    End Class
    Public Class [Error]
        Public Property Ignore As Boolean
        Public ReadOnly Property Value As Boolean
            Get
                Return False
            End Get
        End Property
    End Class

    Public Class FormatConditions
        Private ReadOnly _r As Range
        Friend Sub New(r As Range)
            _r = r
        End Sub
        ''' <summary>Removes the conditional formats that lie on this range.</summary>
        Public Sub Delete()
            Dim a = _r.A
            _r.XL.ConditionalFormats.Remove(Function(cf) cf.Ranges.Any(Function(g) g.RangeAddress.FirstAddress.ColumnNumber <= a.C2 AndAlso
                g.RangeAddress.LastAddress.ColumnNumber >= a.C1 AndAlso g.RangeAddress.FirstAddress.RowNumber <= a.R2 AndAlso g.RangeAddress.LastAddress.RowNumber >= a.R1))
        End Sub
        Public Function AddUniqueValues() As UniqueValues
            Return New UniqueValues(_r)
        End Function
    End Class
    ''' <summary>A unique/duplicate-values rule; its fill colour becomes a ClosedXML conditional format on the range.</summary>
    Public Class UniqueValues
        Private ReadOnly _r As Range
        Friend Sub New(r As Range)
            _r = r
            Interior = New Interior(Nothing, Sub(c)
                                                 Dim cf = _r.XLRange(_r.A).AddConditionalFormat()
                                                 If DupeUnique = XlDupeUnique.xlUnique Then cf.WhenIsUnique().Fill.SetBackgroundColor(c) Else cf.WhenIsDuplicate().Fill.SetBackgroundColor(c)
                                             End Sub)
            Font = New Font(Nothing)
        End Sub
        Public Property DupeUnique As XlDupeUnique = XlDupeUnique.xlDuplicate
        Public ReadOnly Property Interior As Interior
        Public ReadOnly Property Font As Font
    End Class

    ' ---------- query tables ----------
    Public Class QueryTables
        Private ReadOnly _ws As Worksheet
        Friend Sub New(ws As Worksheet)
            _ws = ws
        End Sub
        Public Function Add(Connection As Object, Destination As Range, Optional Sql As Object = Nothing) As QueryTable
            Return New QueryTable(Connection, Destination)
        End Function
    End Class
    ''' <summary>A query table over a recordset: Refresh writes the field names and then the rows at the destination.</summary>
    Public Class QueryTable
        Private ReadOnly _rs As Object
        Private ReadOnly _dest As Range
        Friend Sub New(rs As Object, dest As Range)
            _rs = rs : _dest = dest
        End Sub
        Public ReadOnly Property Destination As Range
            Get
                Return _dest
            End Get
        End Property
        Public Property FieldNames As Boolean = True
        Public Function Refresh(Optional BackgroundQuery As Object = Nothing) As Boolean
            Dim r0 = _dest.A.R1
            If FieldNames Then
                Dim n As Integer = _rs.Fields.Count
                For j = 0 To n - 1
                    _dest.Cell(r0, _dest.A.C1 + j).Value = CStr(_rs.Fields(j).Name)
                Next
                r0 += 1
            End If
            _dest.At(r0, _dest.A.C1).CopyFromRecordset(_rs)
            Return True
        End Function
        Public Sub Delete()
        End Sub
    End Class

    ' ---------- shapes and charts ----------
    Public Class Shapes
        Implements IEnumerable
        Private ReadOnly _ws As Worksheet
        Friend Sub New(ws As Worksheet)
            _ws = ws
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return _ws.ShapeList.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Object) As Shape
            Get
                If TypeOf Index Is String Then Return _ws.ShapeList.First(Function(s) s.Name = CStr(Index))
                Return _ws.ShapeList(CInt(Index) - 1)
            End Get
        End Property
        Public Function Range(Index As Object) As ShapeRange
            Return New ShapeRange(New List(Of Shape) From {Item(Index)})
        End Function
        ''' <summary>A new chart object on the sheet (at the selection when no position is given).</summary>
        Public Function AddChart(Optional XlChartType As Object = Nothing, Optional Left As Object = Nothing, Optional Top As Object = Nothing,
                                 Optional Width As Object = Nothing, Optional Height As Object = Nothing) As Shape
            Dim co = New ChartObjects(_ws).Add(If(IsMissing(Left), 200.0, CDbl(Left)), If(IsMissing(Top), 20.0, CDbl(Top)),
                                               If(IsMissing(Width), 360.0, CDbl(Width)), If(IsMissing(Height), 216.0, CDbl(Height)))
            If Not IsMissing(XlChartType) Then co.Chart.ChartType = CType(CInt(XlChartType), XlChartType)
            Return co
        End Function
        Public Sub SelectAll()
            If _ws.ShapeList.Count > 0 Then _ws.ShapeList(0).Select()
        End Sub
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _ws.ShapeList.ToList().GetEnumerator()
        End Function
    End Class
    Public Class ShapeRange
        Implements IEnumerable
        Private ReadOnly _list As List(Of Shape)
        Friend Sub New(list As List(Of Shape))
            _list = list
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Object) As Shape
            Get
                Return _list(CInt(Index) - 1)
            End Get
        End Property
        Public Sub Delete()
            For Each s In _list
                s.Delete()
            Next
        End Sub
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.GetEnumerator()
        End Function
    End Class

    ''' <summary>A drawn object on a sheet (Type: 3 chart, 13 picture, 4 comment).</summary>
    Public Class Shape
        Friend ReadOnly Sheet As Worksheet
        Friend Sub New(ws As Worksheet, name As String, type As Integer)
            Sheet = ws : Me.Name = name : Me.Type = type
            TextFrame = New TextFrame()
        End Sub
        Public Property Name As String
        Public ReadOnly Property Type As Integer
        Public Property Left As Double
        Public Property Top As Double
        Public Property Width As Double
        Public Property Height As Double
        Public Property Visible As Object = True
        ''' <summary>A pasted picture's image (from the plain renderer stand-in, Picture.vb).</summary>
        Friend Picture As System.Drawing.Image
        Public ReadOnly Property TextFrame As TextFrame
        Public Overridable ReadOnly Property Chart As Chart
            Get
                Return Nothing
            End Get
        End Property
        ''' <summary>The cell under the shape's top-left corner, from the default row height and column width.</summary>
        Public ReadOnly Property TopLeftCell As Range
            Get
                Return New Range(Sheet, New Area(CInt(Math.Floor(Top / 15)) + 1, CInt(Math.Floor(Left / 48)) + 1, CInt(Math.Floor(Top / 15)) + 1, CInt(Math.Floor(Left / 48)) + 1))
            End Get
        End Property
        Public Sub IncrementLeft(Increment As Single)
            Left += Increment
        End Sub
        Public Sub IncrementTop(Increment As Single)
            Top += Increment
        End Sub
        Public Overridable Function [Select](Optional Replace As Object = Nothing) As Object
            Sheet.Application.ActiveChartObj = Chart
            Return True
        End Function
        Public Function Activate() As Object
            Return [Select]()
        End Function
        Public Sub Delete()
            If Sheet Is Nothing Then Return
            Sheet.ShapeList.Remove(Me)
            If Chart IsNot Nothing AndAlso Sheet.Application.ActiveChartObj Is Chart Then Sheet.Application.ActiveChartObj = Nothing
        End Sub
        Public Function CopyPicture(Optional Appearance As Object = Nothing, Optional Format As Object = Nothing) As Object
            Sheet.Application.CutCopyMode = 0
            Sheet.Application.ClipPicture = True
            Sheet.Application.ClipImage = Picture
            Return True
        End Function
        Public Function Copy() As Object
            Return CopyPicture()
        End Function
    End Class
    Public Class TextFrame
        Public Property AutoSize As Boolean
        Public Property HorizontalAlignment As Object
        Public Property VerticalAlignment As Object
    End Class

    Public Class ChartObjects
        Implements IEnumerable
        Private ReadOnly _ws As Worksheet
        Friend Sub New(ws As Worksheet)
            _ws = ws
        End Sub
        Private Function List() As List(Of ChartObject)
            Return _ws.ShapeList.OfType(Of ChartObject)().ToList()
        End Function
        Public ReadOnly Property Count As Integer
            Get
                Return List().Count
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Object) As ChartObject
            Get
                If TypeOf Index Is String Then Return List().First(Function(c) c.Name = CStr(Index))
                Return List()(CInt(Index) - 1)
            End Get
        End Property
        Public Function Add(Left As Double, Top As Double, Width As Double, Height As Double) As ChartObject
            Dim co = New ChartObject(_ws, "Chart " & (_ws.ShapeList.Count + 1)) With {.Left = Left, .Top = Top, .Width = Width, .Height = Height}
            _ws.ShapeList.Add(co)
            Return co
        End Function
        Public Sub Delete()
            For Each c In List()
                c.Delete()
            Next
        End Sub
        Public Function [Select](Optional Replace As Object = Nothing) As Object
            If Count > 0 Then List()(0).Select()
            Return True
        End Function
        Public WriteOnly Property Left As Double
            Set(value As Double)
                List().ForEach(Sub(c) c.Left = value)
            End Set
        End Property
        Public WriteOnly Property Top As Double
            Set(value As Double)
                List().ForEach(Sub(c) c.Top = value)
            End Set
        End Property
        Public WriteOnly Property Width As Double
            Set(value As Double)
                List().ForEach(Sub(c) c.Width = value)
            End Set
        End Property
        Public WriteOnly Property Height As Double
            Set(value As Double)
                List().ForEach(Sub(c) c.Height = value)
            End Set
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List().GetEnumerator()
        End Function
    End Class
    ''' <summary>A chart object: a shape holding a chart; selecting it makes its chart the active chart.</summary>
    Public Class ChartObject
        Inherits Shape
        Private ReadOnly _chart As Chart
        Friend Sub New(ws As Worksheet, name As String)
            MyBase.New(ws, name, 3)
            _chart = New Chart(Me)
        End Sub
        Public Overrides ReadOnly Property Chart As Chart
            Get
                Return _chart
            End Get
        End Property
    End Class

    ''' <summary>Excel's _Chart interface: all chart members (Chart inherits them). Settings are kept on the object.</summary>
    Public Class _Chart
        Private ReadOnly _owner As ChartObject
        Private ReadOnly _series As New List(Of Series)
        Friend Sub New(owner As ChartObject)
            _owner = owner
            ChartArea = New ChartArea()
            ChartTitle = New ChartTitle()
        End Sub
        Public ReadOnly Property Parent As ChartObject
            Get
                Return _owner
            End Get
        End Property
        Public Property ChartType As XlChartType = XlChartType.xlColumnClustered
        Public Property HasTitle As Boolean
        Public ReadOnly Property ChartArea As ChartArea
        Public ReadOnly Property ChartTitle As ChartTitle
        Public Property Layout As Object
        Public Property SourceData As Range
        Public Sub ApplyLayout(Layout As Integer, Optional ChartType As Object = Nothing)
            Me.Layout = Layout
            If Not IsMissing(ChartType) Then Me.ChartType = CType(CInt(ChartType), XlChartType)
        End Sub
        ''' <summary>One series per column of the source range (a first text row gives the series names).</summary>
        Public Sub SetSourceData(Source As Range, Optional PlotBy As Object = Nothing)
            SourceData = Source
            _series.Clear()
            For Each col As Range In Source.Columns
                Dim s = New Series(_series) With {.Values = col}
                Dim head = col.Cell(col.A.R1, col.A.C1).Value
                If head.IsText Then s.Name = head.GetText()
                _series.Add(s)
            Next
        End Sub
        Public Function SeriesCollection(Optional Index As Object = Nothing) As Object
            If IsMissing(Index) Then Return New SeriesCollection(_series)
            Return New SeriesCollection(_series).Item(Index)
        End Function
        Public Sub SetElement(Element As Microsoft.Office.Core.MsoChartElementType)
            If Element = Microsoft.Office.Core.MsoChartElementType.msoElementChartTitleAboveChart Then HasTitle = True
        End Sub
        ''' <summary>The pivot table of the chart's sheet (charts made while a pivot table is selected follow it).</summary>
        Public ReadOnly Property PivotLayout As PivotLayout
            Get
                Return New PivotLayout(_owner.Sheet.PivotList.LastOrDefault())
            End Get
        End Property
        ''' <summary>A picture pasted into the chart (drawn by the plain renderer stand-in, Picture.vb); Export draws it.</summary>
        Friend Picture As System.Drawing.Image
        Public Function Paste(Optional Type As Object = Nothing) As Object
            If _owner.Sheet.Application.ClipPicture Then Picture = _owner.Sheet.Application.ClipImage
            _owner.Sheet.Application.ClipPicture = False
            Return True
        End Function
        ''' <summary>Export: no chart renderer exists here, so an image of the chart's size is written, blank but for a
        ''' picture pasted into the chart (plain renderer stand-in: the picture is stretched over it).</summary>
        Public Function Export(Filename As String, Optional FilterName As Object = Nothing, Optional Interactive As Object = Nothing) As Boolean
            Using bmp As New System.Drawing.Bitmap(Math.Max(1, CInt(_owner.Width)), Math.Max(1, CInt(_owner.Height)))
                Using g = System.Drawing.Graphics.FromImage(bmp)
                    g.Clear(System.Drawing.Color.White)
                    If Picture IsNot Nothing Then g.DrawImage(Picture, 0, 0, bmp.Width, bmp.Height)
                End Using
                Dim fmt = If(ArgStr(FilterName, System.IO.Path.GetExtension(Filename).TrimStart("."c)).ToLowerInvariant() = "png",
                             System.Drawing.Imaging.ImageFormat.Png, System.Drawing.Imaging.ImageFormat.Jpeg)
                bmp.Save(Filename, fmt)
            End Using
            Return True
        End Function
        Public Function [Select](Optional Replace As Object = Nothing) As Object
            _owner.Sheet.Application.ActiveChartObj = DirectCast(Me, Chart)
            Return True
        End Function
        Public Function Activate() As Object
            Return [Select]()
        End Function
    End Class
    Public Class Chart
        Inherits _Chart
        Friend Sub New(owner As ChartObject)
            MyBase.New(owner)
        End Sub
    End Class
    Public Class ChartArea
        Public Function [Select]() As Object
            Return True
        End Function
        Public Property Left As Double
        Public Property Top As Double
        Public Property Width As Double
        Public Property Height As Double
    End Class
    Public Class ChartTitle
        Public Property Text As String = ""
        Public Property Caption As String
            Get
                Return Text
            End Get
            Set(value As String)
                Text = value
            End Set
        End Property
    End Class
    Public Class SeriesCollection
        Implements IEnumerable
        Private ReadOnly _list As List(Of Series)
        Friend Sub New(list As List(Of Series))
            _list = list
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Object) As Series
            Get
                If TypeOf Index Is String Then Return _list.First(Function(s) s.Name = CStr(Index))
                Return _list(CInt(Index) - 1)
            End Get
        End Property
        Public Function NewSeries() As Series
            Dim s = New Series(_list) With {.Name = "Series" & (_list.Count + 1)}
            _list.Add(s)
            Return s
        End Function
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.ToList().GetEnumerator()
        End Function
    End Class
    Public Class Series
        Private ReadOnly _list As List(Of Series)
        Friend Sub New(list As List(Of Series))
            _list = list
        End Sub
        Public Property Name As String = ""
        Public Property Values As Object
        Public Property XValues As Object
        Public Property ChartType As Object
        Public Sub Delete()
            _list.Remove(Me)
        End Sub
    End Class

    ''' <summary>Pictures / DrawingObjects / OLEObjects of a sheet: a view over its shapes (kind 0 = all, 13 = pictures, 1 = OLE).</summary>
    Public Class DrawingObjects
        Implements IEnumerable
        Private ReadOnly _ws As Worksheet
        Private ReadOnly _kind As Integer
        Friend Sub New(ws As Worksheet, kind As Integer)
            _ws = ws : _kind = kind
        End Sub
        Private Function List() As List(Of Shape)
            Return _ws.ShapeList.Where(Function(s) _kind = 0 OrElse s.Type = _kind).ToList()
        End Function
        Public ReadOnly Property Count As Integer
            Get
                Return List().Count
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Object) As Shape
            Get
                If TypeOf Index Is String Then Return List().First(Function(s) s.Name = CStr(Index))
                Return List()(CInt(Index) - 1)
            End Get
        End Property
        Public Function Delete() As Object
            For Each s In List()
                s.Delete()
            Next
            Return True
        End Function
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List().GetEnumerator()
        End Function
    End Class

    ' ---------- sparklines ----------
    ''' <summary>Sparkline groups whose location overlaps a range (kept on the sheet).</summary>
    Public Class SparklineGroups
        Implements IEnumerable
        Private ReadOnly _ws As Worksheet
        Private ReadOnly _r As Range
        Friend Sub New(ws As Worksheet, r As Range)
            _ws = ws : _r = r
        End Sub
        Private Function List() As List(Of SparklineGroup)
            Return _ws.SparkList.Where(Function(g) g.Location.AreaList.Any(Function(x) _r.AreaList.Any(Function(y) x.R1 <= y.R2 AndAlso y.R1 <= x.R2 AndAlso x.C1 <= y.C2 AndAlso y.C1 <= x.C2))).ToList()
        End Function
        Public Function Add(Type As XlSparkType, SourceData As String) As SparklineGroup
            Dim g = New SparklineGroup(_ws) With {.Type = Type, .SourceData = SourceData, .Location = _r}
            _ws.SparkList.Add(g)
            Return g
        End Function
        Public ReadOnly Property Count As Integer
            Get
                Return List().Count
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Object) As SparklineGroup
            Get
                Return List()(CInt(Index) - 1)
            End Get
        End Property
        Public Sub Clear()
            For Each g In List()
                _ws.SparkList.Remove(g)
            Next
        End Sub
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List().GetEnumerator()
        End Function
    End Class
    Public Class SparklineGroup
        Private ReadOnly _ws As Worksheet
        Friend Sub New(ws As Worksheet)
            _ws = ws
            SeriesColor = New FormatColor()
            Points = New SparkPoints()
        End Sub
        Public Property Type As XlSparkType
        Public Property SourceData As String
        Public Property Location As Range
        Public ReadOnly Property SeriesColor As FormatColor
        Public ReadOnly Property Points As SparkPoints
        Public Sub Delete()
            _ws.SparkList.Remove(Me)
        End Sub
    End Class
    Public Class SparkPoints
        Public ReadOnly Property Negative As New SparkColor()
        Public ReadOnly Property Markers As New SparkColor()
        Public ReadOnly Property Highpoint As New SparkColor()
        Public ReadOnly Property Lowpoint As New SparkColor()
        Public ReadOnly Property Firstpoint As New SparkColor()
        Public ReadOnly Property Lastpoint As New SparkColor()
    End Class
    Public Class SparkColor
        Public Property Visible As Boolean
        Public ReadOnly Property Color As New FormatColor()
    End Class
    Public Class FormatColor
        Public Property Color As Object = 0
        Public Property ThemeColor As Object
        Public Property TintAndShade As Object = 0
    End Class
End Namespace
