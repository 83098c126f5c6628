<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmDateDifference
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmDateDifference))
        Me.lstSelFlds2 = New System.Windows.Forms.ListBox()
        Me.tabCtrlDataDateDifference = New System.Windows.Forms.CustomTabControl()
        Me.DateDifference = New System.Windows.Forms.TabPage()
        Me.GrpBoxDateDifference = New System.Windows.Forms.GroupBox()
        Me.Chk_3DReports = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Radio_ShowAllData = New System.Windows.Forms.RadioButton()
        Me.Radio_ShowDifferenceOnly = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtResultDataDateDifferenceFieldNameVal = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboDataDateDifferenceSelectFieldforDateDiffer = New System.Windows.Forms.ComboBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Radioweek = New System.Windows.Forms.RadioButton()
        Me.radioQuarter = New System.Windows.Forms.RadioButton()
        Me.radioYear = New System.Windows.Forms.RadioButton()
        Me.radioMonth = New System.Windows.Forms.RadioButton()
        Me.radioDate = New System.Windows.Forms.RadioButton()
        Me.Group_By = New System.Windows.Forms.TabPage()
        Me.GrpBoxAnalysisCountGroupOn = New System.Windows.Forms.GroupBox()
        Me.lstGrpSelFlds = New System.Windows.Forms.CheckedListBox()
        Me.GrouponFields = New System.Windows.Forms.TabPage()
        Me.GrpBoxDateDifferenceGroupOnFields = New System.Windows.Forms.GroupBox()
        Me.lstAvlFlds1 = New System.Windows.Forms.ListBox()
        Me.buttonDataDateDifferencePriorityUpArrow = New System.Windows.Forms.Button()
        Me.buttonDataDateDifferencePriorityDownArrow = New System.Windows.Forms.Button()
        Me.buttonDataDateDifferenceDoubleLeftArrow = New System.Windows.Forms.Button()
        Me.buttonDataDateDifferenceSingleLeftArrow = New System.Windows.Forms.Button()
        Me.buttonDataDateDifferenceDoubleRightArrow = New System.Windows.Forms.Button()
        Me.buttonDataDateDifferenceSingleRightArrow = New System.Windows.Forms.Button()
        Me.labelSelectedFields = New System.Windows.Forms.Label()
        Me.labelAvailableFields = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Grp_Groupbox = New System.Windows.Forms.GroupBox()
        Me.lstGrpSelFlds_new = New System.Windows.Forms.ListBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Chk_LstSelFldSelAll = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Lst_SelInputFld = New System.Windows.Forms.CheckedListBox()
        Me.ConditionRange = New System.Windows.Forms.TabPage()
        Me.GrpBoxDateDifferenceConditionRange = New System.Windows.Forms.GroupBox()
        Me.GrpBoxRangeDummy = New System.Windows.Forms.GroupBox()
        Me.txtTo = New System.Windows.Forms.NumericUpDown()
        Me.txtFrom = New System.Windows.Forms.NumericUpDown()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.lblFrom = New System.Windows.Forms.Label()
        Me.OptRange = New System.Windows.Forms.RadioButton()
        Me.OptAll = New System.Windows.Forms.RadioButton()
        Me.GrpBoxConditionDummy = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblEnterQuery = New System.Windows.Forms.Label()
        Me.txtCondition = New System.Windows.Forms.TextBox()
        Me.CmdFX = New System.Windows.Forms.Button()
        Me.buttonOK = New System.Windows.Forms.Button()
        Me.buttonHelp = New System.Windows.Forms.Button()
        Me.buttonCancel = New System.Windows.Forms.Button()
        Me.Grp_ResultOption = New System.Windows.Forms.GroupBox()
        Me.Rb_ExcelSheet = New System.Windows.Forms.RadioButton()
        Me.Rb_ResultForm = New System.Windows.Forms.RadioButton()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.tabCtrlDataDateDifference.SuspendLayout()
        Me.DateDifference.SuspendLayout()
        Me.GrpBoxDateDifference.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Group_By.SuspendLayout()
        Me.GrpBoxAnalysisCountGroupOn.SuspendLayout()
        Me.GrouponFields.SuspendLayout()
        Me.GrpBoxDateDifferenceGroupOnFields.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Grp_Groupbox.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.ConditionRange.SuspendLayout()
        Me.GrpBoxDateDifferenceConditionRange.SuspendLayout()
        Me.GrpBoxRangeDummy.SuspendLayout()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpBoxConditionDummy.SuspendLayout()
        Me.Grp_ResultOption.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstSelFlds2
        '
        Me.lstSelFlds2.FormattingEnabled = True
        resources.ApplyResources(Me.lstSelFlds2, "lstSelFlds2")
        Me.lstSelFlds2.Name = "lstSelFlds2"
        '
        'tabCtrlDataDateDifference
        '
        Me.tabCtrlDataDateDifference.Controls.Add(Me.DateDifference)
        Me.tabCtrlDataDateDifference.Controls.Add(Me.Group_By)
        Me.tabCtrlDataDateDifference.Controls.Add(Me.GrouponFields)
        Me.tabCtrlDataDateDifference.Controls.Add(Me.TabPage2)
        Me.tabCtrlDataDateDifference.Controls.Add(Me.TabPage1)
        Me.tabCtrlDataDateDifference.Controls.Add(Me.ConditionRange)
        Me.tabCtrlDataDateDifference.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
        Me.tabCtrlDataDateDifference.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlDataDateDifference.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlDataDateDifference.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.tabCtrlDataDateDifference.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.tabCtrlDataDateDifference.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.tabCtrlDataDateDifference.DisplayStyleProvider.FocusTrack = False
        Me.tabCtrlDataDateDifference.DisplayStyleProvider.HotTrack = True
        Me.tabCtrlDataDateDifference.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tabCtrlDataDateDifference.DisplayStyleProvider.Opacity = 1.0!
        Me.tabCtrlDataDateDifference.DisplayStyleProvider.Overlap = 16
        Me.tabCtrlDataDateDifference.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.tabCtrlDataDateDifference.DisplayStyleProvider.Radius = 20
        Me.tabCtrlDataDateDifference.DisplayStyleProvider.ShowTabCloser = False
        Me.tabCtrlDataDateDifference.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.tabCtrlDataDateDifference.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlDataDateDifference.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.tabCtrlDataDateDifference.HotTrack = True
        resources.ApplyResources(Me.tabCtrlDataDateDifference, "tabCtrlDataDateDifference")
        Me.tabCtrlDataDateDifference.Name = "tabCtrlDataDateDifference"
        Me.tabCtrlDataDateDifference.SelectedIndex = 0
        '
        'DateDifference
        '
        resources.ApplyResources(Me.DateDifference, "DateDifference")
        Me.DateDifference.BackColor = System.Drawing.SystemColors.Control
        Me.DateDifference.Controls.Add(Me.GrpBoxDateDifference)
        Me.DateDifference.Name = "DateDifference"
        '
        'GrpBoxDateDifference
        '
        Me.GrpBoxDateDifference.Controls.Add(Me.Chk_3DReports)
        Me.GrpBoxDateDifference.Controls.Add(Me.Label8)
        Me.GrpBoxDateDifference.Controls.Add(Me.Label7)
        Me.GrpBoxDateDifference.Controls.Add(Me.Label6)
        Me.GrpBoxDateDifference.Controls.Add(Me.GroupBox1)
        Me.GrpBoxDateDifference.Controls.Add(Me.Label3)
        Me.GrpBoxDateDifference.Controls.Add(Me.txtResultDataDateDifferenceFieldNameVal)
        Me.GrpBoxDateDifference.Controls.Add(Me.Label1)
        Me.GrpBoxDateDifference.Controls.Add(Me.cboDataDateDifferenceSelectFieldforDateDiffer)
        Me.GrpBoxDateDifference.Controls.Add(Me.GroupBox2)
        resources.ApplyResources(Me.GrpBoxDateDifference, "GrpBoxDateDifference")
        Me.GrpBoxDateDifference.Name = "GrpBoxDateDifference"
        Me.GrpBoxDateDifference.TabStop = False
        '
        'Chk_3DReports
        '
        resources.ApplyResources(Me.Chk_3DReports, "Chk_3DReports")
        Me.Chk_3DReports.Name = "Chk_3DReports"
        Me.Chk_3DReports.UseVisualStyleBackColor = True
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
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.Name = "Label6"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Radio_ShowAllData)
        Me.GroupBox1.Controls.Add(Me.Radio_ShowDifferenceOnly)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'Radio_ShowAllData
        '
        resources.ApplyResources(Me.Radio_ShowAllData, "Radio_ShowAllData")
        Me.Radio_ShowAllData.Checked = True
        Me.Radio_ShowAllData.Name = "Radio_ShowAllData"
        Me.Radio_ShowAllData.TabStop = True
        Me.Radio_ShowAllData.UseVisualStyleBackColor = True
        '
        'Radio_ShowDifferenceOnly
        '
        resources.ApplyResources(Me.Radio_ShowDifferenceOnly, "Radio_ShowDifferenceOnly")
        Me.Radio_ShowDifferenceOnly.Name = "Radio_ShowDifferenceOnly"
        Me.Radio_ShowDifferenceOnly.UseVisualStyleBackColor = True
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'txtResultDataDateDifferenceFieldNameVal
        '
        Me.txtResultDataDateDifferenceFieldNameVal.BackColor = System.Drawing.SystemColors.MenuBar
        Me.txtResultDataDateDifferenceFieldNameVal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.txtResultDataDateDifferenceFieldNameVal, "txtResultDataDateDifferenceFieldNameVal")
        Me.txtResultDataDateDifferenceFieldNameVal.Name = "txtResultDataDateDifferenceFieldNameVal"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'cboDataDateDifferenceSelectFieldforDateDiffer
        '
        Me.cboDataDateDifferenceSelectFieldforDateDiffer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDataDateDifferenceSelectFieldforDateDiffer.FormattingEnabled = True
        resources.ApplyResources(Me.cboDataDateDifferenceSelectFieldforDateDiffer, "cboDataDateDifferenceSelectFieldforDateDiffer")
        Me.cboDataDateDifferenceSelectFieldforDateDiffer.Name = "cboDataDateDifferenceSelectFieldforDateDiffer"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Radioweek)
        Me.GroupBox2.Controls.Add(Me.radioQuarter)
        Me.GroupBox2.Controls.Add(Me.radioYear)
        Me.GroupBox2.Controls.Add(Me.radioMonth)
        Me.GroupBox2.Controls.Add(Me.radioDate)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'Radioweek
        '
        resources.ApplyResources(Me.Radioweek, "Radioweek")
        Me.Radioweek.Name = "Radioweek"
        Me.Radioweek.TabStop = True
        Me.Radioweek.UseVisualStyleBackColor = True
        '
        'radioQuarter
        '
        resources.ApplyResources(Me.radioQuarter, "radioQuarter")
        Me.radioQuarter.Name = "radioQuarter"
        Me.radioQuarter.TabStop = True
        Me.radioQuarter.UseVisualStyleBackColor = True
        '
        'radioYear
        '
        resources.ApplyResources(Me.radioYear, "radioYear")
        Me.radioYear.Name = "radioYear"
        Me.radioYear.TabStop = True
        Me.radioYear.UseVisualStyleBackColor = True
        '
        'radioMonth
        '
        resources.ApplyResources(Me.radioMonth, "radioMonth")
        Me.radioMonth.Name = "radioMonth"
        Me.radioMonth.TabStop = True
        Me.radioMonth.UseVisualStyleBackColor = True
        '
        'radioDate
        '
        resources.ApplyResources(Me.radioDate, "radioDate")
        Me.radioDate.Name = "radioDate"
        Me.radioDate.TabStop = True
        Me.radioDate.UseVisualStyleBackColor = True
        '
        'Group_By
        '
        Me.Group_By.BackColor = System.Drawing.SystemColors.Control
        Me.Group_By.Controls.Add(Me.GrpBoxAnalysisCountGroupOn)
        resources.ApplyResources(Me.Group_By, "Group_By")
        Me.Group_By.Name = "Group_By"
        '
        'GrpBoxAnalysisCountGroupOn
        '
        Me.GrpBoxAnalysisCountGroupOn.Controls.Add(Me.lstGrpSelFlds)
        resources.ApplyResources(Me.GrpBoxAnalysisCountGroupOn, "GrpBoxAnalysisCountGroupOn")
        Me.GrpBoxAnalysisCountGroupOn.Name = "GrpBoxAnalysisCountGroupOn"
        Me.GrpBoxAnalysisCountGroupOn.TabStop = False
        '
        'lstGrpSelFlds
        '
        Me.lstGrpSelFlds.CheckOnClick = True
        Me.lstGrpSelFlds.FormattingEnabled = True
        resources.ApplyResources(Me.lstGrpSelFlds, "lstGrpSelFlds")
        Me.lstGrpSelFlds.Name = "lstGrpSelFlds"
        '
        'GrouponFields
        '
        resources.ApplyResources(Me.GrouponFields, "GrouponFields")
        Me.GrouponFields.BackColor = System.Drawing.SystemColors.Window
        Me.GrouponFields.Controls.Add(Me.GrpBoxDateDifferenceGroupOnFields)
        Me.GrouponFields.Name = "GrouponFields"
        '
        'GrpBoxDateDifferenceGroupOnFields
        '
        Me.GrpBoxDateDifferenceGroupOnFields.Controls.Add(Me.lstSelFlds2)
        Me.GrpBoxDateDifferenceGroupOnFields.Controls.Add(Me.lstAvlFlds1)
        Me.GrpBoxDateDifferenceGroupOnFields.Controls.Add(Me.buttonDataDateDifferencePriorityUpArrow)
        Me.GrpBoxDateDifferenceGroupOnFields.Controls.Add(Me.buttonDataDateDifferencePriorityDownArrow)
        Me.GrpBoxDateDifferenceGroupOnFields.Controls.Add(Me.buttonDataDateDifferenceDoubleLeftArrow)
        Me.GrpBoxDateDifferenceGroupOnFields.Controls.Add(Me.buttonDataDateDifferenceSingleLeftArrow)
        Me.GrpBoxDateDifferenceGroupOnFields.Controls.Add(Me.buttonDataDateDifferenceDoubleRightArrow)
        Me.GrpBoxDateDifferenceGroupOnFields.Controls.Add(Me.buttonDataDateDifferenceSingleRightArrow)
        Me.GrpBoxDateDifferenceGroupOnFields.Controls.Add(Me.labelSelectedFields)
        Me.GrpBoxDateDifferenceGroupOnFields.Controls.Add(Me.labelAvailableFields)
        resources.ApplyResources(Me.GrpBoxDateDifferenceGroupOnFields, "GrpBoxDateDifferenceGroupOnFields")
        Me.GrpBoxDateDifferenceGroupOnFields.Name = "GrpBoxDateDifferenceGroupOnFields"
        Me.GrpBoxDateDifferenceGroupOnFields.TabStop = False
        '
        'lstAvlFlds1
        '
        Me.lstAvlFlds1.FormattingEnabled = True
        resources.ApplyResources(Me.lstAvlFlds1, "lstAvlFlds1")
        Me.lstAvlFlds1.Name = "lstAvlFlds1"
        '
        'buttonDataDateDifferencePriorityUpArrow
        '
        resources.ApplyResources(Me.buttonDataDateDifferencePriorityUpArrow, "buttonDataDateDifferencePriorityUpArrow")
        Me.buttonDataDateDifferencePriorityUpArrow.Name = "buttonDataDateDifferencePriorityUpArrow"
        Me.buttonDataDateDifferencePriorityUpArrow.UseVisualStyleBackColor = True
        '
        'buttonDataDateDifferencePriorityDownArrow
        '
        resources.ApplyResources(Me.buttonDataDateDifferencePriorityDownArrow, "buttonDataDateDifferencePriorityDownArrow")
        Me.buttonDataDateDifferencePriorityDownArrow.Name = "buttonDataDateDifferencePriorityDownArrow"
        Me.buttonDataDateDifferencePriorityDownArrow.UseVisualStyleBackColor = True
        '
        'buttonDataDateDifferenceDoubleLeftArrow
        '
        resources.ApplyResources(Me.buttonDataDateDifferenceDoubleLeftArrow, "buttonDataDateDifferenceDoubleLeftArrow")
        Me.buttonDataDateDifferenceDoubleLeftArrow.Name = "buttonDataDateDifferenceDoubleLeftArrow"
        Me.buttonDataDateDifferenceDoubleLeftArrow.UseVisualStyleBackColor = True
        '
        'buttonDataDateDifferenceSingleLeftArrow
        '
        resources.ApplyResources(Me.buttonDataDateDifferenceSingleLeftArrow, "buttonDataDateDifferenceSingleLeftArrow")
        Me.buttonDataDateDifferenceSingleLeftArrow.Name = "buttonDataDateDifferenceSingleLeftArrow"
        Me.buttonDataDateDifferenceSingleLeftArrow.UseVisualStyleBackColor = True
        '
        'buttonDataDateDifferenceDoubleRightArrow
        '
        resources.ApplyResources(Me.buttonDataDateDifferenceDoubleRightArrow, "buttonDataDateDifferenceDoubleRightArrow")
        Me.buttonDataDateDifferenceDoubleRightArrow.Name = "buttonDataDateDifferenceDoubleRightArrow"
        Me.buttonDataDateDifferenceDoubleRightArrow.UseVisualStyleBackColor = True
        '
        'buttonDataDateDifferenceSingleRightArrow
        '
        resources.ApplyResources(Me.buttonDataDateDifferenceSingleRightArrow, "buttonDataDateDifferenceSingleRightArrow")
        Me.buttonDataDateDifferenceSingleRightArrow.Name = "buttonDataDateDifferenceSingleRightArrow"
        Me.buttonDataDateDifferenceSingleRightArrow.UseVisualStyleBackColor = True
        '
        'labelSelectedFields
        '
        resources.ApplyResources(Me.labelSelectedFields, "labelSelectedFields")
        Me.labelSelectedFields.Name = "labelSelectedFields"
        '
        'labelAvailableFields
        '
        resources.ApplyResources(Me.labelAvailableFields, "labelAvailableFields")
        Me.labelAvailableFields.Name = "labelAvailableFields"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.Grp_Groupbox)
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Name = "TabPage2"
        '
        'Grp_Groupbox
        '
        Me.Grp_Groupbox.Controls.Add(Me.lstGrpSelFlds_new)
        Me.Grp_Groupbox.Controls.Add(Me.Label4)
        resources.ApplyResources(Me.Grp_Groupbox, "Grp_Groupbox")
        Me.Grp_Groupbox.Name = "Grp_Groupbox"
        Me.Grp_Groupbox.TabStop = False
        '
        'lstGrpSelFlds_new
        '
        Me.lstGrpSelFlds_new.FormattingEnabled = True
        resources.ApplyResources(Me.lstGrpSelFlds_new, "lstGrpSelFlds_new")
        Me.lstGrpSelFlds_new.Name = "lstGrpSelFlds_new"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.Chk_LstSelFldSelAll)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Lst_SelInputFld)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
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
        Me.ConditionRange.Controls.Add(Me.GrpBoxDateDifferenceConditionRange)
        Me.ConditionRange.Name = "ConditionRange"
        '
        'GrpBoxDateDifferenceConditionRange
        '
        Me.GrpBoxDateDifferenceConditionRange.Controls.Add(Me.GrpBoxRangeDummy)
        Me.GrpBoxDateDifferenceConditionRange.Controls.Add(Me.GrpBoxConditionDummy)
        resources.ApplyResources(Me.GrpBoxDateDifferenceConditionRange, "GrpBoxDateDifferenceConditionRange")
        Me.GrpBoxDateDifferenceConditionRange.Name = "GrpBoxDateDifferenceConditionRange"
        Me.GrpBoxDateDifferenceConditionRange.TabStop = False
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
        'txtTo
        '
        Me.txtTo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.txtTo, "txtTo")
        Me.txtTo.Name = "txtTo"
        '
        'txtFrom
        '
        Me.txtFrom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.txtFrom, "txtFrom")
        Me.txtFrom.Name = "txtFrom"
        '
        'lblTo
        '
        resources.ApplyResources(Me.lblTo, "lblTo")
        Me.lblTo.Name = "lblTo"
        '
        'lblFrom
        '
        resources.ApplyResources(Me.lblFrom, "lblFrom")
        Me.lblFrom.Name = "lblFrom"
        '
        'OptRange
        '
        resources.ApplyResources(Me.OptRange, "OptRange")
        Me.OptRange.Name = "OptRange"
        Me.OptRange.UseVisualStyleBackColor = True
        '
        'OptAll
        '
        resources.ApplyResources(Me.OptAll, "OptAll")
        Me.OptAll.Checked = True
        Me.OptAll.Name = "OptAll"
        Me.OptAll.TabStop = True
        Me.OptAll.UseVisualStyleBackColor = True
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
        'buttonOK
        '
        resources.ApplyResources(Me.buttonOK, "buttonOK")
        Me.buttonOK.Name = "buttonOK"
        Me.buttonOK.UseVisualStyleBackColor = True
        '
        'buttonHelp
        '
        resources.ApplyResources(Me.buttonHelp, "buttonHelp")
        Me.buttonHelp.Name = "buttonHelp"
        Me.buttonHelp.UseVisualStyleBackColor = True
        '
        'buttonCancel
        '
        Me.buttonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.buttonCancel, "buttonCancel")
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.UseVisualStyleBackColor = True
        '
        'Grp_ResultOption
        '
        Me.Grp_ResultOption.Controls.Add(Me.Rb_ExcelSheet)
        Me.Grp_ResultOption.Controls.Add(Me.Rb_ResultForm)
        resources.ApplyResources(Me.Grp_ResultOption, "Grp_ResultOption")
        Me.Grp_ResultOption.Name = "Grp_ResultOption"
        Me.Grp_ResultOption.TabStop = False
        '
        'Rb_ExcelSheet
        '
        resources.ApplyResources(Me.Rb_ExcelSheet, "Rb_ExcelSheet")
        Me.Rb_ExcelSheet.Name = "Rb_ExcelSheet"
        Me.Rb_ExcelSheet.UseVisualStyleBackColor = True
        '
        'Rb_ResultForm
        '
        resources.ApplyResources(Me.Rb_ResultForm, "Rb_ResultForm")
        Me.Rb_ResultForm.Checked = True
        Me.Rb_ResultForm.Name = "Rb_ResultForm"
        Me.Rb_ResultForm.TabStop = True
        Me.Rb_ResultForm.UseVisualStyleBackColor = True
        '
        'Btn_QuickTip
        '
        resources.ApplyResources(Me.Btn_QuickTip, "Btn_QuickTip")
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'FrmDateDifference
        '
        Me.AcceptButton = Me.buttonOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.buttonCancel
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Grp_ResultOption)
        Me.Controls.Add(Me.tabCtrlDataDateDifference)
        Me.Controls.Add(Me.buttonOK)
        Me.Controls.Add(Me.buttonHelp)
        Me.Controls.Add(Me.buttonCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmDateDifference"
        Me.tabCtrlDataDateDifference.ResumeLayout(False)
        Me.DateDifference.ResumeLayout(False)
        Me.GrpBoxDateDifference.ResumeLayout(False)
        Me.GrpBoxDateDifference.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Group_By.ResumeLayout(False)
        Me.GrpBoxAnalysisCountGroupOn.ResumeLayout(False)
        Me.GrouponFields.ResumeLayout(False)
        Me.GrpBoxDateDifferenceGroupOnFields.ResumeLayout(False)
        Me.GrpBoxDateDifferenceGroupOnFields.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.Grp_Groupbox.ResumeLayout(False)
        Me.Grp_Groupbox.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.ConditionRange.ResumeLayout(False)
        Me.GrpBoxDateDifferenceConditionRange.ResumeLayout(False)
        Me.GrpBoxRangeDummy.ResumeLayout(False)
        Me.GrpBoxRangeDummy.PerformLayout()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpBoxConditionDummy.ResumeLayout(False)
        Me.GrpBoxConditionDummy.PerformLayout()
        Me.Grp_ResultOption.ResumeLayout(False)
        Me.Grp_ResultOption.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lstSelFlds2 As System.Windows.Forms.ListBox
    Friend WithEvents tabCtrlDataDateDifference As System.Windows.Forms.CustomTabControl
    Friend WithEvents DateDifference As System.Windows.Forms.TabPage
    Friend WithEvents GrpBoxDateDifference As System.Windows.Forms.GroupBox
    Friend WithEvents txtResultDataDateDifferenceFieldNameVal As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents radioYear As System.Windows.Forms.RadioButton
    Friend WithEvents radioMonth As System.Windows.Forms.RadioButton
    Friend WithEvents radioDate As System.Windows.Forms.RadioButton
    Friend WithEvents cboDataDateDifferenceSelectFieldforDateDiffer As System.Windows.Forms.ComboBox
    Friend WithEvents GrouponFields As System.Windows.Forms.TabPage
    Friend WithEvents GrpBoxDateDifferenceGroupOnFields As System.Windows.Forms.GroupBox
    Friend WithEvents lstAvlFlds1 As System.Windows.Forms.ListBox
    Friend WithEvents buttonDataDateDifferencePriorityUpArrow As System.Windows.Forms.Button
    Friend WithEvents buttonDataDateDifferencePriorityDownArrow As System.Windows.Forms.Button
    Friend WithEvents buttonDataDateDifferenceDoubleLeftArrow As System.Windows.Forms.Button
    Friend WithEvents buttonDataDateDifferenceSingleLeftArrow As System.Windows.Forms.Button
    Friend WithEvents buttonDataDateDifferenceDoubleRightArrow As System.Windows.Forms.Button
    Friend WithEvents buttonDataDateDifferenceSingleRightArrow As System.Windows.Forms.Button
    Friend WithEvents labelSelectedFields As System.Windows.Forms.Label
    Friend WithEvents labelAvailableFields As System.Windows.Forms.Label
    Friend WithEvents ConditionRange As System.Windows.Forms.TabPage
    Friend WithEvents GrpBoxDateDifferenceConditionRange As System.Windows.Forms.GroupBox
    Friend WithEvents GrpBoxRangeDummy As System.Windows.Forms.GroupBox
    Friend WithEvents txtTo As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtFrom As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents OptRange As System.Windows.Forms.RadioButton
    Friend WithEvents OptAll As System.Windows.Forms.RadioButton
    Friend WithEvents GrpBoxConditionDummy As System.Windows.Forms.GroupBox
    Friend WithEvents lblEnterQuery As System.Windows.Forms.Label
    Friend WithEvents txtCondition As System.Windows.Forms.TextBox
    Friend WithEvents CmdFX As System.Windows.Forms.Button
    Friend WithEvents buttonOK As System.Windows.Forms.Button
    Friend WithEvents buttonHelp As System.Windows.Forms.Button
    Friend WithEvents buttonCancel As System.Windows.Forms.Button
    Friend WithEvents radioQuarter As System.Windows.Forms.RadioButton
    Friend WithEvents Radioweek As System.Windows.Forms.RadioButton
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Chk_LstSelFldSelAll As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Lst_SelInputFld As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Radio_ShowAllData As System.Windows.Forms.RadioButton
    Friend WithEvents Radio_ShowDifferenceOnly As System.Windows.Forms.RadioButton
    Friend WithEvents Group_By As System.Windows.Forms.TabPage
    Friend WithEvents GrpBoxAnalysisCountGroupOn As System.Windows.Forms.GroupBox
    Friend WithEvents lstGrpSelFlds As System.Windows.Forms.CheckedListBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Grp_Groupbox As System.Windows.Forms.GroupBox
    Friend WithEvents lstGrpSelFlds_new As System.Windows.Forms.ListBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Grp_ResultOption As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_ExcelSheet As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_ResultForm As System.Windows.Forms.RadioButton
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents Chk_3DReports As System.Windows.Forms.CheckBox
End Class
