<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_CompareFile_ResultOptions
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_CompareFile_ResultOptions))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Chk_Avl_In_Primary = New System.Windows.Forms.CheckBox()
        Me.Chk_Avl_In_Secondary = New System.Windows.Forms.CheckBox()
        Me.Chk_Inc_Pri_Dec_Sec = New System.Windows.Forms.CheckBox()
        Me.Chk_Inc_Sec_Dec_Pri = New System.Windows.Forms.CheckBox()
        Me.Chk_No_Pri_Sec = New System.Windows.Forms.CheckBox()
        Me.Chk_Consolidate_Comp = New System.Windows.Forms.CheckBox()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Btn_Ok = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Grb_SelectLocation = New System.Windows.Forms.GroupBox()
        Me.Btn_SelectPath = New System.Windows.Forms.Button()
        Me.Txt_ExistingLocation = New System.Windows.Forms.TextBox()
        Me.Txt_TempName = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Rb_ExistingWorkbook = New System.Windows.Forms.RadioButton()
        Me.Rb_NewWorkbook = New System.Windows.Forms.RadioButton()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Chk_IndexSheet = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.Grb_SelectLocation.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Chk_Avl_In_Primary)
        Me.GroupBox1.Controls.Add(Me.Chk_Avl_In_Secondary)
        Me.GroupBox1.Controls.Add(Me.Chk_Inc_Pri_Dec_Sec)
        Me.GroupBox1.Controls.Add(Me.Chk_Inc_Sec_Dec_Pri)
        Me.GroupBox1.Controls.Add(Me.Chk_No_Pri_Sec)
        Me.GroupBox1.Controls.Add(Me.Chk_Consolidate_Comp)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(521, 109)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Result Options :"
        '
        'Chk_Avl_In_Primary
        '
        Me.Chk_Avl_In_Primary.AutoSize = True
        Me.Chk_Avl_In_Primary.Location = New System.Drawing.Point(32, 28)
        Me.Chk_Avl_In_Primary.Name = "Chk_Avl_In_Primary"
        Me.Chk_Avl_In_Primary.Size = New System.Drawing.Size(200, 17)
        Me.Chk_Avl_In_Primary.TabIndex = 1
        Me.Chk_Avl_In_Primary.Text = "Available in Primary not in Secondary"
        Me.Chk_Avl_In_Primary.UseVisualStyleBackColor = True
        '
        'Chk_Avl_In_Secondary
        '
        Me.Chk_Avl_In_Secondary.AutoSize = True
        Me.Chk_Avl_In_Secondary.Location = New System.Drawing.Point(274, 28)
        Me.Chk_Avl_In_Secondary.Name = "Chk_Avl_In_Secondary"
        Me.Chk_Avl_In_Secondary.Size = New System.Drawing.Size(200, 17)
        Me.Chk_Avl_In_Secondary.TabIndex = 2
        Me.Chk_Avl_In_Secondary.Text = "Available in Secondary" & ChrW(160) & "not in Primary"
        Me.Chk_Avl_In_Secondary.UseVisualStyleBackColor = True
        '
        'Chk_Inc_Pri_Dec_Sec
        '
        Me.Chk_Inc_Pri_Dec_Sec.AutoSize = True
        Me.Chk_Inc_Pri_Dec_Sec.Location = New System.Drawing.Point(32, 51)
        Me.Chk_Inc_Pri_Dec_Sec.Name = "Chk_Inc_Pri_Dec_Sec"
        Me.Chk_Inc_Pri_Dec_Sec.Size = New System.Drawing.Size(231, 17)
        Me.Chk_Inc_Pri_Dec_Sec.TabIndex = 3
        Me.Chk_Inc_Pri_Dec_Sec.Text = "Increase in Primary/Decrease in Secondary"
        Me.Chk_Inc_Pri_Dec_Sec.UseVisualStyleBackColor = True
        '
        'Chk_Inc_Sec_Dec_Pri
        '
        Me.Chk_Inc_Sec_Dec_Pri.AutoSize = True
        Me.Chk_Inc_Sec_Dec_Pri.Location = New System.Drawing.Point(274, 51)
        Me.Chk_Inc_Sec_Dec_Pri.Name = "Chk_Inc_Sec_Dec_Pri"
        Me.Chk_Inc_Sec_Dec_Pri.Size = New System.Drawing.Size(234, 17)
        Me.Chk_Inc_Sec_Dec_Pri.TabIndex = 4
        Me.Chk_Inc_Sec_Dec_Pri.Text = "Increase in Secondary/Decrease in  Primary"
        Me.Chk_Inc_Sec_Dec_Pri.UseVisualStyleBackColor = True
        '
        'Chk_No_Pri_Sec
        '
        Me.Chk_No_Pri_Sec.AutoSize = True
        Me.Chk_No_Pri_Sec.Location = New System.Drawing.Point(32, 74)
        Me.Chk_No_Pri_Sec.Name = "Chk_No_Pri_Sec"
        Me.Chk_No_Pri_Sec.Size = New System.Drawing.Size(216, 17)
        Me.Chk_No_Pri_Sec.TabIndex = 5
        Me.Chk_No_Pri_Sec.Text = "No change between Primary/Secondary"
        Me.Chk_No_Pri_Sec.UseVisualStyleBackColor = True
        '
        'Chk_Consolidate_Comp
        '
        Me.Chk_Consolidate_Comp.AutoSize = True
        Me.Chk_Consolidate_Comp.Location = New System.Drawing.Point(274, 74)
        Me.Chk_Consolidate_Comp.Name = "Chk_Consolidate_Comp"
        Me.Chk_Consolidate_Comp.Size = New System.Drawing.Size(171, 17)
        Me.Chk_Consolidate_Comp.TabIndex = 6
        Me.Chk_Consolidate_Comp.Text = "Consolidated list of comparison"
        Me.Chk_Consolidate_Comp.UseVisualStyleBackColor = True
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.Location = New System.Drawing.Point(39, 126)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll.TabIndex = 1
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'Btn_Ok
        '
        Me.Btn_Ok.Location = New System.Drawing.Point(372, 248)
        Me.Btn_Ok.Name = "Btn_Ok"
        Me.Btn_Ok.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Ok.TabIndex = 2
        Me.Btn_Ok.Text = "Ok"
        Me.Btn_Ok.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(453, 248)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Cancel.TabIndex = 3
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Grb_SelectLocation
        '
        Me.Grb_SelectLocation.Controls.Add(Me.Btn_SelectPath)
        Me.Grb_SelectLocation.Controls.Add(Me.Txt_ExistingLocation)
        Me.Grb_SelectLocation.Controls.Add(Me.Txt_TempName)
        Me.Grb_SelectLocation.Controls.Add(Me.Label3)
        Me.Grb_SelectLocation.Location = New System.Drawing.Point(7, 170)
        Me.Grb_SelectLocation.Name = "Grb_SelectLocation"
        Me.Grb_SelectLocation.Size = New System.Drawing.Size(521, 73)
        Me.Grb_SelectLocation.TabIndex = 24
        Me.Grb_SelectLocation.TabStop = False
        '
        'Btn_SelectPath
        '
        Me.Btn_SelectPath.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_SelectPath.Location = New System.Drawing.Point(437, 15)
        Me.Btn_SelectPath.Name = "Btn_SelectPath"
        Me.Btn_SelectPath.Size = New System.Drawing.Size(71, 21)
        Me.Btn_SelectPath.TabIndex = 25
        Me.Btn_SelectPath.Text = "Select path"
        Me.Btn_SelectPath.UseVisualStyleBackColor = True
        '
        'Txt_ExistingLocation
        '
        Me.Txt_ExistingLocation.Location = New System.Drawing.Point(128, 15)
        Me.Txt_ExistingLocation.Name = "Txt_ExistingLocation"
        Me.Txt_ExistingLocation.Size = New System.Drawing.Size(305, 20)
        Me.Txt_ExistingLocation.TabIndex = 24
        '
        'Txt_TempName
        '
        Me.Txt_TempName.Location = New System.Drawing.Point(222, 42)
        Me.Txt_TempName.Name = "Txt_TempName"
        Me.Txt_TempName.Size = New System.Drawing.Size(211, 20)
        Me.Txt_TempName.TabIndex = 14
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(125, 42)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(91, 13)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "Workbook Name:"
        '
        'Rb_ExistingWorkbook
        '
        Me.Rb_ExistingWorkbook.AutoSize = True
        Me.Rb_ExistingWorkbook.Checked = True
        Me.Rb_ExistingWorkbook.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_ExistingWorkbook.Location = New System.Drawing.Point(84, 147)
        Me.Rb_ExistingWorkbook.Name = "Rb_ExistingWorkbook"
        Me.Rb_ExistingWorkbook.Size = New System.Drawing.Size(114, 17)
        Me.Rb_ExistingWorkbook.TabIndex = 8
        Me.Rb_ExistingWorkbook.TabStop = True
        Me.Rb_ExistingWorkbook.Text = "Existing Workbook"
        Me.Rb_ExistingWorkbook.UseVisualStyleBackColor = True
        '
        'Rb_NewWorkbook
        '
        Me.Rb_NewWorkbook.AutoSize = True
        Me.Rb_NewWorkbook.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_NewWorkbook.Location = New System.Drawing.Point(229, 147)
        Me.Rb_NewWorkbook.Name = "Rb_NewWorkbook"
        Me.Rb_NewWorkbook.Size = New System.Drawing.Size(100, 17)
        Me.Rb_NewWorkbook.TabIndex = 9
        Me.Rb_NewWorkbook.Text = "New Workbook"
        Me.Rb_NewWorkbook.UseVisualStyleBackColor = True
        '
        'Chk_IndexSheet
        '
        Me.Chk_IndexSheet.AutoSize = True
        Me.Chk_IndexSheet.Checked = True
        Me.Chk_IndexSheet.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_IndexSheet.Location = New System.Drawing.Point(129, 126)
        Me.Chk_IndexSheet.Name = "Chk_IndexSheet"
        Me.Chk_IndexSheet.Size = New System.Drawing.Size(83, 17)
        Me.Chk_IndexSheet.TabIndex = 25
        Me.Chk_IndexSheet.Text = "Index Sheet"
        Me.Chk_IndexSheet.UseVisualStyleBackColor = True
        '
        'Frm_CompareFile_ResultOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(533, 276)
        Me.Controls.Add(Me.Chk_IndexSheet)
        Me.Controls.Add(Me.Grb_SelectLocation)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_Ok)
        Me.Controls.Add(Me.Chk_SelectAll)
        Me.Controls.Add(Me.Rb_NewWorkbook)
        Me.Controls.Add(Me.Rb_ExistingWorkbook)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_CompareFile_ResultOptions"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Result Options"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Grb_SelectLocation.ResumeLayout(False)
        Me.Grb_SelectLocation.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_Avl_In_Primary As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Avl_In_Secondary As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Inc_Pri_Dec_Sec As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Inc_Sec_Dec_Pri As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_No_Pri_Sec As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Consolidate_Comp As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Btn_Ok As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Grb_SelectLocation As System.Windows.Forms.GroupBox
    Friend WithEvents Btn_SelectPath As System.Windows.Forms.Button
    Friend WithEvents Txt_ExistingLocation As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TempName As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Rb_ExistingWorkbook As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_NewWorkbook As System.Windows.Forms.RadioButton
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Chk_IndexSheet As System.Windows.Forms.CheckBox
End Class
