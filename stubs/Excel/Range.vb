' Stands in for Excel's object model (Microsoft.Office.Interop.Excel): Range - one or more rectangles of cells on a
' worksheet. Values, formulas, number formats, sorting, finding, copying and inserting are done by ClosedXML on the
' workbook behind the sheet; display-only formatting (indent, orientation, pattern...) is kept on the object.
Imports System.Collections
Imports System.Collections.Generic
Imports System.Linq
Imports ClosedXML.Excel
Imports Ops = Microsoft.VisualBasic.CompilerServices.Operators

Namespace Microsoft.Office.Interop.Excel
    Public Class Range
        Implements IEnumerable, IConvertible

        Friend ReadOnly Sheet As Worksheet
        Friend ReadOnly AreaList As List(Of Area)
        ''' <summary>0 = cells, 1 = rows (from .Rows/.EntireRow), 2 = columns: decides Count, Item(i) and For Each.</summary>
        Friend ReadOnly Mode As Integer

        Friend Sub New(sheet As Worksheet, areas As List(Of Area), Optional mode As Integer = 0)
            Me.Sheet = sheet : Me.AreaList = areas : Me.Mode = mode
        End Sub
        Friend Sub New(sheet As Worksheet, a As Area, Optional mode As Integer = 0)
            Me.New(sheet, New List(Of Area) From {a}, mode)
        End Sub

        ''' <summary>Each rectangle of the range as a Range of its own.</summary>
        Public ReadOnly Property Areas As List(Of Range)
            Get
                Return AreaList.Select(Function(x) New Range(Sheet, x)).ToList()
            End Get
        End Property
        Friend ReadOnly Property A As Area
            Get
                Return AreaList(0)
            End Get
        End Property
        Friend ReadOnly Property XL As IXLWorksheet
            Get
                Return Sheet.XL
            End Get
        End Property
        Friend Function Cell(r As Integer, c As Integer) As IXLCell
            Return Sheet.XL.Cell(r, c)
        End Function
        Friend Function At(r As Integer, c As Integer, Optional mode As Integer = 0) As Range
            Return New Range(Sheet, New Area(r, c, r, c), mode)
        End Function
        Friend Function XLRange(a As Area) As IXLRange
            Return Sheet.XL.Range(a.R1, a.C1, a.R2, a.C2)
        End Function
        ''' <summary>The area cut down to the sheet's used rows/columns (for work that only needs the filled cells).</summary>
        Friend Function Clip(a As Area) As Area?
            Dim lr = Sheet.LastRow, lc = Sheet.LastCol
            If a.R1 > lr OrElse a.C1 > lc Then Return Nothing
            Return New Area(a.R1, a.C1, Math.Min(a.R2, lr), Math.Min(a.C2, lc))
        End Function
        Friend Function IsBlank(r As Integer, c As Integer) As Boolean
            Dim x = Cell(r, c)
            Return Not x.HasFormula AndAlso x.Value.IsBlank
        End Function

        Public ReadOnly Property Application As Application
            Get
                Return Sheet.Application
            End Get
        End Property
        Public ReadOnly Property Parent As Object
            Get
                Return Sheet
            End Get
        End Property
        Public ReadOnly Property Worksheet As Worksheet
            Get
                Return Sheet
            End Get
        End Property

        ' ---------- addressing ----------
        Default Public Property Item(RowIndex As Object, Optional ColumnIndex As Object = Nothing) As Object
            Get
                If TypeOf RowIndex Is String AndAlso IsMissing(ColumnIndex) Then
                    Dim s = CStr(RowIndex)
                    If Mode = 2 AndAlso Not s.Any(AddressOf Char.IsDigit) Then Return Sheet.ColumnsOf(s, A.R1, A.R2)
                    If Mode = 1 AndAlso Not s.Any(AddressOf Char.IsLetter) Then Return Sheet.RowsOf(s, A.C1, A.C2)
                    Return Range(s)
                End If
                Dim i = CInt(RowIndex)
                If IsMissing(ColumnIndex) Then
                    If Mode = 1 Then Return New Range(Sheet, New Area(A.R1 + i - 1, A.C1, A.R1 + i - 1, A.C2), 1)
                    If Mode = 2 Then Return New Range(Sheet, New Area(A.R1, A.C1 + i - 1, A.R2, A.C1 + i - 1), 2)
                    Return At(A.R1 + (i - 1) \ A.Cols, A.C1 + (i - 1) Mod A.Cols)
                End If
                Dim c = If(TypeOf ColumnIndex Is String, ColNum(CStr(ColumnIndex)), CInt(ColumnIndex))
                Return At(A.R1 + i - 1, A.C1 + c - 1)
            End Get
            Set(value As Object)
                DirectCast(Item(RowIndex, ColumnIndex), Range).Value = value
            End Set
        End Property

        Friend ReadOnly Property RefersTo As String
            Get
                Return "='" & Sheet.Name & "'!" & Address()
            End Get
        End Property
        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Sheet, AreaList, 0)
            End Get
        End Property
        Public ReadOnly Property Rows As Range
            Get
                Return New Range(Sheet, AreaList, 1)
            End Get
        End Property
        Public ReadOnly Property Columns As Range
            Get
                Return New Range(Sheet, AreaList, 2)
            End Get
        End Property
        Public ReadOnly Property EntireRow As Range
            Get
                Return New Range(Sheet, AreaList.Select(Function(x) New Area(x.R1, 1, x.R2, MaxC)).ToList(), 1)
            End Get
        End Property
        Public ReadOnly Property EntireColumn As Range
            Get
                Return New Range(Sheet, AreaList.Select(Function(x) New Area(1, x.C1, MaxR, x.C2)).ToList(), 2)
            End Get
        End Property

        ''' <summary>Range("B2"), Range("A1:C3"), Range(cell1, cell2) - relative to this range's first cell.</summary>
        Public ReadOnly Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
            Get
                Dim r1 As Range
                If TypeOf Cell1 Is Range Then
                    r1 = DirectCast(Cell1, Range)
                ElseIf Sheet.Parent.Names.Has(CStr(Cell1)) Then
                    r1 = Sheet.Application.Range(Sheet.Parent.Names.Item(CStr(Cell1)).RefersTo.TrimStart("="c))
                Else
                    Dim list = ParseAreas(CStr(Cell1)).Select(Function(x) New Area(
                        Math.Min(x.R1 + A.R1 - 1, MaxR), Math.Min(x.C1 + A.C1 - 1, MaxC),
                        Math.Min(x.R2 + A.R1 - 1, MaxR), Math.Min(x.C2 + A.C1 - 1, MaxC))).ToList()
                    r1 = New Range(Sheet, list)
                End If
                If IsMissing(Cell2) Then Return r1
                Dim r2 = If(TypeOf Cell2 Is Range, DirectCast(Cell2, Range), Range(Cell2))
                Return New Range(r1.Sheet, New Area(Math.Min(r1.A.R1, r2.A.R1), Math.Min(r1.A.C1, r2.A.C1),
                                                     Math.Max(r1.A.R2, r2.A.R2), Math.Max(r1.A.C2, r2.A.C2)))
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Dim n As Long = 0
                For Each x In AreaList
                    n += If(Mode = 1, x.Rows, If(Mode = 2, x.Cols, CLng(x.Rows) * x.Cols))
                Next
                Return CInt(Math.Min(n, Integer.MaxValue))
            End Get
        End Property
        Public ReadOnly Property Row As Integer
            Get
                Return A.R1
            End Get
        End Property
        Public ReadOnly Property Column As Integer
            Get
                Return A.C1
            End Get
        End Property

        Public ReadOnly Property Address(Optional RowAbsolute As Object = Nothing, Optional ColumnAbsolute As Object = Nothing,
                                         Optional ReferenceStyle As XlReferenceStyle = XlReferenceStyle.xlA1,
                                         Optional External As Object = Nothing, Optional RelativeTo As Object = Nothing) As String
            Get
                Dim ra = ArgBool(RowAbsolute, True), ca = ArgBool(ColumnAbsolute, True)
                Dim parts As New List(Of String)
                For Each x In AreaList
                    If ReferenceStyle = XlReferenceStyle.xlR1C1 Then
                        parts.Add("R" & x.R1 & "C" & x.C1 & If(x.Rows > 1 OrElse x.Cols > 1, ":R" & x.R2 & "C" & x.C2, ""))
                    Else
                        parts.Add(AreaAddress(x, ra, ca))
                    End If
                Next
                Dim s = String.Join(",", parts)
                If ArgBool(External, False) Then s = "[" & Sheet.Parent.Name & "]" & Sheet.Name & "!" & s
                Return s
            End Get
        End Property

        Public Function Offset(Optional RowOffset As Object = Nothing, Optional ColumnOffset As Object = Nothing) As Range
            Dim dr = ArgInt(RowOffset, 0), dc = ArgInt(ColumnOffset, 0)
            Return New Range(Sheet, AreaList.Select(Function(x) New Area(x.R1 + dr, x.C1 + dc, x.R2 + dr, x.C2 + dc)).ToList(), Mode)
        End Function
        Public Function Resize(Optional RowSize As Object = Nothing, Optional ColumnSize As Object = Nothing) As Range
            Return New Range(Sheet, New Area(A.R1, A.C1, A.R1 + ArgInt(RowSize, A.Rows) - 1, A.C1 + ArgInt(ColumnSize, A.Cols) - 1))
        End Function

        Public Function [End](Direction As XlDirection) As Range
            Dim dr = 0, dc = 0
            Select Case Direction
                Case XlDirection.xlUp : dr = -1
                Case XlDirection.xlDown : dr = 1
                Case XlDirection.xlToLeft : dc = -1
                Case Else : dc = 1
            End Select
            Dim lr = Sheet.LastRow, lc = Sheet.LastCol
            Dim filled = Function(rr As Integer, cc As Integer) rr <= lr AndAlso cc <= lc AndAlso Not IsBlank(rr, cc)
            Dim inside = Function(rr As Integer, cc As Integer) rr >= 1 AndAlso cc >= 1 AndAlso rr <= MaxR AndAlso cc <= MaxC
            Dim r = A.R1, c = A.C1
            If Not inside(r + dr, c + dc) Then Return At(r, c)
            If filled(r, c) AndAlso filled(r + dr, c + dc) Then
                Do While inside(r + dr, c + dc) AndAlso filled(r + dr, c + dc)
                    r += dr : c += dc
                Loop
                Return At(r, c)
            End If
            r += dr : c += dc
            Do Until filled(r, c)
                If dr = -1 AndAlso r > lr Then
                    If lr = 0 Then r = 1 : Exit Do
                    r = lr : Continue Do
                End If
                If dc = -1 AndAlso c > lc Then
                    If lc = 0 Then c = 1 : Exit Do
                    c = lc : Continue Do
                End If
                If dr = 1 AndAlso r > lr Then r = MaxR : Exit Do
                If dc = 1 AndAlso c > lc Then c = MaxC : Exit Do
                If Not inside(r + dr, c + dc) Then Exit Do
                r += dr : c += dc
            Loop
            Return At(r, c)
        End Function

        Public ReadOnly Property CurrentRegion As Range
            Get
                Dim b = A
                Dim grown = True
                Do While grown
                    grown = False
                    Dim t = Math.Max(b.R1 - 1, 1), l = Math.Max(b.C1 - 1, 1), bt = Math.Min(b.R2 + 1, MaxR), rt = Math.Min(b.C2 + 1, MaxC)
                    Dim lr = Sheet.LastRow, lc = Sheet.LastCol
                    For Each rr In {t, bt}
                        If rr > lr OrElse (rr >= b.R1 AndAlso rr <= b.R2) Then Continue For
                        For cc = l To Math.Min(rt, lc)
                            If Not IsBlank(rr, cc) Then b = New Area(Math.Min(b.R1, rr), b.C1, Math.Max(b.R2, rr), b.C2) : grown = True : Exit For
                        Next
                    Next
                    For Each cc In {l, rt}
                        If cc > lc OrElse (cc >= b.C1 AndAlso cc <= b.C2) Then Continue For
                        For rr = t To Math.Min(bt, lr)
                            If Not IsBlank(rr, cc) Then b = New Area(b.R1, Math.Min(b.C1, cc), b.R2, Math.Max(b.C2, cc)) : grown = True : Exit For
                        Next
                    Next
                Loop
                Return New Range(Sheet, b)
            End Get
        End Property

        Public Function SpecialCells(Type As XlCellType, Optional Value As Object = Nothing) As Range
            Dim lr = Math.Max(Sheet.LastRow, 1), lc = Math.Max(Sheet.LastCol, 1)
            If Type = XlCellType.xlCellTypeLastCell Then Return At(lr, lc)
            Dim src = If(Count = 1, Sheet.UsedRange.AreaList, AreaList)
            Dim found As New List(Of Area)
            For Each x0 In src
                Dim cx = Clip(x0)
                If Not cx.HasValue Then Continue For
                Dim x = cx.Value
                If Type = XlCellType.xlCellTypeVisible Then
                    Dim rowsV = Enumerable.Range(x.R1, x.Rows).Where(Function(rr) Not XL.Row(rr).IsHidden).ToList()
                    Dim colsV = Enumerable.Range(x.C1, x.Cols).Where(Function(cc) Not XL.Column(cc).IsHidden).ToList()
                    For Each rs In Runs(rowsV)
                        For Each cs In Runs(colsV)
                            found.Add(New Area(rs.Item1, cs.Item1, rs.Item2, cs.Item2))
                        Next
                    Next
                Else
                    For rr = x.R1 To x.R2
                        Dim start = 0
                        For cc = x.C1 To x.C2 + 1
                            Dim hit = False
                            If cc <= x.C2 Then
                                Dim ce = Cell(rr, cc)
                                Select Case Type
                                    Case XlCellType.xlCellTypeBlanks : hit = Not ce.HasFormula AndAlso ce.Value.IsBlank
                                    Case XlCellType.xlCellTypeFormulas : hit = ce.HasFormula
                                    Case XlCellType.xlCellTypeConstants : hit = Not ce.HasFormula AndAlso Not ce.Value.IsBlank
                                    Case XlCellType.xlCellTypeComments : hit = ce.HasComment
                                End Select
                            End If
                            If hit AndAlso start = 0 Then start = cc
                            If Not hit AndAlso start > 0 Then found.Add(New Area(rr, start, rr, cc - 1)) : start = 0
                        Next
                    Next
                End If
            Next
            If found.Count = 0 Then Throw New System.Runtime.InteropServices.COMException("No cells were found.", -2146827284)
            Return New Range(Sheet, found)
        End Function
        Private Shared Function Runs(list As List(Of Integer)) As List(Of Tuple(Of Integer, Integer))
            Dim res As New List(Of Tuple(Of Integer, Integer))
            Dim i = 0
            Do While i < list.Count
                Dim j = i
                Do While j + 1 < list.Count AndAlso list(j + 1) = list(j) + 1
                    j += 1
                Loop
                res.Add(Tuple.Create(list(i), list(j)))
                i = j + 1
            Loop
            Return res
        End Function

        Public Function ColumnDifferences(Comparison As Object) As Range
            Dim cmp = DirectCast(Comparison, Range)
            Dim refText = Cell(A.R1, cmp.A.C1).GetFormattedString()
            Dim found As New List(Of Area)
            For Each x In AreaList
                Dim cx = Clip(x)
                If Not cx.HasValue Then Continue For
                For cc = cx.Value.C1 To cx.Value.C2
                    Dim refC = Cell(cmp.A.R1, cc).GetFormattedString()
                    For rr = cx.Value.R1 To cx.Value.R2
                        If Cell(rr, cc).GetFormattedString() <> refC Then found.Add(New Area(rr, cc, rr, cc))
                    Next
                Next
            Next
            If found.Count = 0 Then Throw New System.Runtime.InteropServices.COMException("No cells were found.", -2146827284)
            Return New Range(Sheet, found)
        End Function

        Public ReadOnly Property Precedents As Range
            Get
                Dim f = Cell(A.R1, A.C1).FormulaA1
                Dim list As New List(Of Area)
                For Each m As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(f, "(?<![A-Za-z!])\$?[A-Z]{1,3}\$?\d+(:\$?[A-Z]{1,3}\$?\d+)?")
                    list.AddRange(ParseAreas(m.Value))
                Next
                If list.Count = 0 Then Throw New System.Runtime.InteropServices.COMException("No cells were found.", -2146827284)
                Return New Range(Sheet, list)
            End Get
        End Property

        ' ---------- values ----------
        Public Property Value(Optional RangeValueDataType As Object = Nothing) As Object
            Get
                Return GetValues(False)
            End Get
            Set(value As Object)
                PutValues(value, True)
            End Set
        End Property
        Public Property Value2 As Object
            Get
                Return GetValues(True)
            End Get
            Set(value As Object)
                PutValues(value, True)
            End Set
        End Property
        Private Function GetValues(value2 As Boolean) As Object
            If A.Rows = 1 AndAlso A.Cols = 1 Then Return CellVariant(Cell(A.R1, A.C1), value2)
            Dim arr = Array.CreateInstance(GetType(Object), {A.Rows, A.Cols}, {1, 1})
            Dim cx = Clip(A)
            If cx.HasValue Then
                For rr = cx.Value.R1 To cx.Value.R2
                    For cc = cx.Value.C1 To cx.Value.C2
                        arr.SetValue(CellVariant(Cell(rr, cc), value2), rr - A.R1 + 1, cc - A.C1 + 1)
                    Next
                Next
            End If
            Return arr
        End Function
        Friend Sub PutValues(v As Object, parse As Boolean)
            If TypeOf v Is Range Then v = DirectCast(v, Range).Value
            Dim arr = TryCast(v, Array)
            If arr IsNot Nothing AndAlso Not TypeOf v Is String Then
                Dim two = arr.Rank = 2
                Dim rows = If(two, arr.GetLength(0), 1), cols = If(two, arr.GetLength(1), arr.GetLength(0))
                For rr = 0 To Math.Min(rows, A.Rows) - 1
                    For cc = 0 To Math.Min(cols, A.Cols) - 1
                        Dim item = If(two, arr.GetValue(rr + arr.GetLowerBound(0), cc + arr.GetLowerBound(1)), arr.GetValue(cc + arr.GetLowerBound(0)))
                        If parse Then SetCell(Cell(A.R1 + rr, A.C1 + cc), item) Else SetRaw(Cell(A.R1 + rr, A.C1 + cc), item)
                    Next
                Next
                Return
            End If
            For Each x In AreaList
                If x.Rows = 1 AndAlso x.Cols = 1 Then
                    SetCell(Cell(x.R1, x.C1), v)
                ElseIf v Is Nothing Then
                    Dim cx = Clip(x)
                    If cx.HasValue Then XLRange(cx.Value).Clear(XLClearOptions.Contents)
                Else
                    For rr = x.R1 To x.R2
                        For cc = x.C1 To x.C2
                            SetCell(Cell(rr, cc), v)
                        Next
                    Next
                End If
            Next
        End Sub

        Public ReadOnly Property Text As Object
            Get
                Return Cell(A.R1, A.C1).GetFormattedString()
            End Get
        End Property
        Public ReadOnly Property HasFormula As Object
            Get
                Return Cell(A.R1, A.C1).HasFormula
            End Get
        End Property
        Public Property Formula As Object
            Get
                Dim c = Cell(A.R1, A.C1)
                If c.HasFormula Then Return "=" & c.FormulaA1
                Return If(CellVariant(c), "").ToString()
            End Get
            Set(value As Object)
                PutValues(value, True)
            End Set
        End Property
        Public Property FormulaArray As Object
            Get
                Return Formula
            End Get
            Set(value As Object)
                Dim s = CStr(value)
                s = If(s.StartsWith("="), s.Substring(1), s)
                ' Excel takes an array formula in R1C1 style too (R2C3:R5C3): turned into A1 from the first cell.
                If System.Text.RegularExpressions.Regex.IsMatch(s, "\bR(\d+|\[-?\d+\])C(\d+|\[-?\d+\])\b") Then
                    Dim c = Cell(A.R1, A.C1)
                    c.FormulaR1C1 = s
                    s = c.FormulaA1
                    c.Clear()
                End If
                XLRange(A).FormulaArrayA1 = s
            End Set
        End Property
        ''' <summary>R1C1 formulas: each cell of the range gets the formula, relative references shift as in Excel.</summary>
        Public Property FormulaR1C1 As Object
            Get
                Dim c = Cell(A.R1, A.C1)
                If c.HasFormula Then Return "=" & c.FormulaR1C1
                Return If(CellVariant(c), "").ToString()
            End Get
            Set(value As Object)
                Dim s = If(value, "").ToString()
                If Not s.StartsWith("=") OrElse s.Length = 1 Then PutValues(value, True) : Return
                For Each x In AreaList
                    For rr = x.R1 To x.R2
                        For cc = x.C1 To x.C2
                            Cell(rr, cc).FormulaR1C1 = s.Substring(1)
                        Next
                    Next
                Next
            End Set
        End Property
        Public Property NumberFormat As Object
            Get
                Return Cell(A.R1, A.C1).Style.NumberFormat.Format
            End Get
            Set(value As Object)
                Dim f = CStr(value)
                ApplyStyle(Sub(st) st.NumberFormat.Format = f)
            End Set
        End Property
        Public Property NumberFormatLocal As Object
            Get
                Return NumberFormat
            End Get
            Set(value As Object)
                NumberFormat = value
            End Set
        End Property

        ''' <summary>Runs a style change over each area (whole rows/columns through ClosedXML's row/column styles).</summary>
        Friend Sub ApplyStyle(act As Action(Of IXLStyle))
            For Each x In AreaList
                If x.FullCols AndAlso x.FullRows Then
                    act(XL.Style)
                ElseIf x.FullRows Then
                    act(XL.Rows(x.R1, x.R2).Style)
                ElseIf x.FullCols Then
                    act(XL.Columns(x.C1, x.C2).Style)
                Else
                    act(XLRange(x).Style)
                End If
            Next
        End Sub
        Friend ReadOnly Property FirstStyle As IXLStyle
            Get
                Return Cell(A.R1, A.C1).Style
            End Get
        End Property

        ' ---------- clearing, inserting, deleting ----------
        Public Function Clear() As Object
            ClearWith(XLClearOptions.All)
            Return True
        End Function
        Public Function ClearContents() As Object
            ClearWith(XLClearOptions.Contents)
            Return True
        End Function
        Private Sub ClearWith(o As XLClearOptions)
            For Each x In AreaList
                Dim cx = Clip(x)
                If cx.HasValue Then XLRange(cx.Value).Clear(o)
            Next
        End Sub

        Public Function Delete(Optional Shift As Object = Nothing) As Object
            ' Rows and columns past the last used one are empty: deleting them changes nothing, so they are skipped.
            Dim lastR = If(XL.LastRowUsed(XLCellsUsedOptions.All)?.RowNumber(), 0)
            Dim lastC = If(XL.LastColumnUsed(XLCellsUsedOptions.All)?.ColumnNumber(), 0)
            If AreaList.All(Function(x) x.FullRows) Then
                For Each rs In Runs(AreaList.SelectMany(Function(x) Enumerable.Range(x.R1, Math.Max(0, Math.Min(x.R2, lastR) - x.R1 + 1))).Distinct().OrderBy(Function(n) n).ToList()).AsEnumerable().Reverse()
                    XL.Rows(rs.Item1, rs.Item2).Delete()
                Next
            ElseIf AreaList.All(Function(x) x.FullCols) Then
                For Each cs In Runs(AreaList.SelectMany(Function(x) Enumerable.Range(x.C1, Math.Max(0, Math.Min(x.C2, lastC) - x.C1 + 1))).Distinct().OrderBy(Function(n) n).ToList()).AsEnumerable().Reverse()
                    XL.Columns(cs.Item1, cs.Item2).Delete()
                Next
            Else
                For Each x In AreaList.OrderByDescending(Function(q) q.R1).ThenByDescending(Function(q) q.C1)
                    Dim up = If(IsMissing(Shift), x.Rows <= x.Cols, CInt(Shift) = XlDeleteShiftDirection.xlShiftUp)
                    XLRange(x).Delete(If(up, XLShiftDeletedCells.ShiftCellsUp, XLShiftDeletedCells.ShiftCellsLeft))
                Next
            End If
            Sheet.Changed()
            Return True
        End Function

        ''' <summary>Inserts blank cells (or, while something is copied, the copied cells) and shifts the others.</summary>
        Public Function Insert(Optional Shift As Object = Nothing, Optional CopyOrigin As Object = Nothing) As Object
            Dim app = Sheet.Application
            Dim clip = app.Clip
            Dim target = Me, moved As Range = Nothing
            If clip IsNot Nothing Then
                Dim cr = clip.PasteRows.Count, cc = clip.PasteCols.Count
                If clip.A.FullRows Then
                    target = New Range(Sheet, New Area(A.R1, 1, A.R1 + cr - 1, MaxC), 1)
                ElseIf clip.A.FullCols Then
                    target = New Range(Sheet, New Area(1, A.C1, MaxR, A.C1 + cc - 1), 2)
                Else
                    target = Resize(cr, cc)
                End If
            End If
            Dim t = target.A
            Dim right As Boolean
            If t.FullRows Then
                XL.Row(t.R1).InsertRowsAbove(t.Rows)
            ElseIf t.FullCols Then
                XL.Column(t.C1).InsertColumnsBefore(t.Cols)
                right = True
            Else
                right = If(IsMissing(Shift), t.Rows > t.Cols, CInt(Shift) = XlInsertShiftDirection.xlShiftToRight)
                If right Then XLRange(t).InsertColumnsBefore(t.Cols) Else XLRange(t).InsertRowsAbove(t.Rows)
            End If
            If clip IsNot Nothing Then
                If clip.Sheet Is Sheet Then
                    ' the cut or copied cells moved if they lay below/right of the insertion point (Excel's copy follows them)
                    Dim s = clip.A
                    If Not right AndAlso s.R1 >= t.R1 Then s = New Area(s.R1 + t.Rows, s.C1, s.R2 + t.Rows, s.C2)
                    If right AndAlso s.C1 >= t.C1 Then s = New Area(s.R1, s.C1 + t.Cols, s.R2, s.C2 + t.Cols)
                    app.Clip = New Range(Sheet, s, clip.Mode)
                    moved = If(app.ClipCut AndAlso (s.FullCols OrElse s.FullRows), app.Clip, Nothing)
                End If
                app.PasteClip(target, XlPasteType.xlPasteAll, False, False)
                ' As in Excel, inserting cut whole columns/rows moves them: their old place closes up.
                If moved IsNot Nothing Then moved.Delete()
                ' As in Excel, inserting the copied cells ends the copy mode (a later Insert inserts blank cells).
                app.CutCopyMode = 0
            End If
            Sheet.Changed()
            Return True
        End Function

        ' ---------- copy / cut / paste ----------
        ''' <summary>Rows and columns that a copy of this range carries (whole rows/columns cut to the used part).</summary>
        Friend ReadOnly Property PasteRows As List(Of Integer)
            Get
                Dim lr = Math.Max(Sheet.LastRow, 1)
                Return AreaList.SelectMany(Function(x) Enumerable.Range(x.R1, Math.Max(1, Math.Min(x.R2, If(x.FullCols, lr, x.R2)) - x.R1 + 1))).Distinct().OrderBy(Function(n) n).ToList()
            End Get
        End Property
        Friend ReadOnly Property PasteCols As List(Of Integer)
            Get
                Dim lc = Math.Max(Sheet.LastCol, 1)
                Return AreaList.SelectMany(Function(x) Enumerable.Range(x.C1, Math.Max(1, Math.Min(x.C2, If(x.FullRows, lc, x.C2)) - x.C1 + 1))).Distinct().OrderBy(Function(n) n).ToList()
            End Get
        End Property

        Public Function Copy(Optional Destination As Object = Nothing) As Object
            If IsMissing(Destination) Then
                Sheet.Application.SetClip(Me, False)
            Else
                Sheet.Application.PasteFrom(Me, DirectCast(Destination, Range), XlPasteType.xlPasteAll, False, False, False)
            End If
            Return True
        End Function
        Public Function Cut(Optional Destination As Object = Nothing) As Object
            If IsMissing(Destination) Then
                Sheet.Application.SetClip(Me, True)
            Else
                Sheet.Application.PasteFrom(Me, DirectCast(Destination, Range), XlPasteType.xlPasteAll, False, False, True)
            End If
            Return True
        End Function
        Public Function PasteSpecial(Optional Paste As XlPasteType = XlPasteType.xlPasteAll,
                                     Optional Operation As XlPasteSpecialOperation = XlPasteSpecialOperation.xlPasteSpecialOperationNone,
                                     Optional SkipBlanks As Object = Nothing, Optional Transpose As Object = Nothing) As Object
            Sheet.Application.PasteClip(Me, Paste, ArgBool(SkipBlanks, False), ArgBool(Transpose, False))
            Return True
        End Function
        Public Function CopyPicture(Optional Appearance As XlPictureAppearance = XlPictureAppearance.xlScreen,
                                    Optional Format As XlCopyPictureFormat = XlCopyPictureFormat.xlPicture) As Object
            ' A picture of the cells from the plain renderer stand-in (Picture.vb) goes on the clipboard.
            Sheet.Application.CutCopyMode = 0
            Sheet.Application.ClipImage = Picture.Draw(Me)
            Sheet.Application.ClipPicture = True
            Return True
        End Function

        ''' <summary>Fills the destination from this (top/left) range: formulas are carried relatively, two or more
        ''' numbers make a linear series (xlGrowthTrend: a geometric one), anything else is repeated.</summary>
        Public Function AutoFill(Destination As Range, Optional Type As XlAutoFillType = XlAutoFillType.xlFillDefault) As Object
            Dim d = Destination.A, s = A
            Dim down = d.Cols = s.Cols
            Dim n = If(down, s.Rows, s.Cols)
            For k = 0 To If(down, d.Cols, d.Rows) - 1
                Dim src As New List(Of IXLCell)
                For i = 0 To n - 1
                    src.Add(If(down, Cell(s.R1 + i, s.C1 + k), Cell(s.R1 + k, s.C1 + i)))
                Next
                Dim nums = src.Select(Function(c) c.Value).ToList()
                Dim series = Type <> XlAutoFillType.xlFillDefault OrElse (n >= 2 AndAlso src.All(Function(c) Not c.HasFormula AndAlso c.Value.IsNumber))
                Dim step0 = 0.0, first = 0.0
                Dim growth = Type = XlAutoFillType.xlGrowthTrend AndAlso src.All(Function(c) c.Value.IsNumber AndAlso c.Value.GetNumber() > 0)
                If series AndAlso src.All(Function(c) c.Value.IsNumber) Then
                    first = src(0).Value.GetNumber()
                    step0 = If(n >= 2, (src(n - 1).Value.GetNumber() - first) / (n - 1), If(Type = XlAutoFillType.xlFillDefault, 0, 1))
                    ' A growth series steps by a constant ratio: a linear series of the logarithms (ratio 1 from one value).
                    If growth Then first = Math.Log(first) : step0 = If(n >= 2, (Math.Log(src(n - 1).Value.GetNumber()) - first) / (n - 1), 0)
                Else
                    series = False
                End If
                For i = 0 To If(down, d.Rows, d.Cols) - 1
                    Dim tgt = If(down, Cell(d.R1 + i, d.C1 + k), Cell(d.R1 + k, d.C1 + i))
                    Dim pos = If(down, d.R1 + i - s.R1, d.C1 + i - s.C1)
                    If pos >= 0 AndAlso pos < n Then Continue For
                    Dim sc = src(((pos Mod n) + n) Mod n)
                    If series Then
                        tgt.Value = If(growth, Math.Exp(first + step0 * pos), first + step0 * pos)
                    ElseIf sc.HasFormula Then
                        tgt.FormulaR1C1 = sc.FormulaR1C1
                    Else
                        tgt.Value = sc.Value
                    End If
                    tgt.Style = sc.Style
                Next
            Next
            Return True
        End Function
        Public Function FillDown() As Object
            For Each x In AreaList
                For cc = x.C1 To x.C2
                    Dim top = Cell(x.R1, cc)
                    For rr = x.R1 + 1 To x.R2
                        Dim c = Cell(rr, cc)
                        If top.HasFormula Then c.FormulaR1C1 = top.FormulaR1C1 Else c.Value = top.Value
                    Next
                Next
            Next
            Return True
        End Function

        ''' <summary>Writes a recordset (ADODB-like: Fields/EOF/MoveNext), a DataTable or a data reader, from this cell on.</summary>
        Public Function CopyFromRecordset(Data As Object, Optional MaxRows As Object = Nothing, Optional MaxColumns As Object = Nothing) As Integer
            Dim maxR0 = ArgInt(MaxRows, Integer.MaxValue), maxC0 = ArgInt(MaxColumns, Integer.MaxValue)
            Dim n = 0
            Dim put = Sub(row As Object())
                          For j = 0 To Math.Min(row.Length, maxC0) - 1
                              SetRaw(Cell(A.R1 + n, A.C1 + j), row(j))
                          Next
                          n += 1
                      End Sub
            If TypeOf Data Is System.Data.DataTable Then
                For Each dr As System.Data.DataRow In DirectCast(Data, System.Data.DataTable).Rows
                    If n >= maxR0 Then Exit For
                    put(dr.ItemArray)
                Next
            ElseIf TypeOf Data Is System.Data.IDataReader Then
                Dim rd = DirectCast(Data, System.Data.IDataReader)
                Do While n < maxR0 AndAlso rd.Read()
                    Dim row(rd.FieldCount - 1) As Object
                    rd.GetValues(row)
                    put(row)
                Loop
            Else
                Dim fc As Integer = Data.Fields.Count
                Do While n < maxR0 AndAlso Not CBool(Data.EOF)
                    Dim row(fc - 1) As Object
                    For j = 0 To fc - 1
                        row(j) = Data.Fields(j).Value
                    Next
                    put(row)
                    Data.MoveNext()
                Loop
            End If
            Sheet.Changed()
            Return n
        End Function

        ' ---------- find / replace ----------
        Public Function Find(What As Object, Optional After As Object = Nothing, Optional LookIn As Object = Nothing,
                             Optional LookAt As Object = Nothing, Optional SearchOrder As Object = Nothing,
                             Optional SearchDirection As XlSearchDirection = XlSearchDirection.xlNext,
                             Optional MatchCase As Object = Nothing, Optional MatchByte As Object = Nothing,
                             Optional SearchFormat As Object = Nothing) As Range
            Dim st = Sheet.Application.FindState
            st.What = If(What, "").ToString()
            If Not IsMissing(LookIn) Then st.LookIn = CInt(LookIn)
            If Not IsMissing(LookAt) Then st.LookAt = CInt(LookAt)
            If Not IsMissing(SearchOrder) Then st.ByColumns = CInt(SearchOrder) = XlSearchOrder.xlByColumns
            If Not IsMissing(MatchCase) Then st.MatchCase = CBool(MatchCase)
            Return DoFind(TryCast(After, Range), SearchDirection = XlSearchDirection.xlPrevious)
        End Function
        Private Function DoFind(after As Range, backwards As Boolean) As Range
            Dim st = Sheet.Application.FindState
            Dim rx = WildcardRegex(st.What, st.LookAt = XlLookAt.xlWhole, st.MatchCase)
            Dim hits As New List(Of Tuple(Of Integer, Integer))
            For Each x In AreaList
                Dim cx = Clip(x)
                If Not cx.HasValue Then Continue For
                For Each c In XLRange(cx.Value).CellsUsed(XLCellsUsedOptions.Contents)
                    Dim t As String
                    If st.LookIn = XlFindLookIn.xlValues OrElse Not c.HasFormula Then
                        t = If(st.LookIn = XlFindLookIn.xlValues OrElse c.Value.IsError, c.GetFormattedString(), If(CellVariant(c), "").ToString())
                    Else
                        t = "=" & c.FormulaA1
                    End If
                    If rx.IsMatch(t) Then hits.Add(Tuple.Create(c.Address.RowNumber, c.Address.ColumnNumber))
                Next
            Next
            If hits.Count = 0 Then Return Nothing
            Dim key = Function(h As Tuple(Of Integer, Integer)) If(st.ByColumns, CLng(h.Item2) * MaxR + h.Item1, CLng(h.Item1) * MaxC + h.Item2)
            hits = hits.OrderBy(key).ToList()
            Dim ar = If(after, At(A.R1, A.C1))
            Dim k0 = key(Tuple.Create(ar.A.R1, ar.A.C1))
            Dim hit = If(backwards, hits.LastOrDefault(Function(h) key(h) < k0), hits.FirstOrDefault(Function(h) key(h) > k0))
            If hit Is Nothing Then hit = If(backwards, hits.Last(), hits.First())
            Return At(hit.Item1, hit.Item2)
        End Function

        Public Function Replace(What As Object, Replacement As Object, Optional LookAt As Object = Nothing,
                                Optional SearchOrder As Object = Nothing, Optional MatchCase As Object = Nothing,
                                Optional MatchByte As Object = Nothing, Optional SearchFormat As Object = Nothing,
                                Optional ReplaceFormat As Object = Nothing) As Boolean
            Dim whole = ArgInt(LookAt, XlLookAt.xlPart) = XlLookAt.xlWhole
            Dim rx = WildcardRegex(If(What, "").ToString(), whole, ArgBool(MatchCase, False))
            Dim rep = If(Replacement, "").ToString().Replace("$", "$$")
            For Each x In AreaList
                Dim cx = Clip(x)
                If Not cx.HasValue Then Continue For
                For Each c In XLRange(cx.Value).CellsUsed(XLCellsUsedOptions.Contents).ToList()
                    Dim t = If(c.HasFormula, "=" & c.FormulaA1, If(c.Value.IsError, c.Value.ToString(), If(CellVariant(c), "").ToString())) ' an error constant reads as its text, e.g. #N/A
                    If Not rx.IsMatch(t) Then Continue For
                    Dim nt = rx.Replace(t, rep)
                    If nt <> t Then
                        If nt = "" Then c.Clear(XLClearOptions.Contents) Else SetCell(c, nt)
                    End If
                Next
            Next
            Return True
        End Function

        ''' <summary>Splits the text of the first column into columns at the destination (delimited only).</summary>
        Public Function TextToColumns(Optional Destination As Object = Nothing, Optional DataType As XlTextParsingType = XlTextParsingType.xlDelimited,
                                      Optional TextQualifier As XlTextQualifier = XlTextQualifier.xlTextQualifierDoubleQuote,
                                      Optional ConsecutiveDelimiter As Object = Nothing, Optional Tab As Object = Nothing,
                                      Optional Semicolon As Object = Nothing, Optional Comma As Object = Nothing,
                                      Optional Space As Object = Nothing, Optional Other As Object = Nothing,
                                      Optional OtherChar As Object = Nothing, Optional FieldInfo As Object = Nothing,
                                      Optional DecimalSeparator As Object = Nothing, Optional ThousandsSeparator As Object = Nothing,
                                      Optional TrailingMinusNumbers As Object = Nothing) As Object
            Dim delims = If(ArgBool(Tab, False), vbTab, "") & If(ArgBool(Semicolon, False), ";", "") & If(ArgBool(Comma, False), ",", "") &
                         If(ArgBool(Space, False), " ", "") & If(ArgBool(Other, False), ArgStr(OtherChar, "").Substring(0, Math.Min(1, ArgStr(OtherChar, "").Length)), "")
            Dim dest = If(IsMissing(Destination), At(A.R1, A.C1), DirectCast(Destination, Range))
            Dim q = If(TextQualifier = XlTextQualifier.xlTextQualifierDoubleQuote, """"c, ControlChars.NullChar)
            Dim cx = Clip(A)
            If Not cx.HasValue Then Return True
            Dim r0 = If(dest.A.FullCols, A.R1, dest.A.R1)
            For rr = cx.Value.R1 To cx.Value.R2
                Dim c = Cell(rr, A.C1)
                If c.Value.IsBlank Then Continue For
                Dim parts = SplitLine(c.GetFormattedString(), delims, q, ArgBool(ConsecutiveDelimiter, False))
                For j = 0 To parts.Count - 1
                    SetCell(dest.Cell(r0 + rr - A.R1, dest.A.C1 + j), parts(j))
                Next
            Next
            Return True
        End Function

        ' ---------- filter, merge, sizes ----------
        Public Function AutoFilter(Optional Field As Object = Nothing, Optional Criteria1 As Object = Nothing,
                                   Optional [Operator] As XlAutoFilterOperator = XlAutoFilterOperator.xlAnd,
                                   Optional Criteria2 As Object = Nothing, Optional VisibleDropDown As Object = Nothing) As Object
            Dim f = Sheet.Filter
            If IsMissing(Field) Then
                If f IsNot Nothing Then
                    f.ShowAllData()
                    Sheet.Filter = Nothing
                Else
                    Sheet.Filter = New AutoFilter(Me.FilterArea())
                End If
                Return True
            End If
            If f Is Nothing Then f = New AutoFilter(Me.FilterArea()) : Sheet.Filter = f
            f.SetCriteria(CInt(Field), Criteria1, [Operator], Criteria2)
            Return True
        End Function
        Private Function FilterArea() As Range
            Dim r = If(Count = 1, CurrentRegion, Me)
            Dim cx = Clip(r.A)
            Return New Range(Sheet, If(cx.HasValue, cx.Value, r.A))
        End Function

        Public Property MergeCells As Object
            Get
                Return Cell(A.R1, A.C1).IsMerged()
            End Get
            Set(value As Object)
                If CBool(value) Then Merge() Else UnMerge()
            End Set
        End Property
        Public Sub Merge(Optional Across As Object = Nothing)
            For Each x In AreaList
                If ArgBool(Across, False) Then
                    For rr = x.R1 To x.R2
                        XL.Range(rr, x.C1, rr, x.C2).Merge()
                    Next
                Else
                    XLRange(x).Merge()
                End If
            Next
        End Sub
        Public Sub UnMerge()
            For Each x In AreaList
                XLRange(x).Unmerge()
            Next
        End Sub

        Public Property ColumnWidth As Object
            Get
                Return XL.Column(A.C1).Width
            End Get
            Set(value As Object)
                For Each x In AreaList
                    XL.Columns(x.C1, x.C2).Width = CDbl(value)
                Next
            End Set
        End Property
        Public Property RowHeight As Object
            Get
                Return XL.Row(A.R1).Height
            End Get
            Set(value As Object)
                For Each x In AreaList
                    XL.Rows(x.R1, x.R2).Height = CDbl(value)
                Next
            End Set
        End Property
        Public Property Hidden As Object
            Get
                Return If(A.FullCols AndAlso Not A.FullRows, XL.Column(A.C1).IsHidden, XL.Row(A.R1).IsHidden)
            End Get
            Set(value As Object)
                For Each x In AreaList
                    If x.FullCols AndAlso Not x.FullRows Then
                        If CBool(value) Then XL.Columns(x.C1, x.C2).Hide() Else XL.Columns(x.C1, x.C2).Unhide()
                    Else
                        If CBool(value) Then XL.Rows(x.R1, x.R2).Hide() Else XL.Rows(x.R1, x.R2).Unhide()
                    End If
                Next
            End Set
        End Property
        ''' <summary>AutoFit: column widths are left as they are (no font metrics here).</summary>
        Public Function AutoFit() As Object
            Return True
        End Function
        ' Position and size in points, from ClosedXML's column widths (character units) and row heights.
        Public ReadOnly Property Left As Double
            Get
                Return Enumerable.Range(1, A.C1 - 1).Sum(Function(c) XL.Column(c).Width) * 5.25
            End Get
        End Property
        Public ReadOnly Property Top As Double
            Get
                Return If(A.R1 > 500, (A.R1 - 1) * XL.RowHeight, Enumerable.Range(1, A.R1 - 1).Sum(Function(r) XL.Row(r).Height))
            End Get
        End Property
        Public ReadOnly Property Width As Double
            Get
                Return Enumerable.Range(A.C1, Math.Min(A.Cols, 256)).Sum(Function(c) XL.Column(c).Width) * 5.25
            End Get
        End Property
        Public ReadOnly Property Height As Double
            Get
                Return Enumerable.Range(A.R1, Math.Min(A.Rows, 500)).Sum(Function(r) XL.Row(r).Height)
            End Get
        End Property

        ' ---------- formatting ----------
        Public ReadOnly Property Font As Font
            Get
                Return New Font(Me)
            End Get
        End Property
        Public ReadOnly Property Interior As Interior
            Get
                Return New Interior(Me)
            End Get
        End Property
        Private _borders As Borders
        Public ReadOnly Property Borders As Borders
            Get
                If _borders Is Nothing Then _borders = New Borders()
                Return _borders
            End Get
        End Property
        Public Function BorderAround(Optional LineStyle As Object = Nothing, Optional Weight As XlBorderWeight = XlBorderWeight.xlThin,
                                     Optional ColorIndex As Object = Nothing, Optional Color As Object = Nothing) As Object
            For Each i In {XlBordersIndex.xlEdgeLeft, XlBordersIndex.xlEdgeTop, XlBordersIndex.xlEdgeBottom, XlBordersIndex.xlEdgeRight}
                Dim b = Borders(i)
                If Not IsMissing(LineStyle) Then b.LineStyle = LineStyle
                b.Weight = Weight
                If Not IsMissing(ColorIndex) Then b.ColorIndex = ColorIndex
                If Not IsMissing(Color) Then b.Color = Color
            Next
            Return True
        End Function
        Public ReadOnly Property Characters(Optional Start As Object = Nothing, Optional Length As Object = Nothing) As Characters
            Get
                Return New Characters(Me, ArgInt(Start, 1), ArgInt(Length, -1))
            End Get
        End Property

        Public Property HorizontalAlignment As Object
            Get
                Select Case FirstStyle.Alignment.Horizontal
                    Case XLAlignmentHorizontalValues.Center : Return XlHAlign.xlHAlignCenter
                    Case XLAlignmentHorizontalValues.Left : Return XlHAlign.xlHAlignLeft
                    Case XLAlignmentHorizontalValues.Right : Return XlHAlign.xlHAlignRight
                    Case Else : Return XlHAlign.xlHAlignGeneral
                End Select
            End Get
            Set(value As Object)
                Dim h = XLAlignmentHorizontalValues.General
                Select Case CInt(value)
                    Case XlHAlign.xlHAlignCenter : h = XLAlignmentHorizontalValues.Center
                    Case XlHAlign.xlHAlignLeft : h = XLAlignmentHorizontalValues.Left
                    Case XlHAlign.xlHAlignRight : h = XLAlignmentHorizontalValues.Right
                End Select
                ApplyStyle(Sub(st) st.Alignment.Horizontal = h)
            End Set
        End Property
        Public Property VerticalAlignment As Object
            Get
                Select Case FirstStyle.Alignment.Vertical
                    Case XLAlignmentVerticalValues.Center : Return XlVAlign.xlVAlignCenter
                    Case XLAlignmentVerticalValues.Top : Return XlVAlign.xlVAlignTop
                    Case Else : Return XlVAlign.xlVAlignBottom
                End Select
            End Get
            Set(value As Object)
                Dim v = XLAlignmentVerticalValues.Bottom
                Select Case CInt(value)
                    Case XlVAlign.xlVAlignCenter : v = XLAlignmentVerticalValues.Center
                    Case XlVAlign.xlVAlignTop : v = XLAlignmentVerticalValues.Top
                End Select
                ApplyStyle(Sub(st) st.Alignment.Vertical = v)
            End Set
        End Property
        Public Property WrapText As Object
            Get
                Return FirstStyle.Alignment.WrapText
            End Get
            Set(value As Object)
                Dim w = CBool(value)
                ApplyStyle(Sub(st) st.Alignment.WrapText = w)
            End Set
        End Property
        Public Property Locked As Object
            Get
                Return FirstStyle.Protection.Locked
            End Get
            Set(value As Object)
                Dim l = CBool(value)
                ApplyStyle(Sub(st) st.Protection.Locked = l)
            End Set
        End Property
        ' Display-only settings, kept on the object.
        Public Property Orientation As Object = XlHAlign.xlHAlignGeneral
        Public Property AddIndent As Object = False
        Public Property IndentLevel As Object = 0
        Public Property ShrinkToFit As Object = False
        Public Property ReadingOrder As Object = XlReadingOrder.xlContext
        Public Property Style As Object = "Normal"

        ''' <summary>Range.Name: setting it defines a workbook-level name for this range.</summary>
        Public Property Name As Object
            Get
                Return Sheet.Parent.Names.FindFor(Me)
            End Get
            Set(value As Object)
                Sheet.Parent.Names.Add(CStr(value), Me)
            End Set
        End Property

        ' ---------- attached objects ----------
        Public ReadOnly Property Hyperlinks As Hyperlinks
            Get
                Return New Hyperlinks(Sheet, Me)
            End Get
        End Property
        Public ReadOnly Property Comment As Comment
            Get
                Dim c = Cell(A.R1, A.C1)
                Return If(c.HasComment, New Comment(c), Nothing)
            End Get
        End Property
        Public Function AddComment(Optional Text As Object = Nothing) As Comment
            Dim c = Cell(A.R1, A.C1)
            c.CreateComment().AddText(ArgStr(Text, ""))
            Return New Comment(c)
        End Function
        Public ReadOnly Property Errors As Errors
            Get
                Return New Errors()
            End Get
        End Property
        Private _formats As FormatConditions
        Public ReadOnly Property FormatConditions As FormatConditions
            Get
                If _formats Is Nothing Then _formats = New FormatConditions(Me)
                Return _formats
            End Get
        End Property
        Public ReadOnly Property SparklineGroups As SparklineGroups
            Get
                Return Sheet.SparklineGroupsFor(Me)
            End Get
        End Property
        ''' <summary>Groups the pivot-table field whose item labels are at this cell (dates by the given periods).</summary>
        Public Function Group(Optional Start As Object = Nothing, Optional [End] As Object = Nothing, Optional By As Object = Nothing,
                              Optional Periods As Object = Nothing) As Object
            Dim f = PivotTable.ForCell(Me)
            If f Is Nothing Then Throw New System.Runtime.InteropServices.COMException("Cannot group that selection.")
            f.Group(Periods, By)
            Return True
        End Function

        ' ---------- selection ----------
        Public Function [Select](Optional Replace As Object = Nothing) As Object
            Sheet.SelectRange(Me, Nothing)
            Return True
        End Function
        Public Function Activate() As Object
            Dim cur = TryCast(Sheet.Selection, Range)
            If cur IsNot Nothing AndAlso Sheet Is Sheet.Parent.ActiveSheet AndAlso cur.Contains(A.R1, A.C1) AndAlso Count = 1 Then
                Sheet.SelectRange(cur, At(A.R1, A.C1))
            Else
                Sheet.SelectRange(Me, Nothing)
            End If
            Return True
        End Function
        Friend Function Contains(r As Integer, c As Integer) As Boolean
            Return AreaList.Any(Function(x) r >= x.R1 AndAlso r <= x.R2 AndAlso c >= x.C1 AndAlso c <= x.C2)
        End Function
        Public Function Show() As Object
            Return True
        End Function
        Public Function Speak(Optional SpeakDirection As Object = Nothing, Optional SpeakFormulas As Object = Nothing) As Object
            Return True
        End Function
        Public Function CheckSpelling(Optional CustomDictionary As Object = Nothing, Optional IgnoreUppercase As Object = Nothing,
                                      Optional AlwaysSuggest As Object = Nothing, Optional SpellLang As Object = Nothing) As Object
            Return True
        End Function
        Public Sub ExportAsFixedFormat(Type As XlFixedFormatType, Optional Filename As Object = Nothing, Optional Quality As Object = Nothing,
                                       Optional IncludeDocProperties As Object = Nothing, Optional IgnorePrintAreas As Object = Nothing,
                                       Optional From As Object = Nothing, Optional [To] As Object = Nothing,
                                       Optional OpenAfterPublish As Object = Nothing, Optional FixedFormatExtClassPtr As Object = Nothing)
            Sheet.ExportAsFixedFormat(Type, Filename)
        End Sub

        ' ---------- enumeration ----------
        ''' <summary>For Each: cells, rows or columns (by Mode), limited to the sheet's used part.</summary>
        Public Iterator Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            For Each x In AreaList
                Dim last = Clip(x)
                Dim lr = If(last.HasValue, last.Value.R2, x.R1), lc = If(last.HasValue, last.Value.C2, x.C1)
                If Mode = 1 Then
                    For rr = x.R1 To If(x.FullCols, lr, x.R2)
                        Yield New Range(Sheet, New Area(rr, x.C1, rr, x.C2), 1)
                    Next
                ElseIf Mode = 2 Then
                    For cc = x.C1 To If(x.FullRows, lc, x.C2)
                        Yield New Range(Sheet, New Area(x.R1, cc, x.R2, cc), 2)
                    Next
                Else
                    For rr = x.R1 To If(x.FullCols OrElse x.Rows > 10000, Math.Max(lr, x.R1), x.R2)
                        For cc = x.C1 To If(x.FullRows OrElse x.Cols > 1000, Math.Max(lc, x.C1), x.C2)
                            Yield At(rr, cc)
                        Next
                    Next
                End If
            Next
        End Function

        ' ---------- a Range used as a value (Excel's default member) ----------
        Public Overrides Function ToString() As String
            Return If(Value, "").ToString()
        End Function
        Public Shared Operator =(x As Range, y As Object) As Object
            Return Ops.CompareObjectEqual(x.Value, y, False)
        End Operator
        Public Shared Operator <>(x As Range, y As Object) As Object
            Return Ops.CompareObjectNotEqual(x.Value, y, False)
        End Operator
        Public Shared Operator <(x As Range, y As Object) As Object
            Return Ops.CompareObjectLess(x.Value, y, False)
        End Operator
        Public Shared Operator >(x As Range, y As Object) As Object
            Return Ops.CompareObjectGreater(x.Value, y, False)
        End Operator
        Public Shared Operator <=(x As Range, y As Object) As Object
            Return Ops.CompareObjectLessEqual(x.Value, y, False)
        End Operator
        Public Shared Operator >=(x As Range, y As Object) As Object
            Return Ops.CompareObjectGreaterEqual(x.Value, y, False)
        End Operator
        Public Shared Operator =(x As Object, y As Range) As Object
            Return Ops.CompareObjectEqual(x, y.Value, False)
        End Operator
        Public Shared Operator <>(x As Object, y As Range) As Object
            Return Ops.CompareObjectNotEqual(x, y.Value, False)
        End Operator
        Public Shared Operator <(x As Object, y As Range) As Object
            Return Ops.CompareObjectLess(x, y.Value, False)
        End Operator
        Public Shared Operator >(x As Object, y As Range) As Object
            Return Ops.CompareObjectGreater(x, y.Value, False)
        End Operator
        Public Shared Operator <=(x As Object, y As Range) As Object
            Return Ops.CompareObjectLessEqual(x, y.Value, False)
        End Operator
        Public Shared Operator >=(x As Object, y As Range) As Object
            Return Ops.CompareObjectGreaterEqual(x, y.Value, False)
        End Operator
        Public Shared Operator &(x As Range, y As Object) As Object
            Return Ops.ConcatenateObject(x.Value, y)
        End Operator
        Public Shared Operator &(x As Object, y As Range) As Object
            Return Ops.ConcatenateObject(x, y.Value)
        End Operator
        Public Shared Operator +(x As Range, y As Object) As Object
            Return Ops.AddObject(x.Value, y)
        End Operator
        Public Shared Operator +(x As Object, y As Range) As Object
            Return Ops.AddObject(x, y.Value)
        End Operator
        Public Shared Operator -(x As Range, y As Object) As Object
            Return Ops.SubtractObject(x.Value, y)
        End Operator
        Public Shared Operator -(x As Object, y As Range) As Object
            Return Ops.SubtractObject(x, y.Value)
        End Operator
        Public Shared Operator *(x As Range, y As Object) As Object
            Return Ops.MultiplyObject(x.Value, y)
        End Operator
        Public Shared Operator *(x As Object, y As Range) As Object
            Return Ops.MultiplyObject(x, y.Value)
        End Operator
        Public Shared Operator /(x As Range, y As Object) As Object
            Return Ops.DivideObject(x.Value, y)
        End Operator
        Public Shared Operator /(x As Object, y As Range) As Object
            Return Ops.DivideObject(x, y.Value)
        End Operator

        Private Function Conv() As IConvertible
            Return If(TryCast(Value, IConvertible), CType("", IConvertible))
        End Function
        Private Function GetTypeCode() As TypeCode Implements IConvertible.GetTypeCode
            Dim v = Value
            If v Is Nothing OrElse TypeOf v Is Array Then Return TypeCode.String
            Return System.Type.GetTypeCode(v.GetType())
        End Function
        Private Function ToBoolean(p As IFormatProvider) As Boolean Implements IConvertible.ToBoolean
            Return Conv().ToBoolean(p)
        End Function
        Private Function ToChar(p As IFormatProvider) As Char Implements IConvertible.ToChar
            Return Conv().ToChar(p)
        End Function
        Private Function ToSByte(p As IFormatProvider) As SByte Implements IConvertible.ToSByte
            Return Conv().ToSByte(p)
        End Function
        Private Function ToByte(p As IFormatProvider) As Byte Implements IConvertible.ToByte
            Return Conv().ToByte(p)
        End Function
        Private Function ToInt16(p As IFormatProvider) As Short Implements IConvertible.ToInt16
            Return Conv().ToInt16(p)
        End Function
        Private Function ToUInt16(p As IFormatProvider) As UShort Implements IConvertible.ToUInt16
            Return Conv().ToUInt16(p)
        End Function
        Private Function ToInt32(p As IFormatProvider) As Integer Implements IConvertible.ToInt32
            Return Conv().ToInt32(p)
        End Function
        Private Function ToUInt32(p As IFormatProvider) As UInteger Implements IConvertible.ToUInt32
            Return Conv().ToUInt32(p)
        End Function
        Private Function ToInt64(p As IFormatProvider) As Long Implements IConvertible.ToInt64
            Return Conv().ToInt64(p)
        End Function
        Private Function ToUInt64(p As IFormatProvider) As ULong Implements IConvertible.ToUInt64
            Return Conv().ToUInt64(p)
        End Function
        Private Function ToSingle(p As IFormatProvider) As Single Implements IConvertible.ToSingle
            Return Conv().ToSingle(p)
        End Function
        Private Function ToDouble(p As IFormatProvider) As Double Implements IConvertible.ToDouble
            Return Conv().ToDouble(p)
        End Function
        Private Function ToDecimal(p As IFormatProvider) As Decimal Implements IConvertible.ToDecimal
            Return Conv().ToDecimal(p)
        End Function
        Private Function ToDateTime(p As IFormatProvider) As Date Implements IConvertible.ToDateTime
            Return Conv().ToDateTime(p)
        End Function
        Private Function ToString1(p As IFormatProvider) As String Implements IConvertible.ToString
            Return Conv().ToString(p)
        End Function
        Private Function ToType(t As Type, p As IFormatProvider) As Object Implements IConvertible.ToType
            Return Conv().ToType(t, p)
        End Function
    End Class
End Namespace
