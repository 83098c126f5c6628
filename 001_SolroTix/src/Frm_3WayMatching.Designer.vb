Partial Class Frm_3WayMatching
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_3WayMatching))
        Me.Active_Workbook = New System.Windows.Forms.TabPage()
        Me.GrpBoxAnalysisClassifyAccumulateDummy = New System.Windows.Forms.GroupBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Rb_FromAnotherWorkBook = New System.Windows.Forms.RadioButton()
        Me.Chk_MultipleWb1 = New System.Windows.Forms.ComboBox()
        Me.Chk_MultipleWb = New System.Windows.Forms.ComboBox()
        Me.Rb_FromMultipleWorkBook = New System.Windows.Forms.RadioButton()
        Me.Rb_FromActiveWorkbook = New System.Windows.Forms.RadioButton()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Grp_SaveLocation = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Btn_SelectPath = New System.Windows.Forms.Button()
        Me.Txt_WorkBookName = New System.Windows.Forms.TextBox()
        Me.Txt_SelectPath = New System.Windows.Forms.TextBox()
        Me.Rb_NewWrkbk = New System.Windows.Forms.RadioButton()
        Me.Rb_DefaultWrkbk = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Chk_OnlyInThird = New System.Windows.Forms.CheckBox()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.Chk_AllInBoth = New System.Windows.Forms.CheckBox()
        Me.Chk_AllInPrimary = New System.Windows.Forms.CheckBox()
        Me.Chk_OnlyInSecondary = New System.Windows.Forms.CheckBox()
        Me.Chk_OnlyInPrimary = New System.Windows.Forms.CheckBox()
        Me.Chk_UnmatchBothTable = New System.Windows.Forms.CheckBox()
        Me.Chk_MatchBothTable = New System.Windows.Forms.CheckBox()
        Me.Btn_Remove = New System.Windows.Forms.Button()
        Me.Lst_Condition = New System.Windows.Forms.ListBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Btn_Equal = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Btn_Equal1 = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Cbo_PriSht = New System.Windows.Forms.ComboBox()
        Me.Lst_PriFld = New System.Windows.Forms.ListBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Lst_SecFld = New System.Windows.Forms.ListBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Lst_3WayFld = New System.Windows.Forms.ListBox()
        Me.Cbo_SecSht = New System.Windows.Forms.ComboBox()
        Me.Cbo_3WaySht = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.cmdHelp = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.CustomTabControl()
        Me.Select_Flds = New System.Windows.Forms.TabPage()
        Me.Grp_SF_ThreeFiles = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Lst_SF_3_ThdFld = New System.Windows.Forms.CheckedListBox()
        Me.Lst_SF_3_SecFld = New System.Windows.Forms.CheckedListBox()
        Me.Lst_SF_3_PriFld = New System.Windows.Forms.CheckedListBox()
        Me.Lst_SF_3_ThdFld_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Lst_SF_3_SecFld_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Lst_SF_3_PriFld_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Active_Workbook.SuspendLayout()
        Me.GrpBoxAnalysisClassifyAccumulateDummy.SuspendLayout()
        Me.Grp_SaveLocation.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.Select_Flds.SuspendLayout()
        Me.Grp_SF_ThreeFiles.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Active_Workbook
        '
        Me.Active_Workbook.AccessibleName = "tabCtrlClassifyInput"
        Me.Active_Workbook.BackColor = System.Drawing.SystemColors.Control
        Me.Active_Workbook.Controls.Add(Me.GrpBoxAnalysisClassifyAccumulateDummy)
        Me.Active_Workbook.Location = New System.Drawing.Point(4, 30)
        Me.Active_Workbook.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Active_Workbook.Name = "Active_Workbook"
        Me.Active_Workbook.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Active_Workbook.Size = New System.Drawing.Size(923, 639)
        Me.Active_Workbook.TabIndex = 0
        Me.Active_Workbook.Text = "Active Workbook"
        '
        'GrpBoxAnalysisClassifyAccumulateDummy
        '
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Label19)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Label7)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Rb_FromAnotherWorkBook)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Chk_MultipleWb1)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Chk_MultipleWb)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Rb_FromMultipleWorkBook)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Rb_FromActiveWorkbook)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Chk_SelectAll)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Grp_SaveLocation)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.GroupBox2)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Btn_Remove)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Lst_Condition)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.GroupBox1)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Location = New System.Drawing.Point(4, 4)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Name = "GrpBoxAnalysisClassifyAccumulateDummy"
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Size = New System.Drawing.Size(915, 631)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.TabIndex = 2
        Me.GrpBoxAnalysisClassifyAccumulateDummy.TabStop = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.ForeColor = System.Drawing.Color.Blue
        Me.Label19.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label19.Location = New System.Drawing.Point(31, 345)
        Me.Label19.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(60, 17)
        Me.Label19.TabIndex = 63
        Me.Label19.Text = "STEP 9:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(8, 18)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 17)
        Me.Label7.TabIndex = 62
        Me.Label7.Text = "STEP 1:"
        '
        'Rb_FromAnotherWorkBook
        '
        Me.Rb_FromAnotherWorkBook.AutoSize = True
        Me.Rb_FromAnotherWorkBook.Location = New System.Drawing.Point(621, 16)
        Me.Rb_FromAnotherWorkBook.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Rb_FromAnotherWorkBook.Name = "Rb_FromAnotherWorkBook"
        Me.Rb_FromAnotherWorkBook.Size = New System.Drawing.Size(183, 21)
        Me.Rb_FromAnotherWorkBook.TabIndex = 54
        Me.Rb_FromAnotherWorkBook.TabStop = True
        Me.Rb_FromAnotherWorkBook.Text = "From Another Workbook"
        Me.Rb_FromAnotherWorkBook.UseVisualStyleBackColor = True
        '
        'Chk_MultipleWb1
        '
        Me.Chk_MultipleWb1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Chk_MultipleWb1.FormattingEnabled = True
        Me.Chk_MultipleWb1.Location = New System.Drawing.Point(649, 43)
        Me.Chk_MultipleWb1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_MultipleWb1.Name = "Chk_MultipleWb1"
        Me.Chk_MultipleWb1.Size = New System.Drawing.Size(219, 24)
        Me.Chk_MultipleWb1.TabIndex = 53
        Me.Chk_MultipleWb1.Visible = False
        '
        'Chk_MultipleWb
        '
        Me.Chk_MultipleWb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Chk_MultipleWb.FormattingEnabled = True
        Me.Chk_MultipleWb.Location = New System.Drawing.Point(345, 43)
        Me.Chk_MultipleWb.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_MultipleWb.Name = "Chk_MultipleWb"
        Me.Chk_MultipleWb.Size = New System.Drawing.Size(219, 24)
        Me.Chk_MultipleWb.TabIndex = 52
        Me.Chk_MultipleWb.Visible = False
        '
        'Rb_FromMultipleWorkBook
        '
        Me.Rb_FromMultipleWorkBook.AutoSize = True
        Me.Rb_FromMultipleWorkBook.Location = New System.Drawing.Point(307, 16)
        Me.Rb_FromMultipleWorkBook.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Rb_FromMultipleWorkBook.Name = "Rb_FromMultipleWorkBook"
        Me.Rb_FromMultipleWorkBook.Size = New System.Drawing.Size(181, 21)
        Me.Rb_FromMultipleWorkBook.TabIndex = 12
        Me.Rb_FromMultipleWorkBook.Text = "From Multiple Workbook"
        Me.Rb_FromMultipleWorkBook.UseVisualStyleBackColor = True
        '
        'Rb_FromActiveWorkbook
        '
        Me.Rb_FromActiveWorkbook.AutoSize = True
        Me.Rb_FromActiveWorkbook.Checked = True
        Me.Rb_FromActiveWorkbook.Location = New System.Drawing.Point(85, 16)
        Me.Rb_FromActiveWorkbook.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Rb_FromActiveWorkbook.Name = "Rb_FromActiveWorkbook"
        Me.Rb_FromActiveWorkbook.Size = New System.Drawing.Size(171, 21)
        Me.Rb_FromActiveWorkbook.TabIndex = 8
        Me.Rb_FromActiveWorkbook.TabStop = True
        Me.Rb_FromActiveWorkbook.Text = "From Active Workbook"
        Me.Rb_FromActiveWorkbook.UseVisualStyleBackColor = True
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.Location = New System.Drawing.Point(120, 496)
        Me.Chk_SelectAll.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(88, 21)
        Me.Chk_SelectAll.TabIndex = 6
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'Grp_SaveLocation
        '
        Me.Grp_SaveLocation.Controls.Add(Me.Label4)
        Me.Grp_SaveLocation.Controls.Add(Me.Btn_SelectPath)
        Me.Grp_SaveLocation.Controls.Add(Me.Txt_WorkBookName)
        Me.Grp_SaveLocation.Controls.Add(Me.Txt_SelectPath)
        Me.Grp_SaveLocation.Controls.Add(Me.Rb_NewWrkbk)
        Me.Grp_SaveLocation.Controls.Add(Me.Rb_DefaultWrkbk)
        Me.Grp_SaveLocation.Location = New System.Drawing.Point(8, 513)
        Me.Grp_SaveLocation.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Grp_SaveLocation.Name = "Grp_SaveLocation"
        Me.Grp_SaveLocation.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Grp_SaveLocation.Size = New System.Drawing.Size(895, 111)
        Me.Grp_SaveLocation.TabIndex = 7
        Me.Grp_SaveLocation.TabStop = False
        Me.Grp_SaveLocation.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(295, 79)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(121, 17)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Workbook Name :"
        '
        'Btn_SelectPath
        '
        Me.Btn_SelectPath.Location = New System.Drawing.Point(736, 46)
        Me.Btn_SelectPath.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Btn_SelectPath.Name = "Btn_SelectPath"
        Me.Btn_SelectPath.Size = New System.Drawing.Size(100, 25)
        Me.Btn_SelectPath.TabIndex = 4
        Me.Btn_SelectPath.Text = "Select Path"
        Me.Btn_SelectPath.UseVisualStyleBackColor = True
        '
        'Txt_WorkBookName
        '
        Me.Txt_WorkBookName.Location = New System.Drawing.Point(449, 79)
        Me.Txt_WorkBookName.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Txt_WorkBookName.Name = "Txt_WorkBookName"
        Me.Txt_WorkBookName.Size = New System.Drawing.Size(277, 22)
        Me.Txt_WorkBookName.TabIndex = 3
        '
        'Txt_SelectPath
        '
        Me.Txt_SelectPath.Location = New System.Drawing.Point(185, 46)
        Me.Txt_SelectPath.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Txt_SelectPath.Name = "Txt_SelectPath"
        Me.Txt_SelectPath.Size = New System.Drawing.Size(541, 22)
        Me.Txt_SelectPath.TabIndex = 2
        '
        'Rb_NewWrkbk
        '
        Me.Rb_NewWrkbk.AutoSize = True
        Me.Rb_NewWrkbk.Location = New System.Drawing.Point(320, 15)
        Me.Rb_NewWrkbk.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Rb_NewWrkbk.Name = "Rb_NewWrkbk"
        Me.Rb_NewWrkbk.Size = New System.Drawing.Size(124, 21)
        Me.Rb_NewWrkbk.TabIndex = 1
        Me.Rb_NewWrkbk.Text = "New Workbook"
        Me.Rb_NewWrkbk.UseVisualStyleBackColor = True
        '
        'Rb_DefaultWrkbk
        '
        Me.Rb_DefaultWrkbk.AutoSize = True
        Me.Rb_DefaultWrkbk.Checked = True
        Me.Rb_DefaultWrkbk.Location = New System.Drawing.Point(112, 15)
        Me.Rb_DefaultWrkbk.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Rb_DefaultWrkbk.Name = "Rb_DefaultWrkbk"
        Me.Rb_DefaultWrkbk.Size = New System.Drawing.Size(135, 21)
        Me.Rb_DefaultWrkbk.TabIndex = 0
        Me.Rb_DefaultWrkbk.TabStop = True
        Me.Rb_DefaultWrkbk.Text = "Active Workbook"
        Me.Rb_DefaultWrkbk.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Chk_OnlyInThird)
        Me.GroupBox2.Controls.Add(Me.DataGridView2)
        Me.GroupBox2.Controls.Add(Me.Chk_AllInBoth)
        Me.GroupBox2.Controls.Add(Me.Chk_AllInPrimary)
        Me.GroupBox2.Controls.Add(Me.Chk_OnlyInSecondary)
        Me.GroupBox2.Controls.Add(Me.Chk_OnlyInPrimary)
        Me.GroupBox2.Controls.Add(Me.Chk_UnmatchBothTable)
        Me.GroupBox2.Controls.Add(Me.Chk_MatchBothTable)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 363)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox2.Size = New System.Drawing.Size(895, 130)
        Me.GroupBox2.TabIndex = 6
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Select Options :"
        '
        'Chk_OnlyInThird
        '
        Me.Chk_OnlyInThird.AutoSize = True
        Me.Chk_OnlyInThird.Location = New System.Drawing.Point(533, 22)
        Me.Chk_OnlyInThird.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_OnlyInThird.Name = "Chk_OnlyInThird"
        Me.Chk_OnlyInThird.Size = New System.Drawing.Size(351, 21)
        Me.Chk_OnlyInThird.TabIndex = 8
        Me.Chk_OnlyInThird.Text = "Records in third sheet not available in other sheets"
        Me.Chk_OnlyInThird.UseVisualStyleBackColor = True
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.Location = New System.Drawing.Point(36, 50)
        Me.DataGridView2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.ReadOnly = True
        Me.DataGridView2.Size = New System.Drawing.Size(49, 36)
        Me.DataGridView2.TabIndex = 7
        Me.DataGridView2.Visible = False
        '
        'Chk_AllInBoth
        '
        Me.Chk_AllInBoth.AutoSize = True
        Me.Chk_AllInBoth.Location = New System.Drawing.Point(533, 74)
        Me.Chk_AllInBoth.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_AllInBoth.Name = "Chk_AllInBoth"
        Me.Chk_AllInBoth.Size = New System.Drawing.Size(193, 21)
        Me.Chk_AllInBoth.TabIndex = 5
        Me.Chk_AllInBoth.Text = "All records from all sheets"
        Me.Chk_AllInBoth.UseVisualStyleBackColor = True
        '
        'Chk_AllInPrimary
        '
        Me.Chk_AllInPrimary.AutoSize = True
        Me.Chk_AllInPrimary.Location = New System.Drawing.Point(533, 48)
        Me.Chk_AllInPrimary.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_AllInPrimary.Name = "Chk_AllInPrimary"
        Me.Chk_AllInPrimary.Size = New System.Drawing.Size(195, 21)
        Me.Chk_AllInPrimary.TabIndex = 4
        Me.Chk_AllInPrimary.Text = "All records from first sheet"
        Me.Chk_AllInPrimary.UseVisualStyleBackColor = True
        '
        'Chk_OnlyInSecondary
        '
        Me.Chk_OnlyInSecondary.AutoSize = True
        Me.Chk_OnlyInSecondary.Location = New System.Drawing.Point(112, 100)
        Me.Chk_OnlyInSecondary.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_OnlyInSecondary.Name = "Chk_OnlyInSecondary"
        Me.Chk_OnlyInSecondary.Size = New System.Drawing.Size(369, 21)
        Me.Chk_OnlyInSecondary.TabIndex = 3
        Me.Chk_OnlyInSecondary.Text = "Records in second sheet not available in other sheets"
        Me.Chk_OnlyInSecondary.UseVisualStyleBackColor = True
        '
        'Chk_OnlyInPrimary
        '
        Me.Chk_OnlyInPrimary.AutoSize = True
        Me.Chk_OnlyInPrimary.Location = New System.Drawing.Point(112, 74)
        Me.Chk_OnlyInPrimary.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_OnlyInPrimary.Name = "Chk_OnlyInPrimary"
        Me.Chk_OnlyInPrimary.Size = New System.Drawing.Size(346, 21)
        Me.Chk_OnlyInPrimary.TabIndex = 2
        Me.Chk_OnlyInPrimary.Text = "Records in first sheet not available in other sheets"
        Me.Chk_OnlyInPrimary.UseVisualStyleBackColor = True
        '
        'Chk_UnmatchBothTable
        '
        Me.Chk_UnmatchBothTable.AutoSize = True
        Me.Chk_UnmatchBothTable.Location = New System.Drawing.Point(112, 48)
        Me.Chk_UnmatchBothTable.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_UnmatchBothTable.Name = "Chk_UnmatchBothTable"
        Me.Chk_UnmatchBothTable.Size = New System.Drawing.Size(250, 21)
        Me.Chk_UnmatchBothTable.TabIndex = 1
        Me.Chk_UnmatchBothTable.Text = "Unmatched records from all sheets"
        Me.Chk_UnmatchBothTable.UseVisualStyleBackColor = True
        '
        'Chk_MatchBothTable
        '
        Me.Chk_MatchBothTable.AutoSize = True
        Me.Chk_MatchBothTable.Location = New System.Drawing.Point(112, 22)
        Me.Chk_MatchBothTable.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_MatchBothTable.Name = "Chk_MatchBothTable"
        Me.Chk_MatchBothTable.Size = New System.Drawing.Size(232, 21)
        Me.Chk_MatchBothTable.TabIndex = 0
        Me.Chk_MatchBothTable.Text = "Matched records from all sheets"
        Me.Chk_MatchBothTable.UseVisualStyleBackColor = True
        '
        'Btn_Remove
        '
        Me.Btn_Remove.Location = New System.Drawing.Point(812, 315)
        Me.Btn_Remove.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Btn_Remove.Name = "Btn_Remove"
        Me.Btn_Remove.Size = New System.Drawing.Size(91, 28)
        Me.Btn_Remove.TabIndex = 5
        Me.Btn_Remove.Text = "Remove"
        Me.Btn_Remove.UseVisualStyleBackColor = True
        '
        'Lst_Condition
        '
        Me.Lst_Condition.FormattingEnabled = True
        Me.Lst_Condition.ItemHeight = 16
        Me.Lst_Condition.Location = New System.Drawing.Point(8, 319)
        Me.Lst_Condition.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Lst_Condition.Name = "Lst_Condition"
        Me.Lst_Condition.Size = New System.Drawing.Size(801, 20)
        Me.Lst_Condition.TabIndex = 4
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Btn_Equal)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Btn_Equal1)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.Cbo_PriSht)
        Me.GroupBox1.Controls.Add(Me.Lst_PriFld)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.Lst_SecFld)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.Lst_3WayFld)
        Me.GroupBox1.Controls.Add(Me.Cbo_SecSht)
        Me.GroupBox1.Controls.Add(Me.Cbo_3WaySht)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 73)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox1.Size = New System.Drawing.Size(895, 239)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Sheets :"
        '
        'Btn_Equal
        '
        Me.Btn_Equal.Location = New System.Drawing.Point(256, 154)
        Me.Btn_Equal.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Btn_Equal.Name = "Btn_Equal"
        Me.Btn_Equal.Size = New System.Drawing.Size(73, 28)
        Me.Btn_Equal.TabIndex = 10
        Me.Btn_Equal.Text = "="
        Me.Btn_Equal.UseVisualStyleBackColor = True
        Me.Btn_Equal.Visible = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.ForeColor = System.Drawing.Color.Blue
        Me.Label18.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label18.Location = New System.Drawing.Point(488, 217)
        Me.Label18.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(60, 17)
        Me.Label18.TabIndex = 58
        Me.Label18.Text = "STEP 8:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(637, 78)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(60, 17)
        Me.Label8.TabIndex = 61
        Me.Label8.Text = "STEP 7:"
        '
        'Btn_Equal1
        '
        Me.Btn_Equal1.Location = New System.Drawing.Point(407, 204)
        Me.Btn_Equal1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Btn_Equal1.Name = "Btn_Equal1"
        Me.Btn_Equal1.Size = New System.Drawing.Size(73, 28)
        Me.Btn_Equal1.TabIndex = 11
        Me.Btn_Equal1.Text = "="
        Me.Btn_Equal1.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.Color.Blue
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(333, 78)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(60, 17)
        Me.Label14.TabIndex = 59
        Me.Label14.Text = "STEP 6:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(637, 21)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(60, 17)
        Me.Label9.TabIndex = 60
        Me.Label9.Text = "STEP 4:"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.ForeColor = System.Drawing.Color.Blue
        Me.Label17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label17.Location = New System.Drawing.Point(23, 78)
        Me.Label17.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(60, 17)
        Me.Label17.TabIndex = 55
        Me.Label17.Text = "STEP 5:"
        '
        'Cbo_PriSht
        '
        Me.Cbo_PriSht.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_PriSht.FormattingEnabled = True
        Me.Cbo_PriSht.Location = New System.Drawing.Point(27, 47)
        Me.Cbo_PriSht.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Cbo_PriSht.Name = "Cbo_PriSht"
        Me.Cbo_PriSht.Size = New System.Drawing.Size(219, 24)
        Me.Cbo_PriSht.TabIndex = 1
        '
        'Lst_PriFld
        '
        Me.Lst_PriFld.FormattingEnabled = True
        Me.Lst_PriFld.ItemHeight = 16
        Me.Lst_PriFld.Location = New System.Drawing.Point(27, 98)
        Me.Lst_PriFld.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Lst_PriFld.Name = "Lst_PriFld"
        Me.Lst_PriFld.Size = New System.Drawing.Size(219, 100)
        Me.Lst_PriFld.TabIndex = 1
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.Color.Blue
        Me.Label15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label15.Location = New System.Drawing.Point(333, 20)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(60, 17)
        Me.Label15.TabIndex = 57
        Me.Label15.Text = "STEP 3:"
        '
        'Lst_SecFld
        '
        Me.Lst_SecFld.FormattingEnabled = True
        Me.Lst_SecFld.ItemHeight = 16
        Me.Lst_SecFld.Location = New System.Drawing.Point(337, 98)
        Me.Lst_SecFld.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Lst_SecFld.Name = "Lst_SecFld"
        Me.Lst_SecFld.Size = New System.Drawing.Size(219, 100)
        Me.Lst_SecFld.TabIndex = 2
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.ForeColor = System.Drawing.Color.Blue
        Me.Label16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label16.Location = New System.Drawing.Point(23, 21)
        Me.Label16.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(60, 17)
        Me.Label16.TabIndex = 56
        Me.Label16.Text = "STEP 2:"
        '
        'Lst_3WayFld
        '
        Me.Lst_3WayFld.FormattingEnabled = True
        Me.Lst_3WayFld.ItemHeight = 16
        Me.Lst_3WayFld.Location = New System.Drawing.Point(641, 98)
        Me.Lst_3WayFld.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Lst_3WayFld.Name = "Lst_3WayFld"
        Me.Lst_3WayFld.Size = New System.Drawing.Size(219, 100)
        Me.Lst_3WayFld.TabIndex = 3
        '
        'Cbo_SecSht
        '
        Me.Cbo_SecSht.FormattingEnabled = True
        Me.Cbo_SecSht.Location = New System.Drawing.Point(337, 47)
        Me.Cbo_SecSht.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Cbo_SecSht.Name = "Cbo_SecSht"
        Me.Cbo_SecSht.Size = New System.Drawing.Size(219, 24)
        Me.Cbo_SecSht.TabIndex = 2
        '
        'Cbo_3WaySht
        '
        Me.Cbo_3WaySht.FormattingEnabled = True
        Me.Cbo_3WaySht.Location = New System.Drawing.Point(641, 47)
        Me.Cbo_3WaySht.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Cbo_3WaySht.Name = "Cbo_3WaySht"
        Me.Cbo_3WaySht.Size = New System.Drawing.Size(219, 24)
        Me.Cbo_3WaySht.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(719, 21)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(82, 17)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Third Sheet"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(419, 20)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(97, 17)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Second Sheet"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(96, 21)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "First Sheet"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCancel.Location = New System.Drawing.Point(828, 4)
        Me.cmdCancel.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(99, 43)
        Me.cmdCancel.TabIndex = 7
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 107.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 107.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 107.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_QuickTip, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdCancel, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdHelp, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdOK, 2, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(4, 685)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(931, 51)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(111, 4)
        Me.Btn_QuickTip.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(100, 43)
        Me.Btn_QuickTip.TabIndex = 21
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'cmdHelp
        '
        Me.cmdHelp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdHelp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdHelp.Location = New System.Drawing.Point(4, 4)
        Me.cmdHelp.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(99, 43)
        Me.cmdHelp.TabIndex = 5
        Me.cmdHelp.Text = "&Help"
        Me.cmdHelp.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdOK.Location = New System.Drawing.Point(721, 4)
        Me.cmdOK.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(99, 43)
        Me.cmdOK.TabIndex = 6
        Me.cmdOK.Text = "O&K"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.Active_Workbook)
        Me.TabControl1.Controls.Add(Me.Select_Flds)
        Me.TabControl1.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
        Me.TabControl1.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.TabControl1.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.TabControl1.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.TabControl1.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.TabControl1.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.TabControl1.DisplayStyleProvider.FocusTrack = False
        Me.TabControl1.DisplayStyleProvider.HotTrack = True
        Me.TabControl1.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.TabControl1.DisplayStyleProvider.Opacity = 1.0!
        Me.TabControl1.DisplayStyleProvider.Overlap = 16
        Me.TabControl1.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.TabControl1.DisplayStyleProvider.Radius = 16
        Me.TabControl1.DisplayStyleProvider.ShowTabCloser = False
        Me.TabControl1.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.TabControl1.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.TabControl1.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.HotTrack = True
        Me.TabControl1.Location = New System.Drawing.Point(4, 4)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(931, 673)
        Me.TabControl1.TabIndex = 4
        '
        'Select_Flds
        '
        Me.Select_Flds.BackColor = System.Drawing.SystemColors.Control
        Me.Select_Flds.Controls.Add(Me.Grp_SF_ThreeFiles)
        Me.Select_Flds.Location = New System.Drawing.Point(4, 30)
        Me.Select_Flds.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Select_Flds.Name = "Select_Flds"
        Me.Select_Flds.Size = New System.Drawing.Size(923, 639)
        Me.Select_Flds.TabIndex = 1
        Me.Select_Flds.Text = "Select Fields"
        '
        'Grp_SF_ThreeFiles
        '
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Label10)
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Label5)
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Label6)
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Lst_SF_3_ThdFld)
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Lst_SF_3_SecFld)
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Lst_SF_3_PriFld)
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Lst_SF_3_ThdFld_SelectAll)
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Lst_SF_3_SecFld_SelectAll)
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Lst_SF_3_PriFld_SelectAll)
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Label13)
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Label12)
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Label11)
        Me.Grp_SF_ThreeFiles.Location = New System.Drawing.Point(15, 15)
        Me.Grp_SF_ThreeFiles.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Grp_SF_ThreeFiles.Name = "Grp_SF_ThreeFiles"
        Me.Grp_SF_ThreeFiles.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Grp_SF_ThreeFiles.Size = New System.Drawing.Size(899, 434)
        Me.Grp_SF_ThreeFiles.TabIndex = 44
        Me.Grp_SF_ThreeFiles.TabStop = False
        Me.Grp_SF_ThreeFiles.Text = "Select Fields :"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(41, 404)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(153, 17)
        Me.Label10.TabIndex = 45
        Me.Label10.Text = "(CLICK THIS BUTTON)"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(336, 404)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(153, 17)
        Me.Label5.TabIndex = 46
        Me.Label5.Text = "(CLICK THIS BUTTON)"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(632, 404)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(153, 17)
        Me.Label6.TabIndex = 47
        Me.Label6.Text = "(CLICK THIS BUTTON)"
        '
        'Lst_SF_3_ThdFld
        '
        Me.Lst_SF_3_ThdFld.CheckOnClick = True
        Me.Lst_SF_3_ThdFld.FormattingEnabled = True
        Me.Lst_SF_3_ThdFld.Location = New System.Drawing.Point(636, 70)
        Me.Lst_SF_3_ThdFld.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Lst_SF_3_ThdFld.Name = "Lst_SF_3_ThdFld"
        Me.Lst_SF_3_ThdFld.Size = New System.Drawing.Size(247, 293)
        Me.Lst_SF_3_ThdFld.TabIndex = 36
        '
        'Lst_SF_3_SecFld
        '
        Me.Lst_SF_3_SecFld.CheckOnClick = True
        Me.Lst_SF_3_SecFld.FormattingEnabled = True
        Me.Lst_SF_3_SecFld.Location = New System.Drawing.Point(340, 71)
        Me.Lst_SF_3_SecFld.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Lst_SF_3_SecFld.Name = "Lst_SF_3_SecFld"
        Me.Lst_SF_3_SecFld.Size = New System.Drawing.Size(247, 293)
        Me.Lst_SF_3_SecFld.TabIndex = 35
        '
        'Lst_SF_3_PriFld
        '
        Me.Lst_SF_3_PriFld.CheckOnClick = True
        Me.Lst_SF_3_PriFld.FormattingEnabled = True
        Me.Lst_SF_3_PriFld.Location = New System.Drawing.Point(45, 70)
        Me.Lst_SF_3_PriFld.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Lst_SF_3_PriFld.Name = "Lst_SF_3_PriFld"
        Me.Lst_SF_3_PriFld.Size = New System.Drawing.Size(247, 293)
        Me.Lst_SF_3_PriFld.TabIndex = 34
        '
        'Lst_SF_3_ThdFld_SelectAll
        '
        Me.Lst_SF_3_ThdFld_SelectAll.AutoSize = True
        Me.Lst_SF_3_ThdFld_SelectAll.Location = New System.Drawing.Point(636, 377)
        Me.Lst_SF_3_ThdFld_SelectAll.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Lst_SF_3_ThdFld_SelectAll.Name = "Lst_SF_3_ThdFld_SelectAll"
        Me.Lst_SF_3_ThdFld_SelectAll.Size = New System.Drawing.Size(88, 21)
        Me.Lst_SF_3_ThdFld_SelectAll.TabIndex = 33
        Me.Lst_SF_3_ThdFld_SelectAll.Text = "Select All"
        Me.Lst_SF_3_ThdFld_SelectAll.UseVisualStyleBackColor = True
        '
        'Lst_SF_3_SecFld_SelectAll
        '
        Me.Lst_SF_3_SecFld_SelectAll.AutoSize = True
        Me.Lst_SF_3_SecFld_SelectAll.Location = New System.Drawing.Point(340, 377)
        Me.Lst_SF_3_SecFld_SelectAll.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Lst_SF_3_SecFld_SelectAll.Name = "Lst_SF_3_SecFld_SelectAll"
        Me.Lst_SF_3_SecFld_SelectAll.Size = New System.Drawing.Size(88, 21)
        Me.Lst_SF_3_SecFld_SelectAll.TabIndex = 32
        Me.Lst_SF_3_SecFld_SelectAll.Text = "Select All"
        Me.Lst_SF_3_SecFld_SelectAll.UseVisualStyleBackColor = True
        '
        'Lst_SF_3_PriFld_SelectAll
        '
        Me.Lst_SF_3_PriFld_SelectAll.AutoSize = True
        Me.Lst_SF_3_PriFld_SelectAll.Location = New System.Drawing.Point(45, 375)
        Me.Lst_SF_3_PriFld_SelectAll.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Lst_SF_3_PriFld_SelectAll.Name = "Lst_SF_3_PriFld_SelectAll"
        Me.Lst_SF_3_PriFld_SelectAll.Size = New System.Drawing.Size(88, 21)
        Me.Lst_SF_3_PriFld_SelectAll.TabIndex = 31
        Me.Lst_SF_3_PriFld_SelectAll.Text = "Select All"
        Me.Lst_SF_3_PriFld_SelectAll.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(41, 36)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(90, 17)
        Me.Label13.TabIndex = 23
        Me.Label13.Text = "Pri&mary File :"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(336, 36)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(90, 17)
        Me.Label12.TabIndex = 26
        Me.Label12.Text = "Se&cond File :"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(632, 36)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(75, 17)
        Me.Label11.TabIndex = 29
        Me.Label11.Text = "Thi&rd File :"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TabControl1, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 59.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(939, 740)
        Me.TableLayoutPanel1.TabIndex = 9
        '
        'Frm_3WayMatching
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(939, 740)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_3WayMatching"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "3-Way Matching"
        Me.Active_Workbook.ResumeLayout(False)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.ResumeLayout(False)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.PerformLayout()
        Me.Grp_SaveLocation.ResumeLayout(False)
        Me.Grp_SaveLocation.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.Select_Flds.ResumeLayout(False)
        Me.Grp_SF_ThreeFiles.ResumeLayout(False)
        Me.Grp_SF_ThreeFiles.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
