' Designer layout for a fixed-size Merge Worksheets dialog. The user ticks sheets in a checked
' list, can use a Select All box, and picks either the default or a user-specified save location
' with a path, folder browser and workbook name. InitializeComponent builds the controls and nests
' them in two table layouts and a single "Input" tab, then resumes layout. Esc closes the dialog
' through Cancel.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_MergeWorksheets
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Created with each form instance; no interval or handler is set in this file.
    ''' </summary>
    Dim tm As Timer = New Timer

    ''' <summary>
    ''' InitializeComponent must run first so every WithEvents control exists before anything uses
    ''' it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' When disposing is False the call comes from the finalizer, so managed components are
            ' left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Finally runs the base Dispose even if disposing the component list throws.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_MergeWorksheets))
        Me.TLP_Main = New System.Windows.Forms.TableLayoutPanel()
        Me.tab_PrintSetup = New System.Windows.Forms.CustomTabControl()
        Me.PrintSetup = New System.Windows.Forms.TabPage()
        Me.Grb_SelectLocation = New System.Windows.Forms.GroupBox()
        Me.Btn_SelectPath = New System.Windows.Forms.Button()
        Me.Txt_ExistingLocation = New System.Windows.Forms.TextBox()
        Me.Txt_TempName = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Rb_ExistingWorkbook = New System.Windows.Forms.RadioButton()
        Me.Rb_NewWorkbook = New System.Windows.Forms.RadioButton()
        Me.ChkSelectAll = New System.Windows.Forms.CheckBox()
        Me.lblAvailableFields = New System.Windows.Forms.Label()
        Me.lstAvlSheets = New System.Windows.Forms.CheckedListBox()
        Me.TLP_LastRow = New System.Windows.Forms.TableLayoutPanel()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.TLP_Main.SuspendLayout()
        Me.tab_PrintSetup.SuspendLayout()
        Me.PrintSetup.SuspendLayout()
        Me.Grb_SelectLocation.SuspendLayout()
        Me.TLP_LastRow.SuspendLayout()
        Me.SuspendLayout()
        '
        'TLP_Main
        '
        Me.TLP_Main.ColumnCount = 1
        Me.TLP_Main.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLP_Main.Controls.Add(Me.tab_PrintSetup, 0, 0)
        Me.TLP_Main.Controls.Add(Me.TLP_LastRow, 0, 1)
        Me.TLP_Main.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TLP_Main.Location = New System.Drawing.Point(0, 0)
        Me.TLP_Main.Name = "TLP_Main"
        Me.TLP_Main.RowCount = 2
        Me.TLP_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLP_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 44.0!))
        Me.TLP_Main.Size = New System.Drawing.Size(409, 446)
        Me.TLP_Main.TabIndex = 3
        '
        'tab_PrintSetup
        '
        Me.tab_PrintSetup.Controls.Add(Me.PrintSetup)
        Me.tab_PrintSetup.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
        '
        '
        '
        Me.tab_PrintSetup.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.tab_PrintSetup.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.tab_PrintSetup.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.tab_PrintSetup.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.tab_PrintSetup.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.tab_PrintSetup.DisplayStyleProvider.FocusTrack = False
        Me.tab_PrintSetup.DisplayStyleProvider.HotTrack = True
        Me.tab_PrintSetup.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tab_PrintSetup.DisplayStyleProvider.Opacity = 1.0!
        Me.tab_PrintSetup.DisplayStyleProvider.Overlap = 16
        Me.tab_PrintSetup.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.tab_PrintSetup.DisplayStyleProvider.Radius = 20
        Me.tab_PrintSetup.DisplayStyleProvider.ShowTabCloser = False
        Me.tab_PrintSetup.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.tab_PrintSetup.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.tab_PrintSetup.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.tab_PrintSetup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tab_PrintSetup.HotTrack = True
        Me.tab_PrintSetup.Location = New System.Drawing.Point(3, 3)
        Me.tab_PrintSetup.Name = "tab_PrintSetup"
        Me.tab_PrintSetup.SelectedIndex = 0
        Me.tab_PrintSetup.Size = New System.Drawing.Size(403, 396)
        Me.tab_PrintSetup.TabIndex = 5
        '
        'PrintSetup
        '
        Me.PrintSetup.AccessibleName = "tabCtrlTotalOn"
        Me.PrintSetup.BackColor = System.Drawing.SystemColors.Control
        Me.PrintSetup.Controls.Add(Me.Grb_SelectLocation)
        Me.PrintSetup.Controls.Add(Me.ChkSelectAll)
        Me.PrintSetup.Controls.Add(Me.lblAvailableFields)
        Me.PrintSetup.Controls.Add(Me.lstAvlSheets)
        Me.PrintSetup.Location = New System.Drawing.Point(4, 27)
        Me.PrintSetup.Name = "PrintSetup"
        Me.PrintSetup.Padding = New System.Windows.Forms.Padding(3)
        Me.PrintSetup.Size = New System.Drawing.Size(395, 365)
        Me.PrintSetup.TabIndex = 0
        Me.PrintSetup.Text = "Input"
        '
        'Grb_SelectLocation
        '
        Me.Grb_SelectLocation.Controls.Add(Me.Btn_SelectPath)
        Me.Grb_SelectLocation.Controls.Add(Me.Txt_ExistingLocation)
        Me.Grb_SelectLocation.Controls.Add(Me.Txt_TempName)
        Me.Grb_SelectLocation.Controls.Add(Me.Label5)
        Me.Grb_SelectLocation.Controls.Add(Me.Rb_ExistingWorkbook)
        Me.Grb_SelectLocation.Controls.Add(Me.Rb_NewWorkbook)
        Me.Grb_SelectLocation.Location = New System.Drawing.Point(6, 259)
        Me.Grb_SelectLocation.Name = "Grb_SelectLocation"
        Me.Grb_SelectLocation.Size = New System.Drawing.Size(383, 103)
        Me.Grb_SelectLocation.TabIndex = 55
        Me.Grb_SelectLocation.TabStop = False
        Me.Grb_SelectLocation.Text = "Save In :"
        '
        'Btn_SelectPath
        '
        Me.Btn_SelectPath.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_SelectPath.Location = New System.Drawing.Point(309, 47)
        Me.Btn_SelectPath.Name = "Btn_SelectPath"
        Me.Btn_SelectPath.Size = New System.Drawing.Size(71, 21)
        Me.Btn_SelectPath.TabIndex = 25
        Me.Btn_SelectPath.Text = "Select path"
        Me.Btn_SelectPath.UseVisualStyleBackColor = True
        '
        'Txt_ExistingLocation
        '
        Me.Txt_ExistingLocation.Location = New System.Drawing.Point(17, 47)
        Me.Txt_ExistingLocation.Name = "Txt_ExistingLocation"
        Me.Txt_ExistingLocation.Size = New System.Drawing.Size(289, 20)
        Me.Txt_ExistingLocation.TabIndex = 24
        '
        'Txt_TempName
        '
        Me.Txt_TempName.Location = New System.Drawing.Point(112, 74)
        Me.Txt_TempName.Name = "Txt_TempName"
        Me.Txt_TempName.Size = New System.Drawing.Size(194, 20)
        Me.Txt_TempName.TabIndex = 14
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(14, 74)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(91, 13)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "Workbook Name:"
        '
        'Rb_ExistingWorkbook
        '
        Me.Rb_ExistingWorkbook.AutoSize = True
        Me.Rb_ExistingWorkbook.Checked = True
        Me.Rb_ExistingWorkbook.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_ExistingWorkbook.Location = New System.Drawing.Point(52, 22)
        Me.Rb_ExistingWorkbook.Name = "Rb_ExistingWorkbook"
        Me.Rb_ExistingWorkbook.Size = New System.Drawing.Size(103, 17)
        Me.Rb_ExistingWorkbook.TabIndex = 8
        Me.Rb_ExistingWorkbook.TabStop = True
        Me.Rb_ExistingWorkbook.Text = "Default Location"
        Me.Rb_ExistingWorkbook.UseVisualStyleBackColor = True
        '
        'Rb_NewWorkbook
        '
        Me.Rb_NewWorkbook.AutoSize = True
        Me.Rb_NewWorkbook.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_NewWorkbook.Location = New System.Drawing.Point(210, 22)
        Me.Rb_NewWorkbook.Name = "Rb_NewWorkbook"
        Me.Rb_NewWorkbook.Size = New System.Drawing.Size(138, 17)
        Me.Rb_NewWorkbook.TabIndex = 9
        Me.Rb_NewWorkbook.Text = "User Specified Location"
        Me.Rb_NewWorkbook.UseVisualStyleBackColor = True
        '
        'ChkSelectAll
        '
        Me.ChkSelectAll.AutoSize = True
        Me.ChkSelectAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ChkSelectAll.Location = New System.Drawing.Point(23, 237)
        Me.ChkSelectAll.Name = "ChkSelectAll"
        Me.ChkSelectAll.Size = New System.Drawing.Size(70, 17)
        Me.ChkSelectAll.TabIndex = 54
        Me.ChkSelectAll.Text = "Select &All"
        Me.ChkSelectAll.UseVisualStyleBackColor = True
        '
        'lblAvailableFields
        '
        Me.lblAvailableFields.AutoSize = True
        Me.lblAvailableFields.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblAvailableFields.Location = New System.Drawing.Point(20, 10)
        Me.lblAvailableFields.Name = "lblAvailableFields"
        Me.lblAvailableFields.Size = New System.Drawing.Size(73, 13)
        Me.lblAvailableFields.TabIndex = 52
        Me.lblAvailableFields.Text = "&Select Sheets"
        '
        'lstAvlSheets
        '
        Me.lstAvlSheets.CheckOnClick = True
        Me.lstAvlSheets.FormattingEnabled = True
        Me.lstAvlSheets.Location = New System.Drawing.Point(23, 32)
        Me.lstAvlSheets.Name = "lstAvlSheets"
        Me.lstAvlSheets.Size = New System.Drawing.Size(354, 199)
        Me.lstAvlSheets.TabIndex = 53
        '
        'TLP_LastRow
        '
        Me.TLP_LastRow.ColumnCount = 4
        Me.TLP_LastRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TLP_LastRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLP_LastRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TLP_LastRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TLP_LastRow.Controls.Add(Me.Btn_QuickTip, 0, 0)
        Me.TLP_LastRow.Controls.Add(Me.Btn_OK, 2, 0)
        Me.TLP_LastRow.Controls.Add(Me.Btn_Cancel, 3, 0)
        Me.TLP_LastRow.Controls.Add(Me.Btn_Help, 0, 0)
        Me.TLP_LastRow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TLP_LastRow.Location = New System.Drawing.Point(3, 405)
        Me.TLP_LastRow.Name = "TLP_LastRow"
        Me.TLP_LastRow.RowCount = 1
        Me.TLP_LastRow.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLP_LastRow.Size = New System.Drawing.Size(403, 38)
        Me.TLP_LastRow.TabIndex = 6
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(83, 3)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 32)
        Me.Btn_QuickTip.TabIndex = 21
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Btn_OK
        '
        Me.Btn_OK.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_OK.Location = New System.Drawing.Point(246, 3)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(74, 32)
        Me.Btn_OK.TabIndex = 0
        Me.Btn_OK.Text = "&OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Btn_Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_Cancel.Location = New System.Drawing.Point(326, 3)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(74, 32)
        Me.Btn_Cancel.TabIndex = 1
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_Help
        '
        Me.Btn_Help.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_Help.Location = New System.Drawing.Point(3, 3)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(74, 32)
        Me.Btn_Help.TabIndex = 2
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Frm_MergeWorksheets
        '
        Me.AcceptButton = Me.Btn_OK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Btn_Cancel
        Me.ClientSize = New System.Drawing.Size(409, 446)
        Me.Controls.Add(Me.TLP_Main)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_MergeWorksheets"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Merge Worksheets"
        Me.TLP_Main.ResumeLayout(False)
        Me.tab_PrintSetup.ResumeLayout(False)
        Me.PrintSetup.ResumeLayout(False)
        Me.PrintSetup.PerformLayout()
        Me.Grb_SelectLocation.ResumeLayout(False)
        Me.Grb_SelectLocation.PerformLayout()
        Me.TLP_LastRow.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TLP_Main As TableLayoutPanel
    Friend WithEvents tab_PrintSetup As CustomTabControl
    Friend WithEvents PrintSetup As TabPage
    Friend WithEvents ChkSelectAll As CheckBox
    Friend WithEvents lblAvailableFields As Label
    ''' <summary>
    ''' CheckOnClick is set, so a single click toggles a sheet's tick.
    ''' </summary>
    Friend WithEvents lstAvlSheets As CheckedListBox
    ''' <summary>
    ''' Three columns are fixed at 80 pixels, and the stretching column keeps OK and Cancel at the
    ''' right.
    ''' </summary>
    Friend WithEvents TLP_LastRow As TableLayoutPanel
    ''' <summary>
    ''' Enter triggers this button as the AcceptButton, but it sets no DialogResult, so that
    ''' property alone does not close the dialog.
    ''' </summary>
    Friend WithEvents Btn_OK As Button
    Friend WithEvents Btn_Cancel As Button
    Friend WithEvents Btn_Help As Button
    Friend WithEvents Btn_QuickTip As Button
    Friend WithEvents Grb_SelectLocation As GroupBox
    Friend WithEvents Btn_SelectPath As Button
    Friend WithEvents Txt_ExistingLocation As TextBox
    Friend WithEvents Txt_TempName As TextBox
    Friend WithEvents Label5 As Label
    ''' <summary>
    ''' This is the "Default Location" option and starts checked; Rb_NewWorkbook is "User Specified
    ''' Location".
    ''' </summary>
    Friend WithEvents Rb_ExistingWorkbook As RadioButton
    Friend WithEvents Rb_NewWorkbook As RadioButton
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
End Class
