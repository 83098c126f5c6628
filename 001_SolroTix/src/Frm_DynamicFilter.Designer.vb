<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_DynamicFilter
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
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(Frm_DynamicFilter))
        Me.buttonOK = New System.Windows.Forms.Button()
        Me.buttonCancel = New System.Windows.Forms.Button()
        Me.Chk_LstSelFldSelAll = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Lst_SelInputFld = New System.Windows.Forms.CheckedListBox()
        Me.SelectFields = New System.Windows.Forms.TabPage()
        Me.tabDataTopLast = New System.Windows.Forms.CustomTabControl()
        Me.buttonHelp = New System.Windows.Forms.Button()
        Me.CmdFX = New System.Windows.Forms.Button()
        Me.txtCondition = New System.Windows.Forms.TextBox()
        Me.lblEnterQuery = New System.Windows.Forms.Label()
        Me.OptAll = New System.Windows.Forms.RadioButton()
        Me.OptRange = New System.Windows.Forms.RadioButton()
        Me.lblFrom = New System.Windows.Forms.Label()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.txtFrom = New System.Windows.Forms.NumericUpDown()
        Me.txtTo = New System.Windows.Forms.NumericUpDown()
        Me.Chlb_GrpBy_Flds = New System.Windows.Forms.CheckedListBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Chk_GrpBy_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Cbo_GrpByFld = New System.Windows.Forms.ComboBox()
        Me.rb_PriAscending = New System.Windows.Forms.RadioButton()
        Me.rb_PriDescending = New System.Windows.Forms.RadioButton()
        Me.lstGrpSelFlds = New System.Windows.Forms.CheckedListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ChkSelectAll = New System.Windows.Forms.CheckBox()
        Me.ChkUnselectAll = New System.Windows.Forms.CheckBox()
        Me.Rb_WorkSheet = New System.Windows.Forms.RadioButton()
        Me.Rb_DisplayForm = New System.Windows.Forms.RadioButton()
        Me.rb_Lines = New System.Windows.Forms.RadioButton()
        Me.rb_Column = New System.Windows.Forms.RadioButton()
        Me.rb_winLoss = New System.Windows.Forms.RadioButton()
        Me.txt_TrendCondtion = New System.Windows.Forms.TextBox()
        Me.txt_Resultcondition = New System.Windows.Forms.TextBox()
        Me.Chk_Count_Occurrence = New System.Windows.Forms.CheckBox()
        Me.Chk_Variances = New System.Windows.Forms.CheckBox()
        Me.Chk_Count = New System.Windows.Forms.CheckBox()
        Me.Chk_Sum = New System.Windows.Forms.CheckBox()
        Me.Chk_Average = New System.Windows.Forms.CheckBox()
        Me.Chk_Minimum = New System.Windows.Forms.CheckBox()
        Me.Chk_Maximum = New System.Windows.Forms.CheckBox()
        Me.Chk_MVF = New System.Windows.Forms.CheckBox()
        Me.rb_Activesheet = New System.Windows.Forms.RadioButton()
        Me.rb_newsheet = New System.Windows.Forms.RadioButton()
        Me.rb_Chart = New System.Windows.Forms.RadioButton()
        Me.rb_SparkLine = New System.Windows.Forms.RadioButton()
        Me.rb_RightofData = New System.Windows.Forms.RadioButton()
        Me.rb_BelowData = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TxtRecords = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ListBoxValues = New System.Windows.Forms.ListBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.radioBottom = New System.Windows.Forms.RadioButton()
        Me.radioTop = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.RadioDetails = New System.Windows.Forms.RadioButton()
        Me.RadioSummary = New System.Windows.Forms.RadioButton()
        Me.Grp_NumFieldSort = New System.Windows.Forms.GroupBox()
        Me.rb_TrColDesc = New System.Windows.Forms.RadioButton()
        Me.rb_TrColAsc = New System.Windows.Forms.RadioButton()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.SelectFields.SuspendLayout()
        Me.tabDataTopLast.SuspendLayout()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'buttonOK
        '
        Me.buttonOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonOK.Location = New System.Drawing.Point(210, 322)
        Me.buttonOK.Name = "buttonOK"
        Me.buttonOK.Size = New System.Drawing.Size(75, 25)
        Me.buttonOK.TabIndex = 10
        Me.buttonOK.Text = "O&K"
        Me.buttonOK.UseVisualStyleBackColor = True
        '
        'buttonCancel
        '
        Me.buttonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.buttonCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonCancel.Location = New System.Drawing.Point(290, 322)
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Size = New System.Drawing.Size(75, 25)
        Me.buttonCancel.TabIndex = 11
        Me.buttonCancel.Text = "&Cancel"
        Me.buttonCancel.UseVisualStyleBackColor = True
        '
        'Chk_LstSelFldSelAll
        '
        Me.Chk_LstSelFldSelAll.AutoSize = True
        Me.Chk_LstSelFldSelAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_LstSelFldSelAll.Location = New System.Drawing.Point(13, 264)
        Me.Chk_LstSelFldSelAll.Name = "Chk_LstSelFldSelAll"
        Me.Chk_LstSelFldSelAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_LstSelFldSelAll.TabIndex = 44
        Me.Chk_LstSelFldSelAll.Text = "Select &All"
        Me.Chk_LstSelFldSelAll.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(10, 9)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(82, 13)
        Me.Label6.TabIndex = 43
        Me.Label6.Text = "Selected Fields:"
        '
        'Lst_SelInputFld
        '
        Me.Lst_SelInputFld.CheckOnClick = True
        Me.Lst_SelInputFld.FormattingEnabled = True
        Me.Lst_SelInputFld.Location = New System.Drawing.Point(13, 29)
        Me.Lst_SelInputFld.Name = "Lst_SelInputFld"
        Me.Lst_SelInputFld.Size = New System.Drawing.Size(330, 229)
        Me.Lst_SelInputFld.TabIndex = 42
        '
        'SelectFields
        '
        Me.SelectFields.BackColor = System.Drawing.SystemColors.Control
        Me.SelectFields.Controls.Add(Me.Chk_LstSelFldSelAll)
        Me.SelectFields.Controls.Add(Me.Label6)
        Me.SelectFields.Controls.Add(Me.Lst_SelInputFld)
        Me.SelectFields.Location = New System.Drawing.Point(4, 27)
        Me.SelectFields.Name = "SelectFields"
        Me.SelectFields.Size = New System.Drawing.Size(359, 286)
        Me.SelectFields.TabIndex = 3
        Me.SelectFields.Text = "Select Fields"
        '
        'tabDataTopLast
        '
        Me.tabDataTopLast.Controls.Add(Me.SelectFields)
        Me.tabDataTopLast.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
        Me.tabDataTopLast.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.tabDataTopLast.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.tabDataTopLast.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.tabDataTopLast.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.tabDataTopLast.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.tabDataTopLast.DisplayStyleProvider.FocusTrack = False
        Me.tabDataTopLast.DisplayStyleProvider.HotTrack = True
        Me.tabDataTopLast.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tabDataTopLast.DisplayStyleProvider.Opacity = 1.0!
        Me.tabDataTopLast.DisplayStyleProvider.Overlap = 16
        Me.tabDataTopLast.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.tabDataTopLast.DisplayStyleProvider.Radius = 16
        Me.tabDataTopLast.DisplayStyleProvider.ShowTabCloser = False
        Me.tabDataTopLast.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.tabDataTopLast.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.tabDataTopLast.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.tabDataTopLast.HotTrack = True
        Me.tabDataTopLast.Location = New System.Drawing.Point(2, 2)
        Me.tabDataTopLast.Name = "tabDataTopLast"
        Me.tabDataTopLast.SelectedIndex = 0
        Me.tabDataTopLast.Size = New System.Drawing.Size(367, 317)
        Me.tabDataTopLast.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.tabDataTopLast.TabIndex = 8
        '
        'buttonHelp
        '
        Me.buttonHelp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonHelp.Location = New System.Drawing.Point(6, 322)
        Me.buttonHelp.Name = "buttonHelp"
        Me.buttonHelp.Size = New System.Drawing.Size(75, 25)
        Me.buttonHelp.TabIndex = 9
        Me.buttonHelp.Text = "Help"
        Me.buttonHelp.UseVisualStyleBackColor = True
        '
        'CmdFX
        '
        Me.CmdFX.Image = CType(resources.GetObject("CmdFX.Image"), System.Drawing.Image)
        Me.CmdFX.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CmdFX.Location = New System.Drawing.Point(9, 19)
        Me.CmdFX.Name = "CmdFX"
        Me.CmdFX.Size = New System.Drawing.Size(35, 30)
        Me.CmdFX.TabIndex = 0
        Me.CmdFX.UseVisualStyleBackColor = True
        '
        'txtCondition
        '
        Me.txtCondition.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCondition.Location = New System.Drawing.Point(49, 22)
        Me.txtCondition.Multiline = True
        Me.txtCondition.Name = "txtCondition"
        Me.txtCondition.Size = New System.Drawing.Size(267, 25)
        Me.txtCondition.TabIndex = 1
        '
        'lblEnterQuery
        '
        Me.lblEnterQuery.AutoSize = True
        Me.lblEnterQuery.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblEnterQuery.Location = New System.Drawing.Point(227, 50)
        Me.lblEnterQuery.Name = "lblEnterQuery"
        Me.lblEnterQuery.Size = New System.Drawing.Size(69, 13)
        Me.lblEnterQuery.TabIndex = 1
        '
        'OptAll
        '
        Me.OptAll.AutoSize = True
        Me.OptAll.Checked = True
        Me.OptAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.OptAll.Location = New System.Drawing.Point(16, 24)
        Me.OptAll.Name = "OptAll"
        Me.OptAll.Size = New System.Drawing.Size(36, 17)
        Me.OptAll.TabIndex = 0
        Me.OptAll.TabStop = True
        Me.OptAll.Text = "All"
        Me.OptAll.UseVisualStyleBackColor = True
        '
        'OptRange
        '
        Me.OptRange.AutoSize = True
        Me.OptRange.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.OptRange.Location = New System.Drawing.Point(16, 60)
        Me.OptRange.Name = "OptRange"
        Me.OptRange.Size = New System.Drawing.Size(57, 17)
        Me.OptRange.TabIndex = 1
        Me.OptRange.Text = "Range"
        Me.OptRange.UseVisualStyleBackColor = True
        '
        'lblFrom
        '
        Me.lblFrom.AutoSize = True
        Me.lblFrom.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFrom.Location = New System.Drawing.Point(96, 62)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(33, 13)
        Me.lblFrom.TabIndex = 2
        '
        'lblTo
        '
        Me.lblTo.AutoSize = True
        Me.lblTo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTo.Location = New System.Drawing.Point(207, 62)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(23, 13)
        Me.lblTo.TabIndex = 3
        '
        'txtFrom
        '
        Me.txtFrom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFrom.Location = New System.Drawing.Point(135, 60)
        Me.txtFrom.Name = "txtFrom"
        Me.txtFrom.Size = New System.Drawing.Size(66, 20)
        Me.txtFrom.TabIndex = 4
        '
        'txtTo
        '
        Me.txtTo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTo.Location = New System.Drawing.Point(236, 60)
        Me.txtTo.Name = "txtTo"
        Me.txtTo.Size = New System.Drawing.Size(77, 20)
        Me.txtTo.TabIndex = 5
        '
        'Chlb_GrpBy_Flds
        '
        Me.Chlb_GrpBy_Flds.CheckOnClick = True
        Me.Chlb_GrpBy_Flds.FormattingEnabled = True
        Me.Chlb_GrpBy_Flds.Location = New System.Drawing.Point(31, 61)
        Me.Chlb_GrpBy_Flds.Name = "Chlb_GrpBy_Flds"
        Me.Chlb_GrpBy_Flds.Size = New System.Drawing.Size(350, 169)
        Me.Chlb_GrpBy_Flds.TabIndex = 39
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(28, 23)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(115, 13)
        Me.Label7.TabIndex = 40
        '
        'Chk_GrpBy_SelectAll
        '
        Me.Chk_GrpBy_SelectAll.AutoSize = True
        Me.Chk_GrpBy_SelectAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_GrpBy_SelectAll.Location = New System.Drawing.Point(31, 237)
        Me.Chk_GrpBy_SelectAll.Name = "Chk_GrpBy_SelectAll"
        Me.Chk_GrpBy_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_GrpBy_SelectAll.TabIndex = 41
        Me.Chk_GrpBy_SelectAll.Text = "Select &All"
        Me.Chk_GrpBy_SelectAll.UseVisualStyleBackColor = True
        '
        'Cbo_GrpByFld
        '
        Me.Cbo_GrpByFld.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_GrpByFld.FormattingEnabled = True
        Me.Cbo_GrpByFld.Location = New System.Drawing.Point(160, 23)
        Me.Cbo_GrpByFld.Name = "Cbo_GrpByFld"
        Me.Cbo_GrpByFld.Size = New System.Drawing.Size(221, 21)
        Me.Cbo_GrpByFld.TabIndex = 42
        '
        'rb_PriAscending
        '
        Me.rb_PriAscending.AutoSize = True
        Me.rb_PriAscending.Checked = True
        Me.rb_PriAscending.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rb_PriAscending.Location = New System.Drawing.Point(7, 10)
        Me.rb_PriAscending.Name = "rb_PriAscending"
        Me.rb_PriAscending.Size = New System.Drawing.Size(75, 17)
        Me.rb_PriAscending.TabIndex = 11
        Me.rb_PriAscending.TabStop = True
        Me.rb_PriAscending.Text = "Ascending"
        Me.rb_PriAscending.UseVisualStyleBackColor = True
        '
        'rb_PriDescending
        '
        Me.rb_PriDescending.AutoSize = True
        Me.rb_PriDescending.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rb_PriDescending.Location = New System.Drawing.Point(88, 10)
        Me.rb_PriDescending.Name = "rb_PriDescending"
        Me.rb_PriDescending.Size = New System.Drawing.Size(82, 17)
        Me.rb_PriDescending.TabIndex = 12
        Me.rb_PriDescending.Text = "Descending"
        Me.rb_PriDescending.UseVisualStyleBackColor = True
        '
        'lstGrpSelFlds
        '
        Me.lstGrpSelFlds.CheckOnClick = True
        Me.lstGrpSelFlds.FormattingEnabled = True
        Me.lstGrpSelFlds.Location = New System.Drawing.Point(31, 51)
        Me.lstGrpSelFlds.Name = "lstGrpSelFlds"
        Me.lstGrpSelFlds.Size = New System.Drawing.Size(350, 169)
        Me.lstGrpSelFlds.TabIndex = 39
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(28, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 13)
        Me.Label1.TabIndex = 40
        '
        'ChkSelectAll
        '
        Me.ChkSelectAll.AutoSize = True
        Me.ChkSelectAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ChkSelectAll.Location = New System.Drawing.Point(31, 226)
        Me.ChkSelectAll.Name = "ChkSelectAll"
        Me.ChkSelectAll.Size = New System.Drawing.Size(70, 17)
        Me.ChkSelectAll.TabIndex = 41
        Me.ChkSelectAll.Text = "Select &All"
        Me.ChkSelectAll.UseVisualStyleBackColor = True
        '
        'ChkUnselectAll
        '
        Me.ChkUnselectAll.AutoSize = True
        Me.ChkUnselectAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ChkUnselectAll.Location = New System.Drawing.Point(107, 226)
        Me.ChkUnselectAll.Name = "ChkUnselectAll"
        Me.ChkUnselectAll.Size = New System.Drawing.Size(82, 17)
        Me.ChkUnselectAll.TabIndex = 42
        Me.ChkUnselectAll.Text = "&Unselect All"
        Me.ChkUnselectAll.UseVisualStyleBackColor = True
        Me.ChkUnselectAll.Visible = False
        '
        'Rb_WorkSheet
        '
        Me.Rb_WorkSheet.AutoSize = True
        Me.Rb_WorkSheet.Checked = True
        Me.Rb_WorkSheet.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_WorkSheet.Location = New System.Drawing.Point(126, 19)
        Me.Rb_WorkSheet.Name = "Rb_WorkSheet"
        Me.Rb_WorkSheet.Size = New System.Drawing.Size(77, 17)
        Me.Rb_WorkSheet.TabIndex = 0
        Me.Rb_WorkSheet.TabStop = True
        Me.Rb_WorkSheet.Text = "Worksheet"
        Me.Rb_WorkSheet.UseVisualStyleBackColor = True
        '
        'Rb_DisplayForm
        '
        Me.Rb_DisplayForm.AutoSize = True
        Me.Rb_DisplayForm.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_DisplayForm.Location = New System.Drawing.Point(229, 19)
        Me.Rb_DisplayForm.Name = "Rb_DisplayForm"
        Me.Rb_DisplayForm.Size = New System.Drawing.Size(85, 17)
        Me.Rb_DisplayForm.TabIndex = 1
        Me.Rb_DisplayForm.Text = "Display Form"
        Me.Rb_DisplayForm.UseVisualStyleBackColor = True
        '
        'rb_Lines
        '
        Me.rb_Lines.AutoSize = True
        Me.rb_Lines.Checked = True
        Me.rb_Lines.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rb_Lines.Location = New System.Drawing.Point(61, 21)
        Me.rb_Lines.Name = "rb_Lines"
        Me.rb_Lines.Size = New System.Drawing.Size(45, 17)
        Me.rb_Lines.TabIndex = 0
        Me.rb_Lines.TabStop = True
        Me.rb_Lines.Text = "Line"
        Me.rb_Lines.UseVisualStyleBackColor = True
        '
        'rb_Column
        '
        Me.rb_Column.AutoSize = True
        Me.rb_Column.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rb_Column.Location = New System.Drawing.Point(155, 21)
        Me.rb_Column.Name = "rb_Column"
        Me.rb_Column.Size = New System.Drawing.Size(60, 17)
        Me.rb_Column.TabIndex = 1
        Me.rb_Column.TabStop = True
        Me.rb_Column.Text = "Column"
        Me.rb_Column.UseVisualStyleBackColor = True
        '
        'rb_winLoss
        '
        Me.rb_winLoss.AutoSize = True
        Me.rb_winLoss.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rb_winLoss.Location = New System.Drawing.Point(256, 21)
        Me.rb_winLoss.Name = "rb_winLoss"
        Me.rb_winLoss.Size = New System.Drawing.Size(77, 17)
        Me.rb_winLoss.TabIndex = 2
        Me.rb_winLoss.TabStop = True
        Me.rb_winLoss.Text = "Win / Loss"
        Me.rb_winLoss.UseVisualStyleBackColor = True
        '
        'txt_TrendCondtion
        '
        Me.txt_TrendCondtion.Location = New System.Drawing.Point(205, 14)
        Me.txt_TrendCondtion.Name = "txt_TrendCondtion"
        Me.txt_TrendCondtion.Size = New System.Drawing.Size(50, 20)
        Me.txt_TrendCondtion.TabIndex = 41
        '
        'txt_Resultcondition
        '
        Me.txt_Resultcondition.Location = New System.Drawing.Point(205, 38)
        Me.txt_Resultcondition.Name = "txt_Resultcondition"
        Me.txt_Resultcondition.Size = New System.Drawing.Size(50, 20)
        Me.txt_Resultcondition.TabIndex = 49
        '
        'Chk_Count_Occurrence
        '
        Me.Chk_Count_Occurrence.AutoSize = True
        Me.Chk_Count_Occurrence.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_Count_Occurrence.Location = New System.Drawing.Point(61, 14)
        Me.Chk_Count_Occurrence.Name = "Chk_Count_Occurrence"
        Me.Chk_Count_Occurrence.Size = New System.Drawing.Size(134, 17)
        Me.Chk_Count_Occurrence.TabIndex = 54
        Me.Chk_Count_Occurrence.Text = "Count (Occurrence) > :"
        Me.Chk_Count_Occurrence.UseVisualStyleBackColor = True
        '
        'Chk_Variances
        '
        Me.Chk_Variances.AutoSize = True
        Me.Chk_Variances.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_Variances.Location = New System.Drawing.Point(60, 38)
        Me.Chk_Variances.Name = "Chk_Variances"
        Me.Chk_Variances.Size = New System.Drawing.Size(135, 17)
        Me.Chk_Variances.TabIndex = 55
        Me.Chk_Variances.Text = "Values (Variance %) > :"
        Me.Chk_Variances.UseVisualStyleBackColor = True
        '
        'Chk_Count
        '
        Me.Chk_Count.AutoSize = True
        Me.Chk_Count.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_Count.Location = New System.Drawing.Point(32, 19)
        Me.Chk_Count.Name = "Chk_Count"
        Me.Chk_Count.Size = New System.Drawing.Size(54, 17)
        Me.Chk_Count.TabIndex = 0
        Me.Chk_Count.Text = "Count"
        Me.Chk_Count.UseVisualStyleBackColor = True
        '
        'Chk_Sum
        '
        Me.Chk_Sum.AutoSize = True
        Me.Chk_Sum.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_Sum.Location = New System.Drawing.Point(92, 19)
        Me.Chk_Sum.Name = "Chk_Sum"
        Me.Chk_Sum.Size = New System.Drawing.Size(47, 17)
        Me.Chk_Sum.TabIndex = 1
        Me.Chk_Sum.Text = "Sum"
        Me.Chk_Sum.UseVisualStyleBackColor = True
        '
        'Chk_Average
        '
        Me.Chk_Average.AutoSize = True
        Me.Chk_Average.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_Average.Location = New System.Drawing.Point(149, 19)
        Me.Chk_Average.Name = "Chk_Average"
        Me.Chk_Average.Size = New System.Drawing.Size(66, 17)
        Me.Chk_Average.TabIndex = 2
        Me.Chk_Average.Text = "Average"
        Me.Chk_Average.UseVisualStyleBackColor = True
        '
        'Chk_Minimum
        '
        Me.Chk_Minimum.AutoSize = True
        Me.Chk_Minimum.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_Minimum.Location = New System.Drawing.Point(229, 19)
        Me.Chk_Minimum.Name = "Chk_Minimum"
        Me.Chk_Minimum.Size = New System.Drawing.Size(46, 17)
        Me.Chk_Minimum.TabIndex = 3
        Me.Chk_Minimum.Text = "Min."
        Me.Chk_Minimum.UseVisualStyleBackColor = True
        '
        'Chk_Maximum
        '
        Me.Chk_Maximum.AutoSize = True
        Me.Chk_Maximum.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_Maximum.Location = New System.Drawing.Point(288, 19)
        Me.Chk_Maximum.Name = "Chk_Maximum"
        Me.Chk_Maximum.Size = New System.Drawing.Size(49, 17)
        Me.Chk_Maximum.TabIndex = 4
        Me.Chk_Maximum.Text = "Max."
        Me.Chk_Maximum.UseVisualStyleBackColor = True
        '
        'Chk_MVF
        '
        Me.Chk_MVF.AutoSize = True
        Me.Chk_MVF.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_MVF.Location = New System.Drawing.Point(343, 19)
        Me.Chk_MVF.Name = "Chk_MVF"
        Me.Chk_MVF.Size = New System.Drawing.Size(48, 17)
        Me.Chk_MVF.TabIndex = 6
        Me.Chk_MVF.Text = "MVF"
        Me.Chk_MVF.UseVisualStyleBackColor = True
        '
        'rb_Activesheet
        '
        Me.rb_Activesheet.AutoSize = True
        Me.rb_Activesheet.Checked = True
        Me.rb_Activesheet.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rb_Activesheet.Location = New System.Drawing.Point(126, 17)
        Me.rb_Activesheet.Name = "rb_Activesheet"
        Me.rb_Activesheet.Size = New System.Drawing.Size(86, 17)
        Me.rb_Activesheet.TabIndex = 0
        Me.rb_Activesheet.TabStop = True
        Me.rb_Activesheet.Text = "Active Sheet"
        Me.rb_Activesheet.UseVisualStyleBackColor = True
        '
        'rb_newsheet
        '
        Me.rb_newsheet.AutoSize = True
        Me.rb_newsheet.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rb_newsheet.Location = New System.Drawing.Point(229, 17)
        Me.rb_newsheet.Name = "rb_newsheet"
        Me.rb_newsheet.Size = New System.Drawing.Size(78, 17)
        Me.rb_newsheet.TabIndex = 1
        Me.rb_newsheet.Text = "New Sheet"
        Me.rb_newsheet.UseVisualStyleBackColor = True
        '
        'rb_Chart
        '
        Me.rb_Chart.AutoSize = True
        Me.rb_Chart.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rb_Chart.Location = New System.Drawing.Point(229, 10)
        Me.rb_Chart.Name = "rb_Chart"
        Me.rb_Chart.Size = New System.Drawing.Size(50, 17)
        Me.rb_Chart.TabIndex = 44
        Me.rb_Chart.Text = "Chart"
        Me.rb_Chart.UseVisualStyleBackColor = True
        '
        'rb_SparkLine
        '
        Me.rb_SparkLine.AutoSize = True
        Me.rb_SparkLine.Checked = True
        Me.rb_SparkLine.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rb_SparkLine.Location = New System.Drawing.Point(126, 10)
        Me.rb_SparkLine.Name = "rb_SparkLine"
        Me.rb_SparkLine.Size = New System.Drawing.Size(74, 17)
        Me.rb_SparkLine.TabIndex = 43
        Me.rb_SparkLine.TabStop = True
        Me.rb_SparkLine.Text = "Sparklines"
        Me.rb_SparkLine.UseVisualStyleBackColor = True
        '
        'rb_RightofData
        '
        Me.rb_RightofData.AutoSize = True
        Me.rb_RightofData.Checked = True
        Me.rb_RightofData.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rb_RightofData.Location = New System.Drawing.Point(126, 16)
        Me.rb_RightofData.Name = "rb_RightofData"
        Me.rb_RightofData.Size = New System.Drawing.Size(88, 17)
        Me.rb_RightofData.TabIndex = 0
        Me.rb_RightofData.TabStop = True
        Me.rb_RightofData.Text = "Right of Data"
        Me.rb_RightofData.UseVisualStyleBackColor = True
        '
        'rb_BelowData
        '
        Me.rb_BelowData.AutoSize = True
        Me.rb_BelowData.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rb_BelowData.Location = New System.Drawing.Point(229, 16)
        Me.rb_BelowData.Name = "rb_BelowData"
        Me.rb_BelowData.Size = New System.Drawing.Size(80, 17)
        Me.rb_BelowData.TabIndex = 1
        Me.rb_BelowData.Text = "Below Data"
        Me.rb_BelowData.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(9, 228)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(145, 13)
        Me.Label4.TabIndex = 3
        '
        'TxtRecords
        '
        Me.TxtRecords.Location = New System.Drawing.Point(160, 225)
        Me.TxtRecords.Name = "TxtRecords"
        Me.TxtRecords.Size = New System.Drawing.Size(116, 20)
        Me.TxtRecords.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(286, 228)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(16, 13)
        Me.Label3.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(369, 352)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(0, 13)
        Me.Label2.TabIndex = 6
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(302, 228)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(31, 13)
        Me.Label5.TabIndex = 7
        '
        'ListBoxValues
        '
        Me.ListBoxValues.FormattingEnabled = True
        Me.ListBoxValues.Location = New System.Drawing.Point(16, 31)
        Me.ListBoxValues.Name = "ListBoxValues"
        Me.ListBoxValues.Size = New System.Drawing.Size(150, 186)
        Me.ListBoxValues.TabIndex = 8
        '
        'GroupBox2
        '
        Me.GroupBox2.Location = New System.Drawing.Point(190, 33)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(197, 58)
        Me.GroupBox2.TabIndex = 9
        Me.GroupBox2.TabStop = False
        '
        'radioBottom
        '
        Me.radioBottom.AutoSize = True
        Me.radioBottom.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.radioBottom.Location = New System.Drawing.Point(101, 25)
        Me.radioBottom.Name = "radioBottom"
        Me.radioBottom.Size = New System.Drawing.Size(58, 17)
        Me.radioBottom.TabIndex = 2
        Me.radioBottom.TabStop = True
        Me.radioBottom.Text = "Bottom"
        Me.radioBottom.UseVisualStyleBackColor = True
        '
        'radioTop
        '
        Me.radioTop.AutoSize = True
        Me.radioTop.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.radioTop.Location = New System.Drawing.Point(28, 25)
        Me.radioTop.Name = "radioTop"
        Me.radioTop.Size = New System.Drawing.Size(44, 17)
        Me.radioTop.TabIndex = 1
        Me.radioTop.TabStop = True
        Me.radioTop.Text = "Top"
        Me.radioTop.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Location = New System.Drawing.Point(190, 109)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(197, 57)
        Me.GroupBox3.TabIndex = 10
        Me.GroupBox3.TabStop = False
        '
        'RadioDetails
        '
        Me.RadioDetails.AutoSize = True
        Me.RadioDetails.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.RadioDetails.Location = New System.Drawing.Point(28, 30)
        Me.RadioDetails.Name = "RadioDetails"
        Me.RadioDetails.Size = New System.Drawing.Size(57, 17)
        Me.RadioDetails.TabIndex = 0
        Me.RadioDetails.TabStop = True
        Me.RadioDetails.Text = "Details"
        Me.RadioDetails.UseVisualStyleBackColor = True
        '
        'RadioSummary
        '
        Me.RadioSummary.AutoSize = True
        Me.RadioSummary.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.RadioSummary.Location = New System.Drawing.Point(99, 30)
        Me.RadioSummary.Name = "RadioSummary"
        Me.RadioSummary.Size = New System.Drawing.Size(68, 17)
        Me.RadioSummary.TabIndex = 1
        Me.RadioSummary.TabStop = True
        Me.RadioSummary.Text = "Summary"
        Me.RadioSummary.UseVisualStyleBackColor = True
        '
        'Grp_NumFieldSort
        '
        Me.Grp_NumFieldSort.Location = New System.Drawing.Point(190, 172)
        Me.Grp_NumFieldSort.Name = "Grp_NumFieldSort"
        Me.Grp_NumFieldSort.Size = New System.Drawing.Size(179, 31)
        Me.Grp_NumFieldSort.TabIndex = 60
        Me.Grp_NumFieldSort.TabStop = False
        Me.Grp_NumFieldSort.Visible = False
        '
        'rb_TrColDesc
        '
        Me.rb_TrColDesc.AutoSize = True
        Me.rb_TrColDesc.Checked = True
        Me.rb_TrColDesc.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rb_TrColDesc.Location = New System.Drawing.Point(88, 8)
        Me.rb_TrColDesc.Name = "rb_TrColDesc"
        Me.rb_TrColDesc.Size = New System.Drawing.Size(82, 17)
        Me.rb_TrColDesc.TabIndex = 10
        Me.rb_TrColDesc.TabStop = True
        Me.rb_TrColDesc.Text = "Descending"
        Me.rb_TrColDesc.UseVisualStyleBackColor = True
        '
        'rb_TrColAsc
        '
        Me.rb_TrColAsc.AutoSize = True
        Me.rb_TrColAsc.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rb_TrColAsc.Location = New System.Drawing.Point(9, 8)
        Me.rb_TrColAsc.Name = "rb_TrColAsc"
        Me.rb_TrColAsc.Size = New System.Drawing.Size(75, 17)
        Me.rb_TrColAsc.TabIndex = 9
        Me.rb_TrColAsc.Text = "Ascending"
        Me.rb_TrColAsc.UseVisualStyleBackColor = True
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(87, 322)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 25)
        Me.Btn_QuickTip.TabIndex = 21
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_DynamicFilter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(369, 350)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.buttonOK)
        Me.Controls.Add(Me.buttonCancel)
        Me.Controls.Add(Me.tabDataTopLast)
        Me.Controls.Add(Me.buttonHelp)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_DynamicFilter"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Dynamic Filter"
        Me.SelectFields.ResumeLayout(False)
        Me.SelectFields.PerformLayout()
        Me.tabDataTopLast.ResumeLayout(False)
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents buttonOK As System.Windows.Forms.Button
    Friend WithEvents buttonCancel As System.Windows.Forms.Button
    Friend WithEvents Chk_LstSelFldSelAll As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Lst_SelInputFld As System.Windows.Forms.CheckedListBox
    Friend WithEvents SelectFields As System.Windows.Forms.TabPage
    Friend WithEvents tabDataTopLast As System.Windows.Forms.CustomTabControl
    Friend WithEvents buttonHelp As System.Windows.Forms.Button
    Friend WithEvents CmdFX As System.Windows.Forms.Button
    Friend WithEvents txtCondition As System.Windows.Forms.TextBox
    Friend WithEvents lblEnterQuery As System.Windows.Forms.Label
    Friend WithEvents OptAll As System.Windows.Forms.RadioButton
    Friend WithEvents OptRange As System.Windows.Forms.RadioButton
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents txtFrom As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtTo As System.Windows.Forms.NumericUpDown
    Friend WithEvents Chlb_GrpBy_Flds As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Chk_GrpBy_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Cbo_GrpByFld As System.Windows.Forms.ComboBox
    Friend WithEvents rb_PriAscending As System.Windows.Forms.RadioButton
    Friend WithEvents rb_PriDescending As System.Windows.Forms.RadioButton
    Friend WithEvents lstGrpSelFlds As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ChkSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents ChkUnselectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Rb_WorkSheet As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_DisplayForm As System.Windows.Forms.RadioButton
    Friend WithEvents rb_Lines As System.Windows.Forms.RadioButton
    Friend WithEvents rb_Column As System.Windows.Forms.RadioButton
    Friend WithEvents rb_winLoss As System.Windows.Forms.RadioButton
    Friend WithEvents txt_TrendCondtion As System.Windows.Forms.TextBox
    Friend WithEvents txt_Resultcondition As System.Windows.Forms.TextBox
    Friend WithEvents Chk_Count_Occurrence As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Variances As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Count As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Sum As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Average As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Minimum As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Maximum As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_MVF As System.Windows.Forms.CheckBox
    Friend WithEvents rb_Activesheet As System.Windows.Forms.RadioButton
    Friend WithEvents rb_newsheet As System.Windows.Forms.RadioButton
    Friend WithEvents rb_Chart As System.Windows.Forms.RadioButton
    Friend WithEvents rb_SparkLine As System.Windows.Forms.RadioButton
    Friend WithEvents rb_RightofData As System.Windows.Forms.RadioButton
    Friend WithEvents rb_BelowData As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TxtRecords As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ListBoxValues As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents radioBottom As System.Windows.Forms.RadioButton
    Friend WithEvents radioTop As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioDetails As System.Windows.Forms.RadioButton
    Friend WithEvents RadioSummary As System.Windows.Forms.RadioButton
    Friend WithEvents Grp_NumFieldSort As System.Windows.Forms.GroupBox
    Friend WithEvents rb_TrColDesc As System.Windows.Forms.RadioButton
    Friend WithEvents rb_TrColAsc As System.Windows.Forms.RadioButton
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
End Class
