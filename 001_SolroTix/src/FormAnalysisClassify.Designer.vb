<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormAnalysisClassify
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
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormAnalysisClassify))
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.GrpBoxConditionDummy = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblEnterQuery = New System.Windows.Forms.Label()
        Me.txtCondition = New System.Windows.Forms.TextBox()
        Me.CmdFX = New System.Windows.Forms.Button()
        Me.lblFrom = New System.Windows.Forms.Label()
        Me.OptAll = New System.Windows.Forms.RadioButton()
        Me.OptRange = New System.Windows.Forms.RadioButton()
        Me.cmdHelp = New System.Windows.Forms.Button()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.txtFrom = New System.Windows.Forms.NumericUpDown()
        Me.GrpBoxAnalysisClassifyAccumulateDummy = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Rb_Ascending = New System.Windows.Forms.RadioButton()
        Me.Rb_Descending = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ChkSelectAll = New System.Windows.Forms.CheckBox()
        Me.lvSelFlds = New System.Windows.Forms.CheckedListBox()
        Me.lblAvailablefields = New System.Windows.Forms.Label()
        Me.GrpBoxAnalysisClassifyFileDummy = New System.Windows.Forms.GroupBox()
        Me.cboAnalysisClassifyClassification = New System.Windows.Forms.ComboBox()
        Me.txtTo = New System.Windows.Forms.NumericUpDown()
        Me.Input = New System.Windows.Forms.TabPage()
        Me.TabControl1 = New System.Windows.Forms.CustomTabControl()
        Me.grpBy = New System.Windows.Forms.TabPage()
        Me.GrpBoxGroupOn = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lstGrpSelFlds = New System.Windows.Forms.CheckedListBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Btn_Add = New System.Windows.Forms.Button()
        Me.Txt_SelectedComputeCond = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Cbo_ComputeCond = New System.Windows.Forms.ComboBox()
        Me.GrpBoxSelectMatchingFields = New System.Windows.Forms.GroupBox()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.lstDifferenceFlds = New System.Windows.Forms.ListBox()
        Me.Btn_Difference = New System.Windows.Forms.Button()
        Me.Lbl_Sec_TotFld = New System.Windows.Forms.Label()
        Me.Lbl_PriTotFld = New System.Windows.Forms.Label()
        Me.ListBox2 = New System.Windows.Forms.ListBox()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Rb_Enter = New System.Windows.Forms.RadioButton()
        Me.Rb_Select = New System.Windows.Forms.RadioButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.btnNumRemove = New System.Windows.Forms.Button()
        Me.lstAuthMatchingNumFlds = New System.Windows.Forms.ListBox()
        Me.CboInteger = New System.Windows.Forms.ComboBox()
        Me.lstAuthNumPriFlds = New System.Windows.Forms.ListBox()
        Me.Grp_Default = New System.Windows.Forms.GroupBox()
        Me.lstAuthSecNumFlds = New System.Windows.Forms.ListBox()
        Me.Grp_FrmEntered = New System.Windows.Forms.GroupBox()
        Me.Txt_Entered = New System.Windows.Forms.TextBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Rb_Comp_FromResults = New System.Windows.Forms.RadioButton()
        Me.Rb_Comp_Default = New System.Windows.Forms.RadioButton()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Chk_LstSelFldSelAll = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Lst_SelInputFld = New System.Windows.Forms.CheckedListBox()
        Me.ConditionRange = New System.Windows.Forms.TabPage()
        Me.GrpBoxAnalysisClassifyConditionRngedummy = New System.Windows.Forms.GroupBox()
        Me.GrpBoxRangeDummy = New System.Windows.Forms.GroupBox()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.GrpBoxConditionDummy.SuspendLayout()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpBoxAnalysisClassifyAccumulateDummy.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GrpBoxAnalysisClassifyFileDummy.SuspendLayout()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Input.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.grpBy.SuspendLayout()
        Me.GrpBoxGroupOn.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GrpBoxSelectMatchingFields.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Grp_Default.SuspendLayout()
        Me.Grp_FrmEntered.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.ConditionRange.SuspendLayout()
        Me.GrpBoxAnalysisClassifyConditionRngedummy.SuspendLayout()
        Me.GrpBoxRangeDummy.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        resources.ApplyResources(Me.cmdOK, "cmdOK")
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'GrpBoxConditionDummy
        '
        Me.GrpBoxConditionDummy.Controls.Add(Me.Label10)
        Me.GrpBoxConditionDummy.Controls.Add(Me.lblEnterQuery)
        Me.GrpBoxConditionDummy.Controls.Add(Me.txtCondition)
        Me.GrpBoxConditionDummy.Controls.Add(Me.CmdFX)
        resources.ApplyResources(Me.GrpBoxConditionDummy, "GrpBoxConditionDummy")
        Me.GrpBoxConditionDummy.Name = "GrpBoxConditionDummy"
        Me.GrpBoxConditionDummy.TabStop = False
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.Name = "Label10"
        '
        'lblEnterQuery
        '
        resources.ApplyResources(Me.lblEnterQuery, "lblEnterQuery")
        Me.lblEnterQuery.Name = "lblEnterQuery"
        '
        'txtCondition
        '
        Me.txtCondition.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.txtCondition, "txtCondition")
        Me.txtCondition.Name = "txtCondition"
        '
        'CmdFX
        '
        resources.ApplyResources(Me.CmdFX, "CmdFX")
        Me.CmdFX.Name = "CmdFX"
        Me.CmdFX.UseVisualStyleBackColor = True
        '
        'lblFrom
        '
        resources.ApplyResources(Me.lblFrom, "lblFrom")
        Me.lblFrom.Name = "lblFrom"
        '
        'OptAll
        '
        resources.ApplyResources(Me.OptAll, "OptAll")
        Me.OptAll.Checked = True
        Me.OptAll.Name = "OptAll"
        Me.OptAll.TabStop = True
        Me.OptAll.UseVisualStyleBackColor = True
        '
        'OptRange
        '
        resources.ApplyResources(Me.OptRange, "OptRange")
        Me.OptRange.Name = "OptRange"
        Me.OptRange.UseVisualStyleBackColor = True
        '
        'cmdHelp
        '
        resources.ApplyResources(Me.cmdHelp, "cmdHelp")
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.UseVisualStyleBackColor = True
        '
        'lblTo
        '
        resources.ApplyResources(Me.lblTo, "lblTo")
        Me.lblTo.Name = "lblTo"
        '
        'txtFrom
        '
        Me.txtFrom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.txtFrom, "txtFrom")
        Me.txtFrom.Name = "txtFrom"
        '
        'GrpBoxAnalysisClassifyAccumulateDummy
        '
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Label4)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.GroupBox1)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Label3)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.ChkSelectAll)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.lvSelFlds)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.lblAvailablefields)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.GrpBoxAnalysisClassifyFileDummy)
        resources.ApplyResources(Me.GrpBoxAnalysisClassifyAccumulateDummy, "GrpBoxAnalysisClassifyAccumulateDummy")
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Name = "GrpBoxAnalysisClassifyAccumulateDummy"
        Me.GrpBoxAnalysisClassifyAccumulateDummy.TabStop = False
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Name = "Label4"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Rb_Ascending)
        Me.GroupBox1.Controls.Add(Me.Rb_Descending)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'Rb_Ascending
        '
        resources.ApplyResources(Me.Rb_Ascending, "Rb_Ascending")
        Me.Rb_Ascending.Checked = True
        Me.Rb_Ascending.Name = "Rb_Ascending"
        Me.Rb_Ascending.TabStop = True
        Me.Rb_Ascending.UseVisualStyleBackColor = True
        '
        'Rb_Descending
        '
        resources.ApplyResources(Me.Rb_Descending, "Rb_Descending")
        Me.Rb_Descending.Name = "Rb_Descending"
        Me.Rb_Descending.UseVisualStyleBackColor = True
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Name = "Label3"
        '
        'ChkSelectAll
        '
        resources.ApplyResources(Me.ChkSelectAll, "ChkSelectAll")
        Me.ChkSelectAll.Name = "ChkSelectAll"
        Me.ChkSelectAll.UseVisualStyleBackColor = True
        '
        'lvSelFlds
        '
        Me.lvSelFlds.CheckOnClick = True
        Me.lvSelFlds.FormattingEnabled = True
        resources.ApplyResources(Me.lvSelFlds, "lvSelFlds")
        Me.lvSelFlds.Name = "lvSelFlds"
        '
        'lblAvailablefields
        '
        resources.ApplyResources(Me.lblAvailablefields, "lblAvailablefields")
        Me.lblAvailablefields.Name = "lblAvailablefields"
        '
        'GrpBoxAnalysisClassifyFileDummy
        '
        Me.GrpBoxAnalysisClassifyFileDummy.Controls.Add(Me.cboAnalysisClassifyClassification)
        resources.ApplyResources(Me.GrpBoxAnalysisClassifyFileDummy, "GrpBoxAnalysisClassifyFileDummy")
        Me.GrpBoxAnalysisClassifyFileDummy.Name = "GrpBoxAnalysisClassifyFileDummy"
        Me.GrpBoxAnalysisClassifyFileDummy.TabStop = False
        '
        'cboAnalysisClassifyClassification
        '
        Me.cboAnalysisClassifyClassification.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAnalysisClassifyClassification.FormattingEnabled = True
        resources.ApplyResources(Me.cboAnalysisClassifyClassification, "cboAnalysisClassifyClassification")
        Me.cboAnalysisClassifyClassification.Name = "cboAnalysisClassifyClassification"
        '
        'txtTo
        '
        Me.txtTo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.txtTo, "txtTo")
        Me.txtTo.Name = "txtTo"
        '
        'Input
        '
        resources.ApplyResources(Me.Input, "Input")
        Me.Input.BackColor = System.Drawing.SystemColors.Control
        Me.Input.Controls.Add(Me.GrpBoxAnalysisClassifyAccumulateDummy)
        Me.Input.Name = "Input"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.Input)
        Me.TabControl1.Controls.Add(Me.grpBy)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.ConditionRange)
        Me.TabControl1.DisplayStyle = System.Windows.Forms.TabStyle.VS2005
        '
        '
        '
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
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.HotTrack = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'grpBy
        '
        Me.grpBy.BackColor = System.Drawing.SystemColors.Window
        Me.grpBy.Controls.Add(Me.GrpBoxGroupOn)
        resources.ApplyResources(Me.grpBy, "grpBy")
        Me.grpBy.Name = "grpBy"
        '
        'GrpBoxGroupOn
        '
        Me.GrpBoxGroupOn.BackColor = System.Drawing.SystemColors.Control
        Me.GrpBoxGroupOn.Controls.Add(Me.Label1)
        Me.GrpBoxGroupOn.Controls.Add(Me.lstGrpSelFlds)
        resources.ApplyResources(Me.GrpBoxGroupOn, "GrpBoxGroupOn")
        Me.GrpBoxGroupOn.Name = "GrpBoxGroupOn"
        Me.GrpBoxGroupOn.TabStop = False
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'lstGrpSelFlds
        '
        Me.lstGrpSelFlds.CheckOnClick = True
        Me.lstGrpSelFlds.FormattingEnabled = True
        resources.ApplyResources(Me.lstGrpSelFlds, "lstGrpSelFlds")
        Me.lstGrpSelFlds.Name = "lstGrpSelFlds"
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage3.Controls.Add(Me.Label5)
        Me.TabPage3.Controls.Add(Me.Btn_Add)
        Me.TabPage3.Controls.Add(Me.Txt_SelectedComputeCond)
        Me.TabPage3.Controls.Add(Me.Label9)
        Me.TabPage3.Controls.Add(Me.Label8)
        Me.TabPage3.Controls.Add(Me.Label7)
        Me.TabPage3.Controls.Add(Me.Cbo_ComputeCond)
        Me.TabPage3.Controls.Add(Me.GrpBoxSelectMatchingFields)
        Me.TabPage3.Controls.Add(Me.Btn_Difference)
        Me.TabPage3.Controls.Add(Me.Lbl_Sec_TotFld)
        Me.TabPage3.Controls.Add(Me.Lbl_PriTotFld)
        Me.TabPage3.Controls.Add(Me.ListBox2)
        Me.TabPage3.Controls.Add(Me.ListBox1)
        resources.ApplyResources(Me.TabPage3, "TabPage3")
        Me.TabPage3.Name = "TabPage3"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Name = "Label5"
        '
        'Btn_Add
        '
        resources.ApplyResources(Me.Btn_Add, "Btn_Add")
        Me.Btn_Add.Name = "Btn_Add"
        Me.Btn_Add.UseVisualStyleBackColor = True
        '
        'Txt_SelectedComputeCond
        '
        resources.ApplyResources(Me.Txt_SelectedComputeCond, "Txt_SelectedComputeCond")
        Me.Txt_SelectedComputeCond.Name = "Txt_SelectedComputeCond"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.Name = "Label9"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.Name = "Label8"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.Name = "Label7"
        '
        'Cbo_ComputeCond
        '
        Me.Cbo_ComputeCond.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_ComputeCond.FormattingEnabled = True
        resources.ApplyResources(Me.Cbo_ComputeCond, "Cbo_ComputeCond")
        Me.Cbo_ComputeCond.Name = "Cbo_ComputeCond"
        '
        'GrpBoxSelectMatchingFields
        '
        Me.GrpBoxSelectMatchingFields.Controls.Add(Me.btnRemove)
        Me.GrpBoxSelectMatchingFields.Controls.Add(Me.lstDifferenceFlds)
        resources.ApplyResources(Me.GrpBoxSelectMatchingFields, "GrpBoxSelectMatchingFields")
        Me.GrpBoxSelectMatchingFields.Name = "GrpBoxSelectMatchingFields"
        Me.GrpBoxSelectMatchingFields.TabStop = False
        '
        'btnRemove
        '
        resources.ApplyResources(Me.btnRemove, "btnRemove")
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'lstDifferenceFlds
        '
        resources.ApplyResources(Me.lstDifferenceFlds, "lstDifferenceFlds")
        Me.lstDifferenceFlds.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lstDifferenceFlds.FormattingEnabled = True
        Me.lstDifferenceFlds.Name = "lstDifferenceFlds"
        '
        'Btn_Difference
        '
        resources.ApplyResources(Me.Btn_Difference, "Btn_Difference")
        Me.Btn_Difference.Name = "Btn_Difference"
        Me.Btn_Difference.UseVisualStyleBackColor = True
        '
        'Lbl_Sec_TotFld
        '
        resources.ApplyResources(Me.Lbl_Sec_TotFld, "Lbl_Sec_TotFld")
        Me.Lbl_Sec_TotFld.Name = "Lbl_Sec_TotFld"
        '
        'Lbl_PriTotFld
        '
        resources.ApplyResources(Me.Lbl_PriTotFld, "Lbl_PriTotFld")
        Me.Lbl_PriTotFld.Name = "Lbl_PriTotFld"
        '
        'ListBox2
        '
        Me.ListBox2.FormattingEnabled = True
        resources.ApplyResources(Me.ListBox2, "ListBox2")
        Me.ListBox2.Name = "ListBox2"
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        resources.ApplyResources(Me.ListBox1, "ListBox1")
        Me.ListBox1.Name = "ListBox1"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.GroupBox3)
        Me.TabPage2.Controls.Add(Me.GroupBox6)
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Name = "TabPage2"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.Rb_Enter)
        Me.GroupBox3.Controls.Add(Me.Rb_Select)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.btnNumRemove)
        Me.GroupBox3.Controls.Add(Me.lstAuthMatchingNumFlds)
        Me.GroupBox3.Controls.Add(Me.CboInteger)
        Me.GroupBox3.Controls.Add(Me.lstAuthNumPriFlds)
        Me.GroupBox3.Controls.Add(Me.Grp_Default)
        Me.GroupBox3.Controls.Add(Me.Grp_FrmEntered)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'Rb_Enter
        '
        resources.ApplyResources(Me.Rb_Enter, "Rb_Enter")
        Me.Rb_Enter.Name = "Rb_Enter"
        Me.Rb_Enter.UseVisualStyleBackColor = True
        '
        'Rb_Select
        '
        resources.ApplyResources(Me.Rb_Select, "Rb_Select")
        Me.Rb_Select.Checked = True
        Me.Rb_Select.Name = "Rb_Select"
        Me.Rb_Select.TabStop = True
        Me.Rb_Select.UseVisualStyleBackColor = True
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.Name = "Label6"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.ForeColor = System.Drawing.Color.Blue
        Me.Label11.Name = "Label11"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.ForeColor = System.Drawing.Color.Blue
        Me.Label12.Name = "Label12"
        '
        'btnNumRemove
        '
        resources.ApplyResources(Me.btnNumRemove, "btnNumRemove")
        Me.btnNumRemove.Name = "btnNumRemove"
        Me.btnNumRemove.UseVisualStyleBackColor = True
        '
        'lstAuthMatchingNumFlds
        '
        Me.lstAuthMatchingNumFlds.FormattingEnabled = True
        resources.ApplyResources(Me.lstAuthMatchingNumFlds, "lstAuthMatchingNumFlds")
        Me.lstAuthMatchingNumFlds.Name = "lstAuthMatchingNumFlds"
        '
        'CboInteger
        '
        Me.CboInteger.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboInteger.FormattingEnabled = True
        Me.CboInteger.Items.AddRange(New Object() {resources.GetString("CboInteger.Items"), resources.GetString("CboInteger.Items1"), resources.GetString("CboInteger.Items2"), resources.GetString("CboInteger.Items3"), resources.GetString("CboInteger.Items4"), resources.GetString("CboInteger.Items5")})
        resources.ApplyResources(Me.CboInteger, "CboInteger")
        Me.CboInteger.Name = "CboInteger"
        '
        'lstAuthNumPriFlds
        '
        Me.lstAuthNumPriFlds.FormattingEnabled = True
        resources.ApplyResources(Me.lstAuthNumPriFlds, "lstAuthNumPriFlds")
        Me.lstAuthNumPriFlds.Name = "lstAuthNumPriFlds"
        '
        'Grp_Default
        '
        Me.Grp_Default.Controls.Add(Me.lstAuthSecNumFlds)
        resources.ApplyResources(Me.Grp_Default, "Grp_Default")
        Me.Grp_Default.Name = "Grp_Default"
        Me.Grp_Default.TabStop = False
        '
        'lstAuthSecNumFlds
        '
        Me.lstAuthSecNumFlds.FormattingEnabled = True
        resources.ApplyResources(Me.lstAuthSecNumFlds, "lstAuthSecNumFlds")
        Me.lstAuthSecNumFlds.Name = "lstAuthSecNumFlds"
        '
        'Grp_FrmEntered
        '
        Me.Grp_FrmEntered.Controls.Add(Me.Txt_Entered)
        resources.ApplyResources(Me.Grp_FrmEntered, "Grp_FrmEntered")
        Me.Grp_FrmEntered.Name = "Grp_FrmEntered"
        Me.Grp_FrmEntered.TabStop = False
        '
        'Txt_Entered
        '
        resources.ApplyResources(Me.Txt_Entered, "Txt_Entered")
        Me.Txt_Entered.Name = "Txt_Entered"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label13)
        Me.GroupBox6.Controls.Add(Me.Rb_Comp_FromResults)
        Me.GroupBox6.Controls.Add(Me.Rb_Comp_Default)
        resources.ApplyResources(Me.GroupBox6, "GroupBox6")
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.TabStop = False
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.ForeColor = System.Drawing.Color.Blue
        Me.Label13.Name = "Label13"
        '
        'Rb_Comp_FromResults
        '
        resources.ApplyResources(Me.Rb_Comp_FromResults, "Rb_Comp_FromResults")
        Me.Rb_Comp_FromResults.Name = "Rb_Comp_FromResults"
        Me.Rb_Comp_FromResults.TabStop = True
        Me.Rb_Comp_FromResults.UseVisualStyleBackColor = True
        '
        'Rb_Comp_Default
        '
        resources.ApplyResources(Me.Rb_Comp_Default, "Rb_Comp_Default")
        Me.Rb_Comp_Default.Checked = True
        Me.Rb_Comp_Default.Name = "Rb_Comp_Default"
        Me.Rb_Comp_Default.TabStop = True
        Me.Rb_Comp_Default.UseVisualStyleBackColor = True
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Chk_LstSelFldSelAll)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Lst_SelInputFld)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Chk_LstSelFldSelAll
        '
        resources.ApplyResources(Me.Chk_LstSelFldSelAll, "Chk_LstSelFldSelAll")
        Me.Chk_LstSelFldSelAll.Name = "Chk_LstSelFldSelAll"
        Me.Chk_LstSelFldSelAll.UseVisualStyleBackColor = True
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Lst_SelInputFld
        '
        Me.Lst_SelInputFld.CheckOnClick = True
        Me.Lst_SelInputFld.FormattingEnabled = True
        resources.ApplyResources(Me.Lst_SelInputFld, "Lst_SelInputFld")
        Me.Lst_SelInputFld.Name = "Lst_SelInputFld"
        '
        'ConditionRange
        '
        resources.ApplyResources(Me.ConditionRange, "ConditionRange")
        Me.ConditionRange.BackColor = System.Drawing.SystemColors.Control
        Me.ConditionRange.Controls.Add(Me.GrpBoxAnalysisClassifyConditionRngedummy)
        Me.ConditionRange.Name = "ConditionRange"
        '
        'GrpBoxAnalysisClassifyConditionRngedummy
        '
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Controls.Add(Me.GrpBoxRangeDummy)
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Controls.Add(Me.GrpBoxConditionDummy)
        resources.ApplyResources(Me.GrpBoxAnalysisClassifyConditionRngedummy, "GrpBoxAnalysisClassifyConditionRngedummy")
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Name = "GrpBoxAnalysisClassifyConditionRngedummy"
        Me.GrpBoxAnalysisClassifyConditionRngedummy.TabStop = False
        '
        'GrpBoxRangeDummy
        '
        Me.GrpBoxRangeDummy.Controls.Add(Me.txtTo)
        Me.GrpBoxRangeDummy.Controls.Add(Me.txtFrom)
        Me.GrpBoxRangeDummy.Controls.Add(Me.lblTo)
        Me.GrpBoxRangeDummy.Controls.Add(Me.lblFrom)
        Me.GrpBoxRangeDummy.Controls.Add(Me.OptRange)
        Me.GrpBoxRangeDummy.Controls.Add(Me.OptAll)
        resources.ApplyResources(Me.GrpBoxRangeDummy, "GrpBoxRangeDummy")
        Me.GrpBoxRangeDummy.Name = "GrpBoxRangeDummy"
        Me.GrpBoxRangeDummy.TabStop = False
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.cmdCancel, "cmdCancel")
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TabControl1, 0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_QuickTip, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdCancel, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdHelp, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdOK, 2, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'Btn_QuickTip
        '
        resources.ApplyResources(Me.Btn_QuickTip, "Btn_QuickTip")
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'FormAnalysisClassify
        '
        Me.AcceptButton = Me.cmdOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormAnalysisClassify"
        Me.ShowInTaskbar = False
        Me.GrpBoxConditionDummy.ResumeLayout(False)
        Me.GrpBoxConditionDummy.PerformLayout()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpBoxAnalysisClassifyAccumulateDummy.ResumeLayout(False)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GrpBoxAnalysisClassifyFileDummy.ResumeLayout(False)
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Input.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.grpBy.ResumeLayout(False)
        Me.GrpBoxGroupOn.ResumeLayout(False)
        Me.GrpBoxGroupOn.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.GrpBoxSelectMatchingFields.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.Grp_Default.ResumeLayout(False)
        Me.Grp_FrmEntered.ResumeLayout(False)
        Me.Grp_FrmEntered.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.ConditionRange.ResumeLayout(False)
        Me.GrpBoxAnalysisClassifyConditionRngedummy.ResumeLayout(False)
        Me.GrpBoxRangeDummy.ResumeLayout(False)
        Me.GrpBoxRangeDummy.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents GrpBoxConditionDummy As System.Windows.Forms.GroupBox
    Friend WithEvents lblEnterQuery As System.Windows.Forms.Label
    Friend WithEvents txtCondition As System.Windows.Forms.TextBox
    Friend WithEvents CmdFX As System.Windows.Forms.Button
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents OptAll As System.Windows.Forms.RadioButton
    Friend WithEvents OptRange As System.Windows.Forms.RadioButton
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents txtFrom As System.Windows.Forms.NumericUpDown
    Friend WithEvents GrpBoxAnalysisClassifyAccumulateDummy As System.Windows.Forms.GroupBox
    Friend WithEvents GrpBoxAnalysisClassifyFileDummy As System.Windows.Forms.GroupBox
    Friend WithEvents cboAnalysisClassifyClassification As System.Windows.Forms.ComboBox
    Friend WithEvents txtTo As System.Windows.Forms.NumericUpDown
    Friend WithEvents Input As System.Windows.Forms.TabPage
    Friend WithEvents TabControl1 As System.Windows.Forms.CustomTabControl
    Friend WithEvents ConditionRange As System.Windows.Forms.TabPage
    Friend WithEvents GrpBoxAnalysisClassifyConditionRngedummy As System.Windows.Forms.GroupBox
    Friend WithEvents GrpBoxRangeDummy As System.Windows.Forms.GroupBox
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents grpBy As System.Windows.Forms.TabPage
    Friend WithEvents GrpBoxGroupOn As System.Windows.Forms.GroupBox
    Friend WithEvents ChkSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents lvSelFlds As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblAvailablefields As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lstGrpSelFlds As System.Windows.Forms.CheckedListBox
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Lst_SelInputFld As System.Windows.Forms.CheckedListBox
    Friend WithEvents Chk_LstSelFldSelAll As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Rb_Descending As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Ascending As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Btn_Add As System.Windows.Forms.Button
    Friend WithEvents Txt_SelectedComputeCond As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Cbo_ComputeCond As System.Windows.Forms.ComboBox
    Friend WithEvents GrpBoxSelectMatchingFields As System.Windows.Forms.GroupBox
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents lstDifferenceFlds As System.Windows.Forms.ListBox
    Friend WithEvents Btn_Difference As System.Windows.Forms.Button
    Friend WithEvents Lbl_Sec_TotFld As System.Windows.Forms.Label
    Friend WithEvents Lbl_PriTotFld As System.Windows.Forms.Label
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Rb_Enter As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Select As System.Windows.Forms.RadioButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents btnNumRemove As System.Windows.Forms.Button
    Friend WithEvents lstAuthMatchingNumFlds As System.Windows.Forms.ListBox
    Friend WithEvents CboInteger As System.Windows.Forms.ComboBox
    Friend WithEvents lstAuthNumPriFlds As System.Windows.Forms.ListBox
    Friend WithEvents Grp_Default As System.Windows.Forms.GroupBox
    Friend WithEvents lstAuthSecNumFlds As System.Windows.Forms.ListBox
    Friend WithEvents Grp_FrmEntered As System.Windows.Forms.GroupBox
    Friend WithEvents Txt_Entered As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Rb_Comp_FromResults As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Comp_Default As System.Windows.Forms.RadioButton
End Class
