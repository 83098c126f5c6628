' Stands in for Excel's object model (Microsoft.Office.Interop.Excel): Worksheet over a ClosedXML IXLWorksheet, with its
' selection, sort, auto filter, and the objects drawn on it (shapes, charts, pivot tables, sparklines - kept as plain objects).
Imports System.Collections
Imports System.Collections.Generic
Imports System.Linq
Imports ClosedXML.Excel

Namespace Microsoft.Office.Interop.Excel
    Public Class Worksheet
        Friend ReadOnly XL As IXLWorksheet
        Private ReadOnly _wb As Workbook
        Friend Selection As Object
        Friend ActCell As Range
        Friend Filter As AutoFilter
        Friend ReadOnly ShapeList As New List(Of Shape)
        Friend ReadOnly PivotList As New List(Of PivotTable)
        Friend ReadOnly SparkList As New List(Of SparklineGroup)
        Private _sort As Sort, _names As Names, _tab As Tab, _pageSetup As PageSetup

        Friend Sub New(wb As Workbook, xl As IXLWorksheet)
            _wb = wb : Me.XL = xl
            ActCell = New Range(Me, New Area(1, 1, 1, 1))
            Selection = ActCell
        End Sub

        Public ReadOnly Property Parent As Workbook
            Get
                Return _wb
            End Get
        End Property
        Public ReadOnly Property Application As Application
            Get
                Return _wb.Application
            End Get
        End Property
        Public Property Name As String
            Get
                Return XL.Name
            End Get
            Set(value As String)
                XL.Name = value
            End Set
        End Property
        Public ReadOnly Property Index As Integer
            Get
                Return XL.Position
            End Get
        End Property
        Public ReadOnly Property [Next] As Worksheet
            Get
                Return _wb.Ordered().FirstOrDefault(Function(w) w.Index = Index + 1)
            End Get
        End Property

        ''' <summary>Last used row/column (0 when the sheet is empty), from the cells that have contents.</summary>
        Friend ReadOnly Property LastRow As Integer
            Get
                Dim r = XL.LastRowUsed(XLCellsUsedOptions.Contents)
                Return If(r Is Nothing, 0, r.RowNumber())
            End Get
        End Property
        Friend ReadOnly Property LastCol As Integer
            Get
                Dim c = XL.LastColumnUsed(XLCellsUsedOptions.Contents)
                Return If(c Is Nothing, 0, c.ColumnNumber())
            End Get
        End Property
        Friend Sub Changed()
            _wb.Saved = False
        End Sub

        ' ---------- ranges ----------
        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Me, New Area(1, 1, MaxR, MaxC))
            End Get
        End Property
        Public ReadOnly Property Rows As Range
            Get
                Return New Range(Me, New Area(1, 1, MaxR, MaxC), 1)
            End Get
        End Property
        Public ReadOnly Property Columns As Range
            Get
                Return New Range(Me, New Area(1, 1, MaxR, MaxC), 2)
            End Get
        End Property
        Public ReadOnly Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
            Get
                Return Cells.Range(Cell1, Cell2)
            End Get
        End Property
        Public ReadOnly Property UsedRange As Range
            Get
                Dim lr = LastRow
                If lr = 0 Then Return New Range(Me, New Area(1, 1, 1, 1))
                Return New Range(Me, New Area(XL.FirstRowUsed(XLCellsUsedOptions.Contents).RowNumber(), XL.FirstColumnUsed(XLCellsUsedOptions.Contents).ColumnNumber(), lr, LastCol))
            End Get
        End Property
        ''' <summary>"A", "A:C" as columns limited to rows r1..r2.</summary>
        Friend Function ColumnsOf(s As String, r1 As Integer, r2 As Integer) As Range
            Dim p = s.Replace("$", "").Split(":"c)
            Return New Range(Me, New Area(r1, ColNum(p(0)), r2, ColNum(p(p.Length - 1))), 2)
        End Function
        Friend Function RowsOf(s As String, c1 As Integer, c2 As Integer) As Range
            Dim p = s.Replace("$", "").Split(":"c)
            Return New Range(Me, New Area(CInt(p(0)), c1, CInt(p(p.Length - 1)), c2), 1)
        End Function

        ' ---------- activation and selection ----------
        Public Sub Activate()
            _wb.Activate()
            _wb.ActiveSheetObj = Me
            _wb.SelectedSheets = New List(Of Worksheet) From {Me}
            Application.ActiveChartObj = Nothing
        End Sub
        Public Sub [Select](Optional Replace As Object = Nothing)
            Dim keep = Not ArgBool(Replace, True)
            Dim others = If(keep, _wb.SelectedSheets, Nothing)
            Activate()
            If keep Then
                others.Add(Me)
                _wb.SelectedSheets = others.Distinct().ToList()
            End If
        End Sub
        Friend Sub SelectRange(r As Range, ac As Range)
            If _wb.ActiveSheetObj IsNot Me OrElse Application.ActiveWb IsNot _wb Then Activate()
            Selection = r
            ActCell = If(ac, New Range(Me, New Area(r.A.R1, r.A.C1, r.A.R1, r.A.C1)))
            Application.ActiveChartObj = Nothing
        End Sub

        ' ---------- the sheet as a whole ----------
        Public Property Visible As Object
            Get
                Select Case XL.Visibility
                    Case XLWorksheetVisibility.Hidden : Return XlSheetVisibility.xlSheetHidden
                    Case XLWorksheetVisibility.VeryHidden : Return XlSheetVisibility.xlSheetVeryHidden
                    Case Else : Return XlSheetVisibility.xlSheetVisible
                End Select
            End Get
            Set(value As Object)
                Select Case CInt(value)
                    Case XlSheetVisibility.xlSheetHidden : XL.Visibility = XLWorksheetVisibility.Hidden
                    Case XlSheetVisibility.xlSheetVeryHidden : XL.Visibility = XLWorksheetVisibility.VeryHidden
                    Case Else : XL.Visibility = XLWorksheetVisibility.Visible
                End Select
            End Set
        End Property

        Public Sub Delete()
            Dim list = _wb.Ordered()
            If list.Count <= 1 Then Throw New System.Runtime.InteropServices.COMException("A workbook must contain at least one visible worksheet.")
            Dim wasActive = _wb.ActiveSheetObj Is Me
            Dim pos = Index
            _wb.Forget(Me)
            XL.Delete()
            If wasActive Then
                Dim rest = _wb.Ordered()
                _wb.ActiveSheetObj = rest(Math.Min(pos, rest.Count) - 1)
            End If
            _wb.SelectedSheets = New List(Of Worksheet) From {_wb.ActiveSheetObj}
            Changed()
        End Sub

        ''' <summary>Copy before/after a sheet (of this or another workbook), or into a new workbook when neither is given.</summary>
        Public Sub Copy(Optional Before As Object = Nothing, Optional After As Object = Nothing)
            Dim target = TryCast(If(IsMissing(Before), After, Before), Worksheet)
            Dim wb = If(target Is Nothing, Application.Workbooks.AddEmpty(), target.Parent)
            Dim nm = wb.UniqueName(Name)
            Dim x = If(wb Is _wb, XL.CopyTo(nm), XL.CopyTo(wb.XL, nm))
            If target IsNot Nothing Then x.Position = If(IsMissing(Before), target.Index + 1, target.Index)
            Dim ws = wb.Wrap(x)
            ws.Activate()
        End Sub
        Public Sub Move(Optional Before As Object = Nothing, Optional After As Object = Nothing)
            Dim target = TryCast(If(IsMissing(Before), After, Before), Worksheet)
            If target IsNot Nothing AndAlso target.Parent Is _wb Then
                Dim p = If(IsMissing(Before), target.Index + If(target.Index < Index, 1, 0), target.Index - If(target.Index > Index, 1, 0))
                XL.Position = Math.Max(1, Math.Min(p, _wb.Ordered().Count))
                Activate()
                Return
            End If
            Copy(Before, After)
            Dim newOne = Application.ActiveSheet
            Delete()
            DirectCast(newOne, Worksheet).Activate()
        End Sub

        Public Sub Paste(Optional Destination As Object = Nothing, Optional Link As Object = Nothing)
            If Application.ClipPicture Then
                Application.ClipPicture = False
                Dim s = New Shape(Me, "Picture " & (ShapeList.Count + 1), 13) With {.Picture = Application.ClipImage}
                If s.Picture IsNot Nothing Then s.Width = s.Picture.Width : s.Height = s.Picture.Height
                ShapeList.Add(s)
                s.Select()
                Return
            End If
            Dim dest = If(TryCast(Destination, Range), If(TryCast(Selection, Range), ActCell))
            If Application.Clip Is Nothing AndAlso System.Windows.Forms.Clipboard.ContainsText() Then
                ' Text on the system clipboard pastes as tab-separated rows; numbers become numbers.
                Dim lines = System.Windows.Forms.Clipboard.GetText().Replace(vbCr, "").TrimEnd(ControlChars.Lf).Split(ControlChars.Lf)
                For i = 0 To lines.Length - 1
                    Dim f = lines(i).Split(ControlChars.Tab)
                    For j = 0 To f.Length - 1
                        Dim d As Double
                        Cells(dest.Row + i, dest.Column + j).Value = If(Double.TryParse(f(j), d), CObj(d), If(f(j) = "", Nothing, f(j)))
                    Next
                Next
                Return
            End If
            Application.PasteClip(dest, XlPasteType.xlPasteAll, False, False)
        End Sub

        Public Sub Calculate()
            XL.RecalculateAllFormulas()
        End Sub

        Public ReadOnly Property Sort As Sort
            Get
                If _sort Is Nothing Then _sort = New Sort(Me)
                Return _sort
            End Get
        End Property
        Public ReadOnly Property AutoFilter As AutoFilter
            Get
                Return Filter
            End Get
        End Property
        Public Sub ShowAllData()
            If Filter IsNot Nothing Then Filter.ShowAllData()
        End Sub
        ''' <summary>True while the sheet shows AutoFilter arrows; False removes them and shows every row. It cannot be set to True.</summary>
        Public Property AutoFilterMode As Boolean
            Get
                Return Filter IsNot Nothing
            End Get
            Set(value As Boolean)
                If value Then Throw New System.Runtime.InteropServices.COMException("Unable to set the AutoFilterMode property of the Worksheet class")
                If Filter IsNot Nothing Then Filter.ShowAllData() : Filter = Nothing
            End Set
        End Property

        Public ReadOnly Property Tab As Tab
            Get
                If _tab Is Nothing Then _tab = New Tab(Me)
                Return _tab
            End Get
        End Property
        Public ReadOnly Property Names As Names
            Get
                If _names Is Nothing Then _names = New Names(_wb)
                Return _names
            End Get
        End Property
        Public ReadOnly Property PageSetup As PageSetup
            Get
                If _pageSetup Is Nothing Then _pageSetup = New PageSetup()
                Return _pageSetup
            End Get
        End Property
        Public ReadOnly Property Hyperlinks As Hyperlinks
            Get
                Return New Hyperlinks(Me, Nothing)
            End Get
        End Property
        Public ReadOnly Property Comments As Comments
            Get
                Return New Comments(Me)
            End Get
        End Property
        Public ReadOnly Property Shapes As Shapes
            Get
                Return New Shapes(Me)
            End Get
        End Property
        Public Function ChartObjects(Optional Index As Object = Nothing) As Object
            Dim c = New ChartObjects(Me)
            If IsMissing(Index) Then Return c
            Return c.Item(Index)
        End Function
        Public Function Pictures(Optional Index As Object = Nothing) As Object
            Dim d = New DrawingObjects(Me, 13)
            If IsMissing(Index) Then Return d
            Return d.Item(Index)
        End Function
        Public Function DrawingObjects(Optional Index As Object = Nothing) As Object
            Dim d = New DrawingObjects(Me, 0)
            If IsMissing(Index) Then Return d
            Return d.Item(Index)
        End Function
        Public Function OLEObjects(Optional Index As Object = Nothing) As Object
            Dim d = New DrawingObjects(Me, 1)
            If IsMissing(Index) Then Return d
            Return d.Item(Index)
        End Function
        Public Function PivotTables(Optional Index As Object = Nothing) As Object
            Dim p = New PivotTables(Me)
            If IsMissing(Index) Then Return p
            Return p.Item(Index)
        End Function
        Public ReadOnly Property QueryTables As QueryTables
            Get
                Return New QueryTables(Me)
            End Get
        End Property
        Friend Function SparklineGroupsFor(r As Range) As SparklineGroups
            Return New SparklineGroups(Me, r)
        End Function

        ' Protection and printing settings, kept on the object.
        Private _protected As Boolean
        Private _password As String = ""
        Public Sub Protect(Optional Password As Object = Nothing, Optional DrawingObjects As Object = Nothing, Optional Contents As Object = Nothing,
                           Optional Scenarios As Object = Nothing, Optional UserInterfaceOnly As Object = Nothing,
                           Optional AllowFormattingCells As Object = Nothing, Optional AllowFormattingColumns As Object = Nothing,
                           Optional AllowFormattingRows As Object = Nothing, Optional AllowInsertingColumns As Object = Nothing,
                           Optional AllowInsertingRows As Object = Nothing, Optional AllowInsertingHyperlinks As Object = Nothing,
                           Optional AllowDeletingColumns As Object = Nothing, Optional AllowDeletingRows As Object = Nothing,
                           Optional AllowSorting As Object = Nothing, Optional AllowFiltering As Object = Nothing,
                           Optional AllowUsingPivotTables As Object = Nothing)
            _protected = True : _password = ArgStr(Password, "")
        End Sub
        Public Sub Unprotect(Optional Password As Object = Nothing)
            If _protected AndAlso _password <> ArgStr(Password, "") Then Throw New System.Runtime.InteropServices.COMException("The password you supplied is not correct.")
            _protected = False
        End Sub
        Public Property ScrollArea As String = ""
        Public Property DisplayPageBreaks As Boolean
        Public Sub ResetAllPageBreaks()
        End Sub
        Public Function PrintOut(Optional From As Object = Nothing, Optional [To] As Object = Nothing, Optional Copies As Object = Nothing,
                                 Optional Preview As Object = Nothing, Optional ActivePrinter As Object = Nothing,
                                 Optional PrintToFile As Object = Nothing, Optional Collate As Object = Nothing,
                                 Optional PrToFileName As Object = Nothing, Optional IgnorePrintAreas As Object = Nothing) As Object
            Return True
        End Function
        ''' <summary>PDF export: this stand-in has no renderer, so it writes a one-page blank PDF.</summary>
        Public Sub ExportAsFixedFormat(Type As XlFixedFormatType, Optional Filename As Object = Nothing, Optional Quality As Object = Nothing,
                                       Optional IncludeDocProperties As Object = Nothing, Optional IgnorePrintAreas As Object = Nothing,
                                       Optional From As Object = Nothing, Optional [To] As Object = Nothing,
                                       Optional OpenAfterPublish As Object = Nothing, Optional FixedFormatExtClassPtr As Object = Nothing)
            Dim f = ArgStr(Filename, System.IO.Path.Combine(_wb.Path, Name & ".pdf"))
            If Not f.ToLowerInvariant().EndsWith(".pdf") Then f &= ".pdf"
            System.IO.File.WriteAllText(f, "%PDF-1.1" & vbLf & "1 0 obj<</Type/Catalog/Pages 2 0 R>>endobj" & vbLf &
                "2 0 obj<</Type/Pages/Kids[3 0 R]/Count 1>>endobj" & vbLf & "3 0 obj<</Type/Page/Parent 2 0 R/MediaBox[0 0 595 842]>>endobj" & vbLf &
                "trailer<</Root 1 0 R>>" & vbLf & "%%EOF" & vbLf)
        End Sub
        Public Function CheckSpelling(Optional CustomDictionary As Object = Nothing, Optional IgnoreUppercase As Object = Nothing,
                                      Optional AlwaysSuggest As Object = Nothing, Optional SpellLang As Object = Nothing) As Object
            Return True
        End Function
    End Class

    ''' <summary>Worksheets/Sheets of a workbook (or a chosen few, as ActiveWindow.SelectedSheets).</summary>
    Public Class Sheets
        Implements IEnumerable
        Private ReadOnly _wb As Workbook
        Private ReadOnly _only As List(Of Worksheet)
        Friend Sub New(wb As Workbook, Optional only As List(Of Worksheet) = Nothing)
            _wb = wb : _only = only
        End Sub
        Private Function List() As List(Of Worksheet)
            Return If(_only, _wb.Ordered())
        End Function
        Public ReadOnly Property Application As Application
            Get
                Return _wb.Application
            End Get
        End Property
        Public ReadOnly Property Parent As Workbook
            Get
                Return _wb
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return List().Count
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Object) As Object
            Get
                Dim l = List()
                If TypeOf Index Is Range Then Index = DirectCast(Index, Range).Value
                ' Sheets(Array(names or indexes)) is the group of those sheets, in that order.
                If TypeOf Index Is Array Then Return New Sheets(_wb, DirectCast(Index, Array).Cast(Of Object)().Select(Function(k) DirectCast(Item(k), Worksheet)).ToList())
                If TypeOf Index Is String Then
                    Dim w = l.FirstOrDefault(Function(s) String.Equals(s.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
                    If w IsNot Nothing Then Return w
                Else
                    Dim i = CInt(Index)
                    If i >= 1 AndAlso i <= l.Count Then Return l(i - 1)
                End If
                Throw New System.Runtime.InteropServices.COMException("Subscript out of range", -2147352565)
            End Get
        End Property
        ''' <summary>Adds new sheets (named SheetN) before the active sheet, or before/after the given one; the new sheet becomes active.</summary>
        Public Function Add(Optional Before As Object = Nothing, Optional After As Object = Nothing, Optional Count As Object = Nothing,
                            Optional Type As Object = Nothing) As Object
            Dim ws As Worksheet = Nothing
            For k = 1 To ArgInt(Count, 1)
                Dim target = TryCast(If(IsMissing(Before), After, Before), Worksheet)
                Dim pos = If(target Is Nothing, If(IsMissing(After) AndAlso _wb.ActiveSheetObj IsNot Nothing, _wb.ActiveSheetObj.Index, _wb.Ordered().Count + 1),
                             If(IsMissing(Before), target.Index + 1, target.Index))
                ws = _wb.Wrap(_wb.XL.Worksheets.Add(_wb.NextSheetName(), pos))
                ws.Activate()
            Next
            _wb.Saved = False
            Return ws
        End Function
        Public Sub [Select](Optional Replace As Object = Nothing)
            Dim l = List()
            l(0).Activate()
            _wb.SelectedSheets = New List(Of Worksheet)(l)
        End Sub
        Public Sub Delete()
            For Each w In List().ToList()
                w.Delete()
            Next
        End Sub
        ''' <summary>Copies the sheets before/after a sheet, or with neither given into ONE new workbook (in order, the first copy active).</summary>
        Public Sub Copy(Optional Before As Object = Nothing, Optional After As Object = Nothing)
            Dim toNew = IsMissing(Before) AndAlso IsMissing(After), first As Object = Nothing
            For Each w In List().ToList()
                w.Copy(Before, After)
                If toNew Then After = Application.ActiveSheet : first = If(first, After)
            Next
            If first IsNot Nothing Then DirectCast(first, Worksheet).Activate()
        End Sub
        Public Sub Move(Optional Before As Object = Nothing, Optional After As Object = Nothing)
            For Each w In List().ToList()
                w.Move(Before, After)
            Next
        End Sub
        Public WriteOnly Property Visible As Object
            Set(value As Object)
                For Each w In List()
                    w.Visible = value
                Next
            End Set
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List().GetEnumerator()
        End Function
    End Class

    ''' <summary>Worksheet.Sort: sort fields plus SetRange/Header/Apply, done by ClosedXML's range sort.</summary>
    Public Class Sort
        Private ReadOnly _ws As Worksheet
        Private _range As Range
        Friend Sub New(ws As Worksheet)
            _ws = ws
            SortFields = New SortFields()
        End Sub
        Public ReadOnly Property SortFields As SortFields
        Public Property Header As XlYesNoGuess = XlYesNoGuess.xlNo
        Public Property MatchCase As Boolean
        Public Property Orientation As Object = Constants.xlTopToBottom
        Public Property SortMethod As Object = XlSortMethod.xlPinYin
        Public Sub SetRange(Rng As Range)
            _range = Rng
        End Sub
        Public Sub Apply()
            Dim r = _range
            Dim cx = r.Clip(r.A)
            If Not cx.HasValue Then Return
            Dim a = cx.Value
            Dim hasHeader = Header = XlYesNoGuess.xlYes OrElse (Header = XlYesNoGuess.xlGuess AndAlso a.Rows > 1 AndAlso
                SortFields.List.All(Function(f) r.Cell(a.R1, f.Key.A.C1).Value.IsText AndAlso Not r.Cell(a.R1 + 1, f.Key.A.C1).Value.IsText))
            If hasHeader Then a = New Area(a.R1 + 1, a.C1, a.R2, a.C2)
            If a.R1 > a.R2 Then Return
            Dim xr = r.XLRange(a)
            xr.SortColumns.Clear()
            For Each f In SortFields.List
                xr.SortColumns.Add(f.Key.A.C1 - a.C1 + 1, If(f.Order = XlSortOrder.xlDescending, ClosedXML.Excel.XLSortOrder.Descending, ClosedXML.Excel.XLSortOrder.Ascending), True, MatchCase)
            Next
            xr.Sort()
            _ws.Changed()
        End Sub
    End Class
    Public Class SortFields
        Friend ReadOnly List As New List(Of SortField)
        Public Function Add(Key As Range, Optional SortOn As Object = Nothing, Optional Order As Object = Nothing,
                            Optional CustomOrder As Object = Nothing, Optional DataOption As Object = Nothing) As SortField
            Dim f = New SortField With {.Key = Key, .Order = CType(ArgInt(Order, XlSortOrder.xlAscending), XlSortOrder)}
            List.Add(f)
            Return f
        End Function
        Public Sub Clear()
            List.Clear()
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property
    End Class
    Public Class SortField
        Public Property Key As Range
        Public Property Order As XlSortOrder
    End Class

    ''' <summary>An auto filter: rows of the range that fail the criteria are hidden (criteria per column, Excel-style text).</summary>
    Public Class AutoFilter
        Private ReadOnly _r As Range
        Private ReadOnly _crit As New Dictionary(Of Integer, Func(Of IXLCell, Boolean))
        Friend Sub New(r As Range)
            _r = r
        End Sub
        Public ReadOnly Property Range As Range
            Get
                Return _r
            End Get
        End Property
        ''' <summary>True while criteria hide rows.</summary>
        Public ReadOnly Property FilterMode As Boolean
            Get
                Return _crit.Count > 0
            End Get
        End Property
        Public Sub ShowAllData()
            _crit.Clear()
            Apply()
        End Sub
        Friend Sub SetCriteria(field As Integer, c1 As Object, op As XlAutoFilterOperator, c2 As Object)
            If IsMissing(c1) Then
                _crit.Remove(field)
            Else
                Select Case op
                    Case XlAutoFilterOperator.xlFilterValues
                        Dim items = DirectCast(c1, IEnumerable).Cast(Of Object)().Select(Function(o) CStr(o).TrimStart("="c)).ToList()
                        Dim wanted = New HashSet(Of String)(items, StringComparer.OrdinalIgnoreCase)
                        ' A value that reads as a date/time matches a date cell by its value, whatever the cell shows.
                        Dim dates = New HashSet(Of Date)(items.Select(Function(i) ParseDate(i)).Where(Function(d) d.HasValue).Select(Function(d) d.Value))
                        _crit(field) = Function(c) wanted.Contains(c.GetFormattedString()) OrElse (dates.Count > 0 AndAlso CellDate(c).HasValue AndAlso dates.Contains(CellDate(c).Value))
                    Case XlAutoFilterOperator.xlFilterCellColor
                        Dim want = CInt(c1)
                        _crit(field) = Function(c) c.Style.Fill.PatternType <> XLFillPatternValues.None AndAlso FromXLColor(c.Style.Fill.BackgroundColor) = want
                    Case XlAutoFilterOperator.xlFilterFontColor
                        Dim want = CInt(c1)
                        _crit(field) = Function(c) FromXLColor(c.Style.Font.FontColor) = want
                    Case Else
                        Dim f1 = Test(CStr(c1))
                        If IsMissing(c2) Then
                            _crit(field) = f1
                        Else
                            Dim f2 = Test(CStr(c2))
                            If op = XlAutoFilterOperator.xlOr Then _crit(field) = Function(c) f1(c) OrElse f2(c) Else _crit(field) = Function(c) f1(c) AndAlso f2(c)
                        End If
                End Select
            End If
            Apply()
        End Sub
        ''' <summary>"=x", "&lt;&gt;x", "&gt;5", "&lt;=5", "x", "*part*", "=" (blank), "&lt;&gt;" (non-blank).</summary>
        Private Shared Function Test(crit As String) As Func(Of IXLCell, Boolean)
            Dim op = ""
            For Each o In {"<>", ">=", "<=", "=", ">", "<"}
                If crit.StartsWith(o) Then op = o : crit = crit.Substring(o.Length) : Exit For
            Next
            Dim num As Double
            Dim isNum = Double.TryParse(crit, num)
            Dim dt = If(isNum, Nothing, ParseDate(crit))
            Dim rx = WildcardRegex(crit, True, False)
            Return Function(c)
                       Dim t = c.GetFormattedString()
                       Dim v = c.Value
                       Dim cd = If(dt.HasValue, CellDate(c), Nothing)
                       If op = "" OrElse op = "=" OrElse op = "<>" Then
                           Dim eq = If(crit = "", v.IsBlank, rx.IsMatch(t) OrElse (isNum AndAlso v.IsNumber AndAlso v.GetNumber() = num) OrElse (cd.HasValue AndAlso cd.Value = dt.Value))
                           Return If(op = "<>", Not eq, eq)
                       End If
                       Dim cmp As Integer
                       If isNum AndAlso v.IsNumber Then
                           cmp = v.GetNumber().CompareTo(num)
                       ElseIf cd.HasValue Then
                           cmp = cd.Value.CompareTo(dt.Value)
                       ElseIf isNum OrElse v.IsBlank Then
                           Return False
                       Else
                           cmp = String.Compare(t, crit, StringComparison.OrdinalIgnoreCase)
                       End If
                       Select Case op
                           Case ">" : Return cmp > 0
                           Case "<" : Return cmp < 0
                           Case ">=" : Return cmp >= 0
                           Case Else : Return cmp <= 0
                       End Select
                   End Function
        End Function
        ''' <summary>A criterion that reads as a date or time, to the second (Excel compares such a criterion with a date cell's value).</summary>
        Private Shared Function ParseDate(s As String) As Date?
            Dim d As Date
            If s.Trim() = "" OrElse Not Date.TryParse(s, Globalization.CultureInfo.CurrentCulture, Globalization.DateTimeStyles.None, d) Then Return Nothing
            Return New Date(d.Ticks - d.Ticks Mod TimeSpan.TicksPerSecond)
        End Function
        ''' <summary>The date a cell holds (a serial number under a date format), to the second, or Nothing.</summary>
        Private Shared Function CellDate(c As IXLCell) As Date?
            Dim v = CellVariant(c)
            If Not TypeOf v Is Date Then Return Nothing
            Dim d = CDate(v)
            Return New Date(d.Ticks - d.Ticks Mod TimeSpan.TicksPerSecond)
        End Function
        Private Sub Apply()
            Dim a = _r.A
            For rr = a.R1 + 1 To a.R2
                Dim show = True
                For Each kv In _crit
                    If Not kv.Value(_r.Cell(rr, a.C1 + kv.Key - 1)) Then show = False : Exit For
                Next
                If show Then _r.XL.Row(rr).Unhide() Else _r.XL.Row(rr).Hide()
            Next
        End Sub
    End Class

    ''' <summary>Sheet tab colour (Color goes to the saved file).</summary>
    Public Class Tab
        Private ReadOnly _ws As Worksheet
        Private _ci As Object = Constants.xlNone
        Friend Sub New(ws As Worksheet)
            _ws = ws
        End Sub
        Public Property Color As Object
            Get
                Return FromXLColor(_ws.XL.TabColor)
            End Get
            Set(value As Object)
                _ws.XL.TabColor = ToXLColor(value)
            End Set
        End Property
        Public Property ColorIndex As Object
            Get
                Return _ci
            End Get
            Set(value As Object)
                _ci = value
                Dim n = CInt(value)
                If n >= 1 AndAlso n <= 56 Then _ws.XL.TabColor = XLColor.FromIndex(n + 7)
            End Set
        End Property
        Public Property ThemeColor As Object
        Public Property TintAndShade As Object
    End Class

    ''' <summary>Page setup values, kept on the object.</summary>
    Public Class PageSetup
        Public Property PrintArea As Object = ""
        Public Property LeftHeader As Object = ""
        Public Property CenterHeader As Object = ""
        Public Property RightHeader As Object = ""
        Public Property LeftFooter As Object = ""
        Public Property CenterFooter As Object = ""
        Public Property RightFooter As Object = ""
        Public Property Orientation As Object
    End Class
End Namespace
