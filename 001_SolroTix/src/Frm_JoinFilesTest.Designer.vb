Partial Class Frm_JoinFilesTest
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_JoinFilesTest))
        Me.Rb_ActiveWorkbook = New System.Windows.Forms.RadioButton()
        Me.Rb_MultipleWorkbook = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Cbo_MultipleWb = New System.Windows.Forms.ComboBox()
        Me.Chlb_SecFile = New System.Windows.Forms.CheckedListBox()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Chk_AllRecordsBoth = New System.Windows.Forms.CheckBox()
        Me.Chk_AllPriFile = New System.Windows.Forms.CheckBox()
        Me.Chk_SecFile = New System.Windows.Forms.CheckBox()
        Me.Chk_PriFile = New System.Windows.Forms.CheckBox()
        Me.Chk_UnmatchBoth = New System.Windows.Forms.CheckBox()
        Me.Chk_MatchBothTabl = New System.Windows.Forms.CheckBox()
        Me.Btn_Remove = New System.Windows.Forms.Button()
        Me.lst_Cond = New System.Windows.Forms.ListBox()
        Me.Rb_Or = New System.Windows.Forms.RadioButton()
        Me.Rb_And = New System.Windows.Forms.RadioButton()
        Me.Btn_Eql = New System.Windows.Forms.Button()
        Me.lst_SecFld = New System.Windows.Forms.ListBox()
        Me.lst_PriFld = New System.Windows.Forms.ListBox()
        Me.Cbo_SecFile = New System.Windows.Forms.ComboBox()
        Me.Cbo_PriFile = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Chlb_MultipleWb = New System.Windows.Forms.CheckedListBox()
        Me.Cbo_ActiveWb_Name = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_Ok = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.tabAnalysisTotal = New System.Windows.Forms.CustomTabControl()
        Me.Total = New System.Windows.Forms.TabPage()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Chk_SF_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Chlb_SelectFld = New System.Windows.Forms.CheckedListBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Chk_DR_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Chlb_DisplayResult = New System.Windows.Forms.CheckedListBox()
        Me.GroupBox1.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabAnalysisTotal.SuspendLayout()
        Me.Total.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Rb_ActiveWorkbook
        '
        Me.Rb_ActiveWorkbook.AutoSize = True
        Me.Rb_ActiveWorkbook.Checked = True
        Me.Rb_ActiveWorkbook.Location = New System.Drawing.Point(36, 9)
        Me.Rb_ActiveWorkbook.Name = "Rb_ActiveWorkbook"
        Me.Rb_ActiveWorkbook.Size = New System.Drawing.Size(108, 17)
        Me.Rb_ActiveWorkbook.TabIndex = 0
        Me.Rb_ActiveWorkbook.TabStop = True
        Me.Rb_ActiveWorkbook.Text = "Active Workbook"
        Me.Rb_ActiveWorkbook.UseVisualStyleBackColor = True
        '
        'Rb_MultipleWorkbook
        '
        Me.Rb_MultipleWorkbook.AutoSize = True
        Me.Rb_MultipleWorkbook.Location = New System.Drawing.Point(228, 9)
        Me.Rb_MultipleWorkbook.Name = "Rb_MultipleWorkbook"
        Me.Rb_MultipleWorkbook.Size = New System.Drawing.Size(119, 17)
        Me.Rb_MultipleWorkbook.TabIndex = 1
        Me.Rb_MultipleWorkbook.Text = "Multiple Workbooks"
        Me.Rb_MultipleWorkbook.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Cbo_MultipleWb)
        Me.GroupBox1.Controls.Add(Me.Chlb_SecFile)
        Me.GroupBox1.Controls.Add(Me.DataGridView2)
        Me.GroupBox1.Controls.Add(Me.Chk_SelectAll)
        Me.GroupBox1.Controls.Add(Me.Chk_AllRecordsBoth)
        Me.GroupBox1.Controls.Add(Me.Chk_AllPriFile)
        Me.GroupBox1.Controls.Add(Me.Chk_SecFile)
        Me.GroupBox1.Controls.Add(Me.Chk_PriFile)
        Me.GroupBox1.Controls.Add(Me.Chk_UnmatchBoth)
        Me.GroupBox1.Controls.Add(Me.Chk_MatchBothTabl)
        Me.GroupBox1.Controls.Add(Me.Btn_Remove)
        Me.GroupBox1.Controls.Add(Me.lst_Cond)
        Me.GroupBox1.Controls.Add(Me.Rb_Or)
        Me.GroupBox1.Controls.Add(Me.Rb_And)
        Me.GroupBox1.Controls.Add(Me.Btn_Eql)
        Me.GroupBox1.Controls.Add(Me.lst_SecFld)
        Me.GroupBox1.Controls.Add(Me.lst_PriFld)
        Me.GroupBox1.Controls.Add(Me.Cbo_SecFile)
        Me.GroupBox1.Controls.Add(Me.Cbo_PriFile)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Chlb_MultipleWb)
        Me.GroupBox1.Controls.Add(Me.Cbo_ActiveWb_Name)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 34)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(559, 444)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Multiple Workbooks"
        '
        'Cbo_MultipleWb
        '
        Me.Cbo_MultipleWb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_MultipleWb.FormattingEnabled = True
        Me.Cbo_MultipleWb.Location = New System.Drawing.Point(332, 35)
        Me.Cbo_MultipleWb.Name = "Cbo_MultipleWb"
        Me.Cbo_MultipleWb.Size = New System.Drawing.Size(205, 21)
        Me.Cbo_MultipleWb.TabIndex = 25
        '
        'Chlb_SecFile
        '
        Me.Chlb_SecFile.CheckOnClick = True
        Me.Chlb_SecFile.FormattingEnabled = True
        Me.Chlb_SecFile.Location = New System.Drawing.Point(332, 81)
        Me.Chlb_SecFile.Name = "Chlb_SecFile"
        Me.Chlb_SecFile.Size = New System.Drawing.Size(205, 79)
        Me.Chlb_SecFile.TabIndex = 24
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        Me.DataGridView2.AllowUserToOrderColumns = True
        Me.DataGridView2.BackgroundColor = System.Drawing.SystemColors.Control
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.Location = New System.Drawing.Point(248, 72)
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.ReadOnly = True
        Me.DataGridView2.Size = New System.Drawing.Size(51, 30)
        Me.DataGridView2.TabIndex = 23
        Me.DataGridView2.Visible = False
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.Location = New System.Drawing.Point(363, 416)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll.TabIndex = 22
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'Chk_AllRecordsBoth
        '
        Me.Chk_AllRecordsBoth.AutoSize = True
        Me.Chk_AllRecordsBoth.Location = New System.Drawing.Point(363, 395)
        Me.Chk_AllRecordsBoth.Name = "Chk_AllRecordsBoth"
        Me.Chk_AllRecordsBoth.Size = New System.Drawing.Size(140, 17)
        Me.Chk_AllRecordsBoth.TabIndex = 21
        Me.Chk_AllRecordsBoth.Text = "All Records in Both Files"
        Me.Chk_AllRecordsBoth.UseVisualStyleBackColor = True
        '
        'Chk_AllPriFile
        '
        Me.Chk_AllPriFile.AutoSize = True
        Me.Chk_AllPriFile.Location = New System.Drawing.Point(363, 372)
        Me.Chk_AllPriFile.Name = "Chk_AllPriFile"
        Me.Chk_AllPriFile.Size = New System.Drawing.Size(147, 17)
        Me.Chk_AllPriFile.TabIndex = 20
        Me.Chk_AllPriFile.Text = "All Records in Primary File"
        Me.Chk_AllPriFile.UseVisualStyleBackColor = True
        '
        'Chk_SecFile
        '
        Me.Chk_SecFile.AutoSize = True
        Me.Chk_SecFile.Location = New System.Drawing.Point(28, 416)
        Me.Chk_SecFile.Name = "Chk_SecFile"
        Me.Chk_SecFile.Size = New System.Drawing.Size(235, 17)
        Me.Chk_SecFile.TabIndex = 19
        Me.Chk_SecFile.Text = "Records in Secondary File not in Primary File"
        Me.Chk_SecFile.UseVisualStyleBackColor = True
        '
        'Chk_PriFile
        '
        Me.Chk_PriFile.AutoSize = True
        Me.Chk_PriFile.Location = New System.Drawing.Point(28, 395)
        Me.Chk_PriFile.Name = "Chk_PriFile"
        Me.Chk_PriFile.Size = New System.Drawing.Size(235, 17)
        Me.Chk_PriFile.TabIndex = 18
        Me.Chk_PriFile.Text = "Records in Primary File not in Secondary File"
        Me.Chk_PriFile.UseVisualStyleBackColor = True
        '
        'Chk_UnmatchBoth
        '
        Me.Chk_UnmatchBoth.AutoSize = True
        Me.Chk_UnmatchBoth.Location = New System.Drawing.Point(28, 372)
        Me.Chk_UnmatchBoth.Name = "Chk_UnmatchBoth"
        Me.Chk_UnmatchBoth.Size = New System.Drawing.Size(206, 17)
        Me.Chk_UnmatchBoth.TabIndex = 17
        Me.Chk_UnmatchBoth.Text = "Unmatched Records from both Tables"
        Me.Chk_UnmatchBoth.UseVisualStyleBackColor = True
        '
        'Chk_MatchBothTabl
        '
        Me.Chk_MatchBothTabl.AutoSize = True
        Me.Chk_MatchBothTabl.Location = New System.Drawing.Point(28, 349)
        Me.Chk_MatchBothTabl.Name = "Chk_MatchBothTabl"
        Me.Chk_MatchBothTabl.Size = New System.Drawing.Size(217, 17)
        Me.Chk_MatchBothTabl.TabIndex = 16
        Me.Chk_MatchBothTabl.Text = "Only Matched Records from both Tables"
        Me.Chk_MatchBothTabl.UseVisualStyleBackColor = True
        '
        'Btn_Remove
        '
        Me.Btn_Remove.Location = New System.Drawing.Point(462, 320)
        Me.Btn_Remove.Name = "Btn_Remove"
        Me.Btn_Remove.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Remove.TabIndex = 15
        Me.Btn_Remove.Text = "Remove"
        Me.Btn_Remove.UseVisualStyleBackColor = True
        '
        'lst_Cond
        '
        Me.lst_Cond.FormattingEnabled = True
        Me.lst_Cond.Location = New System.Drawing.Point(28, 274)
        Me.lst_Cond.Name = "lst_Cond"
        Me.lst_Cond.Size = New System.Drawing.Size(509, 43)
        Me.lst_Cond.TabIndex = 14
        '
        'Rb_Or
        '
        Me.Rb_Or.AutoSize = True
        Me.Rb_Or.Location = New System.Drawing.Point(248, 197)
        Me.Rb_Or.Name = "Rb_Or"
        Me.Rb_Or.Size = New System.Drawing.Size(36, 17)
        Me.Rb_Or.TabIndex = 13
        Me.Rb_Or.TabStop = True
        Me.Rb_Or.Text = "Or"
        Me.Rb_Or.UseVisualStyleBackColor = True
        '
        'Rb_And
        '
        Me.Rb_And.AutoSize = True
        Me.Rb_And.Location = New System.Drawing.Point(248, 174)
        Me.Rb_And.Name = "Rb_And"
        Me.Rb_And.Size = New System.Drawing.Size(44, 17)
        Me.Rb_And.TabIndex = 12
        Me.Rb_And.TabStop = True
        Me.Rb_And.Text = "And"
        Me.Rb_And.UseVisualStyleBackColor = True
        '
        'Btn_Eql
        '
        Me.Btn_Eql.Location = New System.Drawing.Point(248, 143)
        Me.Btn_Eql.Name = "Btn_Eql"
        Me.Btn_Eql.Size = New System.Drawing.Size(61, 23)
        Me.Btn_Eql.TabIndex = 11
        Me.Btn_Eql.Text = "="
        Me.Btn_Eql.UseVisualStyleBackColor = True
        '
        'lst_SecFld
        '
        Me.lst_SecFld.FormattingEnabled = True
        Me.lst_SecFld.Location = New System.Drawing.Point(332, 173)
        Me.lst_SecFld.Name = "lst_SecFld"
        Me.lst_SecFld.Size = New System.Drawing.Size(205, 95)
        Me.lst_SecFld.TabIndex = 10
        '
        'lst_PriFld
        '
        Me.lst_PriFld.FormattingEnabled = True
        Me.lst_PriFld.Location = New System.Drawing.Point(28, 108)
        Me.lst_PriFld.Name = "lst_PriFld"
        Me.lst_PriFld.Size = New System.Drawing.Size(200, 160)
        Me.lst_PriFld.TabIndex = 9
        '
        'Cbo_SecFile
        '
        Me.Cbo_SecFile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_SecFile.FormattingEnabled = True
        Me.Cbo_SecFile.Location = New System.Drawing.Point(248, 108)
        Me.Cbo_SecFile.Name = "Cbo_SecFile"
        Me.Cbo_SecFile.Size = New System.Drawing.Size(71, 21)
        Me.Cbo_SecFile.TabIndex = 8
        Me.Cbo_SecFile.Visible = False
        '
        'Cbo_PriFile
        '
        Me.Cbo_PriFile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_PriFile.FormattingEnabled = True
        Me.Cbo_PriFile.Location = New System.Drawing.Point(28, 81)
        Me.Cbo_PriFile.Name = "Cbo_PriFile"
        Me.Cbo_PriFile.Size = New System.Drawing.Size(200, 21)
        Me.Cbo_PriFile.TabIndex = 7
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(25, 65)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Primary File"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(329, 65)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(77, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Secondary File"
        '
        'Chlb_MultipleWb
        '
        Me.Chlb_MultipleWb.CheckOnClick = True
        Me.Chlb_MultipleWb.FormattingEnabled = True
        Me.Chlb_MultipleWb.Location = New System.Drawing.Point(244, 220)
        Me.Chlb_MultipleWb.Name = "Chlb_MultipleWb"
        Me.Chlb_MultipleWb.Size = New System.Drawing.Size(83, 34)
        Me.Chlb_MultipleWb.TabIndex = 6
        Me.Chlb_MultipleWb.Visible = False
        '
        'Cbo_ActiveWb_Name
        '
        Me.Cbo_ActiveWb_Name.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_ActiveWb_Name.FormattingEnabled = True
        Me.Cbo_ActiveWb_Name.Location = New System.Drawing.Point(28, 36)
        Me.Cbo_ActiveWb_Name.Name = "Cbo_ActiveWb_Name"
        Me.Cbo_ActiveWb_Name.Size = New System.Drawing.Size(200, 21)
        Me.Cbo_ActiveWb_Name.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(25, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(121, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Active Workbook Name"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(329, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Multiple Workbooks List"
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(8, 524)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Help.TabIndex = 3
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_Ok
        '
        Me.Btn_Ok.Location = New System.Drawing.Point(429, 524)
        Me.Btn_Ok.Name = "Btn_Ok"
        Me.Btn_Ok.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Ok.TabIndex = 4
        Me.Btn_Ok.Text = "OK"
        Me.Btn_Ok.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(510, 524)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Cancel.TabIndex = 5
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'tabAnalysisTotal
        '
        Me.tabAnalysisTotal.Controls.Add(Me.Total)
        Me.tabAnalysisTotal.Controls.Add(Me.TabPage1)
        Me.tabAnalysisTotal.Controls.Add(Me.TabPage2)
        Me.tabAnalysisTotal.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
        Me.tabAnalysisTotal.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.tabAnalysisTotal.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.tabAnalysisTotal.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.tabAnalysisTotal.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.tabAnalysisTotal.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.tabAnalysisTotal.DisplayStyleProvider.FocusTrack = False
        Me.tabAnalysisTotal.DisplayStyleProvider.HotTrack = True
        Me.tabAnalysisTotal.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tabAnalysisTotal.DisplayStyleProvider.Opacity = 1.0!
        Me.tabAnalysisTotal.DisplayStyleProvider.Overlap = 16
        Me.tabAnalysisTotal.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.tabAnalysisTotal.DisplayStyleProvider.Radius = 20
        Me.tabAnalysisTotal.DisplayStyleProvider.ShowTabCloser = False
        Me.tabAnalysisTotal.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.tabAnalysisTotal.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.tabAnalysisTotal.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.tabAnalysisTotal.HotTrack = True
        Me.tabAnalysisTotal.Location = New System.Drawing.Point(3, 2)
        Me.tabAnalysisTotal.Name = "tabAnalysisTotal"
        Me.tabAnalysisTotal.SelectedIndex = 0
        Me.tabAnalysisTotal.Size = New System.Drawing.Size(582, 516)
        Me.tabAnalysisTotal.TabIndex = 6
        '
        'Total
        '
        Me.Total.AccessibleName = "tabCtrlTotalOn"
        Me.Total.BackColor = System.Drawing.SystemColors.Control
        Me.Total.Controls.Add(Me.GroupBox1)
        Me.Total.Controls.Add(Me.Rb_ActiveWorkbook)
        Me.Total.Controls.Add(Me.Rb_MultipleWorkbook)
        Me.Total.Location = New System.Drawing.Point(4, 27)
        Me.Total.Name = "Total"
        Me.Total.Padding = New System.Windows.Forms.Padding(3)
        Me.Total.Size = New System.Drawing.Size(574, 485)
        Me.Total.TabIndex = 0
        Me.Total.Text = "Input"
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.Chk_SF_SelectAll)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Chlb_SelectFld)
        Me.TabPage1.Location = New System.Drawing.Point(4, 27)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(574, 485)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Text = "Select Fields"
        '
        'Chk_SF_SelectAll
        '
        Me.Chk_SF_SelectAll.AutoSize = True
        Me.Chk_SF_SelectAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_SF_SelectAll.Location = New System.Drawing.Point(32, 309)
        Me.Chk_SF_SelectAll.Name = "Chk_SF_SelectAll"
        Me.Chk_SF_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SF_SelectAll.TabIndex = 47
        Me.Chk_SF_SelectAll.Text = "Select &All"
        Me.Chk_SF_SelectAll.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(29, 15)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(82, 13)
        Me.Label5.TabIndex = 46
        Me.Label5.Text = "Selected Fields:"
        '
        'Chlb_SelectFld
        '
        Me.Chlb_SelectFld.CheckOnClick = True
        Me.Chlb_SelectFld.FormattingEnabled = True
        Me.Chlb_SelectFld.Location = New System.Drawing.Point(32, 40)
        Me.Chlb_SelectFld.Name = "Chlb_SelectFld"
        Me.Chlb_SelectFld.Size = New System.Drawing.Size(341, 259)
        Me.Chlb_SelectFld.TabIndex = 45
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 27)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(574, 485)
        Me.TabPage2.TabIndex = 4
        Me.TabPage2.Text = "Display Result"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Chk_DR_SelectAll)
        Me.GroupBox2.Controls.Add(Me.Chlb_DisplayResult)
        Me.GroupBox2.Location = New System.Drawing.Point(52, 34)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(406, 293)
        Me.GroupBox2.TabIndex = 7
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Display Result :"
        '
        'Chk_DR_SelectAll
        '
        Me.Chk_DR_SelectAll.AutoSize = True
        Me.Chk_DR_SelectAll.Location = New System.Drawing.Point(70, 254)
        Me.Chk_DR_SelectAll.Name = "Chk_DR_SelectAll"
        Me.Chk_DR_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_DR_SelectAll.TabIndex = 9
        Me.Chk_DR_SelectAll.Text = "Select All"
        Me.Chk_DR_SelectAll.UseVisualStyleBackColor = True
        '
        'Chlb_DisplayResult
        '
        Me.Chlb_DisplayResult.CheckOnClick = True
        Me.Chlb_DisplayResult.FormattingEnabled = True
        Me.Chlb_DisplayResult.Location = New System.Drawing.Point(70, 33)
        Me.Chlb_DisplayResult.Name = "Chlb_DisplayResult"
        Me.Chlb_DisplayResult.Size = New System.Drawing.Size(243, 214)
        Me.Chlb_DisplayResult.TabIndex = 8
        '
        'Frm_JoinFilesTest
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(586, 551)
        Me.Controls.Add(Me.tabAnalysisTotal)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_Ok)
        Me.Controls.Add(Me.Btn_Help)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_JoinFilesTest"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Join Files"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabAnalysisTotal.ResumeLayout(False)
        Me.Total.ResumeLayout(False)
        Me.Total.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Rb_ActiveWorkbook As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_MultipleWorkbook As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Cbo_ActiveWb_Name As System.Windows.Forms.ComboBox
    Friend WithEvents Chlb_MultipleWb As System.Windows.Forms.CheckedListBox
    Friend WithEvents Cbo_SecFile As System.Windows.Forms.ComboBox
    Friend WithEvents Cbo_PriFile As System.Windows.Forms.ComboBox
End Class
