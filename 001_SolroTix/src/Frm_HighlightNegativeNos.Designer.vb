<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_HighlightNegativeNos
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_HighlightNegativeNos))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Cbo_FilterOn = New System.Windows.Forms.ComboBox()
        Me.Chk_SelectFilter = New System.Windows.Forms.CheckBox()
        Me.Rb_UniqueNo = New System.Windows.Forms.RadioButton()
        Me.Rb_NegativeNo = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Btn_SelectColor = New System.Windows.Forms.Button()
        Me.chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Chkl_NumericCols = New System.Windows.Forms.CheckedListBox()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Controls.Add(Me.Cbo_FilterOn)
        Me.GroupBox1.Controls.Add(Me.Chk_SelectFilter)
        Me.GroupBox1.Controls.Add(Me.Rb_UniqueNo)
        Me.GroupBox1.Controls.Add(Me.Rb_NegativeNo)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Btn_SelectColor)
        Me.GroupBox1.Controls.Add(Me.chk_SelectAll)
        Me.GroupBox1.Controls.Add(Me.Chkl_NumericCols)
        Me.GroupBox1.Location = New System.Drawing.Point(1, 10)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(365, 312)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Column :"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(28, 215)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 13)
        Me.Label5.TabIndex = 77
        Me.Label5.Text = "STEP 3:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(28, 173)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 13)
        Me.Label4.TabIndex = 76
        Me.Label4.Text = "STEP 2:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(28, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 13)
        Me.Label3.TabIndex = 75
        Me.Label3.Text = "STEP 1:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 233)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 13)
        Me.Label2.TabIndex = 29
        Me.Label2.Text = "Current Colour :"
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(103, 233)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(30, 23)
        Me.PictureBox1.TabIndex = 28
        Me.PictureBox1.TabStop = False
        '
        'Cbo_FilterOn
        '
        Me.Cbo_FilterOn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_FilterOn.FormattingEnabled = True
        Me.Cbo_FilterOn.Location = New System.Drawing.Point(143, 285)
        Me.Cbo_FilterOn.Name = "Cbo_FilterOn"
        Me.Cbo_FilterOn.Size = New System.Drawing.Size(145, 21)
        Me.Cbo_FilterOn.TabIndex = 27
        Me.Cbo_FilterOn.Visible = False
        '
        'Chk_SelectFilter
        '
        Me.Chk_SelectFilter.AutoSize = True
        Me.Chk_SelectFilter.Location = New System.Drawing.Point(103, 262)
        Me.Chk_SelectFilter.Name = "Chk_SelectFilter"
        Me.Chk_SelectFilter.Size = New System.Drawing.Size(127, 17)
        Me.Chk_SelectFilter.TabIndex = 26
        Me.Chk_SelectFilter.Text = "Filter based on colour"
        Me.Chk_SelectFilter.UseVisualStyleBackColor = True
        '
        'Rb_UniqueNo
        '
        Me.Rb_UniqueNo.AutoSize = True
        Me.Rb_UniqueNo.Location = New System.Drawing.Point(233, 190)
        Me.Rb_UniqueNo.Name = "Rb_UniqueNo"
        Me.Rb_UniqueNo.Size = New System.Drawing.Size(104, 17)
        Me.Rb_UniqueNo.TabIndex = 25
        Me.Rb_UniqueNo.Text = "Unique Numbers"
        Me.Rb_UniqueNo.UseVisualStyleBackColor = True
        '
        'Rb_NegativeNo
        '
        Me.Rb_NegativeNo.AutoSize = True
        Me.Rb_NegativeNo.Checked = True
        Me.Rb_NegativeNo.Location = New System.Drawing.Point(103, 190)
        Me.Rb_NegativeNo.Name = "Rb_NegativeNo"
        Me.Rb_NegativeNo.Size = New System.Drawing.Size(113, 17)
        Me.Rb_NegativeNo.TabIndex = 24
        Me.Rb_NegativeNo.TabStop = True
        Me.Rb_NegativeNo.Text = "Negative Numbers"
        Me.Rb_NegativeNo.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 190)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 13)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "Select Options :"
        '
        'Btn_SelectColor
        '
        Me.Btn_SelectColor.Location = New System.Drawing.Point(143, 233)
        Me.Btn_SelectColor.Name = "Btn_SelectColor"
        Me.Btn_SelectColor.Size = New System.Drawing.Size(87, 23)
        Me.Btn_SelectColor.TabIndex = 20
        Me.Btn_SelectColor.Text = "Select Colour"
        Me.Btn_SelectColor.UseVisualStyleBackColor = True
        '
        'chk_SelectAll
        '
        Me.chk_SelectAll.AutoSize = True
        Me.chk_SelectAll.Location = New System.Drawing.Point(103, 156)
        Me.chk_SelectAll.Name = "chk_SelectAll"
        Me.chk_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.chk_SelectAll.TabIndex = 19
        Me.chk_SelectAll.Text = "Select All"
        Me.chk_SelectAll.UseVisualStyleBackColor = True
        '
        'Chkl_NumericCols
        '
        Me.Chkl_NumericCols.CheckOnClick = True
        Me.Chkl_NumericCols.FormattingEnabled = True
        Me.Chkl_NumericCols.Location = New System.Drawing.Point(103, 23)
        Me.Chkl_NumericCols.Name = "Chkl_NumericCols"
        Me.Chkl_NumericCols.Size = New System.Drawing.Size(219, 124)
        Me.Chkl_NumericCols.TabIndex = 18
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(1, 328)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Help.TabIndex = 6
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(291, 328)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Cancel.TabIndex = 5
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_OK
        '
        Me.Btn_OK.Location = New System.Drawing.Point(210, 328)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(75, 23)
        Me.Btn_OK.TabIndex = 4
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(82, 328)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 23)
        Me.Btn_QuickTip.TabIndex = 21
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_HighlightNegativeNos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(368, 355)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_HighlightNegativeNos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "-Ve / Unique Numbers"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents chk_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Chkl_NumericCols As System.Windows.Forms.CheckedListBox
    Friend WithEvents Btn_SelectColor As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Rb_UniqueNo As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_NegativeNo As System.Windows.Forms.RadioButton
    Friend WithEvents Chk_SelectFilter As System.Windows.Forms.CheckBox
    Friend WithEvents Cbo_FilterOn As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
End Class
