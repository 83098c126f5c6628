' Stand-in for the third-party GridViewExtensions library (DataGridFilterExtender and its filter factory).
' Only the members the forms use. The extender puts one filter text box per column into the column header band
' of its DataGridView and filters the bound rows (DataView.RowFilter / BindingSource.Filter, or row visibility
' for unbound grids) by the typed text, joining the columns with AND or OR.
Imports System.ComponentModel
Imports System.Data
Imports System.Windows.Forms

Namespace GridViewExtensions

    Public Enum LogicalOperators
        [And] = 0
        [Or] = 1
        AndOperator = 0
        OrOperator = 1
    End Enum

    Public Enum FilterPosition
        Top
        ColumnHeaderInRow
    End Enum

    Public Class DataGridFilterExtender
        Inherits Component
        Implements ISupportInitialize

        Private _grid As DataGridView
        Private ReadOnly _filters As New Dictionary(Of DataGridViewColumn, GridFilters.GridFilter)
        Private ReadOnly _label As New Label With {.AutoSize = False, .TextAlign = ContentAlignment.MiddleLeft}
        Private _savedHeight As Integer
        Private _savedMode As DataGridViewColumnHeadersHeightSizeMode
        Private _baseFilter As String = ""
        Private _lastApplied As String
        Private _filterTextVisible As Boolean = True
        Private _filterText As String = "Filter"
        Private _operator As LogicalOperators = LogicalOperators.And
        Private _position As FilterPosition = FilterPosition.Top
        Private Const BoxHeight As Integer = 21

        Public Event AfterFiltersChanged As EventHandler

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Property FilterFactory As New GridFilterFactories.DefaultGridFilterFactory()
        Public Property AutoAdjustGridPosition As Boolean = True

        Public Property DataGridView As DataGridView
            Get
                Return _grid
            End Get
            Set(value As DataGridView)
                If value Is _grid Then Return
                Detach()
                _grid = value
                Attach()
            End Set
        End Property

        Public Property FilterTextVisible As Boolean
            Get
                Return _filterTextVisible
            End Get
            Set(value As Boolean)
                If value = _filterTextVisible Then Return
                _filterTextVisible = value
                PlaceBoxes()
            End Set
        End Property

        Public Property FilterText As String
            Get
                Return _filterText
            End Get
            Set(value As String)
                If value = _filterText Then Return
                _filterText = value
                _label.Text = value
            End Set
        End Property

        Public Property [Operator] As LogicalOperators
            Get
                Return _operator
            End Get
            Set(value As LogicalOperators)
                If value = _operator Then Return
                _operator = value
                ApplyFilters()
            End Set
        End Property

        Public Property FilterBoxPosition As FilterPosition
            Get
                Return _position
            End Get
            Set(value As FilterPosition)
                If value = _position Then Return
                Dim g = _grid
                DataGridView = Nothing
                _position = value
                DataGridView = g
            End Set
        End Property

        ' Empties every filter box and shows all rows again.
        Public Sub ClearFilters()
            For Each f In _filters.Values
                f.Clear()
            Next
            ApplyFilters()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            SyncBoxes()
        End Sub

        Private Sub Attach()
            If _grid Is Nothing Then Return
            _savedMode = _grid.ColumnHeadersHeightSizeMode
            _savedHeight = _grid.ColumnHeadersHeight
            _grid.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            _grid.ColumnHeadersHeight = Math.Max(_savedHeight, 20) + BoxHeight + 2
            _label.Text = _filterText
            _grid.Controls.Add(_label)
            AddHandler _grid.ColumnWidthChanged, AddressOf GridLayoutChanged
            AddHandler _grid.ColumnDisplayIndexChanged, AddressOf GridLayoutChanged
            AddHandler _grid.ColumnStateChanged, AddressOf GridLayoutChanged
            AddHandler _grid.RowHeadersWidthChanged, AddressOf GridLayoutChanged
            AddHandler _grid.Scroll, AddressOf GridLayoutChanged
            AddHandler _grid.SizeChanged, AddressOf GridLayoutChanged
            AddHandler _grid.CellPainting, AddressOf GridCellPainting
            AddHandler _grid.ColumnAdded, AddressOf GridColumnsChanged
            AddHandler _grid.ColumnRemoved, AddressOf GridColumnsChanged
            AddHandler _grid.DataBindingComplete, AddressOf GridColumnsChanged
            _lastApplied = Nothing
            SyncBoxes()
        End Sub

        Private Sub Detach()
            If _grid Is Nothing Then Return
            RemoveHandler _grid.ColumnWidthChanged, AddressOf GridLayoutChanged
            RemoveHandler _grid.ColumnDisplayIndexChanged, AddressOf GridLayoutChanged
            RemoveHandler _grid.ColumnStateChanged, AddressOf GridLayoutChanged
            RemoveHandler _grid.RowHeadersWidthChanged, AddressOf GridLayoutChanged
            RemoveHandler _grid.Scroll, AddressOf GridLayoutChanged
            RemoveHandler _grid.SizeChanged, AddressOf GridLayoutChanged
            RemoveHandler _grid.CellPainting, AddressOf GridCellPainting
            RemoveHandler _grid.ColumnAdded, AddressOf GridColumnsChanged
            RemoveHandler _grid.ColumnRemoved, AddressOf GridColumnsChanged
            RemoveHandler _grid.DataBindingComplete, AddressOf GridColumnsChanged
            ' Shows all rows again before letting go of the grid.
            For Each f In _filters.Values
                f.Clear()
            Next
            ApplyFilters()
            For Each f In _filters.Values
                _grid.Controls.Remove(f.Control)
                f.Control.Dispose()
            Next
            _filters.Clear()
            _grid.Controls.Remove(_label)
            _grid.ColumnHeadersHeight = _savedHeight
            _grid.ColumnHeadersHeightSizeMode = _savedMode
            _grid = Nothing
        End Sub

        Private Sub GridLayoutChanged(sender As Object, e As EventArgs)
            PlaceBoxes()
        End Sub

        ' Draws the column header text beside the filter boxes instead of under them.
        Private Sub GridCellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs)
            If e.Handled OrElse e.RowIndex <> -1 OrElse e.ColumnIndex < 0 Then Return
            e.PaintBackground(e.CellBounds, False)
            Dim r = e.CellBounds
            r = If(_position = FilterPosition.Top, New Rectangle(r.X + 2, r.Y + BoxHeight + 2, r.Width - 4, r.Height - BoxHeight - 2),
                                                   New Rectangle(r.X + 2, r.Y, r.Width - 4, r.Height - BoxHeight - 2))
            TextRenderer.DrawText(e.Graphics, Convert.ToString(e.FormattedValue), If(e.CellStyle.Font, _grid.Font), r, e.CellStyle.ForeColor,
                                  TextFormatFlags.VerticalCenter Or TextFormatFlags.Left Or TextFormatFlags.EndEllipsis)
            e.Handled = True
        End Sub

        Private Sub GridColumnsChanged(sender As Object, e As EventArgs)
            SyncBoxes()
        End Sub

        ' Makes one filter per column of the grid (keeping the text of columns that stay) and places them.
        Private Sub SyncBoxes()
            If _grid Is Nothing Then Return
            For Each col In _filters.Keys.ToList()
                If col.DataGridView IsNot _grid Then
                    _grid.Controls.Remove(_filters(col).Control)
                    _filters(col).Control.Dispose()
                    _filters.Remove(col)
                End If
            Next
            For Each col As DataGridViewColumn In _grid.Columns
                If Not _filters.ContainsKey(col) Then
                    Dim f = FilterFactory.CreateGridFilter()
                    AddHandler f.Changed, Sub() ApplyFilters()
                    _filters(col) = f
                    _grid.Controls.Add(f.Control)
                End If
            Next
            PlaceBoxes()
        End Sub

        Private Sub PlaceBoxes()
            If _grid Is Nothing Then Return
            Dim y = If(_position = FilterPosition.Top, 1, _grid.ColumnHeadersHeight - BoxHeight - 1)
            For Each kv In _filters
                Dim r = If(kv.Key.Visible AndAlso _grid.ColumnHeadersVisible AndAlso kv.Key.Index >= 0 AndAlso kv.Key.Index < _grid.Columns.Count, _grid.GetColumnDisplayRectangle(kv.Key.Index, False), Rectangle.Empty)
                kv.Value.Control.Visible = r.Width > 4
                If r.Width > 4 Then kv.Value.Control.Bounds = New Rectangle(r.X + 1, y, r.Width - 2, BoxHeight)
            Next
            _label.Visible = _filterTextVisible AndAlso _grid.RowHeadersVisible AndAlso _grid.ColumnHeadersVisible
            _label.Bounds = New Rectangle(1, y, Math.Max(0, _grid.RowHeadersWidth - 2), BoxHeight)
        End Sub

        ' Turns the texts of the filter boxes into a row filter on the grid's data.
        Private Sub ApplyFilters()
            If _grid Is Nothing Then Return
            Dim bs = TryCast(_grid.DataSource, BindingSource)
            Dim view As DataView = Nothing
            If bs Is Nothing Then
                Dim src = _grid.DataSource
                If TypeOf src Is DataSet Then
                    Dim ds = DirectCast(src, DataSet)
                    If ds.Tables.Contains(_grid.DataMember) Then src = ds.Tables(_grid.DataMember)
                End If
                If TypeOf src Is DataTable Then view = DirectCast(src, DataTable).DefaultView
                If TypeOf src Is DataView Then view = DirectCast(src, DataView)
            End If
            Dim columns As DataColumnCollection = Nothing
            If view IsNot Nothing Then columns = view.Table.Columns
            If bs IsNot Nothing Then
                Dim t = TryCast(bs.List, DataView)
                If t IsNot Nothing Then columns = t.Table.Columns
            End If

            Dim parts As New List(Of String)
            For Each kv In _filters
                Dim text = kv.Value.Text
                If text = "" Then Continue For
                If columns IsNot Nothing Then
                    Dim name = kv.Key.DataPropertyName
                    If String.IsNullOrEmpty(name) OrElse Not columns.Contains(name) Then Continue For
                    parts.Add(kv.Value.GetFilterExpression(name))
                Else
                    parts.Add(kv.Key.Index.ToString())
                End If
            Next

            If columns IsNot Nothing Then
                Dim joined = String.Join(If(_operator = LogicalOperators.Or, " OR ", " AND "), parts)
                Dim current = If(bs IsNot Nothing, bs.Filter, view.RowFilter)
                If current <> _lastApplied Then _baseFilter = If(current, "")
                Dim filter = joined
                If _baseFilter <> "" Then filter = If(joined = "", _baseFilter, "(" & _baseFilter & ") AND (" & joined & ")")
                If bs IsNot Nothing Then bs.Filter = filter Else view.RowFilter = filter
                _lastApplied = If(bs IsNot Nothing, bs.Filter, view.RowFilter)
            Else
                ' Unbound grid: hides the rows that do not match.
                Try
                    _grid.CurrentCell = Nothing
                Catch ex As Exception
                End Try
                For Each row As DataGridViewRow In _grid.Rows
                    If row.IsNewRow Then Continue For
                    Dim results = _filters.Where(Function(kv) kv.Value.Text <> "").
                        Select(Function(kv) kv.Value.Matches(row.Cells(kv.Key.Index).FormattedValue)).ToList()
                    row.Visible = results.Count = 0 OrElse If(_operator = LogicalOperators.Or, results.Any(Function(b) b), results.All(Function(b) b))
                Next
            End If
            RaiseEvent AfterFiltersChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then
                Try
                    Detach()
                Catch ex As Exception
                End Try
                _label.Dispose()
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace

