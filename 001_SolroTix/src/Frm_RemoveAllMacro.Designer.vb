<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_RemoveAllMacro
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_RemoveAllMacro))
        Me.Grp_SelectCurrencyType = New System.Windows.Forms.GroupBox()
        Me.Rb_NewWB = New System.Windows.Forms.RadioButton()
        Me.Rb_Replace = New System.Windows.Forms.RadioButton()
        Me.Grp_WorkbookSelection = New System.Windows.Forms.GroupBox()
        Me.Rb_ActiveWB = New System.Windows.Forms.RadioButton()
        Me.Rb_MultipleWB = New System.Windows.Forms.RadioButton()
        Me.Grp_Multiple = New System.Windows.Forms.GroupBox()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Chlb_SelectWB = New System.Windows.Forms.CheckedListBox()
        Me.Grp_SaveLocation = New System.Windows.Forms.GroupBox()
        Me.Btn_SelectPath = New System.Windows.Forms.Button()
        Me.Txt_ExistingLocation = New System.Windows.Forms.TextBox()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Grp_SelectCurrencyType.SuspendLayout()
        Me.Grp_WorkbookSelection.SuspendLayout()
        Me.Grp_Multiple.SuspendLayout()
        Me.Grp_SaveLocation.SuspendLayout()
        Me.SuspendLayout()
        '
        'Grp_SelectCurrencyType
        '
        Me.Grp_SelectCurrencyType.Controls.Add(Me.Rb_NewWB)
        Me.Grp_SelectCurrencyType.Controls.Add(Me.Label8)
        Me.Grp_SelectCurrencyType.Controls.Add(Me.Rb_Replace)
        Me.Grp_SelectCurrencyType.Location = New System.Drawing.Point(5, 255)
        Me.Grp_SelectCurrencyType.Name = "Grp_SelectCurrencyType"
        Me.Grp_SelectCurrencyType.Size = New System.Drawing.Size(355, 45)
        Me.Grp_SelectCurrencyType.TabIndex = 108
        Me.Grp_SelectCurrencyType.TabStop = False
        Me.Grp_SelectCurrencyType.Text = "Remove Macro In Workbook :"
        '
        'Rb_NewWB
        '
        Me.Rb_NewWB.AutoSize = True
        Me.Rb_NewWB.Checked = True
        Me.Rb_NewWB.Location = New System.Drawing.Point(95, 19)
        Me.Rb_NewWB.Name = "Rb_NewWB"
        Me.Rb_NewWB.Size = New System.Drawing.Size(81, 17)
        Me.Rb_NewWB.TabIndex = 1
        Me.Rb_NewWB.TabStop = True
        Me.Rb_NewWB.Text = "Create New"
        Me.Rb_NewWB.UseVisualStyleBackColor = True
        '
        'Rb_Replace
        '
        Me.Rb_Replace.AutoSize = True
        Me.Rb_Replace.Location = New System.Drawing.Point(203, 19)
        Me.Rb_Replace.Name = "Rb_Replace"
        Me.Rb_Replace.Size = New System.Drawing.Size(61, 17)
        Me.Rb_Replace.TabIndex = 0
        Me.Rb_Replace.Text = "Existing"
        Me.Rb_Replace.UseVisualStyleBackColor = True
        '
        'Grp_WorkbookSelection
        '
        Me.Grp_WorkbookSelection.Controls.Add(Me.Label2)
        Me.Grp_WorkbookSelection.Controls.Add(Me.Rb_ActiveWB)
        Me.Grp_WorkbookSelection.Controls.Add(Me.Rb_MultipleWB)
        Me.Grp_WorkbookSelection.Location = New System.Drawing.Point(4, 8)
        Me.Grp_WorkbookSelection.Name = "Grp_WorkbookSelection"
        Me.Grp_WorkbookSelection.Size = New System.Drawing.Size(355, 45)
        Me.Grp_WorkbookSelection.TabIndex = 109
        Me.Grp_WorkbookSelection.TabStop = False
        Me.Grp_WorkbookSelection.Text = "Select Workbook :"
        '
        'Rb_ActiveWB
        '
        Me.Rb_ActiveWB.AutoSize = True
        Me.Rb_ActiveWB.Checked = True
        Me.Rb_ActiveWB.Location = New System.Drawing.Point(96, 19)
        Me.Rb_ActiveWB.Name = "Rb_ActiveWB"
        Me.Rb_ActiveWB.Size = New System.Drawing.Size(55, 17)
        Me.Rb_ActiveWB.TabIndex = 1
        Me.Rb_ActiveWB.TabStop = True
        Me.Rb_ActiveWB.Text = "Active"
        Me.Rb_ActiveWB.UseVisualStyleBackColor = True
        '
        'Rb_MultipleWB
        '
        Me.Rb_MultipleWB.AutoSize = True
        Me.Rb_MultipleWB.Location = New System.Drawing.Point(204, 19)
        Me.Rb_MultipleWB.Name = "Rb_MultipleWB"
        Me.Rb_MultipleWB.Size = New System.Drawing.Size(61, 17)
        Me.Rb_MultipleWB.TabIndex = 0
        Me.Rb_MultipleWB.Text = "Multiple"
        Me.Rb_MultipleWB.UseVisualStyleBackColor = True
        '
        'Grp_Multiple
        '
        Me.Grp_Multiple.Controls.Add(Me.Label1)
        Me.Grp_Multiple.Controls.Add(Me.Chk_SelectAll)
        Me.Grp_Multiple.Controls.Add(Me.Chlb_SelectWB)
        Me.Grp_Multiple.Location = New System.Drawing.Point(4, 59)
        Me.Grp_Multiple.Name = "Grp_Multiple"
        Me.Grp_Multiple.Size = New System.Drawing.Size(355, 190)
        Me.Grp_Multiple.TabIndex = 110
        Me.Grp_Multiple.TabStop = False
        Me.Grp_Multiple.Text = "Select Workbook :"
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.Location = New System.Drawing.Point(96, 168)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll.TabIndex = 1
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'Chlb_SelectWB
        '
        Me.Chlb_SelectWB.CheckOnClick = True
        Me.Chlb_SelectWB.FormattingEnabled = True
        Me.Chlb_SelectWB.Location = New System.Drawing.Point(96, 25)
        Me.Chlb_SelectWB.Name = "Chlb_SelectWB"
        Me.Chlb_SelectWB.Size = New System.Drawing.Size(237, 139)
        Me.Chlb_SelectWB.TabIndex = 0
        '
        'Grp_SaveLocation
        '
        Me.Grp_SaveLocation.Controls.Add(Me.Label9)
        Me.Grp_SaveLocation.Controls.Add(Me.Btn_SelectPath)
        Me.Grp_SaveLocation.Controls.Add(Me.Txt_ExistingLocation)
        Me.Grp_SaveLocation.Location = New System.Drawing.Point(4, 306)
        Me.Grp_SaveLocation.Name = "Grp_SaveLocation"
        Me.Grp_SaveLocation.Size = New System.Drawing.Size(355, 70)
        Me.Grp_SaveLocation.TabIndex = 112
        Me.Grp_SaveLocation.TabStop = False
        Me.Grp_SaveLocation.Text = "Save Location :"
        '
        'Btn_SelectPath
        '
        Me.Btn_SelectPath.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_SelectPath.Location = New System.Drawing.Point(262, 44)
        Me.Btn_SelectPath.Name = "Btn_SelectPath"
        Me.Btn_SelectPath.Size = New System.Drawing.Size(71, 21)
        Me.Btn_SelectPath.TabIndex = 27
        Me.Btn_SelectPath.Text = "Select path"
        Me.Btn_SelectPath.UseVisualStyleBackColor = True
        '
        'Txt_ExistingLocation
        '
        Me.Txt_ExistingLocation.Location = New System.Drawing.Point(23, 19)
        Me.Txt_ExistingLocation.Name = "Txt_ExistingLocation"
        Me.Txt_ExistingLocation.Size = New System.Drawing.Size(310, 20)
        Me.Txt_ExistingLocation.TabIndex = 26
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(295, 379)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(65, 23)
        Me.Btn_Cancel.TabIndex = 114
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_OK
        '
        Me.Btn_OK.Location = New System.Drawing.Point(224, 379)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(65, 23)
        Me.Btn_OK.TabIndex = 113
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(75, 379)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(65, 23)
        Me.Btn_QuickTip.TabIndex = 116
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(4, 379)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(65, 23)
        Me.Btn_Help.TabIndex = 115
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(19, 21)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(47, 13)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "STEP 3:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(20, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 13)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "STEP 2:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(20, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "STEP 1:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(20, 45)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(76, 13)
        Me.Label9.TabIndex = 39
        Me.Label9.Text = "(CUSTOMIZE)"
        '
        'Frm_RemoveAllMacro
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(364, 406)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.Grp_SaveLocation)
        Me.Controls.Add(Me.Grp_WorkbookSelection)
        Me.Controls.Add(Me.Grp_SelectCurrencyType)
        Me.Controls.Add(Me.Grp_Multiple)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_RemoveAllMacro"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Remove All Macro"
        Me.Grp_SelectCurrencyType.ResumeLayout(False)
        Me.Grp_SelectCurrencyType.PerformLayout()
        Me.Grp_WorkbookSelection.ResumeLayout(False)
        Me.Grp_WorkbookSelection.PerformLayout()
        Me.Grp_Multiple.ResumeLayout(False)
        Me.Grp_Multiple.PerformLayout()
        Me.Grp_SaveLocation.ResumeLayout(False)
        Me.Grp_SaveLocation.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Grp_SelectCurrencyType As System.Windows.Forms.GroupBox
    Friend WithEvents Grp_WorkbookSelection As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_ActiveWB As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_MultipleWB As System.Windows.Forms.RadioButton
    Friend WithEvents Grp_Multiple As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Chlb_SelectWB As System.Windows.Forms.CheckedListBox
    Friend WithEvents Rb_NewWB As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Replace As System.Windows.Forms.RadioButton
    Friend WithEvents Grp_SaveLocation As System.Windows.Forms.GroupBox
    Friend WithEvents Btn_SelectPath As System.Windows.Forms.Button
    Friend WithEvents Txt_ExistingLocation As System.Windows.Forms.TextBox
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
End Class
