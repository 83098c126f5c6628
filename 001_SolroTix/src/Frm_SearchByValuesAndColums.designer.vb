<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_SearchByValuesAndColums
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_SearchByValuesAndColums))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Tab_BottomRow = New System.Windows.Forms.TableLayoutPanel()
        Me.btn_Help = New System.Windows.Forms.Button()
        Me.btn_Export = New System.Windows.Forms.Button()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.dgv_Find = New System.Windows.Forms.DataGridView()
        Me.Rb_Contains = New System.Windows.Forms.RadioButton()
        Me.Rb_EntireContents = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.rb_MultipleValue = New System.Windows.Forms.RadioButton()
        Me.rb_SingleValue = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.rb_WorksheetORSameRow = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.rb_Column = New System.Windows.Forms.RadioButton()
        Me.grp1 = New System.Windows.Forms.GroupBox()
        Me.grp_EnterMultipleValues = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btn_Clear = New System.Windows.Forms.Button()
        Me.Btn_AddValue = New System.Windows.Forms.Button()
        Me.txt_EnterValue = New System.Windows.Forms.TextBox()
        Me.EnterVal = New System.Windows.Forms.Label()
        Me.lb_Values = New System.Windows.Forms.ListBox()
        Me.grp_SingleValueFind = New System.Windows.Forms.GroupBox()
        Me.tb_FindValue = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lb_Find = New System.Windows.Forms.Label()
        Me.grp2 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.clb_Column = New System.Windows.Forms.CheckedListBox()
        Me.lb_Column = New System.Windows.Forms.Label()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Tab_BottomRow.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgv_Find, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.grp1.SuspendLayout()
        Me.grp_EnterMultipleValues.SuspendLayout()
        Me.grp_SingleValueFind.SuspendLayout()
        Me.grp2.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Tab_BottomRow, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox1, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.grp1, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.grp2, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 43.31984!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 56.68016!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 122.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 69.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(453, 477)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Tab_BottomRow
        '
        Me.Tab_BottomRow.ColumnCount = 5
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 78.0!))
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 91.0!))
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 82.0!))
        Me.Tab_BottomRow.Controls.Add(Me.Btn_QuickTip, 0, 0)
        Me.Tab_BottomRow.Controls.Add(Me.btn_Help, 0, 0)
        Me.Tab_BottomRow.Controls.Add(Me.btn_Export, 3, 0)
        Me.Tab_BottomRow.Controls.Add(Me.btn_Cancel, 4, 0)
        Me.Tab_BottomRow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tab_BottomRow.Location = New System.Drawing.Point(3, 441)
        Me.Tab_BottomRow.Name = "Tab_BottomRow"
        Me.Tab_BottomRow.RowCount = 1
        Me.Tab_BottomRow.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Tab_BottomRow.Size = New System.Drawing.Size(447, 33)
        Me.Tab_BottomRow.TabIndex = 15
        '
        'btn_Help
        '
        Me.btn_Help.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Help.Location = New System.Drawing.Point(3, 3)
        Me.btn_Help.Name = "btn_Help"
        Me.btn_Help.Size = New System.Drawing.Size(72, 27)
        Me.btn_Help.TabIndex = 4
        Me.btn_Help.Text = "Help"
        Me.btn_Help.UseVisualStyleBackColor = True
        '
        'btn_Export
        '
        Me.btn_Export.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Export.Location = New System.Drawing.Point(277, 3)
        Me.btn_Export.Name = "btn_Export"
        Me.btn_Export.Size = New System.Drawing.Size(85, 27)
        Me.btn_Export.TabIndex = 2
        Me.btn_Export.Text = "View Details"
        Me.btn_Export.UseVisualStyleBackColor = True
        '
        'btn_Cancel
        '
        Me.btn_Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Cancel.Location = New System.Drawing.Point(368, 3)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(76, 27)
        Me.btn_Cancel.TabIndex = 3
        Me.btn_Cancel.Text = "Cancel"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.dgv_Find)
        Me.GroupBox1.Controls.Add(Me.Rb_Contains)
        Me.GroupBox1.Controls.Add(Me.Rb_EntireContents)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 372)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(446, 63)
        Me.GroupBox1.TabIndex = 16
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Find Options :"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(6, 30)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 13)
        Me.Label5.TabIndex = 46
        Me.Label5.Text = "STEP 4:"
        '
        'dgv_Find
        '
        Me.dgv_Find.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_Find.Location = New System.Drawing.Point(392, 19)
        Me.dgv_Find.Name = "dgv_Find"
        Me.dgv_Find.Size = New System.Drawing.Size(39, 32)
        Me.dgv_Find.TabIndex = 2
        Me.dgv_Find.Visible = False
        '
        'Rb_Contains
        '
        Me.Rb_Contains.AutoSize = True
        Me.Rb_Contains.Checked = True
        Me.Rb_Contains.Location = New System.Drawing.Point(74, 28)
        Me.Rb_Contains.Name = "Rb_Contains"
        Me.Rb_Contains.Size = New System.Drawing.Size(119, 17)
        Me.Rb_Contains.TabIndex = 3
        Me.Rb_Contains.TabStop = True
        Me.Rb_Contains.Text = "Match Cell Contains"
        Me.Rb_Contains.UseVisualStyleBackColor = True
        '
        'Rb_EntireContents
        '
        Me.Rb_EntireContents.AutoSize = True
        Me.Rb_EntireContents.Location = New System.Drawing.Point(231, 28)
        Me.Rb_EntireContents.Name = "Rb_EntireContents"
        Me.Rb_EntireContents.Size = New System.Drawing.Size(150, 17)
        Me.Rb_EntireContents.TabIndex = 2
        Me.Rb_EntireContents.Text = "Match Entire Cell Contents"
        Me.Rb_EntireContents.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.GroupBox2, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.GroupBox3, 0, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 53.76344!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 46.23656!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(447, 101)
        Me.TableLayoutPanel2.TabIndex = 18
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.rb_MultipleValue)
        Me.GroupBox2.Controls.Add(Me.rb_SingleValue)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(441, 48)
        Me.GroupBox2.TabIndex = 17
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Select Options :"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(25, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 13)
        Me.Label4.TabIndex = 45
        Me.Label4.Text = "STEP 1:"
        '
        'rb_MultipleValue
        '
        Me.rb_MultipleValue.AutoSize = True
        Me.rb_MultipleValue.Location = New System.Drawing.Point(256, 19)
        Me.rb_MultipleValue.Name = "rb_MultipleValue"
        Me.rb_MultipleValue.Size = New System.Drawing.Size(96, 17)
        Me.rb_MultipleValue.TabIndex = 1
        Me.rb_MultipleValue.Text = "Multiple Values"
        Me.rb_MultipleValue.UseVisualStyleBackColor = True
        '
        'rb_SingleValue
        '
        Me.rb_SingleValue.AutoSize = True
        Me.rb_SingleValue.Checked = True
        Me.rb_SingleValue.Location = New System.Drawing.Point(100, 19)
        Me.rb_SingleValue.Name = "rb_SingleValue"
        Me.rb_SingleValue.Size = New System.Drawing.Size(84, 17)
        Me.rb_SingleValue.TabIndex = 0
        Me.rb_SingleValue.TabStop = True
        Me.rb_SingleValue.Text = "Single Value"
        Me.rb_SingleValue.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.rb_WorksheetORSameRow)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.rb_Column)
        Me.GroupBox3.Location = New System.Drawing.Point(3, 57)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(441, 41)
        Me.GroupBox3.TabIndex = 18
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Select Type :"
        '
        'rb_WorksheetORSameRow
        '
        Me.rb_WorksheetORSameRow.AutoSize = True
        Me.rb_WorksheetORSameRow.Location = New System.Drawing.Point(256, 16)
        Me.rb_WorksheetORSameRow.Name = "rb_WorksheetORSameRow"
        Me.rb_WorksheetORSameRow.Size = New System.Drawing.Size(77, 17)
        Me.rb_WorksheetORSameRow.TabIndex = 1
        Me.rb_WorksheetORSameRow.Text = "Worksheet"
        Me.rb_WorksheetORSameRow.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(25, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 13)
        Me.Label1.TabIndex = 43
        Me.Label1.Text = "STEP 2:"
        '
        'rb_Column
        '
        Me.rb_Column.AutoSize = True
        Me.rb_Column.Checked = True
        Me.rb_Column.Location = New System.Drawing.Point(100, 16)
        Me.rb_Column.Name = "rb_Column"
        Me.rb_Column.Size = New System.Drawing.Size(60, 17)
        Me.rb_Column.TabIndex = 0
        Me.rb_Column.TabStop = True
        Me.rb_Column.Text = "Column"
        Me.rb_Column.UseVisualStyleBackColor = True
        '
        'grp1
        '
        Me.grp1.Controls.Add(Me.grp_EnterMultipleValues)
        Me.grp1.Controls.Add(Me.grp_SingleValueFind)
        Me.grp1.Location = New System.Drawing.Point(3, 250)
        Me.grp1.Name = "grp1"
        Me.grp1.Size = New System.Drawing.Size(446, 116)
        Me.grp1.TabIndex = 20
        Me.grp1.TabStop = False
        '
        'grp_EnterMultipleValues
        '
        Me.grp_EnterMultipleValues.Controls.Add(Me.Label6)
        Me.grp_EnterMultipleValues.Controls.Add(Me.btn_Clear)
        Me.grp_EnterMultipleValues.Controls.Add(Me.Btn_AddValue)
        Me.grp_EnterMultipleValues.Controls.Add(Me.txt_EnterValue)
        Me.grp_EnterMultipleValues.Controls.Add(Me.EnterVal)
        Me.grp_EnterMultipleValues.Controls.Add(Me.lb_Values)
        Me.grp_EnterMultipleValues.Location = New System.Drawing.Point(0, 0)
        Me.grp_EnterMultipleValues.Name = "grp_EnterMultipleValues"
        Me.grp_EnterMultipleValues.Size = New System.Drawing.Size(446, 115)
        Me.grp_EnterMultipleValues.TabIndex = 34
        Me.grp_EnterMultipleValues.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(228, 60)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 13)
        Me.Label6.TabIndex = 47
        Me.Label6.Text = "STEP 3:"
        '
        'btn_Clear
        '
        Me.btn_Clear.Location = New System.Drawing.Point(342, 79)
        Me.btn_Clear.Name = "btn_Clear"
        Me.btn_Clear.Size = New System.Drawing.Size(70, 23)
        Me.btn_Clear.TabIndex = 4
        Me.btn_Clear.Text = "Clear"
        Me.btn_Clear.UseVisualStyleBackColor = True
        '
        'Btn_AddValue
        '
        Me.Btn_AddValue.Location = New System.Drawing.Point(231, 79)
        Me.Btn_AddValue.Name = "Btn_AddValue"
        Me.Btn_AddValue.Size = New System.Drawing.Size(105, 23)
        Me.Btn_AddValue.TabIndex = 3
        Me.Btn_AddValue.Text = "Add Value"
        Me.Btn_AddValue.UseVisualStyleBackColor = True
        '
        'txt_EnterValue
        '
        Me.txt_EnterValue.Location = New System.Drawing.Point(231, 32)
        Me.txt_EnterValue.Name = "txt_EnterValue"
        Me.txt_EnterValue.Size = New System.Drawing.Size(181, 20)
        Me.txt_EnterValue.TabIndex = 2
        '
        'EnterVal
        '
        Me.EnterVal.AutoSize = True
        Me.EnterVal.Location = New System.Drawing.Point(228, 16)
        Me.EnterVal.Name = "EnterVal"
        Me.EnterVal.Size = New System.Drawing.Size(68, 13)
        Me.EnterVal.TabIndex = 1
        Me.EnterVal.Text = "Enter Value :"
        '
        'lb_Values
        '
        Me.lb_Values.FormattingEnabled = True
        Me.lb_Values.Location = New System.Drawing.Point(12, 14)
        Me.lb_Values.Name = "lb_Values"
        Me.lb_Values.Size = New System.Drawing.Size(181, 95)
        Me.lb_Values.TabIndex = 0
        '
        'grp_SingleValueFind
        '
        Me.grp_SingleValueFind.Controls.Add(Me.tb_FindValue)
        Me.grp_SingleValueFind.Controls.Add(Me.Label2)
        Me.grp_SingleValueFind.Controls.Add(Me.lb_Find)
        Me.grp_SingleValueFind.Location = New System.Drawing.Point(0, 0)
        Me.grp_SingleValueFind.Name = "grp_SingleValueFind"
        Me.grp_SingleValueFind.Size = New System.Drawing.Size(446, 115)
        Me.grp_SingleValueFind.TabIndex = 35
        Me.grp_SingleValueFind.TabStop = False
        '
        'tb_FindValue
        '
        Me.tb_FindValue.Location = New System.Drawing.Point(137, 40)
        Me.tb_FindValue.Name = "tb_FindValue"
        Me.tb_FindValue.Size = New System.Drawing.Size(214, 20)
        Me.tb_FindValue.TabIndex = 33
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(57, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 42
        Me.Label2.Text = "STEP 3:"
        '
        'lb_Find
        '
        Me.lb_Find.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_Find.AutoSize = True
        Me.lb_Find.Location = New System.Drawing.Point(57, 43)
        Me.lb_Find.Name = "lb_Find"
        Me.lb_Find.Size = New System.Drawing.Size(62, 13)
        Me.lb_Find.TabIndex = 32
        Me.lb_Find.Text = "Find Values"
        '
        'grp2
        '
        Me.grp2.Controls.Add(Me.Label3)
        Me.grp2.Controls.Add(Me.Chk_SelectAll)
        Me.grp2.Controls.Add(Me.clb_Column)
        Me.grp2.Controls.Add(Me.lb_Column)
        Me.grp2.Location = New System.Drawing.Point(3, 110)
        Me.grp2.Name = "grp2"
        Me.grp2.Size = New System.Drawing.Size(447, 134)
        Me.grp2.TabIndex = 19
        Me.grp2.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(331, 73)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(76, 13)
        Me.Label3.TabIndex = 38
        Me.Label3.Text = "(CUSTOMIZE)"
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.Checked = True
        Me.Chk_SelectAll.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_SelectAll.Location = New System.Drawing.Point(334, 53)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(97, 17)
        Me.Chk_SelectAll.TabIndex = 31
        Me.Chk_SelectAll.Text = "SelectAll Fields"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'clb_Column
        '
        Me.clb_Column.CheckOnClick = True
        Me.clb_Column.FormattingEnabled = True
        Me.clb_Column.Location = New System.Drawing.Point(103, 19)
        Me.clb_Column.Name = "clb_Column"
        Me.clb_Column.Size = New System.Drawing.Size(214, 109)
        Me.clb_Column.TabIndex = 30
        '
        'lb_Column
        '
        Me.lb_Column.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_Column.AutoSize = True
        Me.lb_Column.Location = New System.Drawing.Point(15, 38)
        Me.lb_Column.Name = "lb_Column"
        Me.lb_Column.Size = New System.Drawing.Size(75, 13)
        Me.lb_Column.TabIndex = 29
        Me.lb_Column.Text = "Select Column"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_QuickTip.Location = New System.Drawing.Point(81, 3)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(74, 27)
        Me.Btn_QuickTip.TabIndex = 21
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_SearchByValuesAndColums
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(453, 477)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_SearchByValuesAndColums"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Search"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Tab_BottomRow.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.dgv_Find, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.grp1.ResumeLayout(False)
        Me.grp_EnterMultipleValues.ResumeLayout(False)
        Me.grp_EnterMultipleValues.PerformLayout()
        Me.grp_SingleValueFind.ResumeLayout(False)
        Me.grp_SingleValueFind.PerformLayout()
        Me.grp2.ResumeLayout(False)
        Me.grp2.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Tab_BottomRow As TableLayoutPanel
    Friend WithEvents btn_Help As Button
    Friend WithEvents btn_Export As Button
    Friend WithEvents btn_Cancel As Button
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Rb_Contains As RadioButton
    Friend WithEvents Rb_EntireContents As RadioButton
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents rb_MultipleValue As RadioButton
    Friend WithEvents rb_SingleValue As RadioButton
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents rb_WorksheetORSameRow As RadioButton
    Friend WithEvents rb_Column As RadioButton
    Friend WithEvents grp2 As GroupBox
    Friend WithEvents Chk_SelectAll As CheckBox
    Friend WithEvents clb_Column As CheckedListBox
    Friend WithEvents lb_Column As Label
    Friend WithEvents tb_FindValue As TextBox
    Friend WithEvents lb_Find As Label
    Friend WithEvents grp_EnterMultipleValues As GroupBox
    Friend WithEvents Btn_AddValue As Button
    Friend WithEvents txt_EnterValue As TextBox
    Friend WithEvents EnterVal As Label
    Friend WithEvents lb_Values As ListBox
    Friend WithEvents dgv_Find As DataGridView
    Friend WithEvents ErrorProvider1 As ErrorProvider
    Friend WithEvents grp1 As GroupBox
    Friend WithEvents grp_SingleValueFind As GroupBox
    Friend WithEvents btn_Clear As Button
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Btn_QuickTip As Button
End Class