Namespace GridViewExtensions.GridFilters

    ' One filter box of a column.
    Public MustInherit Class GridFilter
        Public Event Changed As EventHandler
        Public MustOverride ReadOnly Property Control As Control
        Public MustOverride ReadOnly Property Text As String
        Public MustOverride Sub Clear()
        Public MustOverride Function GetFilterExpression(columnName As String) As String
        Public MustOverride Function Matches(value As Object) As Boolean

        Protected Sub OnChanged()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
    End Class

    ' A text box: keeps the rows whose value (as text) contains the typed text, ignoring case.
    Public Class TextGridFilter
        Inherits GridFilter

        Private ReadOnly _box As New TextBox With {.BorderStyle = BorderStyle.FixedSingle}

        Public Sub New()
            AddHandler _box.TextChanged, Sub() OnChanged()
        End Sub

        Public Overrides ReadOnly Property Control As Control
            Get
                Return _box
            End Get
        End Property

        Public Overrides ReadOnly Property Text As String
            Get
                Return _box.Text
            End Get
        End Property

        Public Overrides Sub Clear()
            _box.Text = ""
        End Sub

        Public Overrides Function GetFilterExpression(columnName As String) As String
            Dim pat = New System.Text.StringBuilder()
            For Each ch In _box.Text
                Select Case ch
                    Case "*"c, "%"c, "["c, "]"c : pat.Append("[").Append(ch).Append("]")
                    Case "'"c : pat.Append("''")
                    Case Else : pat.Append(ch)
                End Select
            Next
            Dim col = columnName.Replace("\", "\\").Replace("]", "\]")
            Return "Convert([" & col & "], 'System.String') LIKE '%" & pat.ToString() & "%'"
        End Function

        Public Overrides Function Matches(value As Object) As Boolean
            Return Convert.ToString(value).IndexOf(_box.Text, StringComparison.CurrentCultureIgnoreCase) >= 0
        End Function
    End Class

End Namespace

Namespace GridViewExtensions.GridFilterFactories

    Public Class DefaultGridFilterFactory
        Public Property CreateDistinctGridFilters As Boolean
        Public Property DefaultGridFilterType As Type = GetType(GridFilters.TextGridFilter)
        Public Property DefaultShowDateInBetweenOperator As Boolean
        Public Property DefaultShowNumericInBetweenOperator As Boolean
        Public Property HandleEnumerationTypes As Boolean
        Public Property MaximumDistinctValues As Integer = 20

        ' Makes the filter of one column: an instance of DefaultGridFilterType when that is a filter type.
        Public Overridable Function CreateGridFilter() As GridFilters.GridFilter
            If DefaultGridFilterType IsNot Nothing AndAlso GetType(GridFilters.GridFilter).IsAssignableFrom(DefaultGridFilterType) _
                AndAlso Not DefaultGridFilterType.IsAbstract Then
                Return DirectCast(Activator.CreateInstance(DefaultGridFilterType), GridFilters.GridFilter)
            End If
            Return New GridFilters.TextGridFilter()
        End Function
    End Class

End Namespace
