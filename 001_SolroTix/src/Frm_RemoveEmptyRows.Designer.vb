<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_RemoveEmptyRows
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_RemoveEmptyRows))
        Me.Rb_EntireSheet = New System.Windows.Forms.RadioButton()
        Me.Rb_SelectedRange = New System.Windows.Forms.RadioButton()
        Me.Lbl_Title = New System.Windows.Forms.Label()
        Me.Lbl_From = New System.Windows.Forms.Label()
        Me.lbl_To = New System.Windows.Forms.Label()
        Me.NupFrom = New System.Windows.Forms.NumericUpDown()
        Me.NudTo = New System.Windows.Forms.NumericUpDown()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Rb_Worksheet = New System.Windows.Forms.RadioButton()
        Me.Rb_Workbook = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Chk_RemoveBlankRows = New System.Windows.Forms.CheckBox()
        Me.Chk_RemoveEmptyRows = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        CType(Me.NupFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NudTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Rb_EntireSheet
        '
        Me.Rb_EntireSheet.AutoSize = True
        Me.Rb_EntireSheet.Location = New System.Drawing.Point(86, 19)
        Me.Rb_EntireSheet.Name = "Rb_EntireSheet"
        Me.Rb_EntireSheet.Size = New System.Drawing.Size(81, 17)
        Me.Rb_EntireSheet.TabIndex = 0
        Me.Rb_EntireSheet.Text = "Entire sheet"
        Me.Rb_EntireSheet.UseVisualStyleBackColor = True
        '
        'Rb_SelectedRange
        '
        Me.Rb_SelectedRange.AutoSize = True
        Me.Rb_SelectedRange.Location = New System.Drawing.Point(205, 19)
        Me.Rb_SelectedRange.Name = "Rb_SelectedRange"
        Me.Rb_SelectedRange.Size = New System.Drawing.Size(127, 17)
        Me.Rb_SelectedRange.TabIndex = 1
        Me.Rb_SelectedRange.Text = "Selected Row Range"
        Me.Rb_SelectedRange.UseVisualStyleBackColor = True
        '
        'Lbl_Title
        '
        Me.Lbl_Title.AutoSize = True
        Me.Lbl_Title.Location = New System.Drawing.Point(14, 56)
        Me.Lbl_Title.Name = "Lbl_Title"
        Me.Lbl_Title.Size = New System.Drawing.Size(162, 13)
        Me.Lbl_Title.TabIndex = 2
        Me.Lbl_Title.Text = "Remove Empty Rows based on :"
        '
        'Lbl_From
        '
        Me.Lbl_From.AutoSize = True
        Me.Lbl_From.Location = New System.Drawing.Point(123, 56)
        Me.Lbl_From.Name = "Lbl_From"
        Me.Lbl_From.Size = New System.Drawing.Size(36, 13)
        Me.Lbl_From.TabIndex = 3
        Me.Lbl_From.Text = "From :"
        '
        'lbl_To
        '
        Me.lbl_To.AutoSize = True
        Me.lbl_To.Location = New System.Drawing.Point(123, 98)
        Me.lbl_To.Name = "lbl_To"
        Me.lbl_To.Size = New System.Drawing.Size(26, 13)
        Me.lbl_To.TabIndex = 4
        Me.lbl_To.Text = "To :"
        '
        'NupFrom
        '
        Me.NupFrom.Location = New System.Drawing.Point(165, 54)
        Me.NupFrom.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NupFrom.Name = "NupFrom"
        Me.NupFrom.Size = New System.Drawing.Size(105, 20)
        Me.NupFrom.TabIndex = 5
        Me.NupFrom.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'NudTo
        '
        Me.NudTo.Location = New System.Drawing.Point(165, 96)
        Me.NudTo.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NudTo.Name = "NudTo"
        Me.NudTo.Size = New System.Drawing.Size(105, 20)
        Me.NudTo.TabIndex = 6
        Me.NudTo.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(5, 342)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(75, 31)
        Me.Btn_Help.TabIndex = 7
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_OK
        '
        Me.Btn_OK.Location = New System.Drawing.Point(220, 342)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(75, 31)
        Me.Btn_OK.TabIndex = 8
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(301, 342)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 31)
        Me.Btn_Cancel.TabIndex = 9
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Rb_Worksheet)
        Me.GroupBox1.Controls.Add(Me.Rb_Workbook)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(371, 65)
        Me.GroupBox1.TabIndex = 10
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Sheet Option :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(18, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 13)
        Me.Label3.TabIndex = 43
        Me.Label3.Text = "STEP 1:"
        '
        'Rb_Worksheet
        '
        Me.Rb_Worksheet.AutoSize = True
        Me.Rb_Worksheet.Checked = True
        Me.Rb_Worksheet.Location = New System.Drawing.Point(87, 30)
        Me.Rb_Worksheet.Name = "Rb_Worksheet"
        Me.Rb_Worksheet.Size = New System.Drawing.Size(77, 17)
        Me.Rb_Worksheet.TabIndex = 11
        Me.Rb_Worksheet.TabStop = True
        Me.Rb_Worksheet.Text = "Worksheet"
        Me.Rb_Worksheet.UseVisualStyleBackColor = True
        '
        'Rb_Workbook
        '
        Me.Rb_Workbook.AutoSize = True
        Me.Rb_Workbook.Location = New System.Drawing.Point(206, 30)
        Me.Rb_Workbook.Name = "Rb_Workbook"
        Me.Rb_Workbook.Size = New System.Drawing.Size(75, 17)
        Me.Rb_Workbook.TabIndex = 12
        Me.Rb_Workbook.Text = "Workbook"
        Me.Rb_Workbook.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(32, 312)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(316, 13)
        Me.Label2.TabIndex = 28
        Me.Label2.Text = "- Removes rows where cells values are empty except the first cell."
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(32, 261)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(153, 13)
        Me.Label1.TabIndex = 27
        Me.Label1.Text = "- Removes entirely empty rows."
        '
        'Chk_RemoveBlankRows
        '
        Me.Chk_RemoveBlankRows.AutoSize = True
        Me.Chk_RemoveBlankRows.Location = New System.Drawing.Point(12, 292)
        Me.Chk_RemoveBlankRows.Name = "Chk_RemoveBlankRows"
        Me.Chk_RemoveBlankRows.Size = New System.Drawing.Size(123, 17)
        Me.Chk_RemoveBlankRows.TabIndex = 26
        Me.Chk_RemoveBlankRows.Text = "Delete Blank Row(s)"
        Me.Chk_RemoveBlankRows.UseVisualStyleBackColor = True
        '
        'Chk_RemoveEmptyRows
        '
        Me.Chk_RemoveEmptyRows.AutoSize = True
        Me.Chk_RemoveEmptyRows.Location = New System.Drawing.Point(12, 241)
        Me.Chk_RemoveEmptyRows.Name = "Chk_RemoveEmptyRows"
        Me.Chk_RemoveEmptyRows.Size = New System.Drawing.Size(125, 17)
        Me.Chk_RemoveEmptyRows.TabIndex = 25
        Me.Chk_RemoveEmptyRows.Text = "Delete Empty Row(s)"
        Me.Chk_RemoveEmptyRows.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Rb_EntireSheet)
        Me.GroupBox2.Controls.Add(Me.Rb_SelectedRange)
        Me.GroupBox2.Controls.Add(Me.Lbl_From)
        Me.GroupBox2.Controls.Add(Me.lbl_To)
        Me.GroupBox2.Controls.Add(Me.NupFrom)
        Me.GroupBox2.Controls.Add(Me.NudTo)
        Me.GroupBox2.Location = New System.Drawing.Point(5, 83)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(371, 125)
        Me.GroupBox2.TabIndex = 29
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Select Range Option :"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(18, 21)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 13)
        Me.Label5.TabIndex = 44
        Me.Label5.Text = "STEP 2:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(38, 76)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(76, 13)
        Me.Label4.TabIndex = 42
        Me.Label4.Text = "(CUSTOMIZE)"
        Me.Label4.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(23, 215)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 13)
        Me.Label6.TabIndex = 44
        Me.Label6.Text = "STEP 3:"
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(86, 342)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 31)
        Me.Btn_QuickTip.TabIndex = 45
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_RemoveEmptyRows
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(377, 374)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Chk_RemoveBlankRows)
        Me.Controls.Add(Me.Chk_RemoveEmptyRows)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.Lbl_Title)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_RemoveEmptyRows"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Empty/Blank Row(s)"
        CType(Me.NupFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NudTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Rb_EntireSheet As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_SelectedRange As System.Windows.Forms.RadioButton
    Friend WithEvents Lbl_Title As System.Windows.Forms.Label
    Friend WithEvents Lbl_From As System.Windows.Forms.Label
    Friend WithEvents lbl_To As System.Windows.Forms.Label
    Friend WithEvents NupFrom As System.Windows.Forms.NumericUpDown
    Friend WithEvents NudTo As System.Windows.Forms.NumericUpDown
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_Worksheet As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Workbook As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Chk_RemoveBlankRows As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_RemoveEmptyRows As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
End Class
