<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_BeneishMScore_result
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.DGV_Input = New System.Windows.Forms.DataGridView()
        Me.dgv_SecondResults = New System.Windows.Forms.DataGridView()
        Me.Lbl_8Var_Value = New System.Windows.Forms.Label()
        Me.Lbl_5Var_Value = New System.Windows.Forms.Label()
        Me.Dgv_Results = New System.Windows.Forms.DataGridView()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lbl_8Var_label = New System.Windows.Forms.Label()
        Me.Lbl_5Var_Label = New System.Windows.Forms.Label()
        Me.Lbl_LVGI = New System.Windows.Forms.Label()
        Me.Lbl_TATA = New System.Windows.Forms.Label()
        Me.Lbl_SGAI = New System.Windows.Forms.Label()
        Me.Lbl_DEPI = New System.Windows.Forms.Label()
        Me.Lbl_SGI = New System.Windows.Forms.Label()
        Me.Lbl_AQI = New System.Windows.Forms.Label()
        Me.Lbl_GMI = New System.Windows.Forms.Label()
        Me.Lbl_DSRI_1 = New System.Windows.Forms.Label()
        Me.Lbl_OtherLT_2 = New System.Windows.Forms.Label()
        Me.Lbl_OtherLT_1 = New System.Windows.Forms.Label()
        Me.lbl_LVGI_LAbel = New System.Windows.Forms.Label()
        Me.lbl_TATA_LAbel = New System.Windows.Forms.Label()
        Me.lbl_SGAI_Label = New System.Windows.Forms.Label()
        Me.lbl_DEPI_LAbel = New System.Windows.Forms.Label()
        Me.lbl_SGI_Label = New System.Windows.Forms.Label()
        Me.lbl_AQI_Label = New System.Windows.Forms.Label()
        Me.Lbl_GMI_Label = New System.Windows.Forms.Label()
        Me.lbl_DSRI_Label = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Btn_Close = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Btn_Export = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Grp_Existing = New System.Windows.Forms.GroupBox()
        Me.Txt_ExistingLocation = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Txt_FileName = New System.Windows.Forms.TextBox()
        Me.Btn_Selectpath = New System.Windows.Forms.Button()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox1.SuspendLayout()
        CType(Me.DGV_Input, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgv_SecondResults, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Dgv_Results, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Grp_Existing.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.DGV_Input)
        Me.GroupBox1.Controls.Add(Me.dgv_SecondResults)
        Me.GroupBox1.Controls.Add(Me.Lbl_8Var_Value)
        Me.GroupBox1.Controls.Add(Me.Lbl_5Var_Value)
        Me.GroupBox1.Controls.Add(Me.Dgv_Results)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.lbl_8Var_label)
        Me.GroupBox1.Controls.Add(Me.Lbl_5Var_Label)
        Me.GroupBox1.Controls.Add(Me.Lbl_LVGI)
        Me.GroupBox1.Controls.Add(Me.Lbl_TATA)
        Me.GroupBox1.Controls.Add(Me.Lbl_SGAI)
        Me.GroupBox1.Controls.Add(Me.Lbl_DEPI)
        Me.GroupBox1.Controls.Add(Me.Lbl_SGI)
        Me.GroupBox1.Controls.Add(Me.Lbl_AQI)
        Me.GroupBox1.Controls.Add(Me.Lbl_GMI)
        Me.GroupBox1.Controls.Add(Me.Lbl_DSRI_1)
        Me.GroupBox1.Controls.Add(Me.Lbl_OtherLT_2)
        Me.GroupBox1.Controls.Add(Me.Lbl_OtherLT_1)
        Me.GroupBox1.Controls.Add(Me.lbl_LVGI_LAbel)
        Me.GroupBox1.Controls.Add(Me.lbl_TATA_LAbel)
        Me.GroupBox1.Controls.Add(Me.lbl_SGAI_Label)
        Me.GroupBox1.Controls.Add(Me.lbl_DEPI_LAbel)
        Me.GroupBox1.Controls.Add(Me.lbl_SGI_Label)
        Me.GroupBox1.Controls.Add(Me.lbl_AQI_Label)
        Me.GroupBox1.Controls.Add(Me.Lbl_GMI_Label)
        Me.GroupBox1.Controls.Add(Me.lbl_DSRI_Label)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(575, 408)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Result :"
        '
        'DGV_Input
        '
        Me.DGV_Input.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Input.Location = New System.Drawing.Point(503, 173)
        Me.DGV_Input.Name = "DGV_Input"
        Me.DGV_Input.Size = New System.Drawing.Size(45, 67)
        Me.DGV_Input.TabIndex = 32
        Me.DGV_Input.Visible = False
        '
        'dgv_SecondResults
        '
        Me.dgv_SecondResults.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_SecondResults.Location = New System.Drawing.Point(487, 278)
        Me.dgv_SecondResults.Name = "dgv_SecondResults"
        Me.dgv_SecondResults.Size = New System.Drawing.Size(61, 28)
        Me.dgv_SecondResults.TabIndex = 31
        Me.dgv_SecondResults.Visible = False
        '
        'Lbl_8Var_Value
        '
        Me.Lbl_8Var_Value.AutoSize = True
        Me.Lbl_8Var_Value.Location = New System.Drawing.Point(392, 375)
        Me.Lbl_8Var_Value.Name = "Lbl_8Var_Value"
        Me.Lbl_8Var_Value.Size = New System.Drawing.Size(56, 16)
        Me.Lbl_8Var_Value.TabIndex = 30
        Me.Lbl_8Var_Value.Text = "Label14"
        Me.Lbl_8Var_Value.Visible = False
        '
        'Lbl_5Var_Value
        '
        Me.Lbl_5Var_Value.AutoSize = True
        Me.Lbl_5Var_Value.Location = New System.Drawing.Point(392, 347)
        Me.Lbl_5Var_Value.Name = "Lbl_5Var_Value"
        Me.Lbl_5Var_Value.Size = New System.Drawing.Size(56, 16)
        Me.Lbl_5Var_Value.TabIndex = 29
        Me.Lbl_5Var_Value.Text = "Label13"
        Me.Lbl_5Var_Value.Visible = False
        '
        'Dgv_Results
        '
        Me.Dgv_Results.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Dgv_Results.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3})
        Me.Dgv_Results.Location = New System.Drawing.Point(487, 317)
        Me.Dgv_Results.Name = "Dgv_Results"
        Me.Dgv_Results.Size = New System.Drawing.Size(72, 34)
        Me.Dgv_Results.TabIndex = 1
        Me.Dgv_Results.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(28, 317)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(74, 16)
        Me.Label12.TabIndex = 28
        Me.Label12.Text = "M - Score"
        '
        'lbl_8Var_label
        '
        Me.lbl_8Var_label.AutoSize = True
        Me.lbl_8Var_label.Location = New System.Drawing.Point(41, 375)
        Me.lbl_8Var_label.Name = "lbl_8Var_label"
        Me.lbl_8Var_label.Size = New System.Drawing.Size(108, 16)
        Me.lbl_8Var_label.TabIndex = 27
        Me.lbl_8Var_label.Text = "8 variable model"
        Me.lbl_8Var_label.Visible = False
        '
        'Lbl_5Var_Label
        '
        Me.Lbl_5Var_Label.AutoSize = True
        Me.Lbl_5Var_Label.Location = New System.Drawing.Point(41, 347)
        Me.Lbl_5Var_Label.Name = "Lbl_5Var_Label"
        Me.Lbl_5Var_Label.Size = New System.Drawing.Size(108, 16)
        Me.Lbl_5Var_Label.TabIndex = 26
        Me.Lbl_5Var_Label.Text = "5 variable model"
        Me.Lbl_5Var_Label.Visible = False
        '
        'Lbl_LVGI
        '
        Me.Lbl_LVGI.AutoSize = True
        Me.Lbl_LVGI.Location = New System.Drawing.Point(392, 278)
        Me.Lbl_LVGI.Name = "Lbl_LVGI"
        Me.Lbl_LVGI.Size = New System.Drawing.Size(56, 16)
        Me.Lbl_LVGI.TabIndex = 25
        Me.Lbl_LVGI.Text = "Label27"
        '
        'Lbl_TATA
        '
        Me.Lbl_TATA.AutoSize = True
        Me.Lbl_TATA.Location = New System.Drawing.Point(392, 246)
        Me.Lbl_TATA.Name = "Lbl_TATA"
        Me.Lbl_TATA.Size = New System.Drawing.Size(56, 16)
        Me.Lbl_TATA.TabIndex = 23
        Me.Lbl_TATA.Text = "Label25"
        '
        'Lbl_SGAI
        '
        Me.Lbl_SGAI.AutoSize = True
        Me.Lbl_SGAI.Location = New System.Drawing.Point(392, 212)
        Me.Lbl_SGAI.Name = "Lbl_SGAI"
        Me.Lbl_SGAI.Size = New System.Drawing.Size(56, 16)
        Me.Lbl_SGAI.TabIndex = 21
        Me.Lbl_SGAI.Text = "Label23"
        '
        'Lbl_DEPI
        '
        Me.Lbl_DEPI.AutoSize = True
        Me.Lbl_DEPI.Location = New System.Drawing.Point(392, 180)
        Me.Lbl_DEPI.Name = "Lbl_DEPI"
        Me.Lbl_DEPI.Size = New System.Drawing.Size(56, 16)
        Me.Lbl_DEPI.TabIndex = 19
        Me.Lbl_DEPI.Text = "Label21"
        '
        'Lbl_SGI
        '
        Me.Lbl_SGI.AutoSize = True
        Me.Lbl_SGI.Location = New System.Drawing.Point(392, 149)
        Me.Lbl_SGI.Name = "Lbl_SGI"
        Me.Lbl_SGI.Size = New System.Drawing.Size(56, 16)
        Me.Lbl_SGI.TabIndex = 17
        Me.Lbl_SGI.Text = "Label19"
        '
        'Lbl_AQI
        '
        Me.Lbl_AQI.AutoSize = True
        Me.Lbl_AQI.Location = New System.Drawing.Point(392, 121)
        Me.Lbl_AQI.Name = "Lbl_AQI"
        Me.Lbl_AQI.Size = New System.Drawing.Size(56, 16)
        Me.Lbl_AQI.TabIndex = 15
        Me.Lbl_AQI.Text = "Label17"
        '
        'Lbl_GMI
        '
        Me.Lbl_GMI.AutoSize = True
        Me.Lbl_GMI.Location = New System.Drawing.Point(392, 91)
        Me.Lbl_GMI.Name = "Lbl_GMI"
        Me.Lbl_GMI.Size = New System.Drawing.Size(56, 16)
        Me.Lbl_GMI.TabIndex = 13
        Me.Lbl_GMI.Text = "Label15"
        '
        'Lbl_DSRI_1
        '
        Me.Lbl_DSRI_1.AutoSize = True
        Me.Lbl_DSRI_1.Location = New System.Drawing.Point(392, 62)
        Me.Lbl_DSRI_1.Name = "Lbl_DSRI_1"
        Me.Lbl_DSRI_1.Size = New System.Drawing.Size(56, 16)
        Me.Lbl_DSRI_1.TabIndex = 11
        Me.Lbl_DSRI_1.Text = "Label13"
        '
        'Lbl_OtherLT_2
        '
        Me.Lbl_OtherLT_2.AutoSize = True
        Me.Lbl_OtherLT_2.Location = New System.Drawing.Point(503, 32)
        Me.Lbl_OtherLT_2.Name = "Lbl_OtherLT_2"
        Me.Lbl_OtherLT_2.Size = New System.Drawing.Size(56, 16)
        Me.Lbl_OtherLT_2.TabIndex = 10
        Me.Lbl_OtherLT_2.Text = "Label11"
        '
        'Lbl_OtherLT_1
        '
        Me.Lbl_OtherLT_1.AutoSize = True
        Me.Lbl_OtherLT_1.Location = New System.Drawing.Point(392, 32)
        Me.Lbl_OtherLT_1.Name = "Lbl_OtherLT_1"
        Me.Lbl_OtherLT_1.Size = New System.Drawing.Size(56, 16)
        Me.Lbl_OtherLT_1.TabIndex = 9
        Me.Lbl_OtherLT_1.Text = "Label10"
        '
        'lbl_LVGI_LAbel
        '
        Me.lbl_LVGI_LAbel.AutoSize = True
        Me.lbl_LVGI_LAbel.Location = New System.Drawing.Point(41, 278)
        Me.lbl_LVGI_LAbel.Name = "lbl_LVGI_LAbel"
        Me.lbl_LVGI_LAbel.Size = New System.Drawing.Size(101, 16)
        Me.lbl_LVGI_LAbel.TabIndex = 8
        Me.lbl_LVGI_LAbel.Text = "Leverage Index"
        '
        'lbl_TATA_LAbel
        '
        Me.lbl_TATA_LAbel.AutoSize = True
        Me.lbl_TATA_LAbel.Location = New System.Drawing.Point(41, 246)
        Me.lbl_TATA_LAbel.Name = "lbl_TATA_LAbel"
        Me.lbl_TATA_LAbel.Size = New System.Drawing.Size(186, 16)
        Me.lbl_TATA_LAbel.TabIndex = 7
        Me.lbl_TATA_LAbel.Text = "Total Accruals to Total Assets"
        '
        'lbl_SGAI_Label
        '
        Me.lbl_SGAI_Label.AutoSize = True
        Me.lbl_SGAI_Label.Location = New System.Drawing.Point(41, 212)
        Me.lbl_SGAI_Label.Name = "lbl_SGAI_Label"
        Me.lbl_SGAI_Label.Size = New System.Drawing.Size(308, 16)
        Me.lbl_SGAI_Label.TabIndex = 6
        Me.lbl_SGAI_Label.Text = "Sales, General and Administrative Expenses Index"
        '
        'lbl_DEPI_LAbel
        '
        Me.lbl_DEPI_LAbel.AutoSize = True
        Me.lbl_DEPI_LAbel.Location = New System.Drawing.Point(41, 180)
        Me.lbl_DEPI_LAbel.Name = "lbl_DEPI_LAbel"
        Me.lbl_DEPI_LAbel.Size = New System.Drawing.Size(120, 16)
        Me.lbl_DEPI_LAbel.TabIndex = 5
        Me.lbl_DEPI_LAbel.Text = "Depreciation Index"
        '
        'lbl_SGI_Label
        '
        Me.lbl_SGI_Label.AutoSize = True
        Me.lbl_SGI_Label.Location = New System.Drawing.Point(41, 149)
        Me.lbl_SGI_Label.Name = "lbl_SGI_Label"
        Me.lbl_SGI_Label.Size = New System.Drawing.Size(122, 16)
        Me.lbl_SGI_Label.TabIndex = 4
        Me.lbl_SGI_Label.Text = "Sales Growth Index"
        '
        'lbl_AQI_Label
        '
        Me.lbl_AQI_Label.AutoSize = True
        Me.lbl_AQI_Label.Location = New System.Drawing.Point(41, 121)
        Me.lbl_AQI_Label.Name = "lbl_AQI_Label"
        Me.lbl_AQI_Label.Size = New System.Drawing.Size(121, 16)
        Me.lbl_AQI_Label.TabIndex = 3
        Me.lbl_AQI_Label.Text = "Asset Quality Index"
        '
        'Lbl_GMI_Label
        '
        Me.Lbl_GMI_Label.AutoSize = True
        Me.Lbl_GMI_Label.Location = New System.Drawing.Point(41, 91)
        Me.Lbl_GMI_Label.Name = "Lbl_GMI_Label"
        Me.Lbl_GMI_Label.Size = New System.Drawing.Size(123, 16)
        Me.Lbl_GMI_Label.TabIndex = 2
        Me.Lbl_GMI_Label.Text = "Gross Margin Index"
        '
        'lbl_DSRI_Label
        '
        Me.lbl_DSRI_Label.AutoSize = True
        Me.lbl_DSRI_Label.Location = New System.Drawing.Point(41, 62)
        Me.lbl_DSRI_Label.Name = "lbl_DSRI_Label"
        Me.lbl_DSRI_Label.Size = New System.Drawing.Size(206, 16)
        Me.lbl_DSRI_Label.TabIndex = 1
        Me.lbl_DSRI_Label.Text = "Days Sales in Receivables Index"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(41, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(200, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Other L/T Assets [TA-(CA+PPE)]"
        '
        'Btn_Close
        '
        Me.Btn_Close.Location = New System.Drawing.Point(499, 448)
        Me.Btn_Close.Name = "Btn_Close"
        Me.Btn_Close.Size = New System.Drawing.Size(67, 34)
        Me.Btn_Close.TabIndex = 31
        Me.Btn_Close.Text = "Close"
        Me.Btn_Close.UseVisualStyleBackColor = True
        '
        'Btn_Export
        '
        Me.Btn_Export.Location = New System.Drawing.Point(424, 448)
        Me.Btn_Export.Name = "Btn_Export"
        Me.Btn_Export.Size = New System.Drawing.Size(69, 34)
        Me.Btn_Export.TabIndex = 31
        Me.Btn_Export.Text = "Export"
        Me.Btn_Export.UseVisualStyleBackColor = True
        '
        'Grp_Existing
        '
        Me.Grp_Existing.Controls.Add(Me.Txt_ExistingLocation)
        Me.Grp_Existing.Controls.Add(Me.Label3)
        Me.Grp_Existing.Controls.Add(Me.Txt_FileName)
        Me.Grp_Existing.Controls.Add(Me.Btn_Selectpath)
        Me.Grp_Existing.Location = New System.Drawing.Point(6, 408)
        Me.Grp_Existing.Name = "Grp_Existing"
        Me.Grp_Existing.Size = New System.Drawing.Size(347, 73)
        Me.Grp_Existing.TabIndex = 37
        Me.Grp_Existing.TabStop = False
        Me.Grp_Existing.Visible = False
        '
        'Txt_ExistingLocation
        '
        Me.Txt_ExistingLocation.Location = New System.Drawing.Point(6, 19)
        Me.Txt_ExistingLocation.Name = "Txt_ExistingLocation"
        Me.Txt_ExistingLocation.Size = New System.Drawing.Size(237, 20)
        Me.Txt_ExistingLocation.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 47)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "File Name :"
        '
        'Txt_FileName
        '
        Me.Txt_FileName.Location = New System.Drawing.Point(95, 47)
        Me.Txt_FileName.Name = "Txt_FileName"
        Me.Txt_FileName.Size = New System.Drawing.Size(242, 20)
        Me.Txt_FileName.TabIndex = 2
        '
        'Btn_Selectpath
        '
        Me.Btn_Selectpath.Location = New System.Drawing.Point(262, 19)
        Me.Btn_Selectpath.Name = "Btn_Selectpath"
        Me.Btn_Selectpath.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Selectpath.TabIndex = 1
        Me.Btn_Selectpath.Text = "Select Path"
        Me.Btn_Selectpath.UseVisualStyleBackColor = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = ""
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = ""
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = ""
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        '
        'Column1
        '
        Me.Column1.HeaderText = ""
        Me.Column1.Name = "Column1"
        '
        'Column2
        '
        Me.Column2.HeaderText = ""
        Me.Column2.Name = "Column2"
        '
        'Column3
        '
        Me.Column3.HeaderText = ""
        Me.Column3.Name = "Column3"
        '
        'Frm_BeneishMScore_result
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(575, 489)
        Me.Controls.Add(Me.Grp_Existing)
        Me.Controls.Add(Me.Btn_Export)
        Me.Controls.Add(Me.Btn_Close)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "Frm_BeneishMScore_result"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Beneish M - Score"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.DGV_Input, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgv_SecondResults, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Dgv_Results, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Grp_Existing.ResumeLayout(False)
        Me.Grp_Existing.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lbl_LVGI_LAbel As System.Windows.Forms.Label
    Friend WithEvents lbl_TATA_LAbel As System.Windows.Forms.Label
    Friend WithEvents lbl_SGAI_Label As System.Windows.Forms.Label
    Friend WithEvents lbl_DEPI_LAbel As System.Windows.Forms.Label
    Friend WithEvents lbl_SGI_Label As System.Windows.Forms.Label
    Friend WithEvents lbl_AQI_Label As System.Windows.Forms.Label
    Friend WithEvents Lbl_GMI_Label As System.Windows.Forms.Label
    Friend WithEvents lbl_DSRI_Label As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Lbl_OtherLT_2 As System.Windows.Forms.Label
    Friend WithEvents Lbl_OtherLT_1 As System.Windows.Forms.Label
    Friend WithEvents Lbl_LVGI As System.Windows.Forms.Label
    Friend WithEvents Lbl_TATA As System.Windows.Forms.Label
    Friend WithEvents Lbl_SGAI As System.Windows.Forms.Label
    Friend WithEvents Lbl_DEPI As System.Windows.Forms.Label
    Friend WithEvents Lbl_SGI As System.Windows.Forms.Label
    Friend WithEvents Lbl_AQI As System.Windows.Forms.Label
    Friend WithEvents Lbl_GMI As System.Windows.Forms.Label
    Friend WithEvents Lbl_DSRI_1 As System.Windows.Forms.Label
    Friend WithEvents Dgv_Results As System.Windows.Forms.DataGridView
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Lbl_8Var_Value As System.Windows.Forms.Label
    Friend WithEvents Lbl_5Var_Value As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lbl_8Var_label As System.Windows.Forms.Label
    Friend WithEvents Lbl_5Var_Label As System.Windows.Forms.Label
    Friend WithEvents Btn_Close As System.Windows.Forms.Button
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Btn_Export As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Grp_Existing As System.Windows.Forms.GroupBox
    Friend WithEvents Txt_ExistingLocation As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Txt_FileName As System.Windows.Forms.TextBox
    Friend WithEvents Btn_Selectpath As System.Windows.Forms.Button
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents dgv_SecondResults As System.Windows.Forms.DataGridView
    Friend WithEvents DGV_Input As System.Windows.Forms.DataGridView
End Class
