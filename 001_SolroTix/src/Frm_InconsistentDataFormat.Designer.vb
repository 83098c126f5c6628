<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_InconsistentDataFormat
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_InconsistentDataFormat))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txt_SpecificFormat = New System.Windows.Forms.TextBox()
        Me.lbl_SelectFormat = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.rb_SpecificFormat = New System.Windows.Forms.RadioButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txt_CellAddress = New System.Windows.Forms.TextBox()
        Me.lbl_CellAddress = New System.Windows.Forms.Label()
        Me.rb_SelectCell = New System.Windows.Forms.RadioButton()
        Me.rb_DefaultFirstCell = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Cbo_FilterOn = New System.Windows.Forms.ComboBox()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Chk_SelectFilter = New System.Windows.Forms.CheckBox()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Btn_SelectColor = New System.Windows.Forms.Button()
        Me.Grp_Columns = New System.Windows.Forms.GroupBox()
        Me.cbo_InputValue = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.Grp_Columns.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txt_SpecificFormat)
        Me.GroupBox1.Controls.Add(Me.lbl_SelectFormat)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.rb_SpecificFormat)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txt_CellAddress)
        Me.GroupBox1.Controls.Add(Me.lbl_CellAddress)
        Me.GroupBox1.Controls.Add(Me.rb_SelectCell)
        Me.GroupBox1.Controls.Add(Me.rb_DefaultFirstCell)
        Me.GroupBox1.Location = New System.Drawing.Point(2, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(400, 112)
        Me.GroupBox1.TabIndex = 78
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Based on :"
        '
        'txt_SpecificFormat
        '
        Me.txt_SpecificFormat.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt_SpecificFormat.Location = New System.Drawing.Point(211, 84)
        Me.txt_SpecificFormat.Name = "txt_SpecificFormat"
        Me.txt_SpecificFormat.Size = New System.Drawing.Size(152, 20)
        Me.txt_SpecificFormat.TabIndex = 6
        '
        'lbl_SelectFormat
        '
        Me.lbl_SelectFormat.AutoSize = True
        Me.lbl_SelectFormat.Location = New System.Drawing.Point(33, 87)
        Me.lbl_SelectFormat.Name = "lbl_SelectFormat"
        Me.lbl_SelectFormat.Size = New System.Drawing.Size(156, 13)
        Me.lbl_SelectFormat.TabIndex = 5
        Me.lbl_SelectFormat.Text = "Enter Format (eg. CCCNNCSN):"
        Me.lbl_SelectFormat.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(24, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 13)
        Me.Label3.TabIndex = 80
        Me.Label3.Text = "STEP 1:"
        '
        'rb_SpecificFormat
        '
        Me.rb_SpecificFormat.AutoSize = True
        Me.rb_SpecificFormat.Location = New System.Drawing.Point(271, 38)
        Me.rb_SpecificFormat.Name = "rb_SpecificFormat"
        Me.rb_SpecificFormat.Size = New System.Drawing.Size(98, 17)
        Me.rb_SpecificFormat.TabIndex = 4
        Me.rb_SpecificFormat.TabStop = True
        Me.rb_SpecificFormat.Text = "Specific Format"
        Me.rb_SpecificFormat.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(287, 65)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(76, 13)
        Me.Label6.TabIndex = 79
        Me.Label6.Text = "(CUSTOMIZE)"
        Me.Label6.Visible = False
        '
        'txt_CellAddress
        '
        Me.txt_CellAddress.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt_CellAddress.Location = New System.Drawing.Point(211, 84)
        Me.txt_CellAddress.Name = "txt_CellAddress"
        Me.txt_CellAddress.Size = New System.Drawing.Size(152, 20)
        Me.txt_CellAddress.TabIndex = 3
        Me.txt_CellAddress.Visible = False
        '
        'lbl_CellAddress
        '
        Me.lbl_CellAddress.AutoSize = True
        Me.lbl_CellAddress.Location = New System.Drawing.Point(52, 87)
        Me.lbl_CellAddress.Name = "lbl_CellAddress"
        Me.lbl_CellAddress.Size = New System.Drawing.Size(137, 13)
        Me.lbl_CellAddress.TabIndex = 2
        Me.lbl_CellAddress.Text = "Enter cell address (eg. A1) :"
        Me.lbl_CellAddress.Visible = False
        '
        'rb_SelectCell
        '
        Me.rb_SelectCell.AutoSize = True
        Me.rb_SelectCell.Location = New System.Drawing.Point(156, 38)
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
        Me.rb_DefaultFirstCell.Location = New System.Drawing.Point(27, 38)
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
        Me.Label4.Location = New System.Drawing.Point(36, 229)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 13)
        Me.Label4.TabIndex = 77
        Me.Label4.Text = "Current Colour :"
        '
        'Cbo_FilterOn
        '
        Me.Cbo_FilterOn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_FilterOn.FormattingEnabled = True
        Me.Cbo_FilterOn.Location = New System.Drawing.Point(199, 264)
        Me.Cbo_FilterOn.Name = "Cbo_FilterOn"
        Me.Cbo_FilterOn.Size = New System.Drawing.Size(136, 21)
        Me.Cbo_FilterOn.TabIndex = 74
        Me.Cbo_FilterOn.Visible = False
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(6, 294)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Help.TabIndex = 71
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Chk_SelectFilter
        '
        Me.Chk_SelectFilter.AutoSize = True
        Me.Chk_SelectFilter.Location = New System.Drawing.Point(153, 241)
        Me.Chk_SelectFilter.Name = "Chk_SelectFilter"
        Me.Chk_SelectFilter.Size = New System.Drawing.Size(127, 17)
        Me.Chk_SelectFilter.TabIndex = 73
        Me.Chk_SelectFilter.Text = "Filter based on colour"
        Me.Chk_SelectFilter.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(327, 294)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Cancel.TabIndex = 70
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_OK
        '
        Me.Btn_OK.Location = New System.Drawing.Point(247, 294)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(75, 23)
        Me.Btn_OK.TabIndex = 69
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'Btn_SelectColor
        '
        Me.Btn_SelectColor.Location = New System.Drawing.Point(199, 212)
        Me.Btn_SelectColor.Name = "Btn_SelectColor"
        Me.Btn_SelectColor.Size = New System.Drawing.Size(85, 23)
        Me.Btn_SelectColor.TabIndex = 72
        Me.Btn_SelectColor.Text = "Select Colour"
        Me.Btn_SelectColor.UseVisualStyleBackColor = True
        '
        'Grp_Columns
        '
        Me.Grp_Columns.Controls.Add(Me.cbo_InputValue)
        Me.Grp_Columns.Controls.Add(Me.Label2)
        Me.Grp_Columns.Controls.Add(Me.Label1)
        Me.Grp_Columns.Location = New System.Drawing.Point(2, 120)
        Me.Grp_Columns.Name = "Grp_Columns"
        Me.Grp_Columns.Size = New System.Drawing.Size(400, 86)
        Me.Grp_Columns.TabIndex = 75
        Me.Grp_Columns.TabStop = False
        Me.Grp_Columns.Text = "Based On Columns :"
        '
        'cbo_InputValue
        '
        Me.cbo_InputValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cbo_InputValue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_InputValue.FormattingEnabled = True
        Me.cbo_InputValue.Location = New System.Drawing.Point(151, 32)
        Me.cbo_InputValue.Name = "cbo_InputValue"
        Me.cbo_InputValue.Size = New System.Drawing.Size(212, 21)
        Me.cbo_InputValue.TabIndex = 30
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(24, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 81
        Me.Label2.Text = "STEP 2:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(33, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(81, 13)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "Select Column :"
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(153, 212)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(30, 23)
        Me.PictureBox1.TabIndex = 76
        Me.PictureBox1.TabStop = False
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
        Me.Label5.Location = New System.Drawing.Point(26, 211)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 13)
        Me.Label5.TabIndex = 82
        Me.Label5.Text = "STEP 3:"
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(87, 294)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 23)
        Me.Btn_QuickTip.TabIndex = 83
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_InconsistentDataFormat
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(404, 321)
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
        Me.Name = "Frm_InconsistentDataFormat"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Inconsistent Data Format"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Grp_Columns.ResumeLayout(False)
        Me.Grp_Columns.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents cbo_InputValue As System.Windows.Forms.ComboBox
    Friend WithEvents txt_SpecificFormat As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
End Class
