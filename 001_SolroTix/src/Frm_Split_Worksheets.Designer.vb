<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Split_Worksheets
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Split_Worksheets))
        Me.TLP_Main = New System.Windows.Forms.TableLayoutPanel()
        Me.tab_PrintSetup = New System.Windows.Forms.CustomTabControl()
        Me.PrintSetup = New System.Windows.Forms.TabPage()
        Me.Btn_SelectPath = New System.Windows.Forms.Button()
        Me.Txt_ExistingLocation = New System.Windows.Forms.TextBox()
        Me.Txt_TempName = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ChkSelectAll = New System.Windows.Forms.CheckBox()
        Me.lblAvailableFields = New System.Windows.Forms.Label()
        Me.lstAvlSheets = New System.Windows.Forms.CheckedListBox()
        Me.TLP_LastRow = New System.Windows.Forms.TableLayoutPanel()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.TLP_Main.SuspendLayout()
        Me.tab_PrintSetup.SuspendLayout()
        Me.PrintSetup.SuspendLayout()
        Me.TLP_LastRow.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TLP_Main.Size = New System.Drawing.Size(379, 402)
        Me.TLP_Main.TabIndex = 4
        '
        'tab_PrintSetup
        '
        Me.tab_PrintSetup.Controls.Add(Me.PrintSetup)
        Me.tab_PrintSetup.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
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
        Me.tab_PrintSetup.Size = New System.Drawing.Size(373, 352)
        Me.tab_PrintSetup.TabIndex = 5
        '
        'PrintSetup
        '
        Me.PrintSetup.AccessibleName = "tabCtrlTotalOn"
        Me.PrintSetup.BackColor = System.Drawing.SystemColors.Control
        Me.PrintSetup.Controls.Add(Me.Btn_SelectPath)
        Me.PrintSetup.Controls.Add(Me.Txt_ExistingLocation)
        Me.PrintSetup.Controls.Add(Me.Txt_TempName)
        Me.PrintSetup.Controls.Add(Me.Label3)
        Me.PrintSetup.Controls.Add(Me.ChkSelectAll)
        Me.PrintSetup.Controls.Add(Me.lblAvailableFields)
        Me.PrintSetup.Controls.Add(Me.lstAvlSheets)
        Me.PrintSetup.Location = New System.Drawing.Point(4, 27)
        Me.PrintSetup.Name = "PrintSetup"
        Me.PrintSetup.Padding = New System.Windows.Forms.Padding(3)
        Me.PrintSetup.Size = New System.Drawing.Size(365, 321)
        Me.PrintSetup.TabIndex = 0
        Me.PrintSetup.Text = "Input"
        '
        'Btn_SelectPath
        '
        Me.Btn_SelectPath.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_SelectPath.Location = New System.Drawing.Point(284, 264)
        Me.Btn_SelectPath.Name = "Btn_SelectPath"
        Me.Btn_SelectPath.Size = New System.Drawing.Size(71, 21)
        Me.Btn_SelectPath.TabIndex = 58
        Me.Btn_SelectPath.Text = "Select path"
        Me.Btn_SelectPath.UseVisualStyleBackColor = True
        '
        'Txt_ExistingLocation
        '
        Me.Txt_ExistingLocation.Enabled = False
        Me.Txt_ExistingLocation.Location = New System.Drawing.Point(23, 264)
        Me.Txt_ExistingLocation.Name = "Txt_ExistingLocation"
        Me.Txt_ExistingLocation.Size = New System.Drawing.Size(255, 20)
        Me.Txt_ExistingLocation.TabIndex = 57
        '
        'Txt_TempName
        '
        Me.Txt_TempName.Location = New System.Drawing.Point(117, 291)
        Me.Txt_TempName.Name = "Txt_TempName"
        Me.Txt_TempName.Size = New System.Drawing.Size(161, 20)
        Me.Txt_TempName.TabIndex = 55
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(20, 291)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(91, 13)
        Me.Label3.TabIndex = 56
        Me.Label3.Text = "Workbook Name:"
        '
        'ChkSelectAll
        '
        Me.ChkSelectAll.AutoSize = True
        Me.ChkSelectAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ChkSelectAll.Location = New System.Drawing.Point(23, 241)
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
        Me.lstAvlSheets.Location = New System.Drawing.Point(23, 36)
        Me.lstAvlSheets.Name = "lstAvlSheets"
        Me.lstAvlSheets.Size = New System.Drawing.Size(329, 199)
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
        Me.TLP_LastRow.Location = New System.Drawing.Point(3, 361)
        Me.TLP_LastRow.Name = "TLP_LastRow"
        Me.TLP_LastRow.RowCount = 1
        Me.TLP_LastRow.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLP_LastRow.Size = New System.Drawing.Size(373, 38)
        Me.TLP_LastRow.TabIndex = 6
        '
        'Btn_OK
        '
        Me.Btn_OK.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_OK.Location = New System.Drawing.Point(216, 3)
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
        Me.Btn_Cancel.Location = New System.Drawing.Point(296, 3)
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
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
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
        'Frm_Split_Worksheets
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(379, 402)
        Me.Controls.Add(Me.TLP_Main)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_Split_Worksheets"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Split Workbook"
        Me.TLP_Main.ResumeLayout(False)
        Me.tab_PrintSetup.ResumeLayout(False)
        Me.PrintSetup.ResumeLayout(False)
        Me.PrintSetup.PerformLayout()
        Me.TLP_LastRow.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TLP_Main As TableLayoutPanel
    Friend WithEvents tab_PrintSetup As CustomTabControl
    Friend WithEvents PrintSetup As TabPage
    Friend WithEvents ChkSelectAll As CheckBox
    Friend WithEvents lblAvailableFields As Label
    Friend WithEvents lstAvlSheets As CheckedListBox
    Friend WithEvents TLP_LastRow As TableLayoutPanel
    Friend WithEvents Btn_OK As Button
    Friend WithEvents Btn_Cancel As Button
    Friend WithEvents Btn_Help As Button
    Friend WithEvents Btn_SelectPath As Button
    Friend WithEvents Txt_ExistingLocation As TextBox
    Friend WithEvents Txt_TempName As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
    Friend WithEvents ErrorProvider1 As ErrorProvider
    Friend WithEvents Btn_QuickTip As Button
End Class
