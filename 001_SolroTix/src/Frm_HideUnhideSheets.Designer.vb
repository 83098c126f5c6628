<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_HideUnhideSheets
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_HideUnhideSheets))
        Me.TLP_Main = New System.Windows.Forms.TableLayoutPanel()
        Me.TabControl1 = New System.Windows.Forms.CustomTabControl()
        Me.Input_Hide = New System.Windows.Forms.TabPage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Chk_SelectAllHide = New System.Windows.Forms.CheckBox()
        Me.Clb_HideSheet = New System.Windows.Forms.CheckedListBox()
        Me.Input_VeryHide = New System.Windows.Forms.TabPage()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Chk_SelectAllVeryHide = New System.Windows.Forms.CheckBox()
        Me.Clb_VeryHideSheet = New System.Windows.Forms.CheckedListBox()
        Me.Input_Unhide = New System.Windows.Forms.TabPage()
        Me.Chk_SelectAllUnHide = New System.Windows.Forms.CheckBox()
        Me.Lbl_UnhideTitle = New System.Windows.Forms.Label()
        Me.Clb_UnHideSheet = New System.Windows.Forms.CheckedListBox()
        Me.Input_VeryUnHide = New System.Windows.Forms.TabPage()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Chk_SelectAllVeryUnHide = New System.Windows.Forms.CheckBox()
        Me.Clb_VeryUnHideSheet = New System.Windows.Forms.CheckedListBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_Veryhide = New System.Windows.Forms.Button()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.TLP_Main.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.Input_Hide.SuspendLayout()
        Me.Input_VeryHide.SuspendLayout()
        Me.Input_Unhide.SuspendLayout()
        Me.Input_VeryUnHide.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TLP_Main
        '
        Me.TLP_Main.ColumnCount = 1
        Me.TLP_Main.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLP_Main.Controls.Add(Me.TabControl1, 0, 0)
        Me.TLP_Main.Controls.Add(Me.TableLayoutPanel1, 0, 1)
        Me.TLP_Main.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TLP_Main.Location = New System.Drawing.Point(0, 0)
        Me.TLP_Main.Name = "TLP_Main"
        Me.TLP_Main.RowCount = 2
        Me.TLP_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLP_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 46.0!))
        Me.TLP_Main.Size = New System.Drawing.Size(470, 373)
        Me.TLP_Main.TabIndex = 0
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.Input_Hide)
        Me.TabControl1.Controls.Add(Me.Input_VeryHide)
        Me.TabControl1.Controls.Add(Me.Input_Unhide)
        Me.TabControl1.Controls.Add(Me.Input_VeryUnHide)
        Me.TabControl1.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
        Me.TabControl1.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.TabControl1.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.TabControl1.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.TabControl1.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.TabControl1.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.TabControl1.DisplayStyleProvider.FocusTrack = False
        Me.TabControl1.DisplayStyleProvider.HotTrack = True
        Me.TabControl1.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.TabControl1.DisplayStyleProvider.Opacity = 1!
        Me.TabControl1.DisplayStyleProvider.Overlap = 16
        Me.TabControl1.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.TabControl1.DisplayStyleProvider.Radius = 30
        Me.TabControl1.DisplayStyleProvider.ShowTabCloser = False
        Me.TabControl1.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.TabControl1.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.TabControl1.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.HotTrack = True
        Me.TabControl1.Location = New System.Drawing.Point(3, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(464, 321)
        Me.TabControl1.TabIndex = 5
        '
        'Input_Hide
        '
        Me.Input_Hide.AccessibleName = "tabCtrlClassifyInput"
        Me.Input_Hide.BackColor = System.Drawing.SystemColors.Control
        Me.Input_Hide.Controls.Add(Me.Label1)
        Me.Input_Hide.Controls.Add(Me.Chk_SelectAllHide)
        Me.Input_Hide.Controls.Add(Me.Clb_HideSheet)
        Me.Input_Hide.Location = New System.Drawing.Point(4, 27)
        Me.Input_Hide.Name = "Input_Hide"
        Me.Input_Hide.Padding = New System.Windows.Forms.Padding(3)
        Me.Input_Hide.Size = New System.Drawing.Size(456, 290)
        Me.Input_Hide.TabIndex = 0
        Me.Input_Hide.Text = "Hide / Veryhide"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(130, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Select the sheets to hide :"
        '
        'Chk_SelectAllHide
        '
        Me.Chk_SelectAllHide.AutoSize = True
        Me.Chk_SelectAllHide.Location = New System.Drawing.Point(9, 264)
        Me.Chk_SelectAllHide.Name = "Chk_SelectAllHide"
        Me.Chk_SelectAllHide.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAllHide.TabIndex = 4
        Me.Chk_SelectAllHide.Text = "Select All"
        Me.Chk_SelectAllHide.UseVisualStyleBackColor = True
        '
        'Clb_HideSheet
        '
        Me.Clb_HideSheet.CheckOnClick = True
        Me.Clb_HideSheet.FormattingEnabled = True
        Me.Clb_HideSheet.Location = New System.Drawing.Point(12, 38)
        Me.Clb_HideSheet.Name = "Clb_HideSheet"
        Me.Clb_HideSheet.Size = New System.Drawing.Size(430, 214)
        Me.Clb_HideSheet.TabIndex = 0
        '
        'Input_VeryHide
        '
        Me.Input_VeryHide.BackColor = System.Drawing.SystemColors.Control
        Me.Input_VeryHide.Controls.Add(Me.Label4)
        Me.Input_VeryHide.Controls.Add(Me.Label2)
        Me.Input_VeryHide.Controls.Add(Me.Chk_SelectAllVeryHide)
        Me.Input_VeryHide.Controls.Add(Me.Clb_VeryHideSheet)
        Me.Input_VeryHide.Location = New System.Drawing.Point(4, 27)
        Me.Input_VeryHide.Name = "Input_VeryHide"
        Me.Input_VeryHide.Size = New System.Drawing.Size(456, 290)
        Me.Input_VeryHide.TabIndex = 3
        Me.Input_VeryHide.Text = "Very Hide"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 14)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(153, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Select the sheets to very hide :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(0, 13)
        Me.Label2.TabIndex = 6
        '
        'Chk_SelectAllVeryHide
        '
        Me.Chk_SelectAllVeryHide.AutoSize = True
        Me.Chk_SelectAllVeryHide.Location = New System.Drawing.Point(9, 265)
        Me.Chk_SelectAllVeryHide.Name = "Chk_SelectAllVeryHide"
        Me.Chk_SelectAllVeryHide.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAllVeryHide.TabIndex = 7
        Me.Chk_SelectAllVeryHide.Text = "Select All"
        Me.Chk_SelectAllVeryHide.UseVisualStyleBackColor = True
        '
        'Clb_VeryHideSheet
        '
        Me.Clb_VeryHideSheet.CheckOnClick = True
        Me.Clb_VeryHideSheet.FormattingEnabled = True
        Me.Clb_VeryHideSheet.Location = New System.Drawing.Point(13, 38)
        Me.Clb_VeryHideSheet.Name = "Clb_VeryHideSheet"
        Me.Clb_VeryHideSheet.Size = New System.Drawing.Size(430, 214)
        Me.Clb_VeryHideSheet.TabIndex = 5
        '
        'Input_Unhide
        '
        Me.Input_Unhide.BackColor = System.Drawing.SystemColors.Control
        Me.Input_Unhide.Controls.Add(Me.Chk_SelectAllUnHide)
        Me.Input_Unhide.Controls.Add(Me.Lbl_UnhideTitle)
        Me.Input_Unhide.Controls.Add(Me.Clb_UnHideSheet)
        Me.Input_Unhide.Location = New System.Drawing.Point(4, 27)
        Me.Input_Unhide.Name = "Input_Unhide"
        Me.Input_Unhide.Size = New System.Drawing.Size(456, 290)
        Me.Input_Unhide.TabIndex = 2
        Me.Input_Unhide.Text = "Unhide"
        '
        'Chk_SelectAllUnHide
        '
        Me.Chk_SelectAllUnHide.AutoSize = True
        Me.Chk_SelectAllUnHide.Location = New System.Drawing.Point(9, 261)
        Me.Chk_SelectAllUnHide.Name = "Chk_SelectAllUnHide"
        Me.Chk_SelectAllUnHide.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAllUnHide.TabIndex = 3
        Me.Chk_SelectAllUnHide.Text = "Select All"
        Me.Chk_SelectAllUnHide.UseVisualStyleBackColor = True
        '
        'Lbl_UnhideTitle
        '
        Me.Lbl_UnhideTitle.AutoSize = True
        Me.Lbl_UnhideTitle.Location = New System.Drawing.Point(9, 14)
        Me.Lbl_UnhideTitle.Name = "Lbl_UnhideTitle"
        Me.Lbl_UnhideTitle.Size = New System.Drawing.Size(142, 13)
        Me.Lbl_UnhideTitle.TabIndex = 2
        Me.Lbl_UnhideTitle.Text = "Select the sheets to unhide :"
        '
        'Clb_UnHideSheet
        '
        Me.Clb_UnHideSheet.CheckOnClick = True
        Me.Clb_UnHideSheet.FormattingEnabled = True
        Me.Clb_UnHideSheet.Location = New System.Drawing.Point(14, 38)
        Me.Clb_UnHideSheet.Name = "Clb_UnHideSheet"
        Me.Clb_UnHideSheet.Size = New System.Drawing.Size(430, 214)
        Me.Clb_UnHideSheet.TabIndex = 1
        '
        'Input_VeryUnHide
        '
        Me.Input_VeryUnHide.BackColor = System.Drawing.SystemColors.Control
        Me.Input_VeryUnHide.Controls.Add(Me.Label3)
        Me.Input_VeryUnHide.Controls.Add(Me.Chk_SelectAllVeryUnHide)
        Me.Input_VeryUnHide.Controls.Add(Me.Clb_VeryUnHideSheet)
        Me.Input_VeryUnHide.Location = New System.Drawing.Point(4, 27)
        Me.Input_VeryUnHide.Name = "Input_VeryUnHide"
        Me.Input_VeryUnHide.Size = New System.Drawing.Size(456, 290)
        Me.Input_VeryUnHide.TabIndex = 4
        Me.Input_VeryUnHide.Text = "Very Unhide"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(165, 13)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Select the sheets to very unhide :"
        '
        'Chk_SelectAllVeryUnHide
        '
        Me.Chk_SelectAllVeryUnHide.AutoSize = True
        Me.Chk_SelectAllVeryUnHide.Location = New System.Drawing.Point(9, 263)
        Me.Chk_SelectAllVeryUnHide.Name = "Chk_SelectAllVeryUnHide"
        Me.Chk_SelectAllVeryUnHide.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAllVeryUnHide.TabIndex = 10
        Me.Chk_SelectAllVeryUnHide.Text = "Select All"
        Me.Chk_SelectAllVeryUnHide.UseVisualStyleBackColor = True
        '
        'Clb_VeryUnHideSheet
        '
        Me.Clb_VeryUnHideSheet.CheckOnClick = True
        Me.Clb_VeryUnHideSheet.FormattingEnabled = True
        Me.Clb_VeryUnHideSheet.Location = New System.Drawing.Point(14, 34)
        Me.Clb_VeryUnHideSheet.Name = "Clb_VeryUnHideSheet"
        Me.Clb_VeryUnHideSheet.Size = New System.Drawing.Size(430, 214)
        Me.Clb_VeryUnHideSheet.TabIndex = 8
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 83.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 85.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 77.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Btn_QuickTip, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Btn_OK, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Btn_Help, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Btn_Cancel, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Btn_Veryhide, 2, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 330)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(464, 40)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Btn_OK
        '
        Me.Btn_OK.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_OK.Location = New System.Drawing.Point(305, 3)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(79, 34)
        Me.Btn_OK.TabIndex = 0
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'Btn_Help
        '
        Me.Btn_Help.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_Help.Location = New System.Drawing.Point(3, 3)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(74, 34)
        Me.Btn_Help.TabIndex = 2
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_Cancel.Location = New System.Drawing.Point(390, 3)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(71, 34)
        Me.Btn_Cancel.TabIndex = 3
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_Veryhide
        '
        Me.Btn_Veryhide.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_Veryhide.Location = New System.Drawing.Point(222, 3)
        Me.Btn_Veryhide.Name = "Btn_Veryhide"
        Me.Btn_Veryhide.Size = New System.Drawing.Size(77, 34)
        Me.Btn_Veryhide.TabIndex = 4
        Me.Btn_Veryhide.Text = "Veryhide"
        Me.Btn_Veryhide.UseVisualStyleBackColor = True
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(83, 3)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 34)
        Me.Btn_QuickTip.TabIndex = 21
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_HideUnhideSheets
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(470, 373)
        Me.Controls.Add(Me.TLP_Main)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_HideUnhideSheets"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Hide / Unhide Sheets"
        Me.TLP_Main.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.Input_Hide.ResumeLayout(False)
        Me.Input_Hide.PerformLayout()
        Me.Input_VeryHide.ResumeLayout(False)
        Me.Input_VeryHide.PerformLayout()
        Me.Input_Unhide.ResumeLayout(False)
        Me.Input_Unhide.PerformLayout()
        Me.Input_VeryUnHide.ResumeLayout(False)
        Me.Input_VeryUnHide.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TLP_Main As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.CustomTabControl
    Friend WithEvents Input_Hide As System.Windows.Forms.TabPage
    Friend WithEvents Input_Unhide As System.Windows.Forms.TabPage
    Friend WithEvents Clb_HideSheet As System.Windows.Forms.CheckedListBox
    Friend WithEvents Clb_UnHideSheet As System.Windows.Forms.CheckedListBox
    Friend WithEvents Lbl_UnhideTitle As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Chk_SelectAllHide As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_SelectAllUnHide As System.Windows.Forms.CheckBox
    Friend WithEvents Input_VeryUnHide As System.Windows.Forms.TabPage
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Chk_SelectAllVeryUnHide As System.Windows.Forms.CheckBox
    Friend WithEvents Clb_VeryUnHideSheet As System.Windows.Forms.CheckedListBox
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Input_VeryHide As System.Windows.Forms.TabPage
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Chk_SelectAllVeryHide As System.Windows.Forms.CheckBox
    Friend WithEvents Clb_VeryHideSheet As System.Windows.Forms.CheckedListBox
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Btn_Veryhide As System.Windows.Forms.Button
    Friend WithEvents Btn_QuickTip As Button
End Class
