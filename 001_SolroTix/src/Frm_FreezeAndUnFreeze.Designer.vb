<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_FreezeAndUnFreeze
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_FreezeAndUnFreeze))
        Me.Grp_SelectCurrencyType = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Rb_MultipeSheet = New System.Windows.Forms.RadioButton()
        Me.Rb_ActiveWorkbook = New System.Windows.Forms.RadioButton()
        Me.Grp_SelectSheets = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Chk_SelectSheets = New System.Windows.Forms.CheckedListBox()
        Me.Grp_DisplayOption = New System.Windows.Forms.GroupBox()
        Me.Rb_UnFreeze = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Rb_Freeze = New System.Windows.Forms.RadioButton()
        Me.Grp_FreezeOptions = New System.Windows.Forms.GroupBox()
        Me.Txt_SelectedCell = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Lbl_SelectedCell = New System.Windows.Forms.Label()
        Me.Rb_FirstColumn = New System.Windows.Forms.RadioButton()
        Me.Rb_TopRow = New System.Windows.Forms.RadioButton()
        Me.Rb_SheetPanes = New System.Windows.Forms.RadioButton()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Grp_SelectCurrencyType.SuspendLayout()
        Me.Grp_SelectSheets.SuspendLayout()
        Me.Grp_DisplayOption.SuspendLayout()
        Me.Grp_FreezeOptions.SuspendLayout()
        Me.SuspendLayout()
        '
        'Grp_SelectCurrencyType
        '
        Me.Grp_SelectCurrencyType.Controls.Add(Me.Label3)
        Me.Grp_SelectCurrencyType.Controls.Add(Me.Rb_MultipeSheet)
        Me.Grp_SelectCurrencyType.Controls.Add(Me.Rb_ActiveWorkbook)
        Me.Grp_SelectCurrencyType.Location = New System.Drawing.Point(5, 7)
        Me.Grp_SelectCurrencyType.Name = "Grp_SelectCurrencyType"
        Me.Grp_SelectCurrencyType.Size = New System.Drawing.Size(335, 45)
        Me.Grp_SelectCurrencyType.TabIndex = 93
        Me.Grp_SelectCurrencyType.TabStop = False
        Me.Grp_SelectCurrencyType.Text = "Select Worksheets :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(14, 21)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 13)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "STEP 1:"
        '
        'Rb_MultipeSheet
        '
        Me.Rb_MultipeSheet.AutoSize = True
        Me.Rb_MultipeSheet.Location = New System.Drawing.Point(208, 19)
        Me.Rb_MultipeSheet.Name = "Rb_MultipeSheet"
        Me.Rb_MultipeSheet.Size = New System.Drawing.Size(61, 17)
        Me.Rb_MultipeSheet.TabIndex = 1
        Me.Rb_MultipeSheet.Text = "Multiple"
        Me.Rb_MultipeSheet.UseVisualStyleBackColor = True
        '
        'Rb_ActiveWorkbook
        '
        Me.Rb_ActiveWorkbook.AutoSize = True
        Me.Rb_ActiveWorkbook.Checked = True
        Me.Rb_ActiveWorkbook.Location = New System.Drawing.Point(76, 19)
        Me.Rb_ActiveWorkbook.Name = "Rb_ActiveWorkbook"
        Me.Rb_ActiveWorkbook.Size = New System.Drawing.Size(55, 17)
        Me.Rb_ActiveWorkbook.TabIndex = 0
        Me.Rb_ActiveWorkbook.TabStop = True
        Me.Rb_ActiveWorkbook.Text = "Active"
        Me.Rb_ActiveWorkbook.UseVisualStyleBackColor = True
        '
        'Grp_SelectSheets
        '
        Me.Grp_SelectSheets.Controls.Add(Me.Label2)
        Me.Grp_SelectSheets.Controls.Add(Me.Chk_SelectAll)
        Me.Grp_SelectSheets.Controls.Add(Me.Chk_SelectSheets)
        Me.Grp_SelectSheets.Location = New System.Drawing.Point(5, 59)
        Me.Grp_SelectSheets.Name = "Grp_SelectSheets"
        Me.Grp_SelectSheets.Size = New System.Drawing.Size(335, 190)
        Me.Grp_SelectSheets.TabIndex = 94
        Me.Grp_SelectSheets.TabStop = False
        Me.Grp_SelectSheets.Text = "Select Sheets :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(14, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "STEP 2:"
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.Location = New System.Drawing.Point(76, 166)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll.TabIndex = 1
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'Chk_SelectSheets
        '
        Me.Chk_SelectSheets.CheckOnClick = True
        Me.Chk_SelectSheets.FormattingEnabled = True
        Me.Chk_SelectSheets.Location = New System.Drawing.Point(76, 21)
        Me.Chk_SelectSheets.Name = "Chk_SelectSheets"
        Me.Chk_SelectSheets.Size = New System.Drawing.Size(230, 139)
        Me.Chk_SelectSheets.TabIndex = 0
        '
        'Grp_DisplayOption
        '
        Me.Grp_DisplayOption.Controls.Add(Me.Rb_UnFreeze)
        Me.Grp_DisplayOption.Controls.Add(Me.Label1)
        Me.Grp_DisplayOption.Controls.Add(Me.Rb_Freeze)
        Me.Grp_DisplayOption.Location = New System.Drawing.Point(5, 256)
        Me.Grp_DisplayOption.Name = "Grp_DisplayOption"
        Me.Grp_DisplayOption.Size = New System.Drawing.Size(335, 45)
        Me.Grp_DisplayOption.TabIndex = 95
        Me.Grp_DisplayOption.TabStop = False
        Me.Grp_DisplayOption.Text = "Select Option :"
        '
        'Rb_UnFreeze
        '
        Me.Rb_UnFreeze.AutoSize = True
        Me.Rb_UnFreeze.Location = New System.Drawing.Point(208, 20)
        Me.Rb_UnFreeze.Name = "Rb_UnFreeze"
        Me.Rb_UnFreeze.Size = New System.Drawing.Size(68, 17)
        Me.Rb_UnFreeze.TabIndex = 1
        Me.Rb_UnFreeze.TabStop = True
        Me.Rb_UnFreeze.Text = "Unfreeze"
        Me.Rb_UnFreeze.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(14, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 13)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "STEP 3:"
        '
        'Rb_Freeze
        '
        Me.Rb_Freeze.AutoSize = True
        Me.Rb_Freeze.Checked = True
        Me.Rb_Freeze.Location = New System.Drawing.Point(76, 20)
        Me.Rb_Freeze.Name = "Rb_Freeze"
        Me.Rb_Freeze.Size = New System.Drawing.Size(57, 17)
        Me.Rb_Freeze.TabIndex = 0
        Me.Rb_Freeze.TabStop = True
        Me.Rb_Freeze.Text = "Freeze"
        Me.Rb_Freeze.UseVisualStyleBackColor = True
        '
        'Grp_FreezeOptions
        '
        Me.Grp_FreezeOptions.Controls.Add(Me.Txt_SelectedCell)
        Me.Grp_FreezeOptions.Controls.Add(Me.Label8)
        Me.Grp_FreezeOptions.Controls.Add(Me.Lbl_SelectedCell)
        Me.Grp_FreezeOptions.Controls.Add(Me.Rb_FirstColumn)
        Me.Grp_FreezeOptions.Controls.Add(Me.Rb_TopRow)
        Me.Grp_FreezeOptions.Controls.Add(Me.Rb_SheetPanes)
        Me.Grp_FreezeOptions.Location = New System.Drawing.Point(5, 308)
        Me.Grp_FreezeOptions.Name = "Grp_FreezeOptions"
        Me.Grp_FreezeOptions.Size = New System.Drawing.Size(335, 73)
        Me.Grp_FreezeOptions.TabIndex = 96
        Me.Grp_FreezeOptions.TabStop = False
        Me.Grp_FreezeOptions.Text = "Freeze Based On :"
        '
        'Txt_SelectedCell
        '
        Me.Txt_SelectedCell.Location = New System.Drawing.Point(180, 47)
        Me.Txt_SelectedCell.Name = "Txt_SelectedCell"
        Me.Txt_SelectedCell.Size = New System.Drawing.Size(100, 20)
        Me.Txt_SelectedCell.TabIndex = 4
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(14, 22)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(47, 13)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "STEP 4:"
        '
        'Lbl_SelectedCell
        '
        Me.Lbl_SelectedCell.AutoSize = True
        Me.Lbl_SelectedCell.Location = New System.Drawing.Point(97, 47)
        Me.Lbl_SelectedCell.Name = "Lbl_SelectedCell"
        Me.Lbl_SelectedCell.Size = New System.Drawing.Size(75, 13)
        Me.Lbl_SelectedCell.TabIndex = 3
        Me.Lbl_SelectedCell.Text = "Selected Cell :"
        '
        'Rb_FirstColumn
        '
        Me.Rb_FirstColumn.AutoSize = True
        Me.Rb_FirstColumn.Location = New System.Drawing.Point(247, 20)
        Me.Rb_FirstColumn.Name = "Rb_FirstColumn"
        Me.Rb_FirstColumn.Size = New System.Drawing.Size(82, 17)
        Me.Rb_FirstColumn.TabIndex = 2
        Me.Rb_FirstColumn.Text = "First Column"
        Me.Rb_FirstColumn.UseVisualStyleBackColor = True
        '
        'Rb_TopRow
        '
        Me.Rb_TopRow.AutoSize = True
        Me.Rb_TopRow.Location = New System.Drawing.Point(160, 20)
        Me.Rb_TopRow.Name = "Rb_TopRow"
        Me.Rb_TopRow.Size = New System.Drawing.Size(69, 17)
        Me.Rb_TopRow.TabIndex = 1
        Me.Rb_TopRow.Text = "Top Row"
        Me.Rb_TopRow.UseVisualStyleBackColor = True
        '
        'Rb_SheetPanes
        '
        Me.Rb_SheetPanes.AutoSize = True
        Me.Rb_SheetPanes.Checked = True
        Me.Rb_SheetPanes.Location = New System.Drawing.Point(76, 20)
        Me.Rb_SheetPanes.Name = "Rb_SheetPanes"
        Me.Rb_SheetPanes.Size = New System.Drawing.Size(66, 17)
        Me.Rb_SheetPanes.TabIndex = 0
        Me.Rb_SheetPanes.TabStop = True
        Me.Rb_SheetPanes.Text = "Location"
        Me.Rb_SheetPanes.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(275, 385)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(65, 23)
        Me.Btn_Cancel.TabIndex = 98
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_OK
        '
        Me.Btn_OK.Location = New System.Drawing.Point(204, 385)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(65, 23)
        Me.Btn_OK.TabIndex = 97
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(75, 385)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(65, 23)
        Me.Btn_QuickTip.TabIndex = 100
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(4, 385)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(65, 23)
        Me.Btn_Help.TabIndex = 99
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Frm_FreezeAndUnFreeze
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(344, 411)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.Grp_FreezeOptions)
        Me.Controls.Add(Me.Grp_DisplayOption)
        Me.Controls.Add(Me.Grp_SelectSheets)
        Me.Controls.Add(Me.Grp_SelectCurrencyType)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_FreezeAndUnFreeze"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Freeze / Unfreeze Panes"
        Me.Grp_SelectCurrencyType.ResumeLayout(False)
        Me.Grp_SelectCurrencyType.PerformLayout()
        Me.Grp_SelectSheets.ResumeLayout(False)
        Me.Grp_SelectSheets.PerformLayout()
        Me.Grp_DisplayOption.ResumeLayout(False)
        Me.Grp_DisplayOption.PerformLayout()
        Me.Grp_FreezeOptions.ResumeLayout(False)
        Me.Grp_FreezeOptions.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Grp_SelectCurrencyType As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_MultipeSheet As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_ActiveWorkbook As System.Windows.Forms.RadioButton
    Friend WithEvents Grp_SelectSheets As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_SelectSheets As System.Windows.Forms.CheckedListBox
    Friend WithEvents Grp_DisplayOption As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_Freeze As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_UnFreeze As System.Windows.Forms.RadioButton
    Friend WithEvents Grp_FreezeOptions As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_SheetPanes As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_FirstColumn As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_TopRow As System.Windows.Forms.RadioButton
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents Lbl_SelectedCell As System.Windows.Forms.Label
    Friend WithEvents Txt_SelectedCell As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
End Class
