' Builds a fixed-size, screen-centred dialog for splitting a sheet by the values of one column. It
' is laid out as a three-row table. The top row holds a label and the column picker. The middle
' row holds the unused and to-extract lists, with a column of add and remove buttons between them.
' The bottom row holds Help, QuickTip, OK and Cancel. The controls are WithEvents fields that
' Handles clauses can bind to.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_LedgerSplit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These ArrayLists are created with the form, so items can be added without a Nothing check.
    ''' They are untyped, so items come back as Object.
    ''' </summary>
    Dim Ary_Split_ByValue As ArrayList = New ArrayList
    ''' <summary>
    ''' Starts as Nothing rather than an empty string, so any test for whether it has been set must
    ''' check for Nothing.
    ''' </summary>
    Dim UserFilePath As String = Nothing
    Dim SplitWorkbookArraylist As New ArrayList
    Dim Cp As String = Nothing

    ''' <summary>
    ''' InitializeComponent must run first; until then every control field is Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Nothing here assigns components, so it stays Nothing and this check avoids a null
            ' reference.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Finally makes the base form release its handle and child controls even if disposing
            ' the component list throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_LedgerSplit))
        Me.Tab_LedgerSplit = New System.Windows.Forms.TableLayoutPanel()
        Me.Tab_BottomRow = New System.Windows.Forms.TableLayoutPanel()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.btn_Ok = New System.Windows.Forms.Button()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.btn_Help = New System.Windows.Forms.Button()
        Me.Tab_Row1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lb_ColumnName = New System.Windows.Forms.Label()
        Me.cmb_ColumnName = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Tab_Row2_Col1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lb_UnusedItems = New System.Windows.Forms.Label()
        Me.lst_UnusedItems = New System.Windows.Forms.ListBox()
        Me.Tab_Row2_Col3 = New System.Windows.Forms.TableLayoutPanel()
        Me.lb_UsedItems = New System.Windows.Forms.Label()
        Me.lst_UsedItems = New System.Windows.Forms.ListBox()
        Me.Tab_Row2_Col2 = New System.Windows.Forms.TableLayoutPanel()
        Me.btn_AddAll = New System.Windows.Forms.Button()
        Me.btn_Add = New System.Windows.Forms.Button()
        Me.btn_RemoveAll = New System.Windows.Forms.Button()
        Me.btn_Remove = New System.Windows.Forms.Button()
        Me.Tab_LedgerSplit.SuspendLayout()
        Me.Tab_BottomRow.SuspendLayout()
        Me.Tab_Row1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.Tab_Row2_Col1.SuspendLayout()
        Me.Tab_Row2_Col3.SuspendLayout()
        Me.Tab_Row2_Col2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Tab_LedgerSplit
        '
        Me.Tab_LedgerSplit.ColumnCount = 1
        Me.Tab_LedgerSplit.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Tab_LedgerSplit.Controls.Add(Me.Tab_BottomRow, 0, 2)
        Me.Tab_LedgerSplit.Controls.Add(Me.Tab_Row1, 0, 0)
        Me.Tab_LedgerSplit.Controls.Add(Me.TableLayoutPanel3, 0, 1)
        Me.Tab_LedgerSplit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tab_LedgerSplit.Location = New System.Drawing.Point(0, 0)
        Me.Tab_LedgerSplit.Name = "Tab_LedgerSplit"
        Me.Tab_LedgerSplit.RowCount = 3
        Me.Tab_LedgerSplit.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.Tab_LedgerSplit.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Tab_LedgerSplit.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.Tab_LedgerSplit.Size = New System.Drawing.Size(572, 353)
        Me.Tab_LedgerSplit.TabIndex = 0
        '
        'Tab_BottomRow
        '
        Me.Tab_BottomRow.ColumnCount = 5
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 235.0!))
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 88.0!))
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 89.0!))
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 87.0!))
        Me.Tab_BottomRow.Controls.Add(Me.Btn_QuickTip, 0, 0)
        Me.Tab_BottomRow.Controls.Add(Me.btn_Ok, 3, 0)
        Me.Tab_BottomRow.Controls.Add(Me.btn_Cancel, 4, 0)
        Me.Tab_BottomRow.Controls.Add(Me.btn_Help, 0, 0)
        Me.Tab_BottomRow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tab_BottomRow.Location = New System.Drawing.Point(3, 320)
        Me.Tab_BottomRow.Name = "Tab_BottomRow"
        Me.Tab_BottomRow.RowCount = 1
        Me.Tab_BottomRow.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Tab_BottomRow.Size = New System.Drawing.Size(566, 30)
        Me.Tab_BottomRow.TabIndex = 4
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(70, 3)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 23)
        Me.Btn_QuickTip.TabIndex = 21
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'btn_Ok
        '
        Me.btn_Ok.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Ok.Location = New System.Drawing.Point(393, 3)
        Me.btn_Ok.Name = "btn_Ok"
        Me.btn_Ok.Size = New System.Drawing.Size(83, 24)
        Me.btn_Ok.TabIndex = 2
        Me.btn_Ok.Text = "OK"
        Me.btn_Ok.UseVisualStyleBackColor = True
        '
        'btn_Cancel
        '
        Me.btn_Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Cancel.Location = New System.Drawing.Point(482, 3)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(81, 24)
        Me.btn_Cancel.TabIndex = 3
        Me.btn_Cancel.Text = "Cancel"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'btn_Help
        '
        Me.btn_Help.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Help.Location = New System.Drawing.Point(3, 3)
        Me.btn_Help.Name = "btn_Help"
        Me.btn_Help.Size = New System.Drawing.Size(61, 24)
        Me.btn_Help.TabIndex = 4
        Me.btn_Help.Text = "Help"
        Me.btn_Help.UseVisualStyleBackColor = True
        '
        'Tab_Row1
        '
        Me.Tab_Row1.ColumnCount = 3
        Me.Tab_Row1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 37.29903!))
        Me.Tab_Row1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 62.70097!))
        Me.Tab_Row1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 255.0!))
        Me.Tab_Row1.Controls.Add(Me.lb_ColumnName, 0, 0)
        Me.Tab_Row1.Controls.Add(Me.cmb_ColumnName, 1, 0)
        Me.Tab_Row1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tab_Row1.Location = New System.Drawing.Point(3, 3)
        Me.Tab_Row1.Name = "Tab_Row1"
        Me.Tab_Row1.RowCount = 1
        Me.Tab_Row1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.Tab_Row1.Size = New System.Drawing.Size(566, 29)
        Me.Tab_Row1.TabIndex = 5
        '
        'lb_ColumnName
        '
        Me.lb_ColumnName.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_ColumnName.AutoSize = True
        Me.lb_ColumnName.Location = New System.Drawing.Point(3, 8)
        Me.lb_ColumnName.Name = "lb_ColumnName"
        Me.lb_ColumnName.Size = New System.Drawing.Size(89, 13)
        Me.lb_ColumnName.TabIndex = 0
        Me.lb_ColumnName.Text = "Column to split by"
        '
        'cmb_ColumnName
        '
        Me.cmb_ColumnName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_ColumnName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_ColumnName.FormattingEnabled = True
        Me.cmb_ColumnName.Location = New System.Drawing.Point(118, 3)
        Me.cmb_ColumnName.Name = "cmb_ColumnName"
        Me.cmb_ColumnName.Size = New System.Drawing.Size(189, 21)
        Me.cmb_ColumnName.TabIndex = 1
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 68.12865!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 31.87135!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 223.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.Tab_Row2_Col1, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Tab_Row2_Col3, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Tab_Row2_Col2, 1, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 38)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(566, 276)
        Me.TableLayoutPanel3.TabIndex = 6
        '
        'Tab_Row2_Col1
        '
        Me.Tab_Row2_Col1.ColumnCount = 1
        Me.Tab_Row2_Col1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Tab_Row2_Col1.Controls.Add(Me.lb_UnusedItems, 0, 0)
        Me.Tab_Row2_Col1.Controls.Add(Me.lst_UnusedItems, 0, 1)
        Me.Tab_Row2_Col1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tab_Row2_Col1.Location = New System.Drawing.Point(3, 3)
        Me.Tab_Row2_Col1.Name = "Tab_Row2_Col1"
        Me.Tab_Row2_Col1.RowCount = 2
        Me.Tab_Row2_Col1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.Tab_Row2_Col1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Tab_Row2_Col1.Size = New System.Drawing.Size(227, 270)
        Me.Tab_Row2_Col1.TabIndex = 0
        '
        'lb_UnusedItems
        '
        Me.lb_UnusedItems.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lb_UnusedItems.AutoSize = True
        Me.lb_UnusedItems.Location = New System.Drawing.Point(3, 22)
        Me.lb_UnusedItems.Name = "lb_UnusedItems"
        Me.lb_UnusedItems.Size = New System.Drawing.Size(71, 13)
        Me.lb_UnusedItems.TabIndex = 0
        Me.lb_UnusedItems.Text = "Unused items"
        '
        'lst_UnusedItems
        '
        Me.lst_UnusedItems.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lst_UnusedItems.FormattingEnabled = True
        Me.lst_UnusedItems.Location = New System.Drawing.Point(3, 38)
        Me.lst_UnusedItems.Name = "lst_UnusedItems"
        Me.lst_UnusedItems.Size = New System.Drawing.Size(221, 229)
        Me.lst_UnusedItems.TabIndex = 1
        '
        'Tab_Row2_Col3
        '
        Me.Tab_Row2_Col3.ColumnCount = 1
        Me.Tab_Row2_Col3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Tab_Row2_Col3.Controls.Add(Me.lb_UsedItems, 0, 0)
        Me.Tab_Row2_Col3.Controls.Add(Me.lst_UsedItems, 0, 1)
        Me.Tab_Row2_Col3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tab_Row2_Col3.Location = New System.Drawing.Point(345, 3)
        Me.Tab_Row2_Col3.Name = "Tab_Row2_Col3"
        Me.Tab_Row2_Col3.RowCount = 2
        Me.Tab_Row2_Col3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.Tab_Row2_Col3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Tab_Row2_Col3.Size = New System.Drawing.Size(218, 270)
        Me.Tab_Row2_Col3.TabIndex = 1
        '
        'lb_UsedItems
        '
        Me.lb_UsedItems.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lb_UsedItems.AutoSize = True
        Me.lb_UsedItems.Location = New System.Drawing.Point(3, 22)
        Me.lb_UsedItems.Name = "lb_UsedItems"
        Me.lb_UsedItems.Size = New System.Drawing.Size(80, 13)
        Me.lb_UsedItems.TabIndex = 0
        Me.lb_UsedItems.Text = "Items to Extract"
        '
        'lst_UsedItems
        '
        Me.lst_UsedItems.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lst_UsedItems.FormattingEnabled = True
        Me.lst_UsedItems.Location = New System.Drawing.Point(3, 38)
        Me.lst_UsedItems.Name = "lst_UsedItems"
        Me.lst_UsedItems.Size = New System.Drawing.Size(212, 229)
        Me.lst_UsedItems.TabIndex = 1
        '
        'Tab_Row2_Col2
        '
        Me.Tab_Row2_Col2.ColumnCount = 1
        Me.Tab_Row2_Col2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Tab_Row2_Col2.Controls.Add(Me.btn_AddAll, 0, 0)
        Me.Tab_Row2_Col2.Controls.Add(Me.btn_Add, 0, 1)
        Me.Tab_Row2_Col2.Controls.Add(Me.btn_RemoveAll, 0, 5)
        Me.Tab_Row2_Col2.Controls.Add(Me.btn_Remove, 0, 4)
        Me.Tab_Row2_Col2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tab_Row2_Col2.Location = New System.Drawing.Point(236, 3)
        Me.Tab_Row2_Col2.Name = "Tab_Row2_Col2"
        Me.Tab_Row2_Col2.RowCount = 6
        Me.Tab_Row2_Col2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.Tab_Row2_Col2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.Tab_Row2_Col2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.Tab_Row2_Col2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.Tab_Row2_Col2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.Tab_Row2_Col2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.Tab_Row2_Col2.Size = New System.Drawing.Size(103, 270)
        Me.Tab_Row2_Col2.TabIndex = 2
        '
        'btn_AddAll
        '
        Me.btn_AddAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_AddAll.Location = New System.Drawing.Point(3, 3)
        Me.btn_AddAll.Name = "btn_AddAll"
        Me.btn_AddAll.Size = New System.Drawing.Size(97, 29)
        Me.btn_AddAll.TabIndex = 0
        Me.btn_AddAll.Text = "Add all >>"
        Me.btn_AddAll.UseVisualStyleBackColor = True
        '
        'btn_Add
        '
        Me.btn_Add.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Add.Location = New System.Drawing.Point(3, 38)
        Me.btn_Add.Name = "btn_Add"
        Me.btn_Add.Size = New System.Drawing.Size(97, 28)
        Me.btn_Add.TabIndex = 1
        Me.btn_Add.Text = "Add >>"
        Me.btn_Add.UseVisualStyleBackColor = True
        '
        'btn_RemoveAll
        '
        Me.btn_RemoveAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_RemoveAll.Location = New System.Drawing.Point(3, 237)
        Me.btn_RemoveAll.Name = "btn_RemoveAll"
        Me.btn_RemoveAll.Size = New System.Drawing.Size(97, 30)
        Me.btn_RemoveAll.TabIndex = 3
        Me.btn_RemoveAll.Text = "<< Remove all"
        Me.btn_RemoveAll.UseVisualStyleBackColor = True
        '
        'btn_Remove
        '
        Me.btn_Remove.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Remove.Location = New System.Drawing.Point(3, 206)
        Me.btn_Remove.Name = "btn_Remove"
        Me.btn_Remove.Size = New System.Drawing.Size(97, 25)
        Me.btn_Remove.TabIndex = 2
        Me.btn_Remove.Text = "<< Remove"
        Me.btn_Remove.UseVisualStyleBackColor = True
        '
        'Frm_LedgerSplit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(572, 353)
        Me.Controls.Add(Me.Tab_LedgerSplit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Frm_LedgerSplit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Split Sheet By Value(s)"
        Me.Tab_LedgerSplit.ResumeLayout(False)
        Me.Tab_BottomRow.ResumeLayout(False)
        Me.Tab_Row1.ResumeLayout(False)
        Me.Tab_Row1.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.Tab_Row2_Col1.ResumeLayout(False)
        Me.Tab_Row2_Col1.PerformLayout()
        Me.Tab_Row2_Col3.ResumeLayout(False)
        Me.Tab_Row2_Col3.PerformLayout()
        Me.Tab_Row2_Col2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    ''' <summary>
    ''' WithEvents lets handlers attach through Handles clauses; removing it or renaming a field
    ''' breaks those bindings.
    ''' </summary>
    Friend WithEvents Tab_LedgerSplit As TableLayoutPanel
    Friend WithEvents Tab_BottomRow As TableLayoutPanel
    Friend WithEvents btn_Ok As Button
    Friend WithEvents btn_Cancel As Button
    Friend WithEvents Tab_Row1 As TableLayoutPanel
    Friend WithEvents lb_ColumnName As Label
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents Tab_Row2_Col1 As TableLayoutPanel
    Friend WithEvents Tab_Row2_Col3 As TableLayoutPanel
    Friend WithEvents Tab_Row2_Col2 As TableLayoutPanel
    Friend WithEvents btn_AddAll As Button
    Friend WithEvents btn_Add As Button
    Friend WithEvents btn_Remove As Button
    Friend WithEvents btn_RemoveAll As Button
    Friend WithEvents lb_UnusedItems As Label
    Friend WithEvents lst_UnusedItems As ListBox
    Friend WithEvents lb_UsedItems As Label
    Friend WithEvents lst_UsedItems As ListBox
    Friend WithEvents btn_Help As Button
    ''' <summary>
    ''' DropDownList style lets the user pick only a listed column name, with no free typing.
    ''' </summary>
    Friend WithEvents cmb_ColumnName As ComboBox
    ''' <summary>
    ''' Btn_QuickTip and btn_Help are both added to cell (0,0). QuickTip ends up at x=70, in the
    ''' 235-pixel column, because column 0 gets 566−235−88−89−87 = 67 pixels.
    ''' </summary>
    Friend WithEvents Btn_QuickTip As Button
End Class
