' Part of the host program that stands in for Excel: its window. The add-in's ribbon (tabs, groups, menus and
' buttons with their labels and Enabled state) above a grid with the active sheet's cells. Pressing a button raises
' its Click; the ribbon and the grid are drawn again afterwards. Works on any RibbonBase.
Imports System.Drawing
Imports System.Windows.Forms
Imports Microsoft.Office.Tools.Ribbon
Imports RibbonButton = Microsoft.Office.Tools.Ribbon.RibbonButton
Imports RibbonSeparator = Microsoft.Office.Tools.Ribbon.RibbonSeparator

Public Class HostWindow
    Inherits Form

    Private ReadOnly _application As Object
    Private ReadOnly _ribbons As List(Of RibbonBase)
    Private ReadOnly _tabs As New TabControl With {.Dock = DockStyle.Top, .Height = 330}
    Private ReadOnly _sheetName As New Label With {.Dock = DockStyle.Top, .Height = 22, .TextAlign = ContentAlignment.MiddleLeft}
    Private ReadOnly _grid As New DataGridView With {.Dock = DockStyle.Fill, .VirtualMode = True, .ReadOnly = True,
        .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .RowHeadersWidth = 60}
    Private ReadOnly _tips As New ToolTip()
    Private _sheet As Object

    Public Sub New(application As Object, ribbons As IEnumerable(Of RibbonBase))
        _application = application
        _ribbons = ribbons.ToList()
        Text = "Excel host"
        Size = New Size(1400, 900)
        Controls.Add(_grid)
        Controls.Add(_sheetName)
        Controls.Add(_tabs)
        AddHandler _grid.CellValueNeeded, AddressOf GridCellValueNeeded
        AddHandler _grid.CellMouseUp, Sub() SelectInSheet()
        AddHandler _grid.RowPostPaint, AddressOf GridRowPostPaint
        ' Back from a dialog or form the add-in opened: show what it did to the sheet.
        AddHandler Activated, Sub() Host.Run(AddressOf ShowSheet)
        ShowState()
    End Sub

    ''' <summary>Draws the ribbon and the active sheet as they are now.</summary>
    Public Sub ShowState()
        ShowRibbon()
        Host.Run(AddressOf ShowSheet)
    End Sub

    ''' <summary>Presses the button of that name (as a click on it would), if it is there and enabled.</summary>
    Public Function Press(name As String) As Boolean
        For Each rbn In _ribbons
            For Each tb In rbn.Tabs
                For Each group In tb.Groups
                    Dim button = FindButton(group.Items, name, tb.Enabled AndAlso group.Enabled)
                    If button IsNot Nothing Then
                        Press(button)
                        Return True
                    End If
                Next
            Next
        Next
        Return False
    End Function

    Private Function FindButton(items As IEnumerable(Of RibbonControl), name As String, enabled As Boolean) As RibbonButton
        For Each control In items
            If Not control.Enabled Then Continue For
            If TypeOf control Is RibbonButton AndAlso control.Name = name AndAlso enabled Then Return DirectCast(control, RibbonButton)
            Dim menu = TryCast(control, RibbonMenu)
            If menu IsNot Nothing Then
                Host.Run(AddressOf menu.PerformItemsLoading)
                Dim button = FindButton(menu.Items, name, enabled)
                If button IsNot Nothing Then Return button
            End If
        Next
        Return Nothing
    End Function

    Public Sub Press(button As RibbonButton)
        Host.Run(AddressOf button.PerformClick)
        ShowState()
    End Sub

    Private Sub ShowRibbon()
        Dim selected = _tabs.SelectedIndex
        _tabs.TabPages.Clear()
        For Each rbn In _ribbons
            For Each tb In rbn.Tabs.Where(Function(t) t.Visible)
                Dim page As New TabPage(Caption(tb))
                Dim groups As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True, .Enabled = tb.Enabled}
                For Each group In tb.Groups.Where(Function(g) g.Visible)
                    Dim box As New GroupBox With {.Text = Caption(group), .AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink, .Enabled = group.Enabled}
                    Dim items As New FlowLayoutPanel With {.Location = New Point(3, 16), .AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink, .WrapContents = False}
                    For Each control In group.Items.Where(Function(c) c.Visible AndAlso Not TypeOf c Is RibbonSeparator)
                        items.Controls.Add(RibbonButtonFor(control))
                    Next
                    box.Controls.Add(items)
                    groups.Controls.Add(box)
                Next
                page.Controls.Add(groups)
                _tabs.TabPages.Add(page)
            Next
        Next
        If selected >= 0 AndAlso selected < _tabs.TabCount Then _tabs.SelectedIndex = selected
    End Sub

    ''' <summary>A button on a group: a ribbon button, or a menu that drops its items down.</summary>
    Private Function RibbonButtonFor(control As RibbonControl) As Button
        Dim button As New Button With {.Text = Caption(control), .Name = control.Name, .Enabled = control.Enabled,
            .AutoSize = True, .MinimumSize = New Size(70, 50), .TextImageRelation = TextImageRelation.ImageAboveText}
        If control.ShowImage AndAlso control.Image IsNot Nothing Then button.Image = New Bitmap(control.Image, 24, 24)
        _tips.SetToolTip(button, control.Name & If(String.IsNullOrEmpty(control.SuperTip), "", ": " & control.SuperTip))
        Dim menu = TryCast(control, RibbonMenu)
        If menu IsNot Nothing Then
            button.Text &= " ▾"
            AddHandler button.Click,
                Sub()
                    Dim strip As New ContextMenuStrip()
                    FillMenu(strip.Items, menu)
                    strip.Show(button, 0, button.Height)
                End Sub
        ElseIf TypeOf control Is RibbonButton Then
            AddHandler button.Click, Sub() Press(DirectCast(control, RibbonButton))
        End If
        Return button
    End Function

    ''' <summary>Fills a dropped-down menu with its items as they are when it opens (a dynamic menu loads them first).</summary>
    Private Sub FillMenu(items As ToolStripItemCollection, menu As RibbonMenu)
        Host.Run(AddressOf menu.PerformItemsLoading)
        items.Clear()
        For Each control In menu.Items.Where(Function(c) c.Visible)
            If TypeOf control Is RibbonSeparator Then
                items.Add(New ToolStripSeparator())
                Continue For
            End If
            Dim item As New ToolStripMenuItem(Caption(control)) With {.Name = control.Name, .Enabled = control.Enabled,
                .ToolTipText = control.SuperTip}
            If control.ShowImage AndAlso control.Image IsNot Nothing Then item.Image = control.Image
            Dim submenu = TryCast(control, RibbonMenu)
            If submenu IsNot Nothing Then
                item.DropDownItems.Add(New ToolStripMenuItem("…"))
                AddHandler item.DropDownOpening, Sub() FillMenu(item.DropDownItems, submenu)
            ElseIf TypeOf control Is RibbonButton Then
                AddHandler item.Click, Sub() Press(DirectCast(control, RibbonButton))
            End If
            items.Add(item)
        Next
    End Sub

    ''' <summary>The control's label; its name in brackets when it has none.</summary>
    Private Shared Function Caption(control As RibbonControl) As String
        Return If(String.IsNullOrEmpty(control.Label), "[" & control.Name & "]", control.Label)
    End Function

    ''' <summary>Shows the active sheet from A1 to the end of its used range.</summary>
    Private Sub ShowSheet()
        _grid.RowCount = 0
        _grid.ColumnCount = 0
        _sheet = _application.ActiveSheet
        If _sheet Is Nothing Then
            _sheetName.Text = ""
            Return
        End If
        _sheetName.Text = _application.ActiveWorkbook.Name & " - " & _sheet.Name
        Dim used = _sheet.UsedRange
        Dim columns As Integer = used.Column + used.Columns.Count - 1
        _grid.ColumnCount = columns
        For c = 1 To columns
            _grid.Columns(c - 1).HeaderText = ColumnLetters(c)
        Next
        _grid.RowCount = used.Row + used.Rows.Count - 1
    End Sub

    Private Sub GridCellValueNeeded(sender As Object, e As DataGridViewCellValueEventArgs)
        Try
            e.Value = _sheet.Cells(e.RowIndex + 1, e.ColumnIndex + 1).Text
        Catch ex As Exception
            e.Value = ex.Message
        End Try
    End Sub

    ''' <summary>Row numbers in the row headers.</summary>
    Private Sub GridRowPostPaint(sender As Object, e As DataGridViewRowPostPaintEventArgs)
        TextRenderer.DrawText(e.Graphics, CStr(e.RowIndex + 1), _grid.Font,
            New Rectangle(e.RowBounds.Left, e.RowBounds.Top, _grid.RowHeadersWidth, e.RowBounds.Height), _grid.ForeColor)
    End Sub

    ''' <summary>Cells the user selects in the grid become the sheet's selection, for the add-in's Selection.</summary>
    Private Sub SelectInSheet()
        If _sheet Is Nothing OrElse _grid.SelectedCells.Count = 0 Then Return
        Dim cells = _grid.SelectedCells.Cast(Of DataGridViewCell)()
        Host.Run(Sub() _sheet.Range(_sheet.Cells(cells.Min(Function(c) c.RowIndex) + 1, cells.Min(Function(c) c.ColumnIndex) + 1),
                                    _sheet.Cells(cells.Max(Function(c) c.RowIndex) + 1, cells.Max(Function(c) c.ColumnIndex) + 1)).Select())
    End Sub

    Private Shared Function ColumnLetters(column As Integer) As String
        Dim letters = ""
        Do While column > 0
            letters = ChrW(AscW("A"c) + (column - 1) Mod 26) & letters
            column = (column - 1) \ 26
        Loop
        Return letters
    End Function
End Class
