<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_ListToFilter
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_ListToFilter))
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.DataSet11 = New SolroTix.DataSet1()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdHelp = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.CustomTabControl()
        Me.Input = New System.Windows.Forms.TabPage()
        Me.GrpBoxAnalysisClassifyAccumulateDummy = New System.Windows.Forms.GroupBox()
        Me.Chk_ExtractSheet = New System.Windows.Forms.CheckBox()
        Me.Grp_AdditionalOptions = New System.Windows.Forms.GroupBox()
        Me.Rb_Exact = New System.Windows.Forms.RadioButton()
        Me.Rb_Split = New System.Windows.Forms.RadioButton()
        Me.Grp_SelectOptions = New System.Windows.Forms.GroupBox()
        Me.Rb_ExactMatch = New System.Windows.Forms.RadioButton()
        Me.Rb_Contains = New System.Windows.Forms.RadioButton()
        Me.Grp_SelectFldToFilter = New System.Windows.Forms.GroupBox()
        Me.Cbo_SelectFldToFilter = New System.Windows.Forms.ComboBox()
        Me.Grp_Date_List = New System.Windows.Forms.GroupBox()
        Me.Btn_Clear = New System.Windows.Forms.Button()
        Me.Lst_SelectEnterValue = New System.Windows.Forms.ListBox()
        Me.Grp_Character_RadioUserInput = New System.Windows.Forms.GroupBox()
        Me.Txt_CharacterValue = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Btn_CharacterAdd = New System.Windows.Forms.Button()
        Me.Btn_CharacterPasteValues = New System.Windows.Forms.Button()
        Me.Btn_CharacterDeleteValues = New System.Windows.Forms.Button()
        Me.Grp_Date_RadioUserInput = New System.Windows.Forms.GroupBox()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Btn_DateAdd = New System.Windows.Forms.Button()
        Me.Btn_DatePasteClipboard = New System.Windows.Forms.Button()
        Me.Btn_DateDeletes = New System.Windows.Forms.Button()
        Me.Grp_Numeric_RadioUserInput = New System.Windows.Forms.GroupBox()
        Me.Txt_NumericValue = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Btn_NumericAdd = New System.Windows.Forms.Button()
        Me.Btn_NumericPasteValues = New System.Windows.Forms.Button()
        Me.Btn_NumericDeleteValues = New System.Windows.Forms.Button()
        Me.Grp_DataForSplitBy = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Txt_DataForSplit = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Grp_FilterSelectedOrNot = New System.Windows.Forms.GroupBox()
        Me.Rb_FilterBasedOnSelection = New System.Windows.Forms.RadioButton()
        Me.Rb_FilterBasedOnNotSelection = New System.Windows.Forms.RadioButton()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataSet11, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.Input.SuspendLayout()
        Me.GrpBoxAnalysisClassifyAccumulateDummy.SuspendLayout()
        Me.Grp_AdditionalOptions.SuspendLayout()
        Me.Grp_SelectOptions.SuspendLayout()
        Me.Grp_SelectFldToFilter.SuspendLayout()
        Me.Grp_Date_List.SuspendLayout()
        Me.Grp_Character_RadioUserInput.SuspendLayout()
        Me.Grp_Date_RadioUserInput.SuspendLayout()
        Me.Grp_Numeric_RadioUserInput.SuspendLayout()
        Me.Grp_DataForSplitBy.SuspendLayout()
        Me.Grp_FilterSelectedOrNot.SuspendLayout()
        Me.SuspendLayout()
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'DataSet11
        '
        Me.DataSet11.DataSetName = "DataSet1"
        Me.DataSet11.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TabControl1, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 41.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(404, 521)
        Me.TableLayoutPanel1.TabIndex = 10
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 5
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 82.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.cmdCancel, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdHelp, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdOK, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_QuickTip, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 483)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(398, 35)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCancel.Location = New System.Drawing.Point(321, 3)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(74, 29)
        Me.cmdCancel.TabIndex = 7
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdHelp
        '
        Me.cmdHelp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdHelp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdHelp.Location = New System.Drawing.Point(3, 3)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(74, 29)
        Me.cmdHelp.TabIndex = 5
        Me.cmdHelp.Text = "&Help"
        Me.cmdHelp.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdOK.Location = New System.Drawing.Point(241, 3)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(74, 29)
        Me.cmdOK.TabIndex = 6
        Me.cmdOK.Text = "O&K"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_QuickTip.Location = New System.Drawing.Point(83, 3)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(76, 29)
        Me.Btn_QuickTip.TabIndex = 8
        Me.Btn_QuickTip.Text = "&QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.Input)
        Me.TabControl1.DisplayStyle = System.Windows.Forms.TabStyle.Dotnet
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
        Me.TabControl1.Location = New System.Drawing.Point(3, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(398, 474)
        Me.TabControl1.TabIndex = 4
        '
        'Input
        '
        Me.Input.AccessibleName = "tabCtrlClassifyInput"
        Me.Input.BackColor = System.Drawing.SystemColors.Control
        Me.Input.Controls.Add(Me.GrpBoxAnalysisClassifyAccumulateDummy)
        Me.Input.Location = New System.Drawing.Point(4, 27)
        Me.Input.Name = "Input"
        Me.Input.Padding = New System.Windows.Forms.Padding(3)
        Me.Input.Size = New System.Drawing.Size(390, 443)
        Me.Input.TabIndex = 0
        Me.Input.Text = "Input"
        '
        'GrpBoxAnalysisClassifyAccumulateDummy
        '
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Grp_FilterSelectedOrNot)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Chk_ExtractSheet)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Grp_AdditionalOptions)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Grp_SelectOptions)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Grp_SelectFldToFilter)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Grp_Date_List)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Grp_DataForSplitBy)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Location = New System.Drawing.Point(3, 3)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Name = "GrpBoxAnalysisClassifyAccumulateDummy"
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Size = New System.Drawing.Size(384, 437)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.TabIndex = 2
        Me.GrpBoxAnalysisClassifyAccumulateDummy.TabStop = False
        '
        'Chk_ExtractSheet
        '
        Me.Chk_ExtractSheet.AutoSize = True
        Me.Chk_ExtractSheet.Location = New System.Drawing.Point(6, 412)
        Me.Chk_ExtractSheet.Name = "Chk_ExtractSheet"
        Me.Chk_ExtractSheet.Size = New System.Drawing.Size(166, 17)
        Me.Chk_ExtractSheet.TabIndex = 8
        Me.Chk_ExtractSheet.Text = "Display Results In New Sheet"
        Me.Chk_ExtractSheet.UseVisualStyleBackColor = True
        '
        'Grp_AdditionalOptions
        '
        Me.Grp_AdditionalOptions.Controls.Add(Me.Rb_Exact)
        Me.Grp_AdditionalOptions.Controls.Add(Me.Rb_Split)
        Me.Grp_AdditionalOptions.Location = New System.Drawing.Point(6, 153)
        Me.Grp_AdditionalOptions.Name = "Grp_AdditionalOptions"
        Me.Grp_AdditionalOptions.Size = New System.Drawing.Size(370, 40)
        Me.Grp_AdditionalOptions.TabIndex = 53
        Me.Grp_AdditionalOptions.TabStop = False
        Me.Grp_AdditionalOptions.Text = "Display Options :"
        '
        'Rb_Exact
        '
        Me.Rb_Exact.AutoSize = True
        Me.Rb_Exact.Checked = True
        Me.Rb_Exact.Location = New System.Drawing.Point(89, 15)
        Me.Rb_Exact.Name = "Rb_Exact"
        Me.Rb_Exact.Size = New System.Drawing.Size(54, 17)
        Me.Rb_Exact.TabIndex = 1
        Me.Rb_Exact.TabStop = True
        Me.Rb_Exact.Text = "Single"
        Me.Rb_Exact.UseVisualStyleBackColor = True
        '
        'Rb_Split
        '
        Me.Rb_Split.AutoSize = True
        Me.Rb_Split.Location = New System.Drawing.Point(230, 15)
        Me.Rb_Split.Name = "Rb_Split"
        Me.Rb_Split.Size = New System.Drawing.Size(61, 17)
        Me.Rb_Split.TabIndex = 0
        Me.Rb_Split.Text = "Multiple"
        Me.Rb_Split.UseVisualStyleBackColor = True
        '
        'Grp_SelectOptions
        '
        Me.Grp_SelectOptions.Controls.Add(Me.Rb_ExactMatch)
        Me.Grp_SelectOptions.Controls.Add(Me.Rb_Contains)
        Me.Grp_SelectOptions.Location = New System.Drawing.Point(6, 63)
        Me.Grp_SelectOptions.Name = "Grp_SelectOptions"
        Me.Grp_SelectOptions.Size = New System.Drawing.Size(370, 40)
        Me.Grp_SelectOptions.TabIndex = 52
        Me.Grp_SelectOptions.TabStop = False
        Me.Grp_SelectOptions.Text = "Select Options :"
        '
        'Rb_ExactMatch
        '
        Me.Rb_ExactMatch.AutoSize = True
        Me.Rb_ExactMatch.Checked = True
        Me.Rb_ExactMatch.Location = New System.Drawing.Point(89, 15)
        Me.Rb_ExactMatch.Name = "Rb_ExactMatch"
        Me.Rb_ExactMatch.Size = New System.Drawing.Size(116, 17)
        Me.Rb_ExactMatch.TabIndex = 1
        Me.Rb_ExactMatch.TabStop = True
        Me.Rb_ExactMatch.Text = "Exact Match (Filter)"
        Me.Rb_ExactMatch.UseVisualStyleBackColor = True
        '
        'Rb_Contains
        '
        Me.Rb_Contains.AutoSize = True
        Me.Rb_Contains.Location = New System.Drawing.Point(230, 15)
        Me.Rb_Contains.Name = "Rb_Contains"
        Me.Rb_Contains.Size = New System.Drawing.Size(117, 17)
        Me.Rb_Contains.TabIndex = 0
        Me.Rb_Contains.Text = "Containing (Extract)"
        Me.Rb_Contains.UseVisualStyleBackColor = True
        '
        'Grp_SelectFldToFilter
        '
        Me.Grp_SelectFldToFilter.Controls.Add(Me.Cbo_SelectFldToFilter)
        Me.Grp_SelectFldToFilter.Location = New System.Drawing.Point(6, 8)
        Me.Grp_SelectFldToFilter.Name = "Grp_SelectFldToFilter"
        Me.Grp_SelectFldToFilter.Size = New System.Drawing.Size(370, 50)
        Me.Grp_SelectFldToFilter.TabIndex = 51
        Me.Grp_SelectFldToFilter.TabStop = False
        Me.Grp_SelectFldToFilter.Text = "Select Field To Filter :"
        '
        'Cbo_SelectFldToFilter
        '
        Me.Cbo_SelectFldToFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_SelectFldToFilter.FormattingEnabled = True
        Me.Cbo_SelectFldToFilter.Location = New System.Drawing.Point(89, 21)
        Me.Cbo_SelectFldToFilter.Name = "Cbo_SelectFldToFilter"
        Me.Cbo_SelectFldToFilter.Size = New System.Drawing.Size(251, 21)
        Me.Cbo_SelectFldToFilter.TabIndex = 0
        '
        'Grp_Date_List
        '
        Me.Grp_Date_List.Controls.Add(Me.Btn_Clear)
        Me.Grp_Date_List.Controls.Add(Me.Lst_SelectEnterValue)
        Me.Grp_Date_List.Controls.Add(Me.Grp_Character_RadioUserInput)
        Me.Grp_Date_List.Controls.Add(Me.Grp_Date_RadioUserInput)
        Me.Grp_Date_List.Controls.Add(Me.Grp_Numeric_RadioUserInput)
        Me.Grp_Date_List.Location = New System.Drawing.Point(6, 199)
        Me.Grp_Date_List.Name = "Grp_Date_List"
        Me.Grp_Date_List.Size = New System.Drawing.Size(371, 209)
        Me.Grp_Date_List.TabIndex = 50
        Me.Grp_Date_List.TabStop = False
        Me.Grp_Date_List.Text = "Select / Enter the Data Values :"
        '
        'Btn_Clear
        '
        Me.Btn_Clear.Location = New System.Drawing.Point(7, 177)
        Me.Btn_Clear.Name = "Btn_Clear"
        Me.Btn_Clear.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Clear.TabIndex = 16
        Me.Btn_Clear.Text = "Clear"
        Me.Btn_Clear.UseVisualStyleBackColor = True
        '
        'Lst_SelectEnterValue
        '
        Me.Lst_SelectEnterValue.FormattingEnabled = True
        Me.Lst_SelectEnterValue.Location = New System.Drawing.Point(7, 26)
        Me.Lst_SelectEnterValue.Name = "Lst_SelectEnterValue"
        Me.Lst_SelectEnterValue.Size = New System.Drawing.Size(173, 147)
        Me.Lst_SelectEnterValue.TabIndex = 5
        '
        'Grp_Character_RadioUserInput
        '
        Me.Grp_Character_RadioUserInput.Controls.Add(Me.Txt_CharacterValue)
        Me.Grp_Character_RadioUserInput.Controls.Add(Me.Label15)
        Me.Grp_Character_RadioUserInput.Controls.Add(Me.Btn_CharacterAdd)
        Me.Grp_Character_RadioUserInput.Controls.Add(Me.Btn_CharacterPasteValues)
        Me.Grp_Character_RadioUserInput.Controls.Add(Me.Btn_CharacterDeleteValues)
        Me.Grp_Character_RadioUserInput.Location = New System.Drawing.Point(196, 17)
        Me.Grp_Character_RadioUserInput.Name = "Grp_Character_RadioUserInput"
        Me.Grp_Character_RadioUserInput.Size = New System.Drawing.Size(158, 183)
        Me.Grp_Character_RadioUserInput.TabIndex = 18
        Me.Grp_Character_RadioUserInput.TabStop = False
        Me.Grp_Character_RadioUserInput.Text = "For Character Field :"
        '
        'Txt_CharacterValue
        '
        Me.Txt_CharacterValue.Location = New System.Drawing.Point(10, 44)
        Me.Txt_CharacterValue.Name = "Txt_CharacterValue"
        Me.Txt_CharacterValue.Size = New System.Drawing.Size(138, 20)
        Me.Txt_CharacterValue.TabIndex = 7
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(11, 22)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(133, 13)
        Me.Label15.TabIndex = 2
        Me.Label15.Text = "Enter the Value (Contains):"
        '
        'Btn_CharacterAdd
        '
        Me.Btn_CharacterAdd.Location = New System.Drawing.Point(10, 73)
        Me.Btn_CharacterAdd.Name = "Btn_CharacterAdd"
        Me.Btn_CharacterAdd.Size = New System.Drawing.Size(138, 28)
        Me.Btn_CharacterAdd.TabIndex = 3
        Me.Btn_CharacterAdd.Text = "Add The String"
        Me.Btn_CharacterAdd.UseVisualStyleBackColor = True
        '
        'Btn_CharacterPasteValues
        '
        Me.Btn_CharacterPasteValues.Location = New System.Drawing.Point(10, 109)
        Me.Btn_CharacterPasteValues.Name = "Btn_CharacterPasteValues"
        Me.Btn_CharacterPasteValues.Size = New System.Drawing.Size(138, 28)
        Me.Btn_CharacterPasteValues.TabIndex = 4
        Me.Btn_CharacterPasteValues.Text = "Paste Clipboard Values"
        Me.Btn_CharacterPasteValues.UseVisualStyleBackColor = True
        '
        'Btn_CharacterDeleteValues
        '
        Me.Btn_CharacterDeleteValues.Location = New System.Drawing.Point(10, 145)
        Me.Btn_CharacterDeleteValues.Name = "Btn_CharacterDeleteValues"
        Me.Btn_CharacterDeleteValues.Size = New System.Drawing.Size(138, 28)
        Me.Btn_CharacterDeleteValues.TabIndex = 6
        Me.Btn_CharacterDeleteValues.Text = "Delete Selected Values"
        Me.Btn_CharacterDeleteValues.UseVisualStyleBackColor = True
        '
        'Grp_Date_RadioUserInput
        '
        Me.Grp_Date_RadioUserInput.Controls.Add(Me.DateTimePicker1)
        Me.Grp_Date_RadioUserInput.Controls.Add(Me.Label2)
        Me.Grp_Date_RadioUserInput.Controls.Add(Me.Btn_DateAdd)
        Me.Grp_Date_RadioUserInput.Controls.Add(Me.Btn_DatePasteClipboard)
        Me.Grp_Date_RadioUserInput.Controls.Add(Me.Btn_DateDeletes)
        Me.Grp_Date_RadioUserInput.Location = New System.Drawing.Point(196, 17)
        Me.Grp_Date_RadioUserInput.Name = "Grp_Date_RadioUserInput"
        Me.Grp_Date_RadioUserInput.Size = New System.Drawing.Size(158, 183)
        Me.Grp_Date_RadioUserInput.TabIndex = 17
        Me.Grp_Date_RadioUserInput.TabStop = False
        Me.Grp_Date_RadioUserInput.Text = "For Date Field :"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(10, 44)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(138, 20)
        Me.DateTimePicker1.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(69, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Select Date :"
        '
        'Btn_DateAdd
        '
        Me.Btn_DateAdd.Location = New System.Drawing.Point(10, 72)
        Me.Btn_DateAdd.Name = "Btn_DateAdd"
        Me.Btn_DateAdd.Size = New System.Drawing.Size(138, 28)
        Me.Btn_DateAdd.TabIndex = 3
        Me.Btn_DateAdd.Text = "Add Selected Date"
        Me.Btn_DateAdd.UseVisualStyleBackColor = True
        '
        'Btn_DatePasteClipboard
        '
        Me.Btn_DatePasteClipboard.Location = New System.Drawing.Point(10, 108)
        Me.Btn_DatePasteClipboard.Name = "Btn_DatePasteClipboard"
        Me.Btn_DatePasteClipboard.Size = New System.Drawing.Size(138, 28)
        Me.Btn_DatePasteClipboard.TabIndex = 4
        Me.Btn_DatePasteClipboard.Text = "Paste Clipboard Dates"
        Me.Btn_DatePasteClipboard.UseVisualStyleBackColor = True
        '
        'Btn_DateDeletes
        '
        Me.Btn_DateDeletes.Location = New System.Drawing.Point(10, 144)
        Me.Btn_DateDeletes.Name = "Btn_DateDeletes"
        Me.Btn_DateDeletes.Size = New System.Drawing.Size(138, 28)
        Me.Btn_DateDeletes.TabIndex = 6
        Me.Btn_DateDeletes.Text = "Delete Selected Dates"
        Me.Btn_DateDeletes.UseVisualStyleBackColor = True
        '
        'Grp_Numeric_RadioUserInput
        '
        Me.Grp_Numeric_RadioUserInput.Controls.Add(Me.Txt_NumericValue)
        Me.Grp_Numeric_RadioUserInput.Controls.Add(Me.Label20)
        Me.Grp_Numeric_RadioUserInput.Controls.Add(Me.Btn_NumericAdd)
        Me.Grp_Numeric_RadioUserInput.Controls.Add(Me.Btn_NumericPasteValues)
        Me.Grp_Numeric_RadioUserInput.Controls.Add(Me.Btn_NumericDeleteValues)
        Me.Grp_Numeric_RadioUserInput.Location = New System.Drawing.Point(196, 17)
        Me.Grp_Numeric_RadioUserInput.Name = "Grp_Numeric_RadioUserInput"
        Me.Grp_Numeric_RadioUserInput.Size = New System.Drawing.Size(158, 183)
        Me.Grp_Numeric_RadioUserInput.TabIndex = 19
        Me.Grp_Numeric_RadioUserInput.TabStop = False
        Me.Grp_Numeric_RadioUserInput.Text = "For Numeric Field :"
        '
        'Txt_NumericValue
        '
        Me.Txt_NumericValue.Location = New System.Drawing.Point(14, 46)
        Me.Txt_NumericValue.Name = "Txt_NumericValue"
        Me.Txt_NumericValue.Size = New System.Drawing.Size(134, 20)
        Me.Txt_NumericValue.TabIndex = 7
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(11, 24)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(133, 13)
        Me.Label20.TabIndex = 2
        Me.Label20.Text = "Enter the Value (Contains):"
        '
        'Btn_NumericAdd
        '
        Me.Btn_NumericAdd.Location = New System.Drawing.Point(10, 75)
        Me.Btn_NumericAdd.Name = "Btn_NumericAdd"
        Me.Btn_NumericAdd.Size = New System.Drawing.Size(138, 28)
        Me.Btn_NumericAdd.TabIndex = 3
        Me.Btn_NumericAdd.Text = "Add Numeric Value"
        Me.Btn_NumericAdd.UseVisualStyleBackColor = True
        '
        'Btn_NumericPasteValues
        '
        Me.Btn_NumericPasteValues.Location = New System.Drawing.Point(10, 111)
        Me.Btn_NumericPasteValues.Name = "Btn_NumericPasteValues"
        Me.Btn_NumericPasteValues.Size = New System.Drawing.Size(138, 28)
        Me.Btn_NumericPasteValues.TabIndex = 4
        Me.Btn_NumericPasteValues.Text = "Paste Clipboard Values"
        Me.Btn_NumericPasteValues.UseVisualStyleBackColor = True
        '
        'Btn_NumericDeleteValues
        '
        Me.Btn_NumericDeleteValues.Location = New System.Drawing.Point(10, 146)
        Me.Btn_NumericDeleteValues.Name = "Btn_NumericDeleteValues"
        Me.Btn_NumericDeleteValues.Size = New System.Drawing.Size(138, 28)
        Me.Btn_NumericDeleteValues.TabIndex = 6
        Me.Btn_NumericDeleteValues.Text = "Delete Selected Values"
        Me.Btn_NumericDeleteValues.UseVisualStyleBackColor = True
        '
        'Grp_DataForSplitBy
        '
        Me.Grp_DataForSplitBy.Controls.Add(Me.Label3)
        Me.Grp_DataForSplitBy.Controls.Add(Me.Txt_DataForSplit)
        Me.Grp_DataForSplitBy.Controls.Add(Me.Label1)
        Me.Grp_DataForSplitBy.Location = New System.Drawing.Point(6, 198)
        Me.Grp_DataForSplitBy.Name = "Grp_DataForSplitBy"
        Me.Grp_DataForSplitBy.Size = New System.Drawing.Size(371, 209)
        Me.Grp_DataForSplitBy.TabIndex = 54
        Me.Grp_DataForSplitBy.TabStop = False
        Me.Grp_DataForSplitBy.Text = "Select / Enter the Data Values (Split By) :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Lucida Sans Unicode", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(39, 115)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(320, 30)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "*Note : Add comma (,) delimiter without space to " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Split entered data values"
        '
        'Txt_DataForSplit
        '
        Me.Txt_DataForSplit.Location = New System.Drawing.Point(44, 58)
        Me.Txt_DataForSplit.Multiline = True
        Me.Txt_DataForSplit.Name = "Txt_DataForSplit"
        Me.Txt_DataForSplit.Size = New System.Drawing.Size(270, 50)
        Me.Txt_DataForSplit.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(41, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(99, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Enter Data Values :"
        '
        'Grp_FilterSelectedOrNot
        '
        Me.Grp_FilterSelectedOrNot.Controls.Add(Me.Rb_FilterBasedOnNotSelection)
        Me.Grp_FilterSelectedOrNot.Controls.Add(Me.Rb_FilterBasedOnSelection)
        Me.Grp_FilterSelectedOrNot.Location = New System.Drawing.Point(6, 108)
        Me.Grp_FilterSelectedOrNot.Name = "Grp_FilterSelectedOrNot"
        Me.Grp_FilterSelectedOrNot.Size = New System.Drawing.Size(370, 40)
        Me.Grp_FilterSelectedOrNot.TabIndex = 55
        Me.Grp_FilterSelectedOrNot.TabStop = False
        Me.Grp_FilterSelectedOrNot.Text = "Filter Options :"
        '
        'Rb_FilterBasedOnSelection
        '
        Me.Rb_FilterBasedOnSelection.AutoSize = True
        Me.Rb_FilterBasedOnSelection.Checked = True
        Me.Rb_FilterBasedOnSelection.Location = New System.Drawing.Point(89, 15)
        Me.Rb_FilterBasedOnSelection.Name = "Rb_FilterBasedOnSelection"
        Me.Rb_FilterBasedOnSelection.Size = New System.Drawing.Size(115, 17)
        Me.Rb_FilterBasedOnSelection.TabIndex = 0
        Me.Rb_FilterBasedOnSelection.TabStop = True
        Me.Rb_FilterBasedOnSelection.Text = "Based on Selected"
        Me.Rb_FilterBasedOnSelection.UseVisualStyleBackColor = True
        '
        'Rb_FilterBasedOnNotSelection
        '
        Me.Rb_FilterBasedOnNotSelection.AutoSize = True
        Me.Rb_FilterBasedOnNotSelection.Location = New System.Drawing.Point(230, 15)
        Me.Rb_FilterBasedOnNotSelection.Name = "Rb_FilterBasedOnNotSelection"
        Me.Rb_FilterBasedOnNotSelection.Size = New System.Drawing.Size(135, 17)
        Me.Rb_FilterBasedOnNotSelection.TabIndex = 1
        Me.Rb_FilterBasedOnNotSelection.Text = "Based on Not Selected"
        Me.Rb_FilterBasedOnNotSelection.UseVisualStyleBackColor = True
        '
        'Frm_ListToFilter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(404, 521)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_ListToFilter"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "List To Filter"
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataSet11, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.Input.ResumeLayout(False)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.ResumeLayout(False)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.PerformLayout()
        Me.Grp_AdditionalOptions.ResumeLayout(False)
        Me.Grp_AdditionalOptions.PerformLayout()
        Me.Grp_SelectOptions.ResumeLayout(False)
        Me.Grp_SelectOptions.PerformLayout()
        Me.Grp_SelectFldToFilter.ResumeLayout(False)
        Me.Grp_Date_List.ResumeLayout(False)
        Me.Grp_Character_RadioUserInput.ResumeLayout(False)
        Me.Grp_Character_RadioUserInput.PerformLayout()
        Me.Grp_Date_RadioUserInput.ResumeLayout(False)
        Me.Grp_Date_RadioUserInput.PerformLayout()
        Me.Grp_Numeric_RadioUserInput.ResumeLayout(False)
        Me.Grp_Numeric_RadioUserInput.PerformLayout()
        Me.Grp_DataForSplitBy.ResumeLayout(False)
        Me.Grp_DataForSplitBy.PerformLayout()
        Me.Grp_FilterSelectedOrNot.ResumeLayout(False)
        Me.Grp_FilterSelectedOrNot.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.CustomTabControl
    Friend WithEvents Input As System.Windows.Forms.TabPage
    Friend WithEvents GrpBoxAnalysisClassifyAccumulateDummy As System.Windows.Forms.GroupBox
    Friend WithEvents DataSet11 As SolroTix.DataSet1
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Grp_Date_List As System.Windows.Forms.GroupBox
    Friend WithEvents Btn_Clear As System.Windows.Forms.Button
    Friend WithEvents Lst_SelectEnterValue As System.Windows.Forms.ListBox
    Friend WithEvents Grp_SelectFldToFilter As System.Windows.Forms.GroupBox
    Friend WithEvents Cbo_SelectFldToFilter As System.Windows.Forms.ComboBox
    Friend WithEvents Grp_Date_RadioUserInput As System.Windows.Forms.GroupBox
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Btn_DateAdd As System.Windows.Forms.Button
    Friend WithEvents Btn_DatePasteClipboard As System.Windows.Forms.Button
    Friend WithEvents Btn_DateDeletes As System.Windows.Forms.Button
    Friend WithEvents Grp_Character_RadioUserInput As System.Windows.Forms.GroupBox
    Friend WithEvents Txt_CharacterValue As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Btn_CharacterAdd As System.Windows.Forms.Button
    Friend WithEvents Btn_CharacterPasteValues As System.Windows.Forms.Button
    Friend WithEvents Btn_CharacterDeleteValues As System.Windows.Forms.Button
    Friend WithEvents Grp_Numeric_RadioUserInput As System.Windows.Forms.GroupBox
    Friend WithEvents Txt_NumericValue As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Btn_NumericAdd As System.Windows.Forms.Button
    Friend WithEvents Btn_NumericPasteValues As System.Windows.Forms.Button
    Friend WithEvents Btn_NumericDeleteValues As System.Windows.Forms.Button
    Friend WithEvents Grp_SelectOptions As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_ExactMatch As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Contains As System.Windows.Forms.RadioButton
    Friend WithEvents Grp_DataForSplitBy As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Txt_DataForSplit As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Grp_AdditionalOptions As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_Exact As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Split As System.Windows.Forms.RadioButton
    Friend WithEvents Chk_ExtractSheet As System.Windows.Forms.CheckBox
    Friend WithEvents Grp_FilterSelectedOrNot As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_FilterBasedOnSelection As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_FilterBasedOnNotSelection As System.Windows.Forms.RadioButton
End Class
