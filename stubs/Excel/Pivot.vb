' Stands in for Excel's object model (Microsoft.Office.Interop.Excel): pivot caches and pivot tables. A pivot table reads its
' source range and writes its report into the sheet cells (row/column/data fields, sum/count/average, date grouping), laid
' out as Excel's report is: caption cells, item labels sorted ascending, Grand Total row and column.
Imports System.Collections
Imports System.Collections.Generic
Imports System.Linq
Imports ClosedXML.Excel

Namespace Microsoft.Office.Interop.Excel
    Public Class PivotCaches
        Public Function Create(SourceType As XlPivotTableSourceType, Optional SourceData As Object = Nothing, Optional Version As Object = Nothing) As PivotCache
            Return New PivotCache(SourceData)
        End Function
    End Class
    Public Class PivotCache
        Friend ReadOnly Source As Object
        Friend Sub New(source As Object)
            Me.Source = source
        End Sub
        Public Function CreatePivotTable(TableDestination As Object, Optional TableName As Object = Nothing, Optional ReadData As Object = Nothing,
                                         Optional DefaultVersion As Object = Nothing) As PivotTable
            Dim dest = DirectCast(TableDestination, Range)
            Dim src = If(TypeOf Source Is Range, DirectCast(Source, Range), dest.Sheet.Application.Range(CStr(Source)))
            Dim pt = New PivotTable(Me, src, dest.Sheet, dest.A.R1, dest.A.C1, ArgStr(TableName, "PivotTable" & (dest.Sheet.PivotList.Count + 1)))
            dest.Sheet.PivotList.Add(pt)
            Return pt
        End Function
    End Class

    Public Class PivotTables
        Implements IEnumerable
        Private ReadOnly _ws As Worksheet
        Friend Sub New(ws As Worksheet)
            _ws = ws
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return _ws.PivotList.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Object) As PivotTable
            Get
                If TypeOf Index Is String Then Return _ws.PivotList.First(Function(p) String.Equals(p.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
                Return _ws.PivotList(CInt(Index) - 1)
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _ws.PivotList.ToList().GetEnumerator()
        End Function
    End Class

    Public Class PivotTable
        Private ReadOnly _cache As PivotCache
        Private ReadOnly _src As Range
        Private ReadOnly _ws As Worksheet
        Private ReadOnly _r0, _c0 As Integer
        Private ReadOnly _fields As New List(Of PivotField)
        Private _drawn As Area?
        Private _colRow As Integer, _rowCols As Integer

        Friend Sub New(cache As PivotCache, src As Range, ws As Worksheet, r0 As Integer, c0 As Integer, name As String)
            _cache = cache : _src = src : _ws = ws : _r0 = r0 : _c0 = c0 : Me.Name = name
            Dim a = src.A
            For cc = a.C1 To a.C2
                _fields.Add(New PivotField(Me, src.Cell(a.R1, cc).GetFormattedString(), cc - a.C1))
            Next
        End Sub
        Public Property Name As String
        Public ReadOnly Property PivotCache As PivotCache
            Get
                Return _cache
            End Get
        End Property
        Public Function PivotFields(Optional Index As Object = Nothing) As Object
            If IsMissing(Index) Then Return _fields.ToList()
            If TypeOf Index Is String Then Return _fields.First(Function(f) String.Equals(f.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
            Return _fields(CInt(Index) - 1)
        End Function
        Public Function RefreshTable() As Boolean
            Render()
            Return True
        End Function

        ''' <summary>The field whose item labels are shown at a cell of the report (for Group on a selected label).</summary>
        Friend Function FieldAt(r As Integer, c As Integer) As PivotField
            If Not _drawn.HasValue Then Return Nothing
            Dim d = _drawn.Value
            If r < d.R1 OrElse r > d.R2 OrElse c < d.C1 OrElse c > d.C2 Then Return Nothing
            Dim col = ColFields().FirstOrDefault()
            If col IsNot Nothing AndAlso r = _colRow AndAlso c >= _c0 + _rowCols Then Return col
            Dim rows = RowFields()
            If c - _c0 < rows.Count Then Return rows(c - _c0)
            Return Nothing
        End Function
        Friend Shared Function ForCell(r As Range) As PivotField
            For Each pt In r.Sheet.PivotList
                Dim f = pt.FieldAt(r.A.R1, r.A.C1)
                If f IsNot Nothing Then Return f
            Next
            Return Nothing
        End Function

        Private Function RowFields() As List(Of PivotField)
            Return _fields.Where(Function(f) f.Orientation = XlPivotFieldOrientation.xlRowField).OrderBy(Function(f) f.Position).ToList()
        End Function
        Private Function ColFields() As List(Of PivotField)
            Return _fields.Where(Function(f) f.Orientation = XlPivotFieldOrientation.xlColumnField).OrderBy(Function(f) f.Position).ToList()
        End Function
        Friend Function NextPosition(o As XlPivotFieldOrientation) As Integer
            Return _fields.Where(Function(f) f.Orientation = o).Select(Function(f) f.Position).DefaultIfEmpty(0).Max() + 1
        End Function

        ''' <summary>Writes the report at the destination, clearing what the previous report covered.</summary>
        Friend Sub Render()
            If _drawn.HasValue Then _ws.XL.Range(_drawn.Value.R1, _drawn.Value.C1, _drawn.Value.R2, _drawn.Value.C2).Clear(XLClearOptions.Contents)
            Dim rowsF = RowFields(), colF = ColFields().FirstOrDefault()
            Dim dataF = _fields.Where(Function(f) f.IsData).OrderBy(Function(f) f.DataPosition).ToList()
            If rowsF.Count = 0 AndAlso colF Is Nothing AndAlso dataF.Count = 0 Then _drawn = Nothing : Return
            Dim a = _src.A
            Dim lastR = Math.Min(a.R2, Math.Max(_src.Sheet.LastRow, a.R1))
            ' source records: row keys, column key, data values
            Dim recs As New List(Of Tuple(Of Object(), Object, Object()))
            For rr = a.R1 + 1 To lastR
                Dim rr0 = rr
                Dim rk = rowsF.Select(Function(f) f.ItemOf(_src.Cell(rr0, a.C1 + f.SourceIndex))).ToArray()
                Dim ck = If(colF Is Nothing, Nothing, colF.ItemOf(_src.Cell(rr0, a.C1 + colF.SourceIndex)))
                Dim dv = dataF.Select(Function(f) CellVariant(_src.Cell(rr0, a.C1 + f.SourceIndex))).ToArray()
                recs.Add(Tuple.Create(rk, ck, dv))
            Next
            Dim cmp = New ItemComparer()
            Dim rowKeys = recs.Select(Function(x) String.Join(ChrW(1), x.Item1.Select(Function(o) KeyText(o)))).Distinct().ToList()
            Dim rowSamples = rowKeys.Select(Function(k) recs.First(Function(x) String.Join(ChrW(1), x.Item1.Select(Function(o) KeyText(o))) = k).Item1).ToList()
            Dim order = Enumerable.Range(0, rowKeys.Count).ToList()
            order.Sort(Function(i, j)
                           For k = 0 To rowsF.Count - 1
                               Dim c = cmp.Compare(rowSamples(i)(k), rowSamples(j)(k))
                               If c <> 0 Then Return c
                           Next
                           Return 0
                       End Function)
            Dim colItems = If(colF Is Nothing, New List(Of Object), recs.Select(Function(x) x.Item2).GroupBy(Function(o) KeyText(o)).Select(Function(g) g.First()).OrderBy(Function(o) o, cmp).ToList())
            Dim nR = Math.Max(rowsF.Count, 1)
            Dim r = _r0
            Dim put = Sub(rr As Integer, cc As Integer, v As Object)
                          SetRaw(_ws.XL.Cell(rr, cc), v)
                      End Sub
            Dim agg = Function(f As PivotField, idx As Integer, sel As IEnumerable(Of Tuple(Of Object(), Object, Object()))) f.Aggregate(sel.Select(Function(x) x.Item3(idx)))
            If colF IsNot Nothing AndAlso dataF.Count > 0 Then
                put(r, _c0, If(dataF.Count = 1, dataF(0).Caption, Nothing)) : put(r, _c0 + nR, "Column Labels")
                r += 1
                _colRow = r
                If dataF.Count > 1 Then r += 1 ' the Values row: each data field's caption under each column item
            End If
            ' header row
            If rowsF.Count <= 1 Then put(r, _c0, If(rowsF.Count = 1, "Row Labels", Nothing)) Else rowsF.Select(Function(f, i) i).ToList().ForEach(Sub(i) put(r, _c0 + i, rowsF(i).Name))
            Dim valueCols As New List(Of Func(Of IEnumerable(Of Tuple(Of Object(), Object, Object())), Object))
            If colF IsNot Nothing Then
                If dataF.Count > 0 Then
                    For Each ci In colItems
                        Dim k = KeyText(ci)
                        put(_colRow, _c0 + nR + valueCols.Count, ci)
                        For d = 0 To dataF.Count - 1
                            Dim dd = d
                            If dataF.Count > 1 Then put(r, _c0 + nR + valueCols.Count, dataF(d).Caption)
                            valueCols.Add(Function(sel) agg(dataF(dd), dd, sel.Where(Function(x) KeyText(x.Item2) = k)))
                        Next
                    Next
                    For d = 0 To dataF.Count - 1
                        Dim dd = d
                        put(_colRow, _c0 + nR + valueCols.Count, If(dataF.Count = 1, "Grand Total", "Total " & dataF(d).Caption))
                        valueCols.Add(Function(sel) agg(dataF(dd), dd, sel))
                    Next
                End If
            Else
                For i = 0 To dataF.Count - 1
                    Dim ii = i
                    put(r, _c0 + nR + i, dataF(i).Caption)
                    valueCols.Add(Function(sel) agg(dataF(ii), ii, sel))
                Next
            End If
            _rowCols = nR
            r += 1
            For Each i In order
                Dim key = rowKeys(i)
                Dim sel = recs.Where(Function(x) String.Join(ChrW(1), x.Item1.Select(Function(o) KeyText(o))) = key).ToList()
                For k = 0 To rowsF.Count - 1
                    put(r, _c0 + k, rowSamples(i)(k))
                Next
                For j = 0 To valueCols.Count - 1
                    put(r, _c0 + nR + j, valueCols(j)(sel))
                Next
                r += 1
            Next
            put(r, _c0, "Grand Total")
            For j = 0 To valueCols.Count - 1
                put(r, _c0 + nR + j, valueCols(j)(recs))
            Next
            _drawn = New Area(_r0, _c0, r, _c0 + nR + Math.Max(valueCols.Count, 1) - 1)
            For Each f In dataF.Where(Function(q) q.NumberFormat IsNot Nothing)
                _ws.XL.Range(_r0, _c0 + nR, r, _c0 + nR + valueCols.Count - 1).Style.NumberFormat.Format = CStr(f.NumberFormat)
            Next
        End Sub
        Friend Function FirstDate(f As PivotField) As Date
            Dim a = _src.A
            Dim d = Date.MaxValue
            For rr = a.R1 + 1 To Math.Min(a.R2, _src.Sheet.LastRow)
                Dim v = CellVariant(_src.Cell(rr, a.C1 + f.SourceIndex))
                If TypeOf v Is Date AndAlso CDate(v).Date < d Then d = CDate(v).Date
            Next
            Return d
        End Function
        Private Shared Function KeyText(o As Object) As String
            Return If(o Is Nothing, "", If(TypeOf o Is Date, CDate(o).Ticks.ToString(), o.ToString()))
        End Function
    End Class

    ''' <summary>Sort order of pivot items: numbers and dates ascending, then text; grouped items carry their sort key.</summary>
    Friend Class ItemComparer
        Implements IComparer(Of Object)
        Public Function Compare(x As Object, y As Object) As Integer Implements IComparer(Of Object).Compare
            Dim kx = SortKey(x), ky = SortKey(y)
            If kx.Item1 <> ky.Item1 Then Return kx.Item1.CompareTo(ky.Item1)
            If kx.Item1 = 0 Then Return kx.Item2.CompareTo(ky.Item2)
            Return String.Compare(kx.Item3, ky.Item3, StringComparison.CurrentCultureIgnoreCase)
        End Function
        Private Shared Function SortKey(o As Object) As Tuple(Of Integer, Double, String)
            If TypeOf o Is GroupItem Then Return Tuple.Create(0, DirectCast(o, GroupItem).Order, "")
            If TypeOf o Is Double Then Return Tuple.Create(0, CDbl(o), "")
            If TypeOf o Is Date Then Return Tuple.Create(0, CDate(o).ToOADate(), "")
            If o Is Nothing Then Return Tuple.Create(2, 0.0, "")
            Return Tuple.Create(1, 0.0, o.ToString())
        End Function
    End Class
    ''' <summary>A grouped date item: its label and where it sorts.</summary>
    Friend Class GroupItem
        Public Label As String, Order As Double
        Public Overrides Function ToString() As String
            Return Label
        End Function
    End Class

    Public Class PivotField
        Private ReadOnly _pt As PivotTable
        Friend ReadOnly SourceIndex As Integer
        Private _orientation As XlPivotFieldOrientation = XlPivotFieldOrientation.xlHidden
        Private _function As Object
        Private _caption As String
        Friend IsData As Boolean
        Friend DataPosition As Integer
        Friend GroupPeriods As Boolean()
        Friend GroupBy As Integer = 1
        Friend FirstDay As Date
        Friend Sub New(pt As PivotTable, name As String, sourceIndex As Integer)
            _pt = pt : Me.Name = name : Me.SourceIndex = sourceIndex
        End Sub
        Public ReadOnly Property Name As String
        Public Property Position As Integer
            Get
                Return _position
            End Get
            Set(value As Integer)
                _position = value
                _pt.Render()
            End Set
        End Property
        Private _position As Integer
        ''' <summary>Putting a field in the row/column/data area redraws the report.</summary>
        Public Property Orientation As XlPivotFieldOrientation
            Get
                Return If(IsData, XlPivotFieldOrientation.xlDataField, _orientation)
            End Get
            Set(value As XlPivotFieldOrientation)
                If value = XlPivotFieldOrientation.xlDataField Then
                    IsData = True
                    DataPosition = _pt.NextPosition(XlPivotFieldOrientation.xlDataField)
                Else
                    If value <> _orientation Then _position = _pt.NextPosition(value)
                    _orientation = value
                    If value = XlPivotFieldOrientation.xlHidden Then IsData = False
                End If
                _pt.Render()
            End Set
        End Property
        Public Property [Function] As Object
            Get
                Return If(_function, XlConsolidationFunction.xlSum)
            End Get
            Set(value As Object)
                _function = value
                _pt.Render()
            End Set
        End Property
        Public Property Caption As String
            Get
                If _caption IsNot Nothing Then Return _caption
                Select Case CInt([Function])
                    Case XlConsolidationFunction.xlCount : Return "Count of " & Name
                    Case XlConsolidationFunction.xlAverage : Return "Average of " & Name
                    Case Else : Return "Sum of " & Name
                End Select
            End Get
            Set(value As String)
                _caption = value
                _pt.Render()
            End Set
        End Property
        Public Property NumberFormat As Object

        Friend Function Aggregate(values As IEnumerable(Of Object)) As Object
            Dim present = values.Where(Function(v) v IsNot Nothing).ToList()
            If CInt([Function]) = XlConsolidationFunction.xlCount Then Return CDbl(present.Count)
            Dim nums = present.Where(Function(v) TypeOf v Is Double).Select(Function(v) CDbl(v)).ToList()
            If CInt([Function]) = XlConsolidationFunction.xlAverage Then Return If(nums.Count = 0, Nothing, CObj(nums.Average()))
            If present.Count = 0 Then Return Nothing
            Return nums.Sum()
        End Function

        ''' <summary>The item a source cell falls in: its value, or its date group when the field is grouped.</summary>
        Friend Function ItemOf(c As IXLCell) As Object
            Dim v = CellVariant(c)
            If GroupPeriods Is Nothing OrElse Not TypeOf v Is Date Then Return v
            Dim d = CDate(v)
            Dim p = GroupPeriods
            If p.Length > 6 AndAlso p(6) AndAlso Not (p(4) OrElse p(5) OrElse p(3)) Then Return New GroupItem With {.Label = d.Year.ToString(), .Order = d.Year}
            If p.Length > 5 AndAlso p(5) Then Return New GroupItem With {.Label = "Qtr" & ((d.Month - 1) \ 3 + 1), .Order = (d.Month - 1) \ 3}
            If p.Length > 4 AndAlso p(4) Then Return New GroupItem With {.Label = d.ToString("MMM", Globalization.CultureInfo.InvariantCulture), .Order = d.Month}
            If GroupBy > 1 Then
                Dim start = FirstDay.AddDays(Math.Floor((d.Date - FirstDay).TotalDays / GroupBy) * GroupBy)
                Return New GroupItem With {.Label = start.ToString("dd-MM-yyyy") & " - " & start.AddDays(GroupBy - 1).ToString("dd-MM-yyyy"), .Order = start.ToOADate()}
            End If
            Return New GroupItem With {.Label = d.ToString("d-MMM", Globalization.CultureInfo.InvariantCulture), .Order = d.DayOfYear}
        End Function
        Friend Sub Group(periods As Object, by As Object)
            GroupPeriods = If(TryCast(periods, Boolean()), New Boolean() {False, False, False, True, False, False, False})
            GroupBy = ArgInt(by, 1)
            FirstDay = _pt.FirstDate(Me)
            _pt.Render()
        End Sub
    End Class

    Public Class PivotLayout
        Friend Sub New(pt As PivotTable)
            PivotTable = pt
        End Sub
        Public ReadOnly Property PivotTable As PivotTable
    End Class
End Namespace
