' Stands in for Excel's object model (Microsoft.Office.Interop.Excel): Workbooks and Workbook over ClosedXML's XLWorkbook
' (real .xlsx files opened and saved), workbook names, and the windows that show workbooks.
Imports System.Collections
Imports System.Collections.Generic
Imports System.IO
Imports System.Linq
Imports ClosedXML.Excel

Namespace Microsoft.Office.Interop.Excel
    Public Class Workbooks
        Implements IEnumerable
        Private ReadOnly _app As Application
        Friend ReadOnly List As New List(Of Workbook)
        Private _counter As Integer
        Friend Sub New(app As Application)
            _app = app
        End Sub
        Public ReadOnly Property Application As Application
            Get
                Return _app
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property
        ''' <summary>By 1-based position or by name (with or without the extension).</summary>
        Default Public ReadOnly Property Item(Index As Object) As Workbook
            Get
                If TypeOf Index Is Range Then Index = DirectCast(Index, Range).Value
                If TypeOf Index Is String Then
                    Dim n = CStr(Index)
                    Dim w = If(List.FirstOrDefault(Function(b) String.Equals(b.Name, n, StringComparison.OrdinalIgnoreCase)),
                               List.FirstOrDefault(Function(b) String.Equals(System.IO.Path.GetFileNameWithoutExtension(b.Name), n, StringComparison.OrdinalIgnoreCase)))
                    If w IsNot Nothing Then Return w
                Else
                    Dim i = CInt(Index)
                    If i >= 1 AndAlso i <= List.Count Then Return List(i - 1)
                End If
                Throw New System.Runtime.InteropServices.COMException("Subscript out of range", -2147352565)
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.ToList().GetEnumerator()
        End Function

        Friend Function AddEmpty() As Workbook
            _counter += 1
            Dim wb = New Workbook(_app, New XLWorkbook(), "Book" & _counter, "")
            List.Add(wb)
            wb.Activate()
            Return wb
        End Function
        ''' <summary>A new workbook with one sheet ("Sheet1"), or a copy of a template file; it becomes the active one.</summary>
        Public Function Add(Optional Template As Object = Nothing) As Workbook
            If TypeOf Template Is String AndAlso File.Exists(CStr(Template)) Then
                _counter += 1
                Dim t = New Workbook(_app, Load(CStr(Template)), "Book" & _counter, "")
                List.Add(t)
                t.Activate()
                t.ActiveSheetObj.Activate()
                Return t
            End If
            Dim wb = AddEmpty()
            wb.Sheets.Add()
            wb.Saved = True
            Return wb
        End Function
        Friend Shared Function Load(path As String) As XLWorkbook
            Dim ext = System.IO.Path.GetExtension(path).ToLowerInvariant()
            If ext = ".csv" OrElse ext = ".txt" Then Return LoadText(path, If(ext = ".csv", ",", vbTab), """"c, False, 1)
            Return New XLWorkbook(New MemoryStream(File.ReadAllBytes(path)))
        End Function
        Private Shared Function LoadText(path As String, delims As String, quote As Char, consecutive As Boolean, startRow As Integer) As XLWorkbook
            Dim x = New XLWorkbook()
            Dim ws = x.Worksheets.Add(Left(System.IO.Path.GetFileNameWithoutExtension(path), 31))
            Dim r = 1
            For Each line In File.ReadLines(path).Skip(startRow - 1)
                Dim parts = SplitLine(line, delims, quote, consecutive)
                For j = 0 To parts.Count - 1
                    If parts(j) <> "" Then SetCell(ws.Cell(r, j + 1), parts(j))
                Next
                r += 1
            Next
            Return x
        End Function

        ''' <summary>Opens an .xlsx/.xlsm (or .csv/.txt) file; a workbook already open is just activated.</summary>
        Public Function Open(Filename As String, Optional UpdateLinks As Object = Nothing, Optional [ReadOnly] As Object = Nothing,
                             Optional Format As Object = Nothing, Optional Password As Object = Nothing,
                             Optional WriteResPassword As Object = Nothing, Optional IgnoreReadOnlyRecommended As Object = Nothing,
                             Optional Origin As Object = Nothing, Optional Delimiter As Object = Nothing, Optional Editable As Object = Nothing,
                             Optional Notify As Object = Nothing, Optional Converter As Object = Nothing, Optional AddToMru As Object = Nothing,
                             Optional Local As Object = Nothing, Optional CorruptLoad As Object = Nothing) As Workbook
            Dim full = System.IO.Path.GetFullPath(Filename)
            Dim wb = List.FirstOrDefault(Function(b) String.Equals(b.FullName, full, StringComparison.OrdinalIgnoreCase))
            If wb Is Nothing Then
                wb = New Workbook(_app, Load(full), System.IO.Path.GetFileName(full), System.IO.Path.GetDirectoryName(full))
                wb.ReadOnly = ArgBool([ReadOnly], False)
                List.Add(wb)
                _app.AddRecent(full)
            End If
            wb.Activate()
            Return wb
        End Function
        Public Sub OpenText(Filename As String, Optional Origin As Object = Nothing, Optional StartRow As Object = Nothing,
                            Optional DataType As Object = Nothing, Optional TextQualifier As XlTextQualifier = XlTextQualifier.xlTextQualifierDoubleQuote,
                            Optional ConsecutiveDelimiter As Object = Nothing, Optional Tab As Object = Nothing,
                            Optional Semicolon As Object = Nothing, Optional Comma As Object = Nothing, Optional Space As Object = Nothing,
                            Optional Other As Object = Nothing, Optional OtherChar As Object = Nothing, Optional FieldInfo As Object = Nothing,
                            Optional TextVisualLayout As Object = Nothing, Optional DecimalSeparator As Object = Nothing,
                            Optional ThousandsSeparator As Object = Nothing, Optional TrailingMinusNumbers As Object = Nothing,
                            Optional Local As Object = Nothing)
            Dim delims = If(ArgBool(Tab, False), vbTab, "") & If(ArgBool(Semicolon, False), ";", "") & If(ArgBool(Comma, False), ",", "") &
                         If(ArgBool(Space, False), " ", "") & If(ArgBool(Other, False), Left(ArgStr(OtherChar, ""), 1), "")
            Dim full = System.IO.Path.GetFullPath(Filename)
            Dim q = If(TextQualifier = XlTextQualifier.xlTextQualifierDoubleQuote, """"c, ControlChars.NullChar)
            Dim wb = New Workbook(_app, LoadText(full, If(delims = "", vbTab, delims), q, ArgBool(ConsecutiveDelimiter, False), ArgInt(StartRow, 1)),
                                  System.IO.Path.GetFileName(full), System.IO.Path.GetDirectoryName(full))
            List.Add(wb)
            wb.Activate()
        End Sub
        Public Sub Close()
            For Each wb In List.ToList()
                wb.Close(False)
            Next
        End Sub
    End Class

    ''' <summary>Excel's _Workbook interface: all workbook members (Workbook inherits them).</summary>
    Public Class _Workbook
        Friend ReadOnly XL As XLWorkbook
        Private ReadOnly _app As Application
        Private ReadOnly _wrappers As New Dictionary(Of IXLWorksheet, Worksheet)
        Private _name As String, _path As String
        Private _sheetCounter As Integer
        Friend ActiveSheetObj As Worksheet
        Friend SelectedSheets As New List(Of Worksheet)
        Private _names As Names, _window As Window, _pivotCaches As PivotCaches

        Friend Sub New(app As Application, xl As XLWorkbook, name As String, path As String)
            _app = app : Me.XL = xl : _name = name : _path = path
            Dim first = Ordered().FirstOrDefault(Function(w) w.XL.TabActive)
            ActiveSheetObj = If(first, Ordered().FirstOrDefault())
            If ActiveSheetObj IsNot Nothing Then SelectedSheets.Add(ActiveSheetObj)
            Saved = True
        End Sub

        Friend Function Wrap(x As IXLWorksheet) As Worksheet
            Dim w As Worksheet = Nothing
            If Not _wrappers.TryGetValue(x, w) Then
                w = New Worksheet(DirectCast(Me, Workbook), x)
                _wrappers(x) = w
            End If
            Return w
        End Function
        Friend Sub Forget(w As Worksheet)
            _wrappers.Remove(w.XL)
            SelectedSheets.Remove(w)
        End Sub
        Friend Function Ordered() As List(Of Worksheet)
            Return XL.Worksheets.OrderBy(Function(x) x.Position).Select(Function(x) Wrap(x)).ToList()
        End Function
        Friend Function NextSheetName() As String
            Do
                _sheetCounter += 1
                Dim n = "Sheet" & _sheetCounter
                If Not XL.Worksheets.Any(Function(x) String.Equals(x.Name, n, StringComparison.OrdinalIgnoreCase)) Then Return n
            Loop
        End Function
        Friend Function UniqueName(baseName As String) As String
            Dim n = baseName, k = 1
            Do While XL.Worksheets.Any(Function(x) String.Equals(x.Name, n, StringComparison.OrdinalIgnoreCase))
                k += 1
                Dim suffix = " (" & k & ")"
                n = Left(baseName, 31 - suffix.Length) & suffix
            Loop
            Return n
        End Function

        Public ReadOnly Property Application As Application
            Get
                Return _app
            End Get
        End Property
        Public ReadOnly Property Parent As Application
            Get
                Return _app
            End Get
        End Property
        Public ReadOnly Property Name As String
            Get
                Return _name
            End Get
        End Property
        Public ReadOnly Property Path As String
            Get
                Return _path
            End Get
        End Property
        Public ReadOnly Property FullName As String
            Get
                Return If(_path = "", _name, System.IO.Path.Combine(_path, _name))
            End Get
        End Property
        Public Property Saved As Boolean
        Public Property [ReadOnly] As Boolean

        Public ReadOnly Property Worksheets As Sheets
            Get
                Return New Sheets(DirectCast(Me, Workbook))
            End Get
        End Property
        Public ReadOnly Property Sheets As Sheets
            Get
                Return New Sheets(DirectCast(Me, Workbook))
            End Get
        End Property
        Public ReadOnly Property ActiveSheet As Object
            Get
                Return ActiveSheetObj
            End Get
        End Property
        Public ReadOnly Property Names As Names
            Get
                If _names Is Nothing Then _names = New Names(DirectCast(Me, Workbook))
                Return _names
            End Get
        End Property
        ''' <summary>The workbook's windows: the stand-in gives each workbook one.</summary>
        Public ReadOnly Property Windows As WindowList
            Get
                Return New WindowList(_app, DirectCast(Me, Workbook))
            End Get
        End Property
        Friend ReadOnly Property Window As Window
            Get
                If _window Is Nothing Then _window = New Window(DirectCast(Me, Workbook))
                Return _window
            End Get
        End Property
        Public ReadOnly Property PivotCaches As PivotCaches
            Get
                If _pivotCaches Is Nothing Then _pivotCaches = New PivotCaches()
                Return _pivotCaches
            End Get
        End Property

        Public Sub Activate()
            _app.ActiveWb = DirectCast(Me, Workbook)
        End Sub

        ''' <summary>Saves to its file (a workbook never saved goes to the current directory as Name.xlsx).</summary>
        Public Sub Save()
            If _path = "" Then
                SaveAs(System.IO.Path.Combine(Directory.GetCurrentDirectory(), _name & ".xlsx"))
            Else
                WriteTo(FullName)
                Saved = True
            End If
        End Sub
        Public Sub SaveAs(Optional Filename As Object = Nothing, Optional FileFormat As Object = Nothing, Optional Password As Object = Nothing,
                          Optional WriteResPassword As Object = Nothing, Optional ReadOnlyRecommended As Object = Nothing,
                          Optional CreateBackup As Object = Nothing, Optional AccessMode As XlSaveAsAccessMode = XlSaveAsAccessMode.xlNoChange,
                          Optional ConflictResolution As Object = Nothing, Optional AddToMru As Object = Nothing,
                          Optional TextCodepage As Object = Nothing, Optional TextVisualLayout As Object = Nothing,
                          Optional Local As Object = Nothing)
            Dim f = ArgStr(Filename, FullName)
            If System.IO.Path.GetExtension(f) = "" Then f &= If(ArgInt(FileFormat, XlFileFormat.xlWorkbookDefault) = XlFileFormat.xlWorkbookNormal, ".xls", ".xlsx")
            f = System.IO.Path.GetFullPath(f)
            WriteTo(f)
            _name = System.IO.Path.GetFileName(f)
            _path = System.IO.Path.GetDirectoryName(f)
            Saved = True
            _app.AddRecent(f)
        End Sub
        ''' <summary>The add-in calls SaveWorkspace on a workbook: it saves the workbook.</summary>
        Public Sub SaveWorkspace(Optional Filename As Object = Nothing)
            Save()
        End Sub
        Public Sub SaveCopyAs(Optional Filename As Object = Nothing)
            WriteTo(System.IO.Path.GetFullPath(CStr(Filename)))
        End Sub
        Private Sub WriteTo(f As String)
            Dim ms As New MemoryStream()
            XL.SaveAs(ms)
            File.WriteAllBytes(f, ms.ToArray())
        End Sub

        ''' <summary>Closes the workbook (saving first when SaveChanges is True); another open one becomes active.</summary>
        Public Sub Close(Optional SaveChanges As Object = Nothing, Optional Filename As Object = Nothing, Optional RouteWorkbook As Object = Nothing)
            If ArgBool(SaveChanges, False) Then
                If IsMissing(Filename) Then Save() Else SaveAs(Filename)
            End If
            Dim wbs = _app.Workbooks.List
            wbs.Remove(DirectCast(Me, Workbook))
            If _app.ActiveWb Is Me Then _app.ActiveWb = wbs.LastOrDefault()
            _app.ActiveChartObj = Nothing
        End Sub

        Public Sub RefreshAll()
            XL.RecalculateAllFormulas()
        End Sub
        ''' <summary>Links to other workbooks: the files that formulas of this workbook name ("[Book.xlsx]Sheet1!" and
        ''' "'C:\Dir\[Book.xlsx]Sheet 1'!" references; a bracket in a text or a table's column is none).</summary>
        Public Function LinkSources(Optional Type As Object = Nothing) As Object
            Dim found As New List(Of String)
            For Each ws In XL.Worksheets
                For Each c In ws.CellsUsed(XLCellsUsedOptions.Contents).Where(Function(x) x.HasFormula)
                    For Each m As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(c.FormulaA1, "'?([^'\[]*)\[([^\]]+)\](?:[^'!\[\]""()]*'|[\w.]*)!")
                        Dim f = m.Groups(1).Value & m.Groups(2).Value
                        If Not found.Contains(f) Then found.Add(f)
                    Next
                Next
            Next
            If found.Count = 0 Then Return Nothing
            Dim arr = Array.CreateInstance(GetType(Object), {found.Count}, {1})
            For i = 0 To found.Count - 1
                arr.SetValue(found(i), i + 1)
            Next
            Return arr
        End Function
        ''' <summary>Replaces formulas that refer to the given workbook by their values.</summary>
        Public Sub BreakLink(Name As String, Type As XlLinkType)
            Dim file = System.IO.Path.GetFileName(Name)
            For Each ws In XL.Worksheets
                For Each c In ws.CellsUsed(XLCellsUsedOptions.Contents).Where(Function(x) x.HasFormula AndAlso x.FormulaA1.Contains("[" & file & "]")).ToList()
                    Dim v = c.CachedValue
                    c.FormulaA1 = ""
                    c.Value = v
                Next
            Next
        End Sub
        Private _protected As Boolean
        Public Sub Protect(Optional Password As Object = Nothing, Optional [Structure] As Object = Nothing, Optional Windows As Object = Nothing)
            _protected = True
        End Sub
        Public Sub Unprotect(Optional Password As Object = Nothing)
            _protected = False
        End Sub
    End Class

    Public Class Workbook
        Inherits _Workbook
        Friend Sub New(app As Application, xl As XLWorkbook, name As String, path As String)
            MyBase.New(app, xl, name, path)
        End Sub
    End Class

    ''' <summary>Defined names (kept on the workbook or sheet object).</summary>
    Public Class Names
        Implements IEnumerable
        Private ReadOnly _wb As Workbook
        Private ReadOnly _list As New List(Of Name)
        Friend Sub New(wb As Workbook)
            _wb = wb
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Object, Optional IndexLocal As Object = Nothing, Optional RefersTo As Object = Nothing) As Name
            Get
                If TypeOf Index Is String Then Return _list.First(Function(n) String.Equals(n.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
                Return _list(CInt(Index) - 1)
            End Get
        End Property
        Public Function Add(Optional Name As Object = Nothing, Optional RefersTo As Object = Nothing, Optional Visible As Object = Nothing,
                            Optional MacroType As Object = Nothing, Optional ShortcutKey As Object = Nothing, Optional Category As Object = Nothing,
                            Optional NameLocal As Object = Nothing, Optional RefersToLocal As Object = Nothing) As Name
            Dim nm = CStr(Name)
            _list.RemoveAll(Function(n) String.Equals(n.Name, nm, StringComparison.OrdinalIgnoreCase))
            Dim rt = If(TypeOf RefersTo Is Range, DirectCast(RefersTo, Range).RefersTo, ArgStr(RefersTo, ""))
            Dim x = New Name(Me) With {.Name = nm, .RefersTo = rt}
            _list.Add(x)
            Return x
        End Function
        Friend Sub Remove(n As Name)
            _list.Remove(n)
        End Sub
        Friend Function Has(n As String) As Boolean
            Return _list.Any(Function(x) String.Equals(x.Name, n, StringComparison.OrdinalIgnoreCase))
        End Function
        Friend Function FindFor(r As Range) As Name
            Return _list.FirstOrDefault(Function(n) n.RefersTo = r.RefersTo)
        End Function
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.ToList().GetEnumerator()
        End Function
    End Class
    Public Class Name
        Private ReadOnly _owner As Names
        Friend Sub New(owner As Names)
            _owner = owner
        End Sub
        Public Property Name As String
        Public Property RefersTo As String
        Public Property Visible As Boolean = True
        Public ReadOnly Property Value As String
            Get
                Return RefersTo
            End Get
        End Property
        Public Sub Delete()
            _owner.Remove(Me)
        End Sub
    End Class

    ''' <summary>Application.Windows: one window per open workbook, found by index or caption (the workbook name).
    ''' (Not named Windows as in Excel: that type name would hide the System.Windows namespace from the add-in's files.)</summary>
    Public Class WindowList
        Implements IEnumerable
        Private ReadOnly _app As Application, _wb As Workbook
        Friend Sub New(app As Application, Optional wb As Workbook = Nothing)
            _app = app : _wb = wb
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return If(_wb Is Nothing, _app.Workbooks.Count, 1)
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Object) As Window
            Get
                If _wb IsNot Nothing AndAlso CInt(Index) = 1 Then Return _wb.Window
                If _wb IsNot Nothing Then Throw New System.Runtime.InteropServices.COMException("Subscript out of range", -2147352565)
                Return _app.Workbooks(Index).Window
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            If _wb IsNot Nothing Then Return New List(Of Window) From {_wb.Window}.GetEnumerator()
            Return _app.Workbooks.List.Select(Function(w) w.Window).ToList().GetEnumerator()
        End Function
    End Class
    Public Class Window
        Private ReadOnly _wb As Workbook
        Private _freeze As Boolean
        Friend Sub New(wb As Workbook)
            _wb = wb
        End Sub
        Public ReadOnly Property Caption As Object
            Get
                Return _wb.Name
            End Get
        End Property
        Public Function Activate() As Object
            _wb.Activate()
            Return True
        End Function
        Public Function Close(Optional SaveChanges As Object = Nothing, Optional Filename As Object = Nothing, Optional RouteWorkbook As Object = Nothing) As Boolean
            _wb.Close(SaveChanges, Filename)
            Return True
        End Function
        Public ReadOnly Property ActiveCell As Range
            Get
                Return _wb.ActiveSheetObj.ActCell
            End Get
        End Property
        Public ReadOnly Property ActiveSheet As Object
            Get
                Return _wb.ActiveSheetObj
            End Get
        End Property
        Public ReadOnly Property SelectedSheets As Sheets
            Get
                Return New Sheets(_wb, _wb.SelectedSheets.ToList())
            End Get
        End Property
        ''' <summary>FreezePanes = True freezes the rows above and the columns left of the active cell (saved with the file).</summary>
        Public Property FreezePanes As Boolean
            Get
                Return _freeze
            End Get
            Set(value As Boolean)
                _freeze = value
                Dim ws = _wb.ActiveSheetObj
                If value Then
                    ws.XL.SheetView.Freeze(ws.ActCell.Row - 1, ws.ActCell.Column - 1)
                Else
                    ws.XL.SheetView.FreezeRows(0) : ws.XL.SheetView.FreezeColumns(0)
                End If
            End Set
        End Property
        ''' <summary>Split = False removes the active sheet's split, and so its frozen panes too. Frozen panes are a split, so it reads True while they stand; this stand-in makes no other split.</summary>
        Public Property Split As Boolean
            Get
                Return FreezePanes
            End Get
            Set(value As Boolean)
                If Not value Then FreezePanes = False
            End Set
        End Property
        Public Function ScrollWorkbookTabs(Optional Sheets As Object = Nothing, Optional Position As Object = Nothing) As Object
            Return True
        End Function
        ' Display settings, kept on the object.
        Public Property SplitColumn As Object = 0
        Public Property SplitRow As Object = 0
        Public Property DisplayFormulas As Boolean
        Public Property WindowState As Object
        Public Property Visible As Boolean = True
    End Class
End Namespace
