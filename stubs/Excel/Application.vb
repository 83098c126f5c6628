' Stands in for Excel's object model (Microsoft.Office.Interop.Excel): Application - the open workbooks, which workbook,
' sheet, cell and chart are active, the clipboard of Copy/Cut/Paste, and the application-wide switches.
' CreateObject("Excel.Application") makes one through its ProgId.
Imports System.Collections
Imports System.Collections.Generic
Imports System.Linq
Imports ClosedXML.Excel
Imports System.Diagnostics

Namespace Microsoft.Office.Interop.Excel
    ''' <summary>Excel's _Application interface: all application members (Application inherits them).</summary>
    Public Class _Application
        Private _workbooks As Workbooks
        Friend ActiveWb As Workbook
        Friend ActiveChartObj As Chart
        Friend Clip As Range
        Friend ClipCut As Boolean
        Friend ClipPicture As Boolean
        ''' <summary>The picture on the clipboard while ClipPicture is set (drawn by the plain renderer stand-in, Picture.vb).</summary>
        Friend ClipImage As System.Drawing.Image
        Friend ReadOnly FindState As New FindState()
        Private ReadOnly _recent As New List(Of RecentFile)

        Public Sub New()
            _workbooks = New Workbooks(DirectCast(Me, Application))
        End Sub

        Public ReadOnly Property Application As Application
            Get
                Return DirectCast(Me, Application)
            End Get
        End Property
        Public ReadOnly Property Workbooks As Workbooks
            Get
                Return _workbooks
            End Get
        End Property
        Public ReadOnly Property ActiveWorkbook As Workbook
            Get
                Return ActiveWb
            End Get
        End Property
        Public ReadOnly Property ActiveSheet As Object
            Get
                Return If(ActiveWb Is Nothing, Nothing, ActiveWb.ActiveSheetObj)
            End Get
        End Property
        Private ReadOnly Property Sheet As Worksheet
            Get
                Dim ws = If(ActiveWb Is Nothing, Nothing, ActiveWb.ActiveSheetObj)
                If ws Is Nothing Then Throw New System.Runtime.InteropServices.COMException("No workbook is open.")
                Return ws
            End Get
        End Property
        ''' <summary>The selected range of the active sheet, or the active chart when one is selected.</summary>
        Public ReadOnly Property Selection As Object
            Get
                If ActiveChartObj IsNot Nothing Then Return ActiveChartObj
                Return If(ActiveWb Is Nothing OrElse ActiveWb.ActiveSheetObj Is Nothing, Nothing, ActiveWb.ActiveSheetObj.Selection)
            End Get
        End Property
        Public ReadOnly Property ActiveCell As Range
            Get
                Return If(ActiveWb Is Nothing OrElse ActiveWb.ActiveSheetObj Is Nothing, Nothing, ActiveWb.ActiveSheetObj.ActCell)
            End Get
        End Property
        Public ReadOnly Property ActiveChart As Chart
            Get
                Return ActiveChartObj
            End Get
        End Property
        Public ReadOnly Property ActiveWindow As Window
            Get
                Return If(ActiveWb Is Nothing, Nothing, ActiveWb.Window)
            End Get
        End Property
        Public ReadOnly Property Windows As WindowList
            Get
                Return New WindowList(DirectCast(Me, Application))
            End Get
        End Property
        ''' <summary>Application(x) / Application(cell1, cell2), as the add-in writes it for Range(...).</summary>
        Default Public ReadOnly Property _Default(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
            Get
                Return Range(Cell1, Cell2)
            End Get
        End Property
        Public ReadOnly Property Worksheets As Sheets
            Get
                Return ActiveWb.Worksheets
            End Get
        End Property
        Public ReadOnly Property Sheets As Sheets
            Get
                Return ActiveWb.Sheets
            End Get
        End Property
        Public ReadOnly Property Names As Names
            Get
                Return ActiveWb.Names
            End Get
        End Property
        Public ReadOnly Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
            Get
                If TypeOf Cell1 Is String AndAlso CStr(Cell1).Contains("!") Then
                    Dim s = CStr(Cell1)
                    Dim p = s.LastIndexOf("!"c)
                    Dim sheetName = s.Substring(0, p).Trim("'"c)
                    If sheetName.Contains("]") Then sheetName = sheetName.Substring(sheetName.IndexOf("]"c) + 1)
                    Return DirectCast(ActiveWb.Worksheets(sheetName), Worksheet).Range(s.Substring(p + 1), Cell2)
                End If
                If TypeOf Cell1 Is Range Then Return DirectCast(Cell1, Range).Sheet.Range(Cell1, Cell2)
                Return Sheet.Range(Cell1, Cell2)
            End Get
        End Property
        Public ReadOnly Property Cells As Range
            Get
                Return Sheet.Cells
            End Get
        End Property
        Public ReadOnly Property Rows As Range
            Get
                Return Sheet.Rows
            End Get
        End Property
        Public ReadOnly Property Columns As Range
            Get
                Return Sheet.Columns
            End Get
        End Property
        Public ReadOnly Property WorksheetFunction As WorksheetFunction
            Get
                Return New WorksheetFunction()
            End Get
        End Property

        ' Application-wide switches, kept on the object.
        Public Property DisplayAlerts As Boolean = True
        Public Property ScreenUpdating As Boolean = True
        Public Property DisplayFormulaBar As Boolean = True
        Public Property Cursor As XlMousePointer = XlMousePointer.xlDefault
        Public Property Visible As Boolean
        Public ReadOnly Property Version As String
            Get
                Return "16.0"
            End Get
        End Property
        Public ReadOnly Property Path As String
            Get
                Return AppDomain.CurrentDomain.BaseDirectory.TrimEnd(System.IO.Path.DirectorySeparatorChar)
            End Get
        End Property
        Public Property AltStartupPath As String = ""
        ''' <summary>The folder that Excel offers for new files: the user's documents.</summary>
        Public Property DefaultFilePath As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        Public ReadOnly Property HinstancePtr As Object
            Get
                Return Process.GetCurrentProcess().Handle
            End Get
        End Property

        ' ---------- clipboard ----------
        ''' <summary>CutCopyMode: xlCopy/xlCut while something is on the clipboard; setting False (0) empties it.</summary>
        Public Property CutCopyMode As XlCutCopyMode
            Get
                If Clip Is Nothing Then Return 0
                Return If(ClipCut, XlCutCopyMode.xlCut, XlCutCopyMode.xlCopy)
            End Get
            Set(value As XlCutCopyMode)
                If value = 0 Then Clip = Nothing : ClipCut = False : ClipPicture = False
            End Set
        End Property
        Friend Sub SetClip(r As Range, cut As Boolean)
            Clip = r : ClipCut = cut : ClipPicture = False
        End Sub
        Friend Sub PasteClip(dest As Range, what As XlPasteType, skipBlanks As Boolean, transpose As Boolean)
            If Clip Is Nothing Then Throw New System.Runtime.InteropServices.COMException("Paste method failed: nothing has been copied.")
            Dim src = Clip
            If ClipCut Then Clip = Nothing
            PasteFrom(src, dest, what, skipBlanks, transpose, ClipCut)
            ClipCut = False
        End Sub
        ''' <summary>Copies the cells of src (several areas are put together) to dest's first cell; formulas keep their
        ''' relative references. The pasted cells become the selection of their sheet.</summary>
        Friend Sub PasteFrom(src As Range, dest As Range, what As XlPasteType, skipBlanks As Boolean, transpose As Boolean, cut As Boolean)
            Dim rows = src.PasteRows, cols = src.PasteCols
            Dim d = dest.A
            Dim n = rows.Count, m = cols.Count
            Dim tr = If(transpose, m, n), tc = If(transpose, n, m)
            If what = XlPasteType.xlPasteAll AndAlso Not transpose AndAlso Not skipBlanks AndAlso Not cut AndAlso src.AreaList.Count = 1 AndAlso
               src.Sheet.Parent Is dest.Sheet.Parent Then
                src.XLRange(New Area(rows(0), cols(0), rows(n - 1), cols(m - 1))).CopyTo(dest.Cell(d.R1, d.C1))
            Else
                Dim vals(n - 1, m - 1) As XLCellValue
                Dim forms(n - 1, m - 1) As String
                Dim styles(n - 1, m - 1) As IXLStyle
                For i = 0 To n - 1
                    For j = 0 To m - 1
                        Dim c = src.Cell(rows(i), cols(j))
                        vals(i, j) = c.Value
                        If c.HasFormula Then forms(i, j) = c.FormulaR1C1
                        styles(i, j) = c.Style
                    Next
                Next
                If cut Then
                    For Each x In src.AreaList
                        Dim cx = src.Clip(x)
                        If cx.HasValue Then src.XLRange(cx.Value).Clear(XLClearOptions.All)
                    Next
                End If
                For i = 0 To n - 1
                    For j = 0 To m - 1
                        If skipBlanks AndAlso vals(i, j).IsBlank AndAlso forms(i, j) Is Nothing Then Continue For
                        Dim t = dest.Cell(d.R1 + If(transpose, j, i), d.C1 + If(transpose, i, j))
                        Select Case what
                            Case XlPasteType.xlPasteValues
                                If t.HasFormula Then t.FormulaA1 = ""
                                t.Value = vals(i, j)
                            Case XlPasteType.xlPasteFormats
                                t.Style = styles(i, j)
                            Case Else
                                If forms(i, j) IsNot Nothing Then
                                    t.FormulaR1C1 = forms(i, j)
                                Else
                                    If t.HasFormula Then t.FormulaA1 = ""
                                    t.Value = vals(i, j)
                                End If
                                If what <> XlPasteType.xlPasteFormulas Then t.Style = styles(i, j)
                        End Select
                    Next
                Next
            End If
            dest.Sheet.Changed()
            Dim pasted = New Range(dest.Sheet, New Area(d.R1, d.C1, d.R1 + tr - 1, d.C1 + tc - 1))
            If ActiveWb Is dest.Sheet.Parent AndAlso ActiveWb.ActiveSheetObj Is dest.Sheet Then dest.Sheet.SelectRange(pasted, Nothing)
        End Sub

        ' ---------- other application methods ----------
        Public Sub Calculate()
            For Each wb In _workbooks.List
                wb.XL.RecalculateAllFormulas()
            Next
        End Sub
        ''' <summary>Goes to a range (or "Sheet!A1" address): activates its sheet and selects it.</summary>
        Public Sub [Goto](Optional Reference As Object = Nothing, Optional Scroll As Object = Nothing)
            If IsMissing(Reference) OrElse CStr(If(TypeOf Reference Is Range, "x", Reference)) = "" Then Return
            Dim r = If(TypeOf Reference Is Range, DirectCast(Reference, Range), Range(CStr(Reference).TrimStart("="c)))
            r.Sheet.Activate()
            r.Select()
        End Sub
        Public Function Union(Arg1 As Range, Arg2 As Range, ParamArray More() As Object) As Range
            Dim list As New List(Of Area)(Arg1.AreaList)
            list.AddRange(Arg2.AreaList)
            For Each o In More
                If TypeOf o Is Range Then list.AddRange(DirectCast(o, Range).AreaList)
            Next
            Return New Range(Arg1.Sheet, list)
        End Function
        ''' <summary>The cells that lie in every range given; Nothing when they share none.</summary>
        Public Function Intersect(Arg1 As Range, Arg2 As Range, ParamArray More() As Object) As Range
            Dim list = Arg1.AreaList
            For Each r In New Range() {Arg2}.Concat(More.OfType(Of Range)())
                list = (From x In list From y In r.AreaList
                        Where x.R1 <= y.R2 AndAlso y.R1 <= x.R2 AndAlso x.C1 <= y.C2 AndAlso y.C1 <= x.C2
                        Select New Area(Math.Max(x.R1, y.R1), Math.Max(x.C1, y.C1), Math.Min(x.R2, y.R2), Math.Min(x.C2, y.C2))).ToList()
            Next
            Return If(list.Count = 0, Nothing, New Range(Arg1.Sheet, list))
        End Function
        ''' <summary>Excel's InputBox: the answer, False on Cancel, a Range for Type:=8.</summary>
        Public Function InputBox(Prompt As String, Optional Title As Object = Nothing, Optional [Default] As Object = Nothing,
                                 Optional Left As Object = Nothing, Optional Top As Object = Nothing, Optional HelpFile As Object = Nothing,
                                 Optional HelpContextID As Object = Nothing, Optional Type As Object = Nothing) As Object
            Dim s = Microsoft.VisualBasic.Interaction.InputBox(Prompt, ArgStr(Title, "Input"), ArgStr([Default], ""))
            If s = "" Then Return False
            If ArgInt(Type, 2) = 8 Then Return Range(s)
            If ArgInt(Type, 2) = 1 Then Return CDbl(s)
            Return s
        End Function
        ''' <summary>A save dialog; the chosen file name, or False on Cancel.</summary>
        Public Function GetSaveAsFilename(Optional InitialFilename As Object = Nothing, Optional FileFilter As Object = Nothing,
                                          Optional FilterIndex As Object = Nothing, Optional Title As Object = Nothing,
                                          Optional ButtonText As Object = Nothing) As Object
            Using dlg As New System.Windows.Forms.SaveFileDialog()
                dlg.FileName = ArgStr(InitialFilename, "")
                Dim parts = ArgStr(FileFilter, "All Files (*.*),*.*").Split(","c)
                Dim filter As New List(Of String)
                For i = 0 To parts.Length - 2 Step 2
                    filter.Add(parts(i).Trim() & "|" & parts(i + 1).Trim())
                Next
                dlg.Filter = String.Join("|", filter)
                If Not IsMissing(Title) Then dlg.Title = CStr(Title)
                If dlg.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Return False
                Return dlg.FileName
            End Using
        End Function
        ''' <summary>Spell check of one word, handed on to Hunspell (WeCantSpell.Hunspell) with this machine's en_US dictionary
        ''' (Debian's hunspell-en-us, /usr/share/hunspell). Blanks around the word are not part of it.</summary>
        Public Function CheckSpelling(Word As String, Optional CustomDictionary As Object = Nothing, Optional IgnoreUppercase As Object = Nothing) As Boolean
            Return Dictionary.Value.Check(Word.Trim())
        End Function
        Private Shared ReadOnly Dictionary As New Lazy(Of WeCantSpell.Hunspell.WordList)(
            Function() WeCantSpell.Hunspell.WordList.CreateFromFiles("/usr/share/hunspell/en_US.dic", "/usr/share/hunspell/en_US.aff"))
        Public Sub SaveWorkspace(Optional Filename As Object = Nothing)
            For Each wb In _workbooks.List.Where(Function(w) w.Path <> "")
                wb.Save()
            Next
        End Sub
        ''' <summary>Application.DoEvents in files where Application names Excel's: the message loop's DoEvents.</summary>
        Public Shared Sub DoEvents()
            System.Windows.Forms.Application.DoEvents()
        End Sub
        Public Sub Quit()
            _workbooks.List.Clear()
            ActiveWb = Nothing
            Clip = Nothing
        End Sub
        Public Function Dialogs(Index As XlBuiltInDialog) As Dialog
            Return New Dialog()
        End Function
        Public Function Run(Macro As Object, ParamArray Args() As Object) As Object
            Return Nothing
        End Function
        Public Function Wait(Time As Object) As Boolean
            Dim ms = (CDate(Time) - Date.Now).TotalMilliseconds
            If ms > 0 Then Threading.Thread.Sleep(CInt(Math.Min(ms, 60000)))
            Return True
        End Function

        Public ReadOnly Property RecentFiles As RecentFiles
            Get
                Return New RecentFiles(_recent)
            End Get
        End Property
        Friend Sub AddRecent(f As String)
            _recent.RemoveAll(Function(r) String.Equals(r.Path, f, StringComparison.OrdinalIgnoreCase))
            _recent.Insert(0, New RecentFile(_recent, f))
        End Sub
    End Class

    <System.Runtime.InteropServices.ComVisible(True), System.Runtime.InteropServices.ProgId("Excel.Application")>
    Public Class Application
        Inherits _Application
    End Class

    ''' <summary>The last Find's settings, which Excel keeps for later finds.</summary>
    Friend Class FindState
        Public What As String = ""
        Public LookIn As Integer = XlFindLookIn.xlFormulas
        Public LookAt As Integer = XlLookAt.xlPart
        Public ByColumns As Boolean
        Public MatchCase As Boolean
    End Class

    ''' <summary>A built-in dialog: Excel's own dialogs do not exist here, so Show reports Cancel.</summary>
    Public Class Dialog
        Public Function Show(ParamArray Args() As Object) As Boolean
            Return False
        End Function
    End Class

    Public Class RecentFiles
        Implements IEnumerable
        Private ReadOnly _list As List(Of RecentFile)
        Friend Sub New(list As List(Of RecentFile))
            _list = list
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Integer) As RecentFile
            Get
                Return _list(Index - 1)
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.ToList().GetEnumerator()
        End Function
    End Class
    Public Class RecentFile
        Private ReadOnly _list As List(Of RecentFile)
        Friend Sub New(list As List(Of RecentFile), path As String)
            _list = list : Me.Path = path
        End Sub
        Public ReadOnly Property Path As String
        Public ReadOnly Property Name As String
            Get
                Return Path
            End Get
        End Property
        Public Sub Delete()
            _list.Remove(Me)
        End Sub
    End Class
End Namespace
