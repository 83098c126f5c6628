Partial Class FrmIdentifyChanges
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmIdentifyChanges))
        Me.GrpBox_Title = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GrpBox_IdentifyOptions = New System.Windows.Forms.GroupBox()
        Me.Rb_DisplayBothSheets = New System.Windows.Forms.RadioButton()
        Me.RB_DisplayNewSheet = New System.Windows.Forms.RadioButton()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.DGV_Extract = New System.Windows.Forms.DataGridView()
        Me.Worksheet_Name = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Cell_Address = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Previous_Value = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Latest_Value = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel_NotChanged = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Radio1 = New System.Windows.Forms.RadioButton()
        Me.Radio2 = New System.Windows.Forms.RadioButton()
        Me.Radio3 = New System.Windows.Forms.RadioButton()
        Me.Radio4 = New System.Windows.Forms.RadioButton()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel_Changed = New System.Windows.Forms.Panel()
        Me.RadioRed = New System.Windows.Forms.RadioButton()
        Me.RadioGreen = New System.Windows.Forms.RadioButton()
        Me.RadioBlue = New System.Windows.Forms.RadioButton()
        Me.RadioYellow = New System.Windows.Forms.RadioButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Chk_ExtractListOfChanges = New System.Windows.Forms.CheckBox()
        Me.Chk_AddComments = New System.Windows.Forms.CheckBox()
        Me.GrpBox_WorkbookOptions = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextFilePath = New System.Windows.Forms.TextBox()
        Me.BrowseBtn = New System.Windows.Forms.Button()
        Me.RadioLocation = New System.Windows.Forms.RadioButton()
        Me.RadioExcel = New System.Windows.Forms.RadioButton()
        Me.Lbl_SecondaryWorkbookName = New System.Windows.Forms.Label()
        Me.Lbl_PrimaryWorkbookName = New System.Windows.Forms.Label()
        Me.Chk_UnChangedHighlight = New System.Windows.Forms.CheckBox()
        Me.Chk_ChangedHighlight = New System.Windows.Forms.CheckBox()
        Me.ComboSheetName2 = New System.Windows.Forms.ComboBox()
        Me.ComboSheetName1 = New System.Windows.Forms.ComboBox()
        Me.ComboWorkBookName2 = New System.Windows.Forms.ComboBox()
        Me.ComboWorkBookName1 = New System.Windows.Forms.ComboBox()
        Me.Lbl_OldSheet = New System.Windows.Forms.Label()
        Me.Lbl_Newsheet = New System.Windows.Forms.Label()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.IdentifyChanges = New System.Windows.Forms.TabPage()
        Me.tabCtrlDataSequence = New System.Windows.Forms.CustomTabControl()
        Me.IdentifyChangesColumns = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Lb_SelectedField = New System.Windows.Forms.ListBox()
        Me.Lb_Newsheet = New System.Windows.Forms.ListBox()
        Me.Btn_SelectField = New System.Windows.Forms.Button()
        Me.Lb_OldSheet = New System.Windows.Forms.ListBox()
        Me.Chk_CompareFields = New System.Windows.Forms.CheckBox()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.GrpBox_Title.SuspendLayout()
        Me.GrpBox_IdentifyOptions.SuspendLayout()
        CType(Me.DGV_Extract, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_NotChanged.SuspendLayout()
        Me.Panel_Changed.SuspendLayout()
        Me.GrpBox_WorkbookOptions.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.IdentifyChanges.SuspendLayout()
        Me.tabCtrlDataSequence.SuspendLayout()
        Me.IdentifyChangesColumns.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GrpBox_Title
        '
        Me.GrpBox_Title.Controls.Add(Me.Label9)
        Me.GrpBox_Title.Controls.Add(Me.Label8)
        Me.GrpBox_Title.Controls.Add(Me.Label6)
        Me.GrpBox_Title.Controls.Add(Me.Label5)
        Me.GrpBox_Title.Controls.Add(Me.Label4)
        Me.GrpBox_Title.Controls.Add(Me.GrpBox_IdentifyOptions)
        Me.GrpBox_Title.Controls.Add(Me.DGV_Extract)
        Me.GrpBox_Title.Controls.Add(Me.Panel_NotChanged)
        Me.GrpBox_Title.Controls.Add(Me.Panel_Changed)
        Me.GrpBox_Title.Controls.Add(Me.Chk_ExtractListOfChanges)
        Me.GrpBox_Title.Controls.Add(Me.Chk_AddComments)
        Me.GrpBox_Title.Controls.Add(Me.GrpBox_WorkbookOptions)
        Me.GrpBox_Title.Controls.Add(Me.Lbl_SecondaryWorkbookName)
        Me.GrpBox_Title.Controls.Add(Me.Lbl_PrimaryWorkbookName)
        Me.GrpBox_Title.Controls.Add(Me.Chk_UnChangedHighlight)
        Me.GrpBox_Title.Controls.Add(Me.Chk_ChangedHighlight)
        Me.GrpBox_Title.Controls.Add(Me.ComboSheetName2)
        Me.GrpBox_Title.Controls.Add(Me.ComboSheetName1)
        Me.GrpBox_Title.Controls.Add(Me.ComboWorkBookName2)
        Me.GrpBox_Title.Controls.Add(Me.ComboWorkBookName1)
        Me.GrpBox_Title.Controls.Add(Me.Lbl_OldSheet)
        Me.GrpBox_Title.Controls.Add(Me.Lbl_Newsheet)
        resources.ApplyResources(Me.GrpBox_Title, "GrpBox_Title")
        Me.GrpBox_Title.Name = "GrpBox_Title"
        Me.GrpBox_Title.TabStop = False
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
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.Name = "Label6"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Name = "Label5"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Name = "Label4"
        '
        'GrpBox_IdentifyOptions
        '
        Me.GrpBox_IdentifyOptions.Controls.Add(Me.Rb_DisplayBothSheets)
        Me.GrpBox_IdentifyOptions.Controls.Add(Me.RB_DisplayNewSheet)
        Me.GrpBox_IdentifyOptions.Controls.Add(Me.Label7)
        resources.ApplyResources(Me.GrpBox_IdentifyOptions, "GrpBox_IdentifyOptions")
        Me.GrpBox_IdentifyOptions.Name = "GrpBox_IdentifyOptions"
        Me.GrpBox_IdentifyOptions.TabStop = False
        '
        'Rb_DisplayBothSheets
        '
        resources.ApplyResources(Me.Rb_DisplayBothSheets, "Rb_DisplayBothSheets")
        Me.Rb_DisplayBothSheets.Name = "Rb_DisplayBothSheets"
        Me.Rb_DisplayBothSheets.UseVisualStyleBackColor = True
        '
        'RB_DisplayNewSheet
        '
        resources.ApplyResources(Me.RB_DisplayNewSheet, "RB_DisplayNewSheet")
        Me.RB_DisplayNewSheet.Checked = True
        Me.RB_DisplayNewSheet.Name = "RB_DisplayNewSheet"
        Me.RB_DisplayNewSheet.TabStop = True
        Me.RB_DisplayNewSheet.UseVisualStyleBackColor = True
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.Name = "Label7"
        '
        'DGV_Extract
        '
        Me.DGV_Extract.AllowUserToAddRows = False
        Me.DGV_Extract.AllowUserToDeleteRows = False
        Me.DGV_Extract.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight
        Me.DGV_Extract.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Extract.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Worksheet_Name, Me.Cell_Address, Me.Previous_Value, Me.Latest_Value})
        resources.ApplyResources(Me.DGV_Extract, "DGV_Extract")
        Me.DGV_Extract.Name = "DGV_Extract"
        Me.DGV_Extract.ReadOnly = True
        '
        'Worksheet_Name
        '
        resources.ApplyResources(Me.Worksheet_Name, "Worksheet_Name")
        Me.Worksheet_Name.Name = "Worksheet_Name"
        Me.Worksheet_Name.ReadOnly = True
        '
        'Cell_Address
        '
        resources.ApplyResources(Me.Cell_Address, "Cell_Address")
        Me.Cell_Address.Name = "Cell_Address"
        Me.Cell_Address.ReadOnly = True
        '
        'Previous_Value
        '
        resources.ApplyResources(Me.Previous_Value, "Previous_Value")
        Me.Previous_Value.Name = "Previous_Value"
        Me.Previous_Value.ReadOnly = True
        '
        'Latest_Value
        '
        resources.ApplyResources(Me.Latest_Value, "Latest_Value")
        Me.Latest_Value.Name = "Latest_Value"
        Me.Latest_Value.ReadOnly = True
        '
        'Panel_NotChanged
        '
        Me.Panel_NotChanged.Controls.Add(Me.Panel6)
        Me.Panel_NotChanged.Controls.Add(Me.Radio1)
        Me.Panel_NotChanged.Controls.Add(Me.Radio2)
        Me.Panel_NotChanged.Controls.Add(Me.Radio3)
        Me.Panel_NotChanged.Controls.Add(Me.Radio4)
        Me.Panel_NotChanged.Controls.Add(Me.Panel8)
        Me.Panel_NotChanged.Controls.Add(Me.Panel7)
        Me.Panel_NotChanged.Controls.Add(Me.Panel5)
        resources.ApplyResources(Me.Panel_NotChanged, "Panel_NotChanged")
        Me.Panel_NotChanged.Name = "Panel_NotChanged"
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.Cyan
        resources.ApplyResources(Me.Panel6, "Panel6")
        Me.Panel6.Name = "Panel6"
        '
        'Radio1
        '
        resources.ApplyResources(Me.Radio1, "Radio1")
        Me.Radio1.Checked = True
        Me.Radio1.Name = "Radio1"
        Me.Radio1.TabStop = True
        Me.Radio1.UseVisualStyleBackColor = True
        '
        'Radio2
        '
        resources.ApplyResources(Me.Radio2, "Radio2")
        Me.Radio2.Name = "Radio2"
        Me.Radio2.UseVisualStyleBackColor = True
        '
        'Radio3
        '
        resources.ApplyResources(Me.Radio3, "Radio3")
        Me.Radio3.Name = "Radio3"
        Me.Radio3.UseVisualStyleBackColor = True
        '
        'Radio4
        '
        resources.ApplyResources(Me.Radio4, "Radio4")
        Me.Radio4.Name = "Radio4"
        Me.Radio4.UseVisualStyleBackColor = True
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.Magenta
        resources.ApplyResources(Me.Panel8, "Panel8")
        Me.Panel8.Name = "Panel8"
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        resources.ApplyResources(Me.Panel7, "Panel7")
        Me.Panel7.Name = "Panel7"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(153, Byte), Integer))
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.Panel5.Name = "Panel5"
        '
        'Panel_Changed
        '
        Me.Panel_Changed.Controls.Add(Me.RadioRed)
        Me.Panel_Changed.Controls.Add(Me.RadioGreen)
        Me.Panel_Changed.Controls.Add(Me.RadioBlue)
        Me.Panel_Changed.Controls.Add(Me.RadioYellow)
        Me.Panel_Changed.Controls.Add(Me.Panel1)
        Me.Panel_Changed.Controls.Add(Me.Panel2)
        Me.Panel_Changed.Controls.Add(Me.Panel3)
        Me.Panel_Changed.Controls.Add(Me.Panel4)
        resources.ApplyResources(Me.Panel_Changed, "Panel_Changed")
        Me.Panel_Changed.Name = "Panel_Changed"
        '
        'RadioRed
        '
        resources.ApplyResources(Me.RadioRed, "RadioRed")
        Me.RadioRed.Name = "RadioRed"
        Me.RadioRed.UseVisualStyleBackColor = True
        '
        'RadioGreen
        '
        resources.ApplyResources(Me.RadioGreen, "RadioGreen")
        Me.RadioGreen.Checked = True
        Me.RadioGreen.Name = "RadioGreen"
        Me.RadioGreen.TabStop = True
        Me.RadioGreen.UseVisualStyleBackColor = True
        '
        'RadioBlue
        '
        resources.ApplyResources(Me.RadioBlue, "RadioBlue")
        Me.RadioBlue.Name = "RadioBlue"
        Me.RadioBlue.UseVisualStyleBackColor = True
        '
        'RadioYellow
        '
        resources.ApplyResources(Me.RadioYellow, "RadioYellow")
        Me.RadioYellow.Name = "RadioYellow"
        Me.RadioYellow.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Lime
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DeepSkyBlue
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Red
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Name = "Panel4"
        '
        'Chk_ExtractListOfChanges
        '
        resources.ApplyResources(Me.Chk_ExtractListOfChanges, "Chk_ExtractListOfChanges")
        Me.Chk_ExtractListOfChanges.Name = "Chk_ExtractListOfChanges"
        Me.Chk_ExtractListOfChanges.UseVisualStyleBackColor = True
        '
        'Chk_AddComments
        '
        resources.ApplyResources(Me.Chk_AddComments, "Chk_AddComments")
        Me.Chk_AddComments.Name = "Chk_AddComments"
        Me.Chk_AddComments.UseVisualStyleBackColor = True
        '
        'GrpBox_WorkbookOptions
        '
        Me.GrpBox_WorkbookOptions.Controls.Add(Me.Label3)
        Me.GrpBox_WorkbookOptions.Controls.Add(Me.TextFilePath)
        Me.GrpBox_WorkbookOptions.Controls.Add(Me.BrowseBtn)
        Me.GrpBox_WorkbookOptions.Controls.Add(Me.RadioLocation)
        Me.GrpBox_WorkbookOptions.Controls.Add(Me.RadioExcel)
        resources.ApplyResources(Me.GrpBox_WorkbookOptions, "GrpBox_WorkbookOptions")
        Me.GrpBox_WorkbookOptions.Name = "GrpBox_WorkbookOptions"
        Me.GrpBox_WorkbookOptions.TabStop = False
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Name = "Label3"
        '
        'TextFilePath
        '
        resources.ApplyResources(Me.TextFilePath, "TextFilePath")
        Me.TextFilePath.Name = "TextFilePath"
        '
        'BrowseBtn
        '
        resources.ApplyResources(Me.BrowseBtn, "BrowseBtn")
        Me.BrowseBtn.Name = "BrowseBtn"
        Me.BrowseBtn.UseVisualStyleBackColor = True
        '
        'RadioLocation
        '
        resources.ApplyResources(Me.RadioLocation, "RadioLocation")
        Me.RadioLocation.Name = "RadioLocation"
        Me.RadioLocation.UseVisualStyleBackColor = True
        '
        'RadioExcel
        '
        resources.ApplyResources(Me.RadioExcel, "RadioExcel")
        Me.RadioExcel.Checked = True
        Me.RadioExcel.Name = "RadioExcel"
        Me.RadioExcel.TabStop = True
        Me.RadioExcel.UseVisualStyleBackColor = True
        '
        'Lbl_SecondaryWorkbookName
        '
        resources.ApplyResources(Me.Lbl_SecondaryWorkbookName, "Lbl_SecondaryWorkbookName")
        Me.Lbl_SecondaryWorkbookName.Name = "Lbl_SecondaryWorkbookName"
        '
        'Lbl_PrimaryWorkbookName
        '
        resources.ApplyResources(Me.Lbl_PrimaryWorkbookName, "Lbl_PrimaryWorkbookName")
        Me.Lbl_PrimaryWorkbookName.Name = "Lbl_PrimaryWorkbookName"
        '
        'Chk_UnChangedHighlight
        '
        resources.ApplyResources(Me.Chk_UnChangedHighlight, "Chk_UnChangedHighlight")
        Me.Chk_UnChangedHighlight.Name = "Chk_UnChangedHighlight"
        Me.Chk_UnChangedHighlight.UseVisualStyleBackColor = True
        '
        'Chk_ChangedHighlight
        '
        resources.ApplyResources(Me.Chk_ChangedHighlight, "Chk_ChangedHighlight")
        Me.Chk_ChangedHighlight.Name = "Chk_ChangedHighlight"
        Me.Chk_ChangedHighlight.UseVisualStyleBackColor = True
        '
        'ComboSheetName2
        '
        Me.ComboSheetName2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboSheetName2.FormattingEnabled = True
        resources.ApplyResources(Me.ComboSheetName2, "ComboSheetName2")
        Me.ComboSheetName2.Name = "ComboSheetName2"
        '
        'ComboSheetName1
        '
        Me.ComboSheetName1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboSheetName1.FormattingEnabled = True
        resources.ApplyResources(Me.ComboSheetName1, "ComboSheetName1")
        Me.ComboSheetName1.Name = "ComboSheetName1"
        '
        'ComboWorkBookName2
        '
        Me.ComboWorkBookName2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboWorkBookName2.FormattingEnabled = True
        resources.ApplyResources(Me.ComboWorkBookName2, "ComboWorkBookName2")
        Me.ComboWorkBookName2.Name = "ComboWorkBookName2"
        '
        'ComboWorkBookName1
        '
        Me.ComboWorkBookName1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboWorkBookName1.FormattingEnabled = True
        resources.ApplyResources(Me.ComboWorkBookName1, "ComboWorkBookName1")
        Me.ComboWorkBookName1.Name = "ComboWorkBookName1"
        '
        'Lbl_OldSheet
        '
        resources.ApplyResources(Me.Lbl_OldSheet, "Lbl_OldSheet")
        Me.Lbl_OldSheet.Name = "Lbl_OldSheet"
        '
        'Lbl_Newsheet
        '
        resources.ApplyResources(Me.Lbl_Newsheet, "Lbl_Newsheet")
        Me.Lbl_Newsheet.Name = "Lbl_Newsheet"
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.Btn_Cancel, "Btn_Cancel")
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_OK
        '
        resources.ApplyResources(Me.Btn_OK, "Btn_OK")
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        resources.ApplyResources(Me.btnHelp, "btnHelp")
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'IdentifyChanges
        '
        resources.ApplyResources(Me.IdentifyChanges, "IdentifyChanges")
        Me.IdentifyChanges.BackColor = System.Drawing.SystemColors.Control
        Me.IdentifyChanges.Controls.Add(Me.GrpBox_Title)
        Me.IdentifyChanges.Name = "IdentifyChanges"
        '
        'tabCtrlDataSequence
        '
        Me.tabCtrlDataSequence.Controls.Add(Me.IdentifyChanges)
        Me.tabCtrlDataSequence.Controls.Add(Me.IdentifyChangesColumns)
        Me.tabCtrlDataSequence.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
        Me.tabCtrlDataSequence.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlDataSequence.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlDataSequence.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.tabCtrlDataSequence.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.tabCtrlDataSequence.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.tabCtrlDataSequence.DisplayStyleProvider.FocusTrack = False
        Me.tabCtrlDataSequence.DisplayStyleProvider.HotTrack = True
        Me.tabCtrlDataSequence.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tabCtrlDataSequence.DisplayStyleProvider.Opacity = 1!
        Me.tabCtrlDataSequence.DisplayStyleProvider.Overlap = 16
        Me.tabCtrlDataSequence.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.tabCtrlDataSequence.DisplayStyleProvider.Radius = 20
        Me.tabCtrlDataSequence.DisplayStyleProvider.ShowTabCloser = False
        Me.tabCtrlDataSequence.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.tabCtrlDataSequence.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlDataSequence.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.tabCtrlDataSequence.HotTrack = True
        resources.ApplyResources(Me.tabCtrlDataSequence, "tabCtrlDataSequence")
        Me.tabCtrlDataSequence.Name = "tabCtrlDataSequence"
        Me.tabCtrlDataSequence.SelectedIndex = 0
        '
        'IdentifyChangesColumns
        '
        Me.IdentifyChangesColumns.BackColor = System.Drawing.SystemColors.Control
        Me.IdentifyChangesColumns.Controls.Add(Me.GroupBox2)
        resources.ApplyResources(Me.IdentifyChangesColumns, "IdentifyChangesColumns")
        Me.IdentifyChangesColumns.Name = "IdentifyChangesColumns"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.GroupBox1)
        Me.GroupBox2.Controls.Add(Me.Chk_CompareFields)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Lb_SelectedField)
        Me.GroupBox1.Controls.Add(Me.Lb_Newsheet)
        Me.GroupBox1.Controls.Add(Me.Btn_SelectField)
        Me.GroupBox1.Controls.Add(Me.Lb_OldSheet)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.Name = "Label10"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.ForeColor = System.Drawing.Color.Blue
        Me.Label11.Name = "Label11"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Lb_SelectedField
        '
        Me.Lb_SelectedField.FormattingEnabled = True
        resources.ApplyResources(Me.Lb_SelectedField, "Lb_SelectedField")
        Me.Lb_SelectedField.Name = "Lb_SelectedField"
        '
        'Lb_Newsheet
        '
        Me.Lb_Newsheet.FormattingEnabled = True
        resources.ApplyResources(Me.Lb_Newsheet, "Lb_Newsheet")
        Me.Lb_Newsheet.Name = "Lb_Newsheet"
        '
        'Btn_SelectField
        '
        resources.ApplyResources(Me.Btn_SelectField, "Btn_SelectField")
        Me.Btn_SelectField.Name = "Btn_SelectField"
        Me.Btn_SelectField.UseVisualStyleBackColor = True
        '
        'Lb_OldSheet
        '
        Me.Lb_OldSheet.FormattingEnabled = True
        resources.ApplyResources(Me.Lb_OldSheet, "Lb_OldSheet")
        Me.Lb_OldSheet.Name = "Lb_OldSheet"
        '
        'Chk_CompareFields
        '
        resources.ApplyResources(Me.Chk_CompareFields, "Chk_CompareFields")
        Me.Chk_CompareFields.Name = "Chk_CompareFields"
        Me.Chk_CompareFields.UseVisualStyleBackColor = True
        '
        'DataGridViewTextBoxColumn1
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn1, "DataGridViewTextBoxColumn1")
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        '
        'DataGridViewTextBoxColumn2
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn2, "DataGridViewTextBoxColumn2")
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        '
        'DataGridViewTextBoxColumn3
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn3, "DataGridViewTextBoxColumn3")
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        '
        'DataGridViewTextBoxColumn4
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn4, "DataGridViewTextBoxColumn4")
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        '
        'Btn_QuickTip
        '
        resources.ApplyResources(Me.Btn_QuickTip, "Btn_QuickTip")
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'FrmIdentifyChanges
        '
        Me.AcceptButton = Me.Btn_OK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.Btn_Cancel
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.tabCtrlDataSequence)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_OK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmIdentifyChanges"
        Me.GrpBox_Title.ResumeLayout(False)
        Me.GrpBox_Title.PerformLayout()
        Me.GrpBox_IdentifyOptions.ResumeLayout(False)
        Me.GrpBox_IdentifyOptions.PerformLayout()
        CType(Me.DGV_Extract, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_NotChanged.ResumeLayout(False)
        Me.Panel_NotChanged.PerformLayout()
        Me.Panel_Changed.ResumeLayout(False)
        Me.Panel_Changed.PerformLayout()
        Me.GrpBox_WorkbookOptions.ResumeLayout(False)
        Me.GrpBox_WorkbookOptions.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.IdentifyChanges.ResumeLayout(False)
        Me.tabCtrlDataSequence.ResumeLayout(False)
        Me.IdentifyChangesColumns.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GrpBox_Title As System.Windows.Forms.GroupBox
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
End Class
