<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_HighlightInconsistentDateFormat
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_HighlightInconsistentDateFormat))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cb_SelectFormat = New System.Windows.Forms.ComboBox()
        Me.lbl_SelectFormat = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.rb_SpecificFormat = New System.Windows.Forms.RadioButton()
        Me.txt_CellAddress = New System.Windows.Forms.TextBox()
        Me.lbl_CellAddress = New System.Windows.Forms.Label()
        Me.rb_SelectCell = New System.Windows.Forms.RadioButton()
        Me.rb_DefaultFirstCell = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Cbo_FilterOn = New System.Windows.Forms.ComboBox()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Chk_SelectFilter = New System.Windows.Forms.CheckBox()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Btn_SelectColor = New System.Windows.Forms.Button()
        Me.Grp_Columns = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Chkl_NumericCols = New System.Windows.Forms.CheckedListBox()
        Me.chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Grp_Columns.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cb_SelectFormat)
        Me.GroupBox1.Controls.Add(Me.lbl_SelectFormat)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.rb_SpecificFormat)
        Me.GroupBox1.Controls.Add(Me.txt_CellAddress)
        Me.GroupBox1.Controls.Add(Me.lbl_CellAddress)
        Me.GroupBox1.Controls.Add(Me.rb_SelectCell)
        Me.GroupBox1.Controls.Add(Me.rb_DefaultFirstCell)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(400, 118)
        Me.GroupBox1.TabIndex = 68
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Options :"
        '
        'cb_SelectFormat
        '
        Me.cb_SelectFormat.FormattingEnabled = True
        Me.cb_SelectFormat.Items.AddRange(New Object() {"-----Select Date Format-----", "dd/MM/yy", "dd/MM/yyyy", "d/M/yy", "d/M/yyyy", "d-M-yy", "dd-MM-yy", "dd-MM-yyyy", "dd-MMM-yy", "dd-MMM-yyyy", "ddMMMyy", "ddMMMyyyy", "dMMMyy", "dMMMyyyy", "d-MMM-yy", "d-MMM-yyyy", "d-MMMM-yy", "d-MMMM-yyyy", "yyMMdd", "yyyyMMdd", "yy/MM/dd", "yyyy/MM/dd", "MMddyy", "MMddyyyy", "MM/dd/yy", "MM/dd/yyyy", "MMM-dd-yy", "MMM-dd-yyyy", "yyyy-MM-dd"})
        Me.cb_SelectFormat.Location = New System.Drawing.Point(212, 84)
        Me.cb_SelectFormat.Name = "cb_SelectFormat"
        Me.cb_SelectFormat.Size = New System.Drawing.Size(152, 21)
        Me.cb_SelectFormat.TabIndex = 6
        Me.cb_SelectFormat.Visible = False
        '
        'lbl_SelectFormat
        '
        Me.lbl_SelectFormat.AutoSize = True
        Me.lbl_SelectFormat.Location = New System.Drawing.Point(59, 84)
        Me.lbl_SelectFormat.Name = "lbl_SelectFormat"
        Me.lbl_SelectFormat.Size = New System.Drawing.Size(78, 13)
        Me.lbl_SelectFormat.TabIndex = 5
        Me.lbl_SelectFormat.Text = "Select Format :"
        Me.lbl_SelectFormat.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(288, 65)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(76, 13)
        Me.Label6.TabIndex = 75
        Me.Label6.Text = "(CUSTOMIZE)"
        Me.Label6.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(28, 19)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 13)
        Me.Label3.TabIndex = 76
        Me.Label3.Text = "STEP 1:"
        '
        'rb_SpecificFormat
        '
        Me.rb_SpecificFormat.AutoSize = True
        Me.rb_SpecificFormat.Location = New System.Drawing.Point(271, 37)
        Me.rb_SpecificFormat.Name = "rb_SpecificFormat"
        Me.rb_SpecificFormat.Size = New System.Drawing.Size(98, 17)
        Me.rb_SpecificFormat.TabIndex = 4
        Me.rb_SpecificFormat.TabStop = True
        Me.rb_SpecificFormat.Text = "Specific Format"
        Me.rb_SpecificFormat.UseVisualStyleBackColor = True
        '
        'txt_CellAddress
        '
        Me.txt_CellAddress.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt_CellAddress.Location = New System.Drawing.Point(212, 84)
        Me.txt_CellAddress.Name = "txt_CellAddress"
        Me.txt_CellAddress.Size = New System.Drawing.Size(152, 20)
        Me.txt_CellAddress.TabIndex = 3
        Me.txt_CellAddress.Visible = False
        '
        'lbl_CellAddress
        '
        Me.lbl_CellAddress.AutoSize = True
        Me.lbl_CellAddress.Location = New System.Drawing.Point(59, 84)
        Me.lbl_CellAddress.Name = "lbl_CellAddress"
        Me.lbl_CellAddress.Size = New System.Drawing.Size(137, 13)
        Me.lbl_CellAddress.TabIndex = 2
        Me.lbl_CellAddress.Text = "Enter cell address (eg. A1) :"
        Me.lbl_CellAddress.Visible = False
        '
        'rb_SelectCell
        '
        Me.rb_SelectCell.AutoSize = True
        Me.rb_SelectCell.Location = New System.Drawing.Point(169, 37)
        Me.rb_SelectCell.Name = "rb_SelectCell"
        Me.rb_SelectCell.Size = New System.Drawing.Size(75, 17)
        Me.rb_SelectCell.TabIndex = 1
        Me.rb_SelectCell.Text = "Select Cell"
        Me.rb_SelectCell.UseVisualStyleBackColor = True
        '
        'rb_DefaultFirstCell
        '
        Me.rb_DefaultFirstCell.AutoSize = True
        Me.rb_DefaultFirstCell.Checked = True
        Me.rb_DefaultFirstCell.Location = New System.Drawing.Point(39, 37)
        Me.rb_DefaultFirstCell.Name = "rb_DefaultFirstCell"
        Me.rb_DefaultFirstCell.Size = New System.Drawing.Size(97, 17)
        Me.rb_DefaultFirstCell.TabIndex = 0
        Me.rb_DefaultFirstCell.TabStop = True
        Me.rb_DefaultFirstCell.Text = "Default first cell"
        Me.rb_DefaultFirstCell.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(51, 332)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 13)
        Me.Label4.TabIndex = 67
        Me.Label4.Text = "Current Colour :"
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(153, 318)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(30, 23)
        Me.PictureBox1.TabIndex = 66
        Me.PictureBox1.TabStop = False
        '
        'Cbo_FilterOn
        '
        Me.Cbo_FilterOn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_FilterOn.FormattingEnabled = True
        Me.Cbo_FilterOn.Location = New System.Drawing.Point(189, 370)
        Me.Cbo_FilterOn.Name = "Cbo_FilterOn"
        Me.Cbo_FilterOn.Size = New System.Drawing.Size(136, 21)
        Me.Cbo_FilterOn.TabIndex = 64
        Me.Cbo_FilterOn.Visible = False
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(6, 409)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Help.TabIndex = 61
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Chk_SelectFilter
        '
        Me.Chk_SelectFilter.AutoSize = True
        Me.Chk_SelectFilter.Location = New System.Drawing.Point(153, 347)
        Me.Chk_SelectFilter.Name = "Chk_SelectFilter"
        Me.Chk_SelectFilter.Size = New System.Drawing.Size(127, 17)
        Me.Chk_SelectFilter.TabIndex = 63
        Me.Chk_SelectFilter.Text = "Filter based on colour"
        Me.Chk_SelectFilter.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(331, 409)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Cancel.TabIndex = 60
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_OK
        '
        Me.Btn_OK.Location = New System.Drawing.Point(250, 409)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(75, 23)
        Me.Btn_OK.TabIndex = 59
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'Btn_SelectColor
        '
        Me.Btn_SelectColor.Location = New System.Drawing.Point(189, 318)
        Me.Btn_SelectColor.Name = "Btn_SelectColor"
        Me.Btn_SelectColor.Size = New System.Drawing.Size(85, 23)
        Me.Btn_SelectColor.TabIndex = 62
        Me.Btn_SelectColor.Text = "Select Colour"
        Me.Btn_SelectColor.UseVisualStyleBackColor = True
        '
        'Grp_Columns
        '
        Me.Grp_Columns.Controls.Add(Me.Label1)
        Me.Grp_Columns.Controls.Add(Me.Label2)
        Me.Grp_Columns.Controls.Add(Me.Chkl_NumericCols)
        Me.Grp_Columns.Controls.Add(Me.chk_SelectAll)
        Me.Grp_Columns.Location = New System.Drawing.Point(6, 127)
        Me.Grp_Columns.Name = "Grp_Columns"
        Me.Grp_Columns.Size = New System.Drawing.Size(400, 182)
        Me.Grp_Columns.TabIndex = 65
        Me.Grp_Columns.TabStop = False
        Me.Grp_Columns.Text = "Select Column :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(44, 45)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(81, 13)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "Select Column :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(28, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 77
        Me.Label2.Text = "STEP 2:"
        '
        'Chkl_NumericCols
        '
        Me.Chkl_NumericCols.CheckOnClick = True
        Me.Chkl_NumericCols.FormattingEnabled = True
        Me.Chkl_NumericCols.Location = New System.Drawing.Point(145, 26)
        Me.Chkl_NumericCols.Name = "Chkl_NumericCols"
        Me.Chkl_NumericCols.Size = New System.Drawing.Size(219, 124)
        Me.Chkl_NumericCols.TabIndex = 26
        '
        'chk_SelectAll
        '
        Me.chk_SelectAll.AutoSize = True
        Me.chk_SelectAll.Location = New System.Drawing.Point(145, 156)
        Me.chk_SelectAll.Name = "chk_SelectAll"
        Me.chk_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.chk_SelectAll.TabIndex = 27
        Me.chk_SelectAll.Text = "Select All"
        Me.chk_SelectAll.UseVisualStyleBackColor = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(34, 312)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 13)
        Me.Label5.TabIndex = 78
        Me.Label5.Text = "STEP 3:"
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(87, 409)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 23)
        Me.Btn_QuickTip.TabIndex = 79
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_HighlightInconsistentDateFormat
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(413, 436)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Cbo_FilterOn)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.Chk_SelectFilter)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.Btn_SelectColor)
        Me.Controls.Add(Me.Grp_Columns)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_HighlightInconsistentDateFormat"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Inconsistent Date Format"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Grp_Columns.ResumeLayout(False)
        Me.Grp_Columns.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lbl_SelectFormat As System.Windows.Forms.Label
    Friend WithEvents rb_SpecificFormat As System.Windows.Forms.RadioButton
    Friend WithEvents txt_CellAddress As System.Windows.Forms.TextBox
    Friend WithEvents lbl_CellAddress As System.Windows.Forms.Label
    Friend WithEvents rb_SelectCell As System.Windows.Forms.RadioButton
    Friend WithEvents rb_DefaultFirstCell As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Cbo_FilterOn As System.Windows.Forms.ComboBox
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents Chk_SelectFilter As System.Windows.Forms.CheckBox
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents Btn_SelectColor As System.Windows.Forms.Button
    Friend WithEvents Grp_Columns As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Chkl_NumericCols As System.Windows.Forms.CheckedListBox
    Friend WithEvents chk_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents cb_SelectFormat As System.Windows.Forms.ComboBox
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents Label6 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Btn_QuickTip As Button
End Class
