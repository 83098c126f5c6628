<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAddDateColumn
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmAddDateColumn))
        Me.Lbl_SourceDateColumn = New System.Windows.Forms.Label()
        Me.Lbl_NewDateFormat = New System.Windows.Forms.Label()
        Me.Lbl_ExampleOutput = New System.Windows.Forms.Label()
        Me.Cbo_SourceDateColumn = New System.Windows.Forms.ComboBox()
        Me.Txt_NewDataFormat = New System.Windows.Forms.TextBox()
        Me.Txt_ExampleOutput = New System.Windows.Forms.TextBox()
        Me.Grp_DateFormatMasks = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.FD_Button = New System.Windows.Forms.Button()
        Me.Cbo_Months = New System.Windows.Forms.ComboBox()
        Me.Lbl_FirstWeek = New System.Windows.Forms.Label()
        Me.FY_Button = New System.Windows.Forms.Button()
        Me.MMMM_Button = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Q_Button = New System.Windows.Forms.Button()
        Me.MMM_Button = New System.Windows.Forms.Button()
        Me.DDDD_Button = New System.Windows.Forms.Button()
        Me.DDD_Button = New System.Windows.Forms.Button()
        Me.MM_Button = New System.Windows.Forms.Button()
        Me.YYYY_Button = New System.Windows.Forms.Button()
        Me.DD_Button = New System.Windows.Forms.Button()
        Me.WK_Button = New System.Windows.Forms.Button()
        Me.YY_Button = New System.Windows.Forms.Button()
        Me.M_Button = New System.Windows.Forms.Button()
        Me.D_Button = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.btn_Help = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Txt_NewColumnName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.Grp_DateFormatMasks.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Lbl_SourceDateColumn
        '
        Me.Lbl_SourceDateColumn.AutoSize = True
        Me.Lbl_SourceDateColumn.Location = New System.Drawing.Point(73, 16)
        Me.Lbl_SourceDateColumn.Name = "Lbl_SourceDateColumn"
        Me.Lbl_SourceDateColumn.Size = New System.Drawing.Size(101, 13)
        Me.Lbl_SourceDateColumn.TabIndex = 0
        Me.Lbl_SourceDateColumn.Text = "Select Date Column"
        '
        'Lbl_NewDateFormat
        '
        Me.Lbl_NewDateFormat.AutoSize = True
        Me.Lbl_NewDateFormat.Location = New System.Drawing.Point(64, 47)
        Me.Lbl_NewDateFormat.Name = "Lbl_NewDateFormat"
        Me.Lbl_NewDateFormat.Size = New System.Drawing.Size(110, 13)
        Me.Lbl_NewDateFormat.TabIndex = 1
        Me.Lbl_NewDateFormat.Text = "Selected Date Format"
        '
        'Lbl_ExampleOutput
        '
        Me.Lbl_ExampleOutput.AutoSize = True
        Me.Lbl_ExampleOutput.Location = New System.Drawing.Point(92, 75)
        Me.Lbl_ExampleOutput.Name = "Lbl_ExampleOutput"
        Me.Lbl_ExampleOutput.Size = New System.Drawing.Size(82, 13)
        Me.Lbl_ExampleOutput.TabIndex = 2
        Me.Lbl_ExampleOutput.Text = "Example Output"
        '
        'Cbo_SourceDateColumn
        '
        Me.Cbo_SourceDateColumn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_SourceDateColumn.FormattingEnabled = True
        Me.Cbo_SourceDateColumn.Location = New System.Drawing.Point(180, 13)
        Me.Cbo_SourceDateColumn.Name = "Cbo_SourceDateColumn"
        Me.Cbo_SourceDateColumn.Size = New System.Drawing.Size(220, 21)
        Me.Cbo_SourceDateColumn.TabIndex = 3
        '
        'Txt_NewDataFormat
        '
        Me.Txt_NewDataFormat.Enabled = False
        Me.Txt_NewDataFormat.Location = New System.Drawing.Point(180, 44)
        Me.Txt_NewDataFormat.Name = "Txt_NewDataFormat"
        Me.Txt_NewDataFormat.Size = New System.Drawing.Size(220, 20)
        Me.Txt_NewDataFormat.TabIndex = 4
        '
        'Txt_ExampleOutput
        '
        Me.Txt_ExampleOutput.AcceptsReturn = True
        Me.Txt_ExampleOutput.Enabled = False
        Me.Txt_ExampleOutput.Location = New System.Drawing.Point(180, 72)
        Me.Txt_ExampleOutput.Multiline = True
        Me.Txt_ExampleOutput.Name = "Txt_ExampleOutput"
        Me.Txt_ExampleOutput.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Txt_ExampleOutput.Size = New System.Drawing.Size(220, 53)
        Me.Txt_ExampleOutput.TabIndex = 5
        '
        'Grp_DateFormatMasks
        '
        Me.Grp_DateFormatMasks.Controls.Add(Me.GroupBox2)
        Me.Grp_DateFormatMasks.Controls.Add(Me.MMMM_Button)
        Me.Grp_DateFormatMasks.Controls.Add(Me.Label2)
        Me.Grp_DateFormatMasks.Controls.Add(Me.Q_Button)
        Me.Grp_DateFormatMasks.Controls.Add(Me.MMM_Button)
        Me.Grp_DateFormatMasks.Controls.Add(Me.DDDD_Button)
        Me.Grp_DateFormatMasks.Controls.Add(Me.DDD_Button)
        Me.Grp_DateFormatMasks.Controls.Add(Me.MM_Button)
        Me.Grp_DateFormatMasks.Controls.Add(Me.YYYY_Button)
        Me.Grp_DateFormatMasks.Controls.Add(Me.DD_Button)
        Me.Grp_DateFormatMasks.Controls.Add(Me.WK_Button)
        Me.Grp_DateFormatMasks.Controls.Add(Me.YY_Button)
        Me.Grp_DateFormatMasks.Controls.Add(Me.M_Button)
        Me.Grp_DateFormatMasks.Controls.Add(Me.D_Button)
        Me.Grp_DateFormatMasks.Location = New System.Drawing.Point(12, 177)
        Me.Grp_DateFormatMasks.Name = "Grp_DateFormatMasks"
        Me.Grp_DateFormatMasks.Size = New System.Drawing.Size(414, 192)
        Me.Grp_DateFormatMasks.TabIndex = 6
        Me.Grp_DateFormatMasks.TabStop = False
        Me.Grp_DateFormatMasks.Text = "Select Date Format"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.FD_Button)
        Me.GroupBox2.Controls.Add(Me.Cbo_Months)
        Me.GroupBox2.Controls.Add(Me.Lbl_FirstWeek)
        Me.GroupBox2.Controls.Add(Me.FY_Button)
        Me.GroupBox2.Location = New System.Drawing.Point(200, 105)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(208, 79)
        Me.GroupBox2.TabIndex = 16
        Me.GroupBox2.TabStop = False
        '
        'FD_Button
        '
        Me.FD_Button.Location = New System.Drawing.Point(15, 48)
        Me.FD_Button.Name = "FD_Button"
        Me.FD_Button.Size = New System.Drawing.Size(75, 23)
        Me.FD_Button.TabIndex = 18
        Me.FD_Button.Text = "FD"
        Me.FD_Button.UseVisualStyleBackColor = True
        '
        'Cbo_Months
        '
        Me.Cbo_Months.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Months.FormattingEnabled = True
        Me.Cbo_Months.Items.AddRange(New Object() {"January", "February", "March", "April", "May", "June", "July", "August", "September", "October", "November", "December"})
        Me.Cbo_Months.Location = New System.Drawing.Point(115, 26)
        Me.Cbo_Months.Name = "Cbo_Months"
        Me.Cbo_Months.Size = New System.Drawing.Size(75, 21)
        Me.Cbo_Months.TabIndex = 17
        '
        'Lbl_FirstWeek
        '
        Me.Lbl_FirstWeek.AutoSize = True
        Me.Lbl_FirstWeek.Location = New System.Drawing.Point(112, 9)
        Me.Lbl_FirstWeek.Name = "Lbl_FirstWeek"
        Me.Lbl_FirstWeek.Size = New System.Drawing.Size(62, 13)
        Me.Lbl_FirstWeek.TabIndex = 16
        Me.Lbl_FirstWeek.Text = "Start Month"
        '
        'FY_Button
        '
        Me.FY_Button.Location = New System.Drawing.Point(15, 11)
        Me.FY_Button.Name = "FY_Button"
        Me.FY_Button.Size = New System.Drawing.Size(75, 23)
        Me.FY_Button.TabIndex = 14
        Me.FY_Button.Text = "FY"
        Me.FY_Button.UseVisualStyleBackColor = True
        '
        'MMMM_Button
        '
        Me.MMMM_Button.Location = New System.Drawing.Point(119, 153)
        Me.MMMM_Button.Name = "MMMM_Button"
        Me.MMMM_Button.Size = New System.Drawing.Size(75, 23)
        Me.MMMM_Button.TabIndex = 10
        Me.MMMM_Button.Text = "MMMM"
        Me.MMMM_Button.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(183, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 42
        Me.Label2.Text = "STEP 3:"
        '
        'Q_Button
        '
        Me.Q_Button.Location = New System.Drawing.Point(315, 76)
        Me.Q_Button.Name = "Q_Button"
        Me.Q_Button.Size = New System.Drawing.Size(75, 23)
        Me.Q_Button.TabIndex = 15
        Me.Q_Button.Text = "Q"
        Me.Q_Button.UseVisualStyleBackColor = True
        '
        'MMM_Button
        '
        Me.MMM_Button.Location = New System.Drawing.Point(119, 116)
        Me.MMM_Button.Name = "MMM_Button"
        Me.MMM_Button.Size = New System.Drawing.Size(75, 23)
        Me.MMM_Button.TabIndex = 9
        Me.MMM_Button.Text = "MMM"
        Me.MMM_Button.UseVisualStyleBackColor = True
        '
        'DDDD_Button
        '
        Me.DDDD_Button.Location = New System.Drawing.Point(16, 153)
        Me.DDDD_Button.Name = "DDDD_Button"
        Me.DDDD_Button.Size = New System.Drawing.Size(75, 23)
        Me.DDDD_Button.TabIndex = 8
        Me.DDDD_Button.Text = "DDDD"
        Me.DDDD_Button.UseVisualStyleBackColor = True
        '
        'DDD_Button
        '
        Me.DDD_Button.Location = New System.Drawing.Point(16, 116)
        Me.DDD_Button.Name = "DDD_Button"
        Me.DDD_Button.Size = New System.Drawing.Size(75, 23)
        Me.DDD_Button.TabIndex = 7
        Me.DDD_Button.Text = "DDD"
        Me.DDD_Button.UseVisualStyleBackColor = True
        '
        'MM_Button
        '
        Me.MM_Button.Location = New System.Drawing.Point(119, 76)
        Me.MM_Button.Name = "MM_Button"
        Me.MM_Button.Size = New System.Drawing.Size(75, 23)
        Me.MM_Button.TabIndex = 6
        Me.MM_Button.Text = "MM"
        Me.MM_Button.UseVisualStyleBackColor = True
        '
        'YYYY_Button
        '
        Me.YYYY_Button.Location = New System.Drawing.Point(215, 76)
        Me.YYYY_Button.Name = "YYYY_Button"
        Me.YYYY_Button.Size = New System.Drawing.Size(75, 23)
        Me.YYYY_Button.TabIndex = 5
        Me.YYYY_Button.Text = "YYYY"
        Me.YYYY_Button.UseVisualStyleBackColor = True
        '
        'DD_Button
        '
        Me.DD_Button.Location = New System.Drawing.Point(16, 76)
        Me.DD_Button.Name = "DD_Button"
        Me.DD_Button.Size = New System.Drawing.Size(75, 23)
        Me.DD_Button.TabIndex = 4
        Me.DD_Button.Text = "DD"
        Me.DD_Button.UseVisualStyleBackColor = True
        '
        'WK_Button
        '
        Me.WK_Button.Location = New System.Drawing.Point(315, 38)
        Me.WK_Button.Name = "WK_Button"
        Me.WK_Button.Size = New System.Drawing.Size(75, 23)
        Me.WK_Button.TabIndex = 3
        Me.WK_Button.Text = "WK"
        Me.WK_Button.UseVisualStyleBackColor = True
        '
        'YY_Button
        '
        Me.YY_Button.Location = New System.Drawing.Point(215, 38)
        Me.YY_Button.Name = "YY_Button"
        Me.YY_Button.Size = New System.Drawing.Size(75, 23)
        Me.YY_Button.TabIndex = 2
        Me.YY_Button.Text = "YY"
        Me.YY_Button.UseVisualStyleBackColor = True
        '
        'M_Button
        '
        Me.M_Button.Location = New System.Drawing.Point(119, 38)
        Me.M_Button.Name = "M_Button"
        Me.M_Button.Size = New System.Drawing.Size(75, 23)
        Me.M_Button.TabIndex = 1
        Me.M_Button.Text = "M"
        Me.M_Button.UseVisualStyleBackColor = True
        '
        'D_Button
        '
        Me.D_Button.Location = New System.Drawing.Point(16, 38)
        Me.D_Button.Name = "D_Button"
        Me.D_Button.Size = New System.Drawing.Size(75, 23)
        Me.D_Button.TabIndex = 0
        Me.D_Button.Text = "D"
        Me.D_Button.UseVisualStyleBackColor = True
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(247, 380)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(75, 29)
        Me.OK_Button.TabIndex = 11
        Me.OK_Button.Text = "OK"
        Me.OK_Button.UseVisualStyleBackColor = True
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(349, 380)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(75, 29)
        Me.Cancel_Button.TabIndex = 16
        Me.Cancel_Button.Text = "Cancel"
        Me.Cancel_Button.UseVisualStyleBackColor = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'btn_Help
        '
        Me.btn_Help.Location = New System.Drawing.Point(10, 380)
        Me.btn_Help.Name = "btn_Help"
        Me.btn_Help.Size = New System.Drawing.Size(75, 29)
        Me.btn_Help.TabIndex = 17
        Me.btn_Help.Text = "Help"
        Me.btn_Help.UseVisualStyleBackColor = True
        '
        'Txt_NewColumnName
        '
        Me.Txt_NewColumnName.Location = New System.Drawing.Point(180, 140)
        Me.Txt_NewColumnName.Name = "Txt_NewColumnName"
        Me.Txt_NewColumnName.Size = New System.Drawing.Size(220, 20)
        Me.Txt_NewColumnName.TabIndex = 19
        Me.ToolTip1.SetToolTip(Me.Txt_NewColumnName, "Enter the New output column name.")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(76, 143)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(98, 13)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "New Column Name"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(9, 143)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 13)
        Me.Label3.TabIndex = 43
        Me.Label3.Text = "STEP 2:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(9, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 13)
        Me.Label4.TabIndex = 44
        Me.Label4.Text = "STEP 1:"
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(91, 380)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 29)
        Me.Btn_QuickTip.TabIndex = 45
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'FrmAddDateColumn
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(443, 414)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Txt_NewColumnName)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btn_Help)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.Grp_DateFormatMasks)
        Me.Controls.Add(Me.Txt_ExampleOutput)
        Me.Controls.Add(Me.Txt_NewDataFormat)
        Me.Controls.Add(Me.Cbo_SourceDateColumn)
        Me.Controls.Add(Me.Lbl_ExampleOutput)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Lbl_NewDateFormat)
        Me.Controls.Add(Me.Lbl_SourceDateColumn)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmAddDateColumn"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Add Date Column"
        Me.Grp_DateFormatMasks.ResumeLayout(False)
        Me.Grp_DateFormatMasks.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Lbl_SourceDateColumn As System.Windows.Forms.Label
    Friend WithEvents Lbl_NewDateFormat As System.Windows.Forms.Label
    Friend WithEvents Lbl_ExampleOutput As System.Windows.Forms.Label
    Friend WithEvents Cbo_SourceDateColumn As System.Windows.Forms.ComboBox
    Friend WithEvents Txt_NewDataFormat As System.Windows.Forms.TextBox
    Friend WithEvents Txt_ExampleOutput As System.Windows.Forms.TextBox
    Friend WithEvents Grp_DateFormatMasks As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Cbo_Months As System.Windows.Forms.ComboBox
    Friend WithEvents Lbl_FirstWeek As System.Windows.Forms.Label
    Friend WithEvents Q_Button As System.Windows.Forms.Button
    Friend WithEvents FY_Button As System.Windows.Forms.Button
    Friend WithEvents MMMM_Button As System.Windows.Forms.Button
    Friend WithEvents MMM_Button As System.Windows.Forms.Button
    Friend WithEvents DDDD_Button As System.Windows.Forms.Button
    Friend WithEvents DDD_Button As System.Windows.Forms.Button
    Friend WithEvents MM_Button As System.Windows.Forms.Button
    Friend WithEvents YYYY_Button As System.Windows.Forms.Button
    Friend WithEvents DD_Button As System.Windows.Forms.Button
    Friend WithEvents WK_Button As System.Windows.Forms.Button
    Friend WithEvents YY_Button As System.Windows.Forms.Button
    Friend WithEvents M_Button As System.Windows.Forms.Button
    Friend WithEvents D_Button As System.Windows.Forms.Button
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents btn_Help As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents FD_Button As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Txt_NewColumnName As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
End Class
