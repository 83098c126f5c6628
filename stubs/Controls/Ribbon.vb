' Stand-in for the third-party Office-style Ribbon control for WinForms (types in namespace System.Windows.Forms;
' callers also import System.Windows.Forms.Ribbon35). Only the members the result forms use. It shows each tab as a
' TabPage, each panel as a GroupBox and each button as a Button (drop-down buttons open a menu of their
' DropDownItems), and raises the RibbonButton's Click when pressed.
Imports System.Collections.ObjectModel
Imports System.ComponentModel

Namespace System.Windows.Forms

    Public Enum RibbonArrowDirection
        Up
        Down
        Right
        Left
    End Enum

    Public Enum RibbonButtonStyle
        Normal
        DropDown
        SplitDropDown
        DropDownListItem
    End Enum

    Public Enum RibbonOrbStyle
        Office_2007
        Office_2010
        Office_2013
    End Enum

    Public Enum RibbonTheme
        Normal
        Blue
    End Enum

    ' A list of ribbon parts that tells its owner when something is added or removed.
    Public Class RibbonCollection(Of T)
        Inherits Collection(Of T)

        Private ReadOnly _owner As RibbonElement

        Friend Sub New(owner As RibbonElement)
            _owner = owner
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As T)
            MyBase.InsertItem(index, item)
            Dim e = TryCast(item, RibbonElement)
            If e IsNot Nothing Then e.ParentElement = _owner
            _owner.Changed()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            _owner.Changed()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            _owner.Changed()
        End Sub
    End Class

    ' Common base of tabs, panels and items: knows its parent so changes reach the Ribbon, which redraws.
    Public MustInherit Class RibbonElement
        Inherits Component

        Friend ParentElement As Object
        Private _text As String = ""
        Private _visible As Boolean = True
        Private _enabled As Boolean = True

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = value
                Changed()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                Changed()
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(value As Boolean)
                _enabled = value
                Changed()
            End Set
        End Property

        Public Property Tag As Object

        Friend Overridable Sub Changed()
            Dim p = ParentElement
            If TypeOf p Is Ribbon Then
                DirectCast(p, Ribbon).LayoutChanged()
            ElseIf TypeOf p Is RibbonElement Then
                DirectCast(p, RibbonElement).Changed()
            End If
        End Sub
    End Class

    Public Class RibbonTab
        Inherits RibbonElement

        Public ReadOnly Property Panels As RibbonCollection(Of RibbonPanel)

        Public Sub New()
            Panels = New RibbonCollection(Of RibbonPanel)(Me)
        End Sub
    End Class

    Public Class RibbonPanel
        Inherits RibbonElement

        Public ReadOnly Property Items As RibbonCollection(Of RibbonItem)
        Public Property ButtonMoreVisible As Boolean = True

        Public Sub New()
            Items = New RibbonCollection(Of RibbonItem)(Me)
        End Sub
    End Class

    Public Class RibbonItem
        Inherits RibbonElement

        Private _image As Image
        Private _smallImage As Image

        Public Event Click As EventHandler

        Public Property Image As Image
            Get
                Return _image
            End Get
            Set(value As Image)
                _image = value
                Changed()
            End Set
        End Property

        Public Property SmallImage As Image
            Get
                Return _smallImage
            End Get
            Set(value As Image)
                _smallImage = value
                Changed()
            End Set
        End Property

        Public Property ToolTip As String
        Public Property ToolTipTitle As String
        Public Property MinimumSize As Size
        Public Property MaximumSize As Size

        Public Sub PerformClick()
            If Enabled Then OnClick(EventArgs.Empty)
        End Sub

        Protected Overridable Sub OnClick(e As EventArgs)
            RaiseEvent Click(Me, e)
        End Sub
    End Class

    Public Class RibbonButton
        Inherits RibbonItem

        Public ReadOnly Property DropDownItems As RibbonCollection(Of RibbonItem)
        Public Property DropDownArrowDirection As RibbonArrowDirection = RibbonArrowDirection.Down
        Public Property Style As RibbonButtonStyle = RibbonButtonStyle.Normal

        Public Sub New()
            DropDownItems = New RibbonCollection(Of RibbonItem)(Me)
        End Sub
    End Class

    Public Class RibbonSeparator
        Inherits RibbonItem
    End Class

    Public Class RibbonQuickAccessToolbar
        Inherits RibbonItem
    End Class

    ' The pop-up window of the ribbon; it keeps its menu items.
    Public Class RibbonPopup
        Inherits Control

        Public Property BorderRoundness As Integer
    End Class

    Public Class RibbonOrbDropDown
        Inherits RibbonPopup

        Private ReadOnly _holder As New RibbonPanel()

        Public ReadOnly Property MenuItems As RibbonCollection(Of RibbonItem)
            Get
                Return _holder.Items
            End Get
        End Property
    End Class

    ' Colours read from a theme .ini text (lines "Name=value", value a colour name, #RRGGBB or R,G,B).
    Public Class RibbonColorTable
        Public ReadOnly Property Colors As New Dictionary(Of String, Color)(StringComparer.OrdinalIgnoreCase)

        Public Sub ReadThemeIniFile(iniText As String)
            For Each line In If(iniText, "").Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
                Dim i = line.IndexOf("="c)
                If i <= 0 OrElse line.TrimStart().StartsWith(";") OrElse line.TrimStart().StartsWith("[") Then Continue For
                Dim key = line.Substring(0, i).Trim()
                Dim value = line.Substring(i + 1).Trim()
                Try
                    Dim parts = value.Split(","c)
                    If parts.Length >= 3 Then
                        Dim n = parts.Select(Function(p) CInt(p.Trim())).ToArray()
                        Colors(key) = If(n.Length = 4, Color.FromArgb(n(0), n(1), n(2), n(3)), Color.FromArgb(n(0), n(1), n(2)))
                    Else
                        Colors(key) = ColorTranslator.FromHtml(value)
                    End If
                Catch ex As Exception
                End Try
            Next
        End Sub
    End Class

    Public Class Theme
        Public Shared Property ColorTable As New RibbonColorTable()
    End Class

    Public Class Ribbon
        Inherits Control

        Private ReadOnly _root As RootElement
        Private ReadOnly _tabControl As New TabControl()
        Private ReadOnly _toolTip As New ToolTip()
        Private _pending As Boolean

        Public ReadOnly Property Tabs As RibbonCollection(Of RibbonTab)
        Public ReadOnly Property OrbDropDown As New RibbonOrbDropDown()
        Public ReadOnly Property QuickAcessToolbar As New RibbonQuickAccessToolbar()
        Public Property Minimized As Boolean
        Public Property OrbImage As Image
        Public Property OrbVisible As Boolean
        Public Property OrbStyle As RibbonOrbStyle
        Public Property TabsMargin As Padding
        Public Property TabSpacing As Integer

        Private _tabFont As Font
        Public Property RibbonTabFont As Font
            Get
                Return If(_tabFont, Font)
            End Get
            Set(value As Font)
                _tabFont = value
                LayoutChanged()
            End Set
        End Property

        Private _themeColor As RibbonTheme
        Public Property ThemeColor As RibbonTheme
            Get
                Return _themeColor
            End Get
            Set(value As RibbonTheme)
                _themeColor = value
                LayoutChanged()
            End Set
        End Property

        ' Lets the collections of the ribbon tell it about changes.
        Private Class RootElement
            Inherits RibbonElement
        End Class

        Public Sub New()
            _root = New RootElement With {.ParentElement = Me}
            Tabs = New RibbonCollection(Of RibbonTab)(_root)
            Dock = DockStyle.Top
            Height = 140
            _tabControl.Dock = DockStyle.Fill
            Controls.Add(_tabControl)
        End Sub

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            Rebuild()
        End Sub

        Private _builtHeight As Integer

        Protected Overrides Sub OnSizeChanged(e As EventArgs)
            MyBase.OnSizeChanged(e)
            If Height <> _builtHeight Then LayoutChanged()
        End Sub

        Public Overrides Sub Refresh()
            Rebuild()
            MyBase.Refresh()
        End Sub

        Friend Sub LayoutChanged()
            If Not IsHandleCreated OrElse _pending Then Return
            _pending = True
            BeginInvoke(New MethodInvoker(Sub()
                                              _pending = False
                                              If Not IsDisposed Then Rebuild()
                                          End Sub))
        End Sub

        Private Function BackColorOfTheme() As Color
            Dim c As Color
            If Theme.ColorTable.Colors.TryGetValue("RibbonBackground", c) Then Return c
            Return If(_themeColor = RibbonTheme.Blue, Color.FromArgb(223, 233, 245), SystemColors.Control)
        End Function

        ' Rebuilds the tab pages, panels and buttons from the ribbon's tabs.
        Private Sub Rebuild()
            _builtHeight = Height
            Dim selected = _tabControl.SelectedIndex
            _tabControl.SuspendLayout()
            For Each page As TabPage In _tabControl.TabPages.Cast(Of TabPage)().ToList()
                _tabControl.TabPages.Remove(page)
                page.Dispose()
            Next
            _toolTip.RemoveAll()
            _tabControl.Font = RibbonTabFont
            Dim back = BackColorOfTheme()
            Dim flows As New List(Of KeyValuePair(Of RibbonTab, FlowLayoutPanel))
            For Each rt In Tabs.Where(Function(t) t.Visible)
                Dim page As New TabPage(rt.Text) With {.BackColor = back, .Font = Font}
                Dim flow As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .WrapContents = False, .AutoScroll = True, .BackColor = back}
                page.Controls.Add(flow)
                _tabControl.TabPages.Add(page)
                flows.Add(New KeyValuePair(Of RibbonTab, FlowLayoutPanel)(rt, flow))
            Next
            ' Panels are added once all tab pages are there.
            For Each kv In flows
                For Each panel In kv.Key.Panels.Where(Function(p) p.Visible)
                    kv.Value.Controls.Add(MakePanel(panel))
                Next
            Next
            If selected >= 0 AndAlso selected < _tabControl.TabCount Then _tabControl.SelectedIndex = selected
            _tabControl.ResumeLayout()
        End Sub

        Private Function MakePanel(panel As RibbonPanel) As Control
            Dim box As New GroupBox With {.Text = panel.Text, .Enabled = panel.Enabled, .Margin = New Padding(2)}
            Dim h = Math.Max(60, ClientSize.Height - RibbonTabFont.Height - 22)
            Dim x = 4
            For Each item In panel.Items.Where(Function(i) i.Visible)
                Dim c = MakeItem(item, h - 24)
                c.Location = New Point(x, 16)
                box.Controls.Add(c)
                x += c.Width + 2
            Next
            Dim titleWidth = TextRenderer.MeasureText(If(panel.Text, ""), Font).Width + 12
            box.Size = New Size(Math.Max(x + 2, titleWidth), h)
            Return box
        End Function

        Private Function MakeItem(item As RibbonItem, height As Integer) As Control
            If TypeOf item Is RibbonSeparator Then
                Return New Label With {.BorderStyle = BorderStyle.Fixed3D, .Size = New Size(2, height)}
            End If
            Dim b As New Button With {.Text = item.Text, .Enabled = item.Enabled, .FlatStyle = FlatStyle.Flat,
                .TextImageRelation = TextImageRelation.ImageAboveText, .TextAlign = ContentAlignment.BottomCenter,
                .ImageAlign = ContentAlignment.TopCenter, .BackColor = Color.Transparent, .UseVisualStyleBackColor = False}
            b.FlatAppearance.BorderSize = 0
            Dim img = If(item.Image, item.SmallImage)
            If img IsNot Nothing Then b.Image = If(img.Height > 32, New Bitmap(img, New Size(img.Width * 32 \ img.Height, 32)), img)
            Dim rb = TryCast(item, RibbonButton)
            Dim isDropDown = rb IsNot Nothing AndAlso rb.Style <> RibbonButtonStyle.Normal AndAlso rb.DropDownItems.Count > 0
            If isDropDown Then b.Text &= " " & ChrW(&H25BE)
            Dim w = Math.Max(48, TextRenderer.MeasureText(b.Text, Font).Width + 12)
            If item.MinimumSize.Width > 0 Then w = Math.Max(w, item.MinimumSize.Width)
            If item.MaximumSize.Width > 0 Then w = Math.Min(w, item.MaximumSize.Width)
            b.Size = New Size(w, height)
            If Not String.IsNullOrEmpty(item.ToolTip) Then
                _toolTip.SetToolTip(b, If(String.IsNullOrEmpty(item.ToolTipTitle), "", item.ToolTipTitle & vbCrLf) & item.ToolTip)
            End If
            If isDropDown Then
                AddHandler b.Click, Sub() MakeMenu(rb.DropDownItems).Show(b, New Point(0, b.Height))
            Else
                AddHandler b.Click, Sub() item.PerformClick()
            End If
            Return b
        End Function

        Private Function MakeMenu(items As IEnumerable(Of RibbonItem)) As ContextMenuStrip
            Dim menu As New ContextMenuStrip()
            For Each it In items.Where(Function(i) i.Visible)
                If TypeOf it Is RibbonSeparator Then
                    menu.Items.Add(New ToolStripSeparator())
                    Continue For
                End If
                Dim mi As New ToolStripMenuItem(it.Text, If(it.SmallImage, it.Image)) With {.Enabled = it.Enabled}
                Dim rb = TryCast(it, RibbonButton)
                If rb IsNot Nothing AndAlso rb.DropDownItems.Count > 0 Then
                    For Each child As ToolStripItem In MakeMenu(rb.DropDownItems).Items.Cast(Of ToolStripItem)().ToList()
                        mi.DropDownItems.Add(child)
                    Next
                Else
                    AddHandler mi.Click, Sub() it.PerformClick()
                End If
                menu.Items.Add(mi)
            Next
            Return menu
        End Function

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then
                _toolTip.Dispose()
                OrbDropDown.Dispose()
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
