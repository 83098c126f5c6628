Partial Class Frm_ListToDelete
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_ListToDelete))
        Me.Rb_CellContains1 = New System.Windows.Forms.RadioButton()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Radio_NumericUserInput = New System.Windows.Forms.RadioButton()
        Me.ListBox3 = New System.Windows.Forms.ListBox()
        Me.Radio_NumericFromWorkbooks = New System.Windows.Forms.RadioButton()
        Me.Radio_NumericFromLocations = New System.Windows.Forms.RadioButton()
        Me.Cbo_NumericField = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Rb_EntireMatch1 = New System.Windows.Forms.RadioButton()
        Me.Txt_NumericValue = New System.Windows.Forms.TextBox()
        Me.DataGridViewCheckBoxColumn7 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn9 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn10 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ChkNumSelectAll = New System.Windows.Forms.CheckBox()
        Me.lstNumSelFlds = New System.Windows.Forms.CheckedListBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Grp_NumericMain = New System.Windows.Forms.GroupBox()
        Me.Btn_Clear2 = New System.Windows.Forms.Button()
        Me.Grp_Numeric_RadioWorkbooks = New System.Windows.Forms.GroupBox()
        Me.Btn_NumericLoadValues = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Btn_BrowseNumeric = New System.Windows.Forms.Button()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.cbo_Fld_NameNumeric = New System.Windows.Forms.ComboBox()
        Me.TextFilePath_Numeric = New System.Windows.Forms.TextBox()
        Me.cbo_WB_NameNumeric = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cbo_WS_NameNumeric = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Grp_Numeric_RadioUserInput = New System.Windows.Forms.GroupBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Btn_NumericAdd = New System.Windows.Forms.Button()
        Me.Btn_NumericPasteValues = New System.Windows.Forms.Button()
        Me.Btn_NumericDeleteValues = New System.Windows.Forms.Button()
        Me.DataGridViewCheckBoxColumn8 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Lst_SelInputFld = New System.Windows.Forms.CheckedListBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Rb_DateType = New System.Windows.Forms.RadioButton()
        Me.Rb_NumericType = New System.Windows.Forms.RadioButton()
        Me.Rb_CharacterType = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel_Bottom = New System.Windows.Forms.TableLayoutPanel()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Rb_Summary = New System.Windows.Forms.RadioButton()
        Me.Rb_Details = New System.Windows.Forms.RadioButton()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Chk_LstSelFldSelAll = New System.Windows.Forms.CheckBox()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SelFld = New System.Windows.Forms.TabPage()
        Me.DataGridViewCheckBoxColumn6 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Btn_Clear = New System.Windows.Forms.Button()
        Me.Btn_Date_LoadFldValue = New System.Windows.Forms.Button()
        Me.Chk_Date_Saturday = New System.Windows.Forms.CheckBox()
        Me.Grp_Date_RadioUserInput = New System.Windows.Forms.GroupBox()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Btn_DateAdd = New System.Windows.Forms.Button()
        Me.Btn_DatePasteClipboard = New System.Windows.Forms.Button()
        Me.Btn_DateDeletes = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Radio_UserInput_Date = New System.Windows.Forms.RadioButton()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.RadioExcel_Date = New System.Windows.Forms.RadioButton()
        Me.RadioLocation_Date = New System.Windows.Forms.RadioButton()
        Me.Grp_Date_HolidayList = New System.Windows.Forms.GroupBox()
        Me.Chk_Date_Sunday = New System.Windows.Forms.CheckBox()
        Me.Chk_Date_Friday = New System.Windows.Forms.CheckBox()
        Me.Chk_Date_Thursday = New System.Windows.Forms.CheckBox()
        Me.Chk_Date_Wednesday = New System.Windows.Forms.CheckBox()
        Me.Chk_Date_Tuesday = New System.Windows.Forms.CheckBox()
        Me.Chk_Date_Monday = New System.Windows.Forms.CheckBox()
        Me.Grp_Date_RadioWorkbooks = New System.Windows.Forms.GroupBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Btn_BrowseDate = New System.Windows.Forms.Button()
        Me.Cbo_FldName_Date = New System.Windows.Forms.ComboBox()
        Me.TextFilePath = New System.Windows.Forms.TextBox()
        Me.CBoWB_Name_Date = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.CboWS_Name_Date = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.TableLayoutPanel_Main = New System.Windows.Forms.TableLayoutPanel()
        Me.TabControl1 = New System.Windows.Forms.CustomTabControl()
        Me.DateType = New System.Windows.Forms.TabPage()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.FieldName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Sum = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Avg = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Min = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Max = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Count = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.ChkSelectAll = New System.Windows.Forms.CheckBox()
        Me.lstSelFlds = New System.Windows.Forms.CheckedListBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Cbo_DateField = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Grp_Date_Options = New System.Windows.Forms.GroupBox()
        Me.Rb_DateHolidayList = New System.Windows.Forms.RadioButton()
        Me.Rb_DateListOfDates = New System.Windows.Forms.RadioButton()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Grp_Date_List = New System.Windows.Forms.GroupBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.CharacterType = New System.Windows.Forms.TabPage()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.ChkCharSelectAll = New System.Windows.Forms.CheckBox()
        Me.lstCharSelFlds = New System.Windows.Forms.CheckedListBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewCheckBoxColumn1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn2 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn3 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn4 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn5 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Grp_CharacterMain = New System.Windows.Forms.GroupBox()
        Me.Btn_Clear1 = New System.Windows.Forms.Button()
        Me.Grp_Character_RadioWorkbooks = New System.Windows.Forms.GroupBox()
        Me.Btn_CharacterLoadValues = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Btn_BrowseCharacter = New System.Windows.Forms.Button()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.cbo_Fld_NameCharacter = New System.Windows.Forms.ComboBox()
        Me.TextFilePath_Character = New System.Windows.Forms.TextBox()
        Me.cbo_WB_NameCharacter = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cbo_WS_NameCharacter = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Grp_Character_RadioUserInput = New System.Windows.Forms.GroupBox()
        Me.Rb_CellContains = New System.Windows.Forms.RadioButton()
        Me.Rb_EntireMatch = New System.Windows.Forms.RadioButton()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Txt_CharacterValue = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Btn_CharacterAdd = New System.Windows.Forms.Button()
        Me.Btn_CharacterPasteValues = New System.Windows.Forms.Button()
        Me.Btn_CharacterDeleteValues = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Radio_CharacterUserInput = New System.Windows.Forms.RadioButton()
        Me.ListBox2 = New System.Windows.Forms.ListBox()
        Me.Radio_CharacterFromWorkbooks = New System.Windows.Forms.RadioButton()
        Me.Radio_CharacterFromLocations = New System.Windows.Forms.RadioButton()
        Me.Cbo_CharacterField = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.NumericType = New System.Windows.Forms.TabPage()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.DataGridView3 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.Grp_NumericMain.SuspendLayout()
        Me.Grp_Numeric_RadioWorkbooks.SuspendLayout()
        Me.Grp_Numeric_RadioUserInput.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel_Bottom.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SelFld.SuspendLayout()
        Me.Grp_Date_RadioUserInput.SuspendLayout()
        Me.Grp_Date_HolidayList.SuspendLayout()
        Me.Grp_Date_RadioWorkbooks.SuspendLayout()
        Me.TableLayoutPanel_Main.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.DateType.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Grp_Date_Options.SuspendLayout()
        Me.Grp_Date_List.SuspendLayout()
        Me.CharacterType.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Grp_CharacterMain.SuspendLayout()
        Me.Grp_Character_RadioWorkbooks.SuspendLayout()
        Me.Grp_Character_RadioUserInput.SuspendLayout()
        Me.NumericType.SuspendLayout()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Rb_CellContains1
        '
        Me.Rb_CellContains1.AutoSize = True
        Me.Rb_CellContains1.Location = New System.Drawing.Point(14, 98)
        Me.Rb_CellContains1.Name = "Rb_CellContains1"
        Me.Rb_CellContains1.Size = New System.Drawing.Size(86, 17)
        Me.Rb_CellContains1.TabIndex = 11
        Me.Rb_CellContains1.Text = "Cell Contains"
        Me.Rb_CellContains1.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(256, 11)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(205, 13)
        Me.Label21.TabIndex = 6
        Me.Label21.Text = "Select Options To Load List Values From :"
        '
        'Radio_NumericUserInput
        '
        Me.Radio_NumericUserInput.AutoSize = True
        Me.Radio_NumericUserInput.Checked = True
        Me.Radio_NumericUserInput.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Radio_NumericUserInput.Location = New System.Drawing.Point(203, 31)
        Me.Radio_NumericUserInput.Name = "Radio_NumericUserInput"
        Me.Radio_NumericUserInput.Size = New System.Drawing.Size(100, 17)
        Me.Radio_NumericUserInput.TabIndex = 13
        Me.Radio_NumericUserInput.TabStop = True
        Me.Radio_NumericUserInput.Text = "From User Input"
        Me.Radio_NumericUserInput.UseVisualStyleBackColor = True
        '
        'ListBox3
        '
        Me.ListBox3.FormattingEnabled = True
        Me.ListBox3.Location = New System.Drawing.Point(7, 31)
        Me.ListBox3.Name = "ListBox3"
        Me.ListBox3.Size = New System.Drawing.Size(173, 199)
        Me.ListBox3.TabIndex = 5
        '
        'Radio_NumericFromWorkbooks
        '
        Me.Radio_NumericFromWorkbooks.AutoSize = True
        Me.Radio_NumericFromWorkbooks.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Radio_NumericFromWorkbooks.Location = New System.Drawing.Point(344, 31)
        Me.Radio_NumericFromWorkbooks.Name = "Radio_NumericFromWorkbooks"
        Me.Radio_NumericFromWorkbooks.Size = New System.Drawing.Size(135, 17)
        Me.Radio_NumericFromWorkbooks.TabIndex = 0
        Me.Radio_NumericFromWorkbooks.Text = "From Open Workbooks"
        Me.Radio_NumericFromWorkbooks.UseVisualStyleBackColor = True
        '
        'Radio_NumericFromLocations
        '
        Me.Radio_NumericFromLocations.AutoSize = True
        Me.Radio_NumericFromLocations.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Radio_NumericFromLocations.Location = New System.Drawing.Point(512, 31)
        Me.Radio_NumericFromLocations.Name = "Radio_NumericFromLocations"
        Me.Radio_NumericFromLocations.Size = New System.Drawing.Size(120, 17)
        Me.Radio_NumericFromLocations.TabIndex = 1
        Me.Radio_NumericFromLocations.Text = "From Drive Location"
        Me.Radio_NumericFromLocations.UseVisualStyleBackColor = True
        '
        'Cbo_NumericField
        '
        Me.Cbo_NumericField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_NumericField.FormattingEnabled = True
        Me.Cbo_NumericField.Location = New System.Drawing.Point(157, 24)
        Me.Cbo_NumericField.Name = "Cbo_NumericField"
        Me.Cbo_NumericField.Size = New System.Drawing.Size(175, 21)
        Me.Cbo_NumericField.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(17, 27)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(128, 13)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Select the Numeric Field :"
        '
        'Rb_EntireMatch1
        '
        Me.Rb_EntireMatch1.AutoSize = True
        Me.Rb_EntireMatch1.Checked = True
        Me.Rb_EntireMatch1.Location = New System.Drawing.Point(14, 77)
        Me.Rb_EntireMatch1.Name = "Rb_EntireMatch1"
        Me.Rb_EntireMatch1.Size = New System.Drawing.Size(117, 17)
        Me.Rb_EntireMatch1.TabIndex = 10
        Me.Rb_EntireMatch1.TabStop = True
        Me.Rb_EntireMatch1.Text = "Entire Cell Contents"
        Me.Rb_EntireMatch1.UseVisualStyleBackColor = True
        '
        'Txt_NumericValue
        '
        Me.Txt_NumericValue.Location = New System.Drawing.Point(14, 50)
        Me.Txt_NumericValue.Name = "Txt_NumericValue"
        Me.Txt_NumericValue.Size = New System.Drawing.Size(134, 20)
        Me.Txt_NumericValue.TabIndex = 7
        '
        'DataGridViewCheckBoxColumn7
        '
        Me.DataGridViewCheckBoxColumn7.HeaderText = "Avg"
        Me.DataGridViewCheckBoxColumn7.Name = "DataGridViewCheckBoxColumn7"
        Me.DataGridViewCheckBoxColumn7.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'DataGridViewCheckBoxColumn9
        '
        Me.DataGridViewCheckBoxColumn9.HeaderText = "Max"
        Me.DataGridViewCheckBoxColumn9.Name = "DataGridViewCheckBoxColumn9"
        '
        'DataGridViewCheckBoxColumn10
        '
        Me.DataGridViewCheckBoxColumn10.HeaderText = "Count"
        Me.DataGridViewCheckBoxColumn10.Name = "DataGridViewCheckBoxColumn10"
        '
        'ChkNumSelectAll
        '
        Me.ChkNumSelectAll.AutoSize = True
        Me.ChkNumSelectAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ChkNumSelectAll.Location = New System.Drawing.Point(487, 97)
        Me.ChkNumSelectAll.Name = "ChkNumSelectAll"
        Me.ChkNumSelectAll.Size = New System.Drawing.Size(70, 17)
        Me.ChkNumSelectAll.TabIndex = 59
        Me.ChkNumSelectAll.Text = "Select &All"
        Me.ChkNumSelectAll.UseVisualStyleBackColor = True
        '
        'lstNumSelFlds
        '
        Me.lstNumSelFlds.CheckOnClick = True
        Me.lstNumSelFlds.FormattingEnabled = True
        Me.lstNumSelFlds.Location = New System.Drawing.Point(487, 12)
        Me.lstNumSelFlds.Name = "lstNumSelFlds"
        Me.lstNumSelFlds.Size = New System.Drawing.Size(175, 79)
        Me.lstNumSelFlds.TabIndex = 58
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(358, 25)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(128, 13)
        Me.Label26.TabIndex = 57
        Me.Label26.Text = "Select the Numeric Field :"
        '
        'Grp_NumericMain
        '
        Me.Grp_NumericMain.Controls.Add(Me.Btn_Clear2)
        Me.Grp_NumericMain.Controls.Add(Me.Grp_Numeric_RadioWorkbooks)
        Me.Grp_NumericMain.Controls.Add(Me.Label40)
        Me.Grp_NumericMain.Controls.Add(Me.Grp_Numeric_RadioUserInput)
        Me.Grp_NumericMain.Controls.Add(Me.Label21)
        Me.Grp_NumericMain.Controls.Add(Me.Radio_NumericUserInput)
        Me.Grp_NumericMain.Controls.Add(Me.ListBox3)
        Me.Grp_NumericMain.Controls.Add(Me.Radio_NumericFromWorkbooks)
        Me.Grp_NumericMain.Controls.Add(Me.Radio_NumericFromLocations)
        Me.Grp_NumericMain.Location = New System.Drawing.Point(7, 116)
        Me.Grp_NumericMain.Name = "Grp_NumericMain"
        Me.Grp_NumericMain.Size = New System.Drawing.Size(700, 269)
        Me.Grp_NumericMain.TabIndex = 8
        Me.Grp_NumericMain.TabStop = False
        Me.Grp_NumericMain.Text = "Select / Enter the Date Values :"
        '
        'Btn_Clear2
        '
        Me.Btn_Clear2.Location = New System.Drawing.Point(7, 236)
        Me.Btn_Clear2.Name = "Btn_Clear2"
        Me.Btn_Clear2.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Clear2.TabIndex = 16
        Me.Btn_Clear2.Text = "Clear"
        Me.Btn_Clear2.UseVisualStyleBackColor = True
        '
        'Grp_Numeric_RadioWorkbooks
        '
        Me.Grp_Numeric_RadioWorkbooks.Controls.Add(Me.Btn_NumericLoadValues)
        Me.Grp_Numeric_RadioWorkbooks.Controls.Add(Me.Label17)
        Me.Grp_Numeric_RadioWorkbooks.Controls.Add(Me.Btn_BrowseNumeric)
        Me.Grp_Numeric_RadioWorkbooks.Controls.Add(Me.Label41)
        Me.Grp_Numeric_RadioWorkbooks.Controls.Add(Me.cbo_Fld_NameNumeric)
        Me.Grp_Numeric_RadioWorkbooks.Controls.Add(Me.TextFilePath_Numeric)
        Me.Grp_Numeric_RadioWorkbooks.Controls.Add(Me.cbo_WB_NameNumeric)
        Me.Grp_Numeric_RadioWorkbooks.Controls.Add(Me.Label18)
        Me.Grp_Numeric_RadioWorkbooks.Controls.Add(Me.cbo_WS_NameNumeric)
        Me.Grp_Numeric_RadioWorkbooks.Controls.Add(Me.Label19)
        Me.Grp_Numeric_RadioWorkbooks.Enabled = False
        Me.Grp_Numeric_RadioWorkbooks.Location = New System.Drawing.Point(364, 52)
        Me.Grp_Numeric_RadioWorkbooks.Name = "Grp_Numeric_RadioWorkbooks"
        Me.Grp_Numeric_RadioWorkbooks.Size = New System.Drawing.Size(323, 207)
        Me.Grp_Numeric_RadioWorkbooks.TabIndex = 15
        Me.Grp_Numeric_RadioWorkbooks.TabStop = False
        '
        'Btn_NumericLoadValues
        '
        Me.Btn_NumericLoadValues.Location = New System.Drawing.Point(152, 174)
        Me.Btn_NumericLoadValues.Name = "Btn_NumericLoadValues"
        Me.Btn_NumericLoadValues.Size = New System.Drawing.Size(123, 25)
        Me.Btn_NumericLoadValues.TabIndex = 7
        Me.Btn_NumericLoadValues.Text = "Load Values"
        Me.Btn_NumericLoadValues.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(38, 148)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(99, 13)
        Me.Label17.TabIndex = 12
        Me.Label17.Text = "Select Field Name :"
        '
        'Btn_BrowseNumeric
        '
        Me.Btn_BrowseNumeric.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_BrowseNumeric.Location = New System.Drawing.Point(244, 58)
        Me.Btn_BrowseNumeric.Name = "Btn_BrowseNumeric"
        Me.Btn_BrowseNumeric.Size = New System.Drawing.Size(75, 23)
        Me.Btn_BrowseNumeric.TabIndex = 2
        Me.Btn_BrowseNumeric.Text = "Browse"
        Me.Btn_BrowseNumeric.UseVisualStyleBackColor = True
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.ForeColor = System.Drawing.Color.Blue
        Me.Label41.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label41.Location = New System.Drawing.Point(98, 14)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(76, 13)
        Me.Label41.TabIndex = 63
        Me.Label41.Text = "(CUSTOMIZE)"
        Me.Label41.Visible = False
        '
        'cbo_Fld_NameNumeric
        '
        Me.cbo_Fld_NameNumeric.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_Fld_NameNumeric.FormattingEnabled = True
        Me.cbo_Fld_NameNumeric.Location = New System.Drawing.Point(152, 145)
        Me.cbo_Fld_NameNumeric.Name = "cbo_Fld_NameNumeric"
        Me.cbo_Fld_NameNumeric.Size = New System.Drawing.Size(161, 21)
        Me.cbo_Fld_NameNumeric.TabIndex = 11
        '
        'TextFilePath_Numeric
        '
        Me.TextFilePath_Numeric.Location = New System.Drawing.Point(6, 34)
        Me.TextFilePath_Numeric.Name = "TextFilePath_Numeric"
        Me.TextFilePath_Numeric.ReadOnly = True
        Me.TextFilePath_Numeric.Size = New System.Drawing.Size(313, 20)
        Me.TextFilePath_Numeric.TabIndex = 3
        '
        'cbo_WB_NameNumeric
        '
        Me.cbo_WB_NameNumeric.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_WB_NameNumeric.FormattingEnabled = True
        Me.cbo_WB_NameNumeric.Location = New System.Drawing.Point(152, 84)
        Me.cbo_WB_NameNumeric.Name = "cbo_WB_NameNumeric"
        Me.cbo_WB_NameNumeric.Size = New System.Drawing.Size(161, 21)
        Me.cbo_WB_NameNumeric.TabIndex = 7
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(10, 118)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(129, 13)
        Me.Label18.TabIndex = 10
        Me.Label18.Text = "Select Worksheet Name :"
        '
        'cbo_WS_NameNumeric
        '
        Me.cbo_WS_NameNumeric.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_WS_NameNumeric.FormattingEnabled = True
        Me.cbo_WS_NameNumeric.Location = New System.Drawing.Point(152, 115)
        Me.cbo_WS_NameNumeric.Name = "cbo_WS_NameNumeric"
        Me.cbo_WS_NameNumeric.Size = New System.Drawing.Size(161, 21)
        Me.cbo_WS_NameNumeric.TabIndex = 8
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(10, 87)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(127, 13)
        Me.Label19.TabIndex = 9
        Me.Label19.Text = "Select Workbook Name :"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.ForeColor = System.Drawing.Color.Blue
        Me.Label40.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label40.Location = New System.Drawing.Point(200, 11)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(47, 13)
        Me.Label40.TabIndex = 65
        Me.Label40.Text = "STEP 4:"
        '
        'Grp_Numeric_RadioUserInput
        '
        Me.Grp_Numeric_RadioUserInput.Controls.Add(Me.Rb_CellContains1)
        Me.Grp_Numeric_RadioUserInput.Controls.Add(Me.Rb_EntireMatch1)
        Me.Grp_Numeric_RadioUserInput.Controls.Add(Me.Label42)
        Me.Grp_Numeric_RadioUserInput.Controls.Add(Me.Txt_NumericValue)
        Me.Grp_Numeric_RadioUserInput.Controls.Add(Me.Label20)
        Me.Grp_Numeric_RadioUserInput.Controls.Add(Me.Btn_NumericAdd)
        Me.Grp_Numeric_RadioUserInput.Controls.Add(Me.Btn_NumericPasteValues)
        Me.Grp_Numeric_RadioUserInput.Controls.Add(Me.Btn_NumericDeleteValues)
        Me.Grp_Numeric_RadioUserInput.Location = New System.Drawing.Point(193, 50)
        Me.Grp_Numeric_RadioUserInput.Name = "Grp_Numeric_RadioUserInput"
        Me.Grp_Numeric_RadioUserInput.Size = New System.Drawing.Size(158, 213)
        Me.Grp_Numeric_RadioUserInput.TabIndex = 14
        Me.Grp_Numeric_RadioUserInput.TabStop = False
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.ForeColor = System.Drawing.Color.Blue
        Me.Label42.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label42.Location = New System.Drawing.Point(24, 14)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(76, 13)
        Me.Label42.TabIndex = 64
        Me.Label42.Text = "(CUSTOMIZE)"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(11, 32)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(133, 13)
        Me.Label20.TabIndex = 2
        Me.Label20.Text = "Enter the Value (Contains):"
        '
        'Btn_NumericAdd
        '
        Me.Btn_NumericAdd.Location = New System.Drawing.Point(10, 121)
        Me.Btn_NumericAdd.Name = "Btn_NumericAdd"
        Me.Btn_NumericAdd.Size = New System.Drawing.Size(138, 25)
        Me.Btn_NumericAdd.TabIndex = 3
        Me.Btn_NumericAdd.Text = "Add Numeric Value"
        Me.Btn_NumericAdd.UseVisualStyleBackColor = True
        '
        'Btn_NumericPasteValues
        '
        Me.Btn_NumericPasteValues.Location = New System.Drawing.Point(10, 151)
        Me.Btn_NumericPasteValues.Name = "Btn_NumericPasteValues"
        Me.Btn_NumericPasteValues.Size = New System.Drawing.Size(138, 25)
        Me.Btn_NumericPasteValues.TabIndex = 4
        Me.Btn_NumericPasteValues.Text = "Paste Clipboard Values"
        Me.Btn_NumericPasteValues.UseVisualStyleBackColor = True
        '
        'Btn_NumericDeleteValues
        '
        Me.Btn_NumericDeleteValues.Location = New System.Drawing.Point(10, 181)
        Me.Btn_NumericDeleteValues.Name = "Btn_NumericDeleteValues"
        Me.Btn_NumericDeleteValues.Size = New System.Drawing.Size(138, 25)
        Me.Btn_NumericDeleteValues.TabIndex = 6
        Me.Btn_NumericDeleteValues.Text = "Delete Selected Values"
        Me.Btn_NumericDeleteValues.UseVisualStyleBackColor = True
        '
        'DataGridViewCheckBoxColumn8
        '
        Me.DataGridViewCheckBoxColumn8.HeaderText = "Min"
        Me.DataGridViewCheckBoxColumn8.Name = "DataGridViewCheckBoxColumn8"
        Me.DataGridViewCheckBoxColumn8.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(43, 23)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(82, 13)
        Me.Label11.TabIndex = 46
        Me.Label11.Text = "Selected Fields:"
        '
        'Lst_SelInputFld
        '
        Me.Lst_SelInputFld.CheckOnClick = True
        Me.Lst_SelInputFld.FormattingEnabled = True
        Me.Lst_SelInputFld.Location = New System.Drawing.Point(46, 48)
        Me.Lst_SelInputFld.Name = "Lst_SelInputFld"
        Me.Lst_SelInputFld.Size = New System.Drawing.Size(341, 229)
        Me.Lst_SelInputFld.TabIndex = 45
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label23)
        Me.Panel1.Controls.Add(Me.Rb_DateType)
        Me.Panel1.Controls.Add(Me.Rb_NumericType)
        Me.Panel1.Controls.Add(Me.Rb_CharacterType)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(718, 38)
        Me.Panel1.TabIndex = 0
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.ForeColor = System.Drawing.Color.Blue
        Me.Label23.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label23.Location = New System.Drawing.Point(46, 10)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(47, 13)
        Me.Label23.TabIndex = 55
        Me.Label23.Text = "STEP 1:"
        '
        'Rb_DateType
        '
        Me.Rb_DateType.AutoSize = True
        Me.Rb_DateType.Checked = True
        Me.Rb_DateType.Location = New System.Drawing.Point(301, 10)
        Me.Rb_DateType.Name = "Rb_DateType"
        Me.Rb_DateType.Size = New System.Drawing.Size(75, 17)
        Me.Rb_DateType.TabIndex = 3
        Me.Rb_DateType.TabStop = True
        Me.Rb_DateType.Text = "Date Type"
        Me.Rb_DateType.UseVisualStyleBackColor = True
        '
        'Rb_NumericType
        '
        Me.Rb_NumericType.AutoSize = True
        Me.Rb_NumericType.Location = New System.Drawing.Point(517, 10)
        Me.Rb_NumericType.Name = "Rb_NumericType"
        Me.Rb_NumericType.Size = New System.Drawing.Size(91, 17)
        Me.Rb_NumericType.TabIndex = 1
        Me.Rb_NumericType.Text = "Numeric Type"
        Me.Rb_NumericType.UseVisualStyleBackColor = True
        '
        'Rb_CharacterType
        '
        Me.Rb_CharacterType.AutoSize = True
        Me.Rb_CharacterType.Location = New System.Drawing.Point(401, 10)
        Me.Rb_CharacterType.Name = "Rb_CharacterType"
        Me.Rb_CharacterType.Size = New System.Drawing.Size(98, 17)
        Me.Rb_CharacterType.TabIndex = 2
        Me.Rb_CharacterType.Text = "Character Type"
        Me.Rb_CharacterType.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(114, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(168, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Select Options to find List Values :"
        '
        'TableLayoutPanel_Bottom
        '
        Me.TableLayoutPanel_Bottom.ColumnCount = 4
        Me.TableLayoutPanel_Bottom.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 85.0!))
        Me.TableLayoutPanel_Bottom.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Bottom.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 85.0!))
        Me.TableLayoutPanel_Bottom.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 85.0!))
        Me.TableLayoutPanel_Bottom.Controls.Add(Me.Btn_QuickTip, 0, 0)
        Me.TableLayoutPanel_Bottom.Controls.Add(Me.Btn_OK, 2, 0)
        Me.TableLayoutPanel_Bottom.Controls.Add(Me.Btn_Cancel, 3, 0)
        Me.TableLayoutPanel_Bottom.Controls.Add(Me.Btn_Help, 0, 0)
        Me.TableLayoutPanel_Bottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_Bottom.Location = New System.Drawing.Point(3, 518)
        Me.TableLayoutPanel_Bottom.Name = "TableLayoutPanel_Bottom"
        Me.TableLayoutPanel_Bottom.RowCount = 1
        Me.TableLayoutPanel_Bottom.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Bottom.Size = New System.Drawing.Size(718, 34)
        Me.TableLayoutPanel_Bottom.TabIndex = 1
        '
        'Btn_OK
        '
        Me.Btn_OK.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_OK.Location = New System.Drawing.Point(551, 3)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(79, 28)
        Me.Btn_OK.TabIndex = 0
        Me.Btn_OK.Text = "&OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Btn_Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_Cancel.Location = New System.Drawing.Point(636, 3)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(79, 28)
        Me.Btn_Cancel.TabIndex = 1
        Me.Btn_Cancel.Text = "&Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_Help
        '
        Me.Btn_Help.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_Help.Location = New System.Drawing.Point(3, 3)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(79, 28)
        Me.Btn_Help.TabIndex = 2
        Me.Btn_Help.Text = "&Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Rb_Summary)
        Me.GroupBox1.Controls.Add(Me.Rb_Details)
        Me.GroupBox1.Controls.Add(Me.Label32)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(3, 472)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(718, 40)
        Me.GroupBox1.TabIndex = 10
        Me.GroupBox1.TabStop = False
        '
        'Rb_Summary
        '
        Me.Rb_Summary.AutoSize = True
        Me.Rb_Summary.Checked = True
        Me.Rb_Summary.Location = New System.Drawing.Point(341, 14)
        Me.Rb_Summary.Name = "Rb_Summary"
        Me.Rb_Summary.Size = New System.Drawing.Size(68, 17)
        Me.Rb_Summary.TabIndex = 49
        Me.Rb_Summary.TabStop = True
        Me.Rb_Summary.Text = "Summary"
        Me.Rb_Summary.UseVisualStyleBackColor = True
        '
        'Rb_Details
        '
        Me.Rb_Details.AutoSize = True
        Me.Rb_Details.Location = New System.Drawing.Point(206, 14)
        Me.Rb_Details.Name = "Rb_Details"
        Me.Rb_Details.Size = New System.Drawing.Size(57, 17)
        Me.Rb_Details.TabIndex = 48
        Me.Rb_Details.Text = "Details"
        Me.Rb_Details.UseVisualStyleBackColor = True
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.ForeColor = System.Drawing.Color.Blue
        Me.Label32.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label32.Location = New System.Drawing.Point(46, 14)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(47, 13)
        Me.Label32.TabIndex = 59
        Me.Label32.Text = "STEP 5:"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(103, 14)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(86, 13)
        Me.Label22.TabIndex = 47
        Me.Label22.Text = "Display Options :"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Chk_LstSelFldSelAll
        '
        Me.Chk_LstSelFldSelAll.AutoSize = True
        Me.Chk_LstSelFldSelAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_LstSelFldSelAll.Location = New System.Drawing.Point(46, 285)
        Me.Chk_LstSelFldSelAll.Name = "Chk_LstSelFldSelAll"
        Me.Chk_LstSelFldSelAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_LstSelFldSelAll.TabIndex = 47
        Me.Chk_LstSelFldSelAll.Text = "Select &All"
        Me.Chk_LstSelFldSelAll.UseVisualStyleBackColor = True
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "FieldName"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        '
        'SelFld
        '
        Me.SelFld.BackColor = System.Drawing.SystemColors.Control
        Me.SelFld.Controls.Add(Me.Chk_LstSelFldSelAll)
        Me.SelFld.Controls.Add(Me.Label11)
        Me.SelFld.Controls.Add(Me.Lst_SelInputFld)
        Me.SelFld.Location = New System.Drawing.Point(4, 27)
        Me.SelFld.Name = "SelFld"
        Me.SelFld.Size = New System.Drawing.Size(710, 388)
        Me.SelFld.TabIndex = 4
        Me.SelFld.Text = "Select Field"
        '
        'DataGridViewCheckBoxColumn6
        '
        Me.DataGridViewCheckBoxColumn6.HeaderText = "Sum"
        Me.DataGridViewCheckBoxColumn6.Name = "DataGridViewCheckBoxColumn6"
        Me.DataGridViewCheckBoxColumn6.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'Btn_Clear
        '
        Me.Btn_Clear.Location = New System.Drawing.Point(6, 233)
        Me.Btn_Clear.Name = "Btn_Clear"
        Me.Btn_Clear.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Clear.TabIndex = 16
        Me.Btn_Clear.Text = "Clear"
        Me.Btn_Clear.UseVisualStyleBackColor = True
        '
        'Btn_Date_LoadFldValue
        '
        Me.Btn_Date_LoadFldValue.Location = New System.Drawing.Point(152, 171)
        Me.Btn_Date_LoadFldValue.Name = "Btn_Date_LoadFldValue"
        Me.Btn_Date_LoadFldValue.Size = New System.Drawing.Size(123, 25)
        Me.Btn_Date_LoadFldValue.TabIndex = 7
        Me.Btn_Date_LoadFldValue.Text = "Load Values"
        Me.Btn_Date_LoadFldValue.UseVisualStyleBackColor = True
        '
        'Chk_Date_Saturday
        '
        Me.Chk_Date_Saturday.AutoSize = True
        Me.Chk_Date_Saturday.Checked = True
        Me.Chk_Date_Saturday.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_Date_Saturday.Location = New System.Drawing.Point(202, 99)
        Me.Chk_Date_Saturday.Name = "Chk_Date_Saturday"
        Me.Chk_Date_Saturday.Size = New System.Drawing.Size(68, 17)
        Me.Chk_Date_Saturday.TabIndex = 5
        Me.Chk_Date_Saturday.Text = "Saturday"
        Me.Chk_Date_Saturday.UseVisualStyleBackColor = True
        '
        'Grp_Date_RadioUserInput
        '
        Me.Grp_Date_RadioUserInput.Controls.Add(Me.DateTimePicker1)
        Me.Grp_Date_RadioUserInput.Controls.Add(Me.Label31)
        Me.Grp_Date_RadioUserInput.Controls.Add(Me.Label2)
        Me.Grp_Date_RadioUserInput.Controls.Add(Me.Btn_DateAdd)
        Me.Grp_Date_RadioUserInput.Controls.Add(Me.Btn_DatePasteClipboard)
        Me.Grp_Date_RadioUserInput.Controls.Add(Me.Btn_DateDeletes)
        Me.Grp_Date_RadioUserInput.Location = New System.Drawing.Point(193, 50)
        Me.Grp_Date_RadioUserInput.Name = "Grp_Date_RadioUserInput"
        Me.Grp_Date_RadioUserInput.Size = New System.Drawing.Size(158, 191)
        Me.Grp_Date_RadioUserInput.TabIndex = 14
        Me.Grp_Date_RadioUserInput.TabStop = False
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(14, 38)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(123, 20)
        Me.DateTimePicker1.TabIndex = 1
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.ForeColor = System.Drawing.Color.Blue
        Me.Label31.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label31.Location = New System.Drawing.Point(77, 16)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(76, 13)
        Me.Label31.TabIndex = 54
        Me.Label31.Text = "(CUSTOMIZE)"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(69, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Select Date :"
        '
        'Btn_DateAdd
        '
        Me.Btn_DateAdd.Location = New System.Drawing.Point(10, 69)
        Me.Btn_DateAdd.Name = "Btn_DateAdd"
        Me.Btn_DateAdd.Size = New System.Drawing.Size(138, 28)
        Me.Btn_DateAdd.TabIndex = 3
        Me.Btn_DateAdd.Text = "Add Selected Date"
        Me.Btn_DateAdd.UseVisualStyleBackColor = True
        '
        'Btn_DatePasteClipboard
        '
        Me.Btn_DatePasteClipboard.Location = New System.Drawing.Point(10, 107)
        Me.Btn_DatePasteClipboard.Name = "Btn_DatePasteClipboard"
        Me.Btn_DatePasteClipboard.Size = New System.Drawing.Size(138, 29)
        Me.Btn_DatePasteClipboard.TabIndex = 4
        Me.Btn_DatePasteClipboard.Text = "Paste Clipboard Dates"
        Me.Btn_DatePasteClipboard.UseVisualStyleBackColor = True
        '
        'Btn_DateDeletes
        '
        Me.Btn_DateDeletes.Location = New System.Drawing.Point(10, 146)
        Me.Btn_DateDeletes.Name = "Btn_DateDeletes"
        Me.Btn_DateDeletes.Size = New System.Drawing.Size(138, 31)
        Me.Btn_DateDeletes.TabIndex = 6
        Me.Btn_DateDeletes.Text = "Delete Selected Dates"
        Me.Btn_DateDeletes.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(259, 11)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(205, 13)
        Me.Label10.TabIndex = 6
        Me.Label10.Text = "Select Options To Load List Values From :"
        '
        'Radio_UserInput_Date
        '
        Me.Radio_UserInput_Date.AutoSize = True
        Me.Radio_UserInput_Date.Checked = True
        Me.Radio_UserInput_Date.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Radio_UserInput_Date.Location = New System.Drawing.Point(203, 31)
        Me.Radio_UserInput_Date.Name = "Radio_UserInput_Date"
        Me.Radio_UserInput_Date.Size = New System.Drawing.Size(100, 17)
        Me.Radio_UserInput_Date.TabIndex = 13
        Me.Radio_UserInput_Date.TabStop = True
        Me.Radio_UserInput_Date.Text = "From User Input"
        Me.Radio_UserInput_Date.UseVisualStyleBackColor = True
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(7, 31)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(173, 199)
        Me.ListBox1.TabIndex = 5
        '
        'RadioExcel_Date
        '
        Me.RadioExcel_Date.AutoSize = True
        Me.RadioExcel_Date.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.RadioExcel_Date.Location = New System.Drawing.Point(344, 31)
        Me.RadioExcel_Date.Name = "RadioExcel_Date"
        Me.RadioExcel_Date.Size = New System.Drawing.Size(135, 17)
        Me.RadioExcel_Date.TabIndex = 0
        Me.RadioExcel_Date.Text = "From Open Workbooks"
        Me.RadioExcel_Date.UseVisualStyleBackColor = True
        '
        'RadioLocation_Date
        '
        Me.RadioLocation_Date.AutoSize = True
        Me.RadioLocation_Date.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.RadioLocation_Date.Location = New System.Drawing.Point(512, 31)
        Me.RadioLocation_Date.Name = "RadioLocation_Date"
        Me.RadioLocation_Date.Size = New System.Drawing.Size(120, 17)
        Me.RadioLocation_Date.TabIndex = 1
        Me.RadioLocation_Date.Text = "From Drive Location"
        Me.RadioLocation_Date.UseVisualStyleBackColor = True
        '
        'Grp_Date_HolidayList
        '
        Me.Grp_Date_HolidayList.Controls.Add(Me.Chk_Date_Sunday)
        Me.Grp_Date_HolidayList.Controls.Add(Me.Chk_Date_Saturday)
        Me.Grp_Date_HolidayList.Controls.Add(Me.Chk_Date_Friday)
        Me.Grp_Date_HolidayList.Controls.Add(Me.Chk_Date_Thursday)
        Me.Grp_Date_HolidayList.Controls.Add(Me.Chk_Date_Wednesday)
        Me.Grp_Date_HolidayList.Controls.Add(Me.Chk_Date_Tuesday)
        Me.Grp_Date_HolidayList.Controls.Add(Me.Chk_Date_Monday)
        Me.Grp_Date_HolidayList.Location = New System.Drawing.Point(8, 121)
        Me.Grp_Date_HolidayList.Name = "Grp_Date_HolidayList"
        Me.Grp_Date_HolidayList.Size = New System.Drawing.Size(699, 260)
        Me.Grp_Date_HolidayList.TabIndex = 2
        Me.Grp_Date_HolidayList.TabStop = False
        Me.Grp_Date_HolidayList.Text = "Select the Holiday Details :"
        '
        'Chk_Date_Sunday
        '
        Me.Chk_Date_Sunday.AutoSize = True
        Me.Chk_Date_Sunday.Checked = True
        Me.Chk_Date_Sunday.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_Date_Sunday.Location = New System.Drawing.Point(329, 99)
        Me.Chk_Date_Sunday.Name = "Chk_Date_Sunday"
        Me.Chk_Date_Sunday.Size = New System.Drawing.Size(62, 17)
        Me.Chk_Date_Sunday.TabIndex = 6
        Me.Chk_Date_Sunday.Text = "Sunday"
        Me.Chk_Date_Sunday.UseVisualStyleBackColor = True
        '
        'Chk_Date_Friday
        '
        Me.Chk_Date_Friday.AutoSize = True
        Me.Chk_Date_Friday.Location = New System.Drawing.Point(80, 99)
        Me.Chk_Date_Friday.Name = "Chk_Date_Friday"
        Me.Chk_Date_Friday.Size = New System.Drawing.Size(54, 17)
        Me.Chk_Date_Friday.TabIndex = 4
        Me.Chk_Date_Friday.Text = "Friday"
        Me.Chk_Date_Friday.UseVisualStyleBackColor = True
        '
        'Chk_Date_Thursday
        '
        Me.Chk_Date_Thursday.AutoSize = True
        Me.Chk_Date_Thursday.Location = New System.Drawing.Point(386, 44)
        Me.Chk_Date_Thursday.Name = "Chk_Date_Thursday"
        Me.Chk_Date_Thursday.Size = New System.Drawing.Size(70, 17)
        Me.Chk_Date_Thursday.TabIndex = 3
        Me.Chk_Date_Thursday.Text = "Thursday"
        Me.Chk_Date_Thursday.UseVisualStyleBackColor = True
        '
        'Chk_Date_Wednesday
        '
        Me.Chk_Date_Wednesday.AutoSize = True
        Me.Chk_Date_Wednesday.Location = New System.Drawing.Point(267, 44)
        Me.Chk_Date_Wednesday.Name = "Chk_Date_Wednesday"
        Me.Chk_Date_Wednesday.Size = New System.Drawing.Size(83, 17)
        Me.Chk_Date_Wednesday.TabIndex = 2
        Me.Chk_Date_Wednesday.Text = "Wednesday"
        Me.Chk_Date_Wednesday.UseVisualStyleBackColor = True
        '
        'Chk_Date_Tuesday
        '
        Me.Chk_Date_Tuesday.AutoSize = True
        Me.Chk_Date_Tuesday.Location = New System.Drawing.Point(149, 44)
        Me.Chk_Date_Tuesday.Name = "Chk_Date_Tuesday"
        Me.Chk_Date_Tuesday.Size = New System.Drawing.Size(67, 17)
        Me.Chk_Date_Tuesday.TabIndex = 1
        Me.Chk_Date_Tuesday.Text = "Tuesday"
        Me.Chk_Date_Tuesday.UseVisualStyleBackColor = True
        '
        'Chk_Date_Monday
        '
        Me.Chk_Date_Monday.AutoSize = True
        Me.Chk_Date_Monday.Location = New System.Drawing.Point(38, 44)
        Me.Chk_Date_Monday.Name = "Chk_Date_Monday"
        Me.Chk_Date_Monday.Size = New System.Drawing.Size(64, 17)
        Me.Chk_Date_Monday.TabIndex = 0
        Me.Chk_Date_Monday.Text = "Monday"
        Me.Chk_Date_Monday.UseVisualStyleBackColor = True
        '
        'Grp_Date_RadioWorkbooks
        '
        Me.Grp_Date_RadioWorkbooks.Controls.Add(Me.Label29)
        Me.Grp_Date_RadioWorkbooks.Controls.Add(Me.Btn_Date_LoadFldValue)
        Me.Grp_Date_RadioWorkbooks.Controls.Add(Me.Label9)
        Me.Grp_Date_RadioWorkbooks.Controls.Add(Me.Btn_BrowseDate)
        Me.Grp_Date_RadioWorkbooks.Controls.Add(Me.Cbo_FldName_Date)
        Me.Grp_Date_RadioWorkbooks.Controls.Add(Me.TextFilePath)
        Me.Grp_Date_RadioWorkbooks.Controls.Add(Me.CBoWB_Name_Date)
        Me.Grp_Date_RadioWorkbooks.Controls.Add(Me.Label8)
        Me.Grp_Date_RadioWorkbooks.Controls.Add(Me.CboWS_Name_Date)
        Me.Grp_Date_RadioWorkbooks.Controls.Add(Me.Label7)
        Me.Grp_Date_RadioWorkbooks.Enabled = False
        Me.Grp_Date_RadioWorkbooks.Location = New System.Drawing.Point(364, 52)
        Me.Grp_Date_RadioWorkbooks.Name = "Grp_Date_RadioWorkbooks"
        Me.Grp_Date_RadioWorkbooks.Size = New System.Drawing.Size(324, 203)
        Me.Grp_Date_RadioWorkbooks.TabIndex = 15
        Me.Grp_Date_RadioWorkbooks.TabStop = False
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.ForeColor = System.Drawing.Color.Blue
        Me.Label29.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label29.Location = New System.Drawing.Point(105, 9)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(76, 13)
        Me.Label29.TabIndex = 53
        Me.Label29.Text = "(CUSTOMIZE)"
        Me.Label29.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(38, 139)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(99, 13)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "Select Field Name :"
        '
        'Btn_BrowseDate
        '
        Me.Btn_BrowseDate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_BrowseDate.Location = New System.Drawing.Point(244, 49)
        Me.Btn_BrowseDate.Name = "Btn_BrowseDate"
        Me.Btn_BrowseDate.Size = New System.Drawing.Size(75, 23)
        Me.Btn_BrowseDate.TabIndex = 2
        Me.Btn_BrowseDate.Text = "Browse"
        Me.Btn_BrowseDate.UseVisualStyleBackColor = True
        '
        'Cbo_FldName_Date
        '
        Me.Cbo_FldName_Date.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_FldName_Date.FormattingEnabled = True
        Me.Cbo_FldName_Date.Location = New System.Drawing.Point(152, 136)
        Me.Cbo_FldName_Date.Name = "Cbo_FldName_Date"
        Me.Cbo_FldName_Date.Size = New System.Drawing.Size(161, 21)
        Me.Cbo_FldName_Date.TabIndex = 11
        '
        'TextFilePath
        '
        Me.TextFilePath.Location = New System.Drawing.Point(6, 26)
        Me.TextFilePath.Name = "TextFilePath"
        Me.TextFilePath.ReadOnly = True
        Me.TextFilePath.Size = New System.Drawing.Size(313, 20)
        Me.TextFilePath.TabIndex = 3
        '
        'CBoWB_Name_Date
        '
        Me.CBoWB_Name_Date.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBoWB_Name_Date.FormattingEnabled = True
        Me.CBoWB_Name_Date.Location = New System.Drawing.Point(152, 75)
        Me.CBoWB_Name_Date.Name = "CBoWB_Name_Date"
        Me.CBoWB_Name_Date.Size = New System.Drawing.Size(161, 21)
        Me.CBoWB_Name_Date.TabIndex = 7
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(10, 109)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(129, 13)
        Me.Label8.TabIndex = 10
        Me.Label8.Text = "Select Worksheet Name :"
        '
        'CboWS_Name_Date
        '
        Me.CboWS_Name_Date.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboWS_Name_Date.FormattingEnabled = True
        Me.CboWS_Name_Date.Location = New System.Drawing.Point(152, 106)
        Me.CboWS_Name_Date.Name = "CboWS_Name_Date"
        Me.CboWS_Name_Date.Size = New System.Drawing.Size(161, 21)
        Me.CboWS_Name_Date.TabIndex = 8
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(10, 78)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(127, 13)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "Select Workbook Name :"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'TableLayoutPanel_Main
        '
        Me.TableLayoutPanel_Main.ColumnCount = 1
        Me.TableLayoutPanel_Main.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Main.Controls.Add(Me.TabControl1, 0, 1)
        Me.TableLayoutPanel_Main.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel_Main.Controls.Add(Me.TableLayoutPanel_Bottom, 0, 3)
        Me.TableLayoutPanel_Main.Controls.Add(Me.GroupBox1, 0, 2)
        Me.TableLayoutPanel_Main.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_Main.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel_Main.Name = "TableLayoutPanel_Main"
        Me.TableLayoutPanel_Main.RowCount = 4
        Me.TableLayoutPanel_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 44.0!))
        Me.TableLayoutPanel_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 46.0!))
        Me.TableLayoutPanel_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel_Main.Size = New System.Drawing.Size(724, 555)
        Me.TableLayoutPanel_Main.TabIndex = 1
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.DateType)
        Me.TabControl1.Controls.Add(Me.CharacterType)
        Me.TabControl1.Controls.Add(Me.NumericType)
        Me.TabControl1.Controls.Add(Me.SelFld)
        Me.TabControl1.DisplayStyle = CType(5, System.Windows.Forms.TabStyle)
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
        Me.TabControl1.DisplayStyleProvider.Radius = 25
        Me.TabControl1.DisplayStyleProvider.ShowTabCloser = False
        Me.TabControl1.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.TabControl1.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.TabControl1.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.HotTrack = True
        Me.TabControl1.Location = New System.Drawing.Point(3, 47)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(718, 419)
        Me.TabControl1.TabIndex = 9
        '
        'DateType
        '
        Me.DateType.AccessibleName = "tabCtrlClassifyInput"
        Me.DateType.BackColor = System.Drawing.SystemColors.Control
        Me.DateType.Controls.Add(Me.Label27)
        Me.DateType.Controls.Add(Me.DataGridView1)
        Me.DateType.Controls.Add(Me.Label24)
        Me.DateType.Controls.Add(Me.ChkSelectAll)
        Me.DateType.Controls.Add(Me.lstSelFlds)
        Me.DateType.Controls.Add(Me.Label6)
        Me.DateType.Controls.Add(Me.Cbo_DateField)
        Me.DateType.Controls.Add(Me.Label3)
        Me.DateType.Controls.Add(Me.Grp_Date_Options)
        Me.DateType.Controls.Add(Me.Grp_Date_List)
        Me.DateType.Controls.Add(Me.Grp_Date_HolidayList)
        Me.DateType.Location = New System.Drawing.Point(4, 27)
        Me.DateType.Name = "DateType"
        Me.DateType.Padding = New System.Windows.Forms.Padding(3)
        Me.DateType.Size = New System.Drawing.Size(710, 388)
        Me.DateType.TabIndex = 0
        Me.DateType.Text = "Date - MIS"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.ForeColor = System.Drawing.Color.Blue
        Me.Label27.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label27.Location = New System.Drawing.Point(374, 12)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(47, 13)
        Me.Label27.TabIndex = 57
        Me.Label27.Text = "STEP 3:"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.FieldName, Me.Sum, Me.Avg, Me.Min, Me.Max, Me.Count})
        Me.DataGridView1.Location = New System.Drawing.Point(377, 58)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.Size = New System.Drawing.Size(42, 22)
        Me.DataGridView1.TabIndex = 7
        Me.DataGridView1.Visible = False
        '
        'FieldName
        '
        Me.FieldName.HeaderText = "FieldName"
        Me.FieldName.Name = "FieldName"
        Me.FieldName.ReadOnly = True
        '
        'Sum
        '
        Me.Sum.HeaderText = "Sum"
        Me.Sum.Name = "Sum"
        Me.Sum.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'Avg
        '
        Me.Avg.HeaderText = "Avg"
        Me.Avg.Name = "Avg"
        Me.Avg.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'Min
        '
        Me.Min.HeaderText = "Min"
        Me.Min.Name = "Min"
        Me.Min.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'Max
        '
        Me.Max.HeaderText = "Max"
        Me.Max.Name = "Max"
        '
        'Count
        '
        Me.Count.HeaderText = "Count"
        Me.Count.Name = "Count"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.ForeColor = System.Drawing.Color.Blue
        Me.Label24.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label24.Location = New System.Drawing.Point(6, 12)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(47, 13)
        Me.Label24.TabIndex = 56
        Me.Label24.Text = "STEP 2:"
        '
        'ChkSelectAll
        '
        Me.ChkSelectAll.AutoSize = True
        Me.ChkSelectAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ChkSelectAll.Location = New System.Drawing.Point(503, 97)
        Me.ChkSelectAll.Name = "ChkSelectAll"
        Me.ChkSelectAll.Size = New System.Drawing.Size(70, 17)
        Me.ChkSelectAll.TabIndex = 46
        Me.ChkSelectAll.Text = "Select &All"
        Me.ChkSelectAll.UseVisualStyleBackColor = True
        '
        'lstSelFlds
        '
        Me.lstSelFlds.CheckOnClick = True
        Me.lstSelFlds.FormattingEnabled = True
        Me.lstSelFlds.Location = New System.Drawing.Point(503, 12)
        Me.lstSelFlds.Name = "lstSelFlds"
        Me.lstSelFlds.Size = New System.Drawing.Size(175, 79)
        Me.lstSelFlds.TabIndex = 45
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(374, 29)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(128, 13)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Select the Numeric Field :"
        '
        'Cbo_DateField
        '
        Me.Cbo_DateField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_DateField.FormattingEnabled = True
        Me.Cbo_DateField.Location = New System.Drawing.Point(178, 9)
        Me.Cbo_DateField.Name = "Cbo_DateField"
        Me.Cbo_DateField.Size = New System.Drawing.Size(175, 21)
        Me.Cbo_DateField.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(58, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(112, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Select the Date Field :"
        '
        'Grp_Date_Options
        '
        Me.Grp_Date_Options.Controls.Add(Me.Rb_DateHolidayList)
        Me.Grp_Date_Options.Controls.Add(Me.Rb_DateListOfDates)
        Me.Grp_Date_Options.Controls.Add(Me.Label30)
        Me.Grp_Date_Options.Location = New System.Drawing.Point(61, 40)
        Me.Grp_Date_Options.Name = "Grp_Date_Options"
        Me.Grp_Date_Options.Size = New System.Drawing.Size(292, 75)
        Me.Grp_Date_Options.TabIndex = 0
        Me.Grp_Date_Options.TabStop = False
        Me.Grp_Date_Options.Text = "Select Find Options For Date :"
        '
        'Rb_DateHolidayList
        '
        Me.Rb_DateHolidayList.AutoSize = True
        Me.Rb_DateHolidayList.Location = New System.Drawing.Point(139, 36)
        Me.Rb_DateHolidayList.Name = "Rb_DateHolidayList"
        Me.Rb_DateHolidayList.Size = New System.Drawing.Size(138, 17)
        Me.Rb_DateHolidayList.TabIndex = 1
        Me.Rb_DateHolidayList.Text = "Company Holiday Dates"
        Me.Rb_DateHolidayList.UseVisualStyleBackColor = True
        '
        'Rb_DateListOfDates
        '
        Me.Rb_DateListOfDates.AutoSize = True
        Me.Rb_DateListOfDates.Checked = True
        Me.Rb_DateListOfDates.Location = New System.Drawing.Point(21, 36)
        Me.Rb_DateListOfDates.Name = "Rb_DateListOfDates"
        Me.Rb_DateListOfDates.Size = New System.Drawing.Size(86, 17)
        Me.Rb_DateListOfDates.TabIndex = 0
        Me.Rb_DateListOfDates.TabStop = True
        Me.Rb_DateListOfDates.Text = "List Of Dates"
        Me.Rb_DateListOfDates.UseVisualStyleBackColor = True
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.ForeColor = System.Drawing.Color.Blue
        Me.Label30.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label30.Location = New System.Drawing.Point(18, 18)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(76, 13)
        Me.Label30.TabIndex = 52
        Me.Label30.Text = "(CUSTOMIZE)"
        Me.Label30.Visible = False
        '
        'Grp_Date_List
        '
        Me.Grp_Date_List.Controls.Add(Me.Btn_Clear)
        Me.Grp_Date_List.Controls.Add(Me.Label28)
        Me.Grp_Date_List.Controls.Add(Me.Grp_Date_RadioWorkbooks)
        Me.Grp_Date_List.Controls.Add(Me.Grp_Date_RadioUserInput)
        Me.Grp_Date_List.Controls.Add(Me.Label10)
        Me.Grp_Date_List.Controls.Add(Me.Radio_UserInput_Date)
        Me.Grp_Date_List.Controls.Add(Me.ListBox1)
        Me.Grp_Date_List.Controls.Add(Me.RadioExcel_Date)
        Me.Grp_Date_List.Controls.Add(Me.RadioLocation_Date)
        Me.Grp_Date_List.Location = New System.Drawing.Point(7, 121)
        Me.Grp_Date_List.Name = "Grp_Date_List"
        Me.Grp_Date_List.Size = New System.Drawing.Size(700, 261)
        Me.Grp_Date_List.TabIndex = 1
        Me.Grp_Date_List.TabStop = False
        Me.Grp_Date_List.Text = "Select / Enter the Date Values :"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.ForeColor = System.Drawing.Color.Blue
        Me.Label28.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label28.Location = New System.Drawing.Point(200, 11)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(47, 13)
        Me.Label28.TabIndex = 58
        Me.Label28.Text = "STEP 4:"
        '
        'CharacterType
        '
        Me.CharacterType.BackColor = System.Drawing.SystemColors.Control
        Me.CharacterType.Controls.Add(Me.Label34)
        Me.CharacterType.Controls.Add(Me.Label33)
        Me.CharacterType.Controls.Add(Me.ChkCharSelectAll)
        Me.CharacterType.Controls.Add(Me.lstCharSelFlds)
        Me.CharacterType.Controls.Add(Me.Label25)
        Me.CharacterType.Controls.Add(Me.DataGridView2)
        Me.CharacterType.Controls.Add(Me.Grp_CharacterMain)
        Me.CharacterType.Controls.Add(Me.Cbo_CharacterField)
        Me.CharacterType.Controls.Add(Me.Label4)
        Me.CharacterType.Location = New System.Drawing.Point(4, 27)
        Me.CharacterType.Name = "CharacterType"
        Me.CharacterType.Size = New System.Drawing.Size(710, 388)
        Me.CharacterType.TabIndex = 2
        Me.CharacterType.Text = "Character"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.ForeColor = System.Drawing.Color.Blue
        Me.Label34.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label34.Location = New System.Drawing.Point(371, 9)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(47, 13)
        Me.Label34.TabIndex = 64
        Me.Label34.Text = "STEP 3:"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.ForeColor = System.Drawing.Color.Blue
        Me.Label33.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label33.Location = New System.Drawing.Point(14, 9)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(47, 13)
        Me.Label33.TabIndex = 63
        Me.Label33.Text = "STEP 2:"
        '
        'ChkCharSelectAll
        '
        Me.ChkCharSelectAll.AutoSize = True
        Me.ChkCharSelectAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ChkCharSelectAll.Location = New System.Drawing.Point(503, 95)
        Me.ChkCharSelectAll.Name = "ChkCharSelectAll"
        Me.ChkCharSelectAll.Size = New System.Drawing.Size(70, 17)
        Me.ChkCharSelectAll.TabIndex = 56
        Me.ChkCharSelectAll.Text = "Select &All"
        Me.ChkCharSelectAll.UseVisualStyleBackColor = True
        '
        'lstCharSelFlds
        '
        Me.lstCharSelFlds.CheckOnClick = True
        Me.lstCharSelFlds.FormattingEnabled = True
        Me.lstCharSelFlds.Location = New System.Drawing.Point(503, 10)
        Me.lstCharSelFlds.Name = "lstCharSelFlds"
        Me.lstCharSelFlds.Size = New System.Drawing.Size(175, 79)
        Me.lstCharSelFlds.TabIndex = 55
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(371, 25)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(128, 13)
        Me.Label25.TabIndex = 54
        Me.Label25.Text = "Select the Numeric Field :"
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        Me.DataGridView2.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn2, Me.DataGridViewCheckBoxColumn1, Me.DataGridViewCheckBoxColumn2, Me.DataGridViewCheckBoxColumn3, Me.DataGridViewCheckBoxColumn4, Me.DataGridViewCheckBoxColumn5})
        Me.DataGridView2.Location = New System.Drawing.Point(374, 58)
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.RowHeadersVisible = False
        Me.DataGridView2.Size = New System.Drawing.Size(42, 22)
        Me.DataGridView2.TabIndex = 53
        Me.DataGridView2.Visible = False
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "FieldName"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        '
        'DataGridViewCheckBoxColumn1
        '
        Me.DataGridViewCheckBoxColumn1.HeaderText = "Sum"
        Me.DataGridViewCheckBoxColumn1.Name = "DataGridViewCheckBoxColumn1"
        Me.DataGridViewCheckBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'DataGridViewCheckBoxColumn2
        '
        Me.DataGridViewCheckBoxColumn2.HeaderText = "Avg"
        Me.DataGridViewCheckBoxColumn2.Name = "DataGridViewCheckBoxColumn2"
        Me.DataGridViewCheckBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'DataGridViewCheckBoxColumn3
        '
        Me.DataGridViewCheckBoxColumn3.HeaderText = "Min"
        Me.DataGridViewCheckBoxColumn3.Name = "DataGridViewCheckBoxColumn3"
        Me.DataGridViewCheckBoxColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'DataGridViewCheckBoxColumn4
        '
        Me.DataGridViewCheckBoxColumn4.HeaderText = "Max"
        Me.DataGridViewCheckBoxColumn4.Name = "DataGridViewCheckBoxColumn4"
        '
        'DataGridViewCheckBoxColumn5
        '
        Me.DataGridViewCheckBoxColumn5.HeaderText = "Count"
        Me.DataGridViewCheckBoxColumn5.Name = "DataGridViewCheckBoxColumn5"
        '
        'Grp_CharacterMain
        '
        Me.Grp_CharacterMain.Controls.Add(Me.Btn_Clear1)
        Me.Grp_CharacterMain.Controls.Add(Me.Grp_Character_RadioWorkbooks)
        Me.Grp_CharacterMain.Controls.Add(Me.Label35)
        Me.Grp_CharacterMain.Controls.Add(Me.Grp_Character_RadioUserInput)
        Me.Grp_CharacterMain.Controls.Add(Me.Label16)
        Me.Grp_CharacterMain.Controls.Add(Me.Radio_CharacterUserInput)
        Me.Grp_CharacterMain.Controls.Add(Me.ListBox2)
        Me.Grp_CharacterMain.Controls.Add(Me.Radio_CharacterFromWorkbooks)
        Me.Grp_CharacterMain.Controls.Add(Me.Radio_CharacterFromLocations)
        Me.Grp_CharacterMain.Location = New System.Drawing.Point(10, 114)
        Me.Grp_CharacterMain.Name = "Grp_CharacterMain"
        Me.Grp_CharacterMain.Size = New System.Drawing.Size(695, 271)
        Me.Grp_CharacterMain.TabIndex = 6
        Me.Grp_CharacterMain.TabStop = False
        Me.Grp_CharacterMain.Text = "Select / Enter the Date Values :"
        '
        'Btn_Clear1
        '
        Me.Btn_Clear1.Location = New System.Drawing.Point(7, 237)
        Me.Btn_Clear1.Name = "Btn_Clear1"
        Me.Btn_Clear1.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Clear1.TabIndex = 16
        Me.Btn_Clear1.Text = "Clear"
        Me.Btn_Clear1.UseVisualStyleBackColor = True
        '
        'Grp_Character_RadioWorkbooks
        '
        Me.Grp_Character_RadioWorkbooks.Controls.Add(Me.Btn_CharacterLoadValues)
        Me.Grp_Character_RadioWorkbooks.Controls.Add(Me.Label12)
        Me.Grp_Character_RadioWorkbooks.Controls.Add(Me.Btn_BrowseCharacter)
        Me.Grp_Character_RadioWorkbooks.Controls.Add(Me.Label36)
        Me.Grp_Character_RadioWorkbooks.Controls.Add(Me.cbo_Fld_NameCharacter)
        Me.Grp_Character_RadioWorkbooks.Controls.Add(Me.TextFilePath_Character)
        Me.Grp_Character_RadioWorkbooks.Controls.Add(Me.cbo_WB_NameCharacter)
        Me.Grp_Character_RadioWorkbooks.Controls.Add(Me.Label13)
        Me.Grp_Character_RadioWorkbooks.Controls.Add(Me.cbo_WS_NameCharacter)
        Me.Grp_Character_RadioWorkbooks.Controls.Add(Me.Label14)
        Me.Grp_Character_RadioWorkbooks.Enabled = False
        Me.Grp_Character_RadioWorkbooks.Location = New System.Drawing.Point(364, 52)
        Me.Grp_Character_RadioWorkbooks.Name = "Grp_Character_RadioWorkbooks"
        Me.Grp_Character_RadioWorkbooks.Size = New System.Drawing.Size(325, 208)
        Me.Grp_Character_RadioWorkbooks.TabIndex = 15
        Me.Grp_Character_RadioWorkbooks.TabStop = False
        '
        'Btn_CharacterLoadValues
        '
        Me.Btn_CharacterLoadValues.Location = New System.Drawing.Point(152, 178)
        Me.Btn_CharacterLoadValues.Name = "Btn_CharacterLoadValues"
        Me.Btn_CharacterLoadValues.Size = New System.Drawing.Size(123, 25)
        Me.Btn_CharacterLoadValues.TabIndex = 7
        Me.Btn_CharacterLoadValues.Text = "Load Values"
        Me.Btn_CharacterLoadValues.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(38, 146)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(99, 13)
        Me.Label12.TabIndex = 12
        Me.Label12.Text = "Select Field Name :"
        '
        'Btn_BrowseCharacter
        '
        Me.Btn_BrowseCharacter.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_BrowseCharacter.Location = New System.Drawing.Point(244, 53)
        Me.Btn_BrowseCharacter.Name = "Btn_BrowseCharacter"
        Me.Btn_BrowseCharacter.Size = New System.Drawing.Size(75, 23)
        Me.Btn_BrowseCharacter.TabIndex = 2
        Me.Btn_BrowseCharacter.Text = "Browse"
        Me.Btn_BrowseCharacter.UseVisualStyleBackColor = True
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.ForeColor = System.Drawing.Color.Blue
        Me.Label36.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label36.Location = New System.Drawing.Point(123, 11)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(76, 13)
        Me.Label36.TabIndex = 59
        Me.Label36.Text = "(CUSTOMIZE)"
        Me.Label36.Visible = False
        '
        'cbo_Fld_NameCharacter
        '
        Me.cbo_Fld_NameCharacter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_Fld_NameCharacter.FormattingEnabled = True
        Me.cbo_Fld_NameCharacter.Location = New System.Drawing.Point(152, 143)
        Me.cbo_Fld_NameCharacter.Name = "cbo_Fld_NameCharacter"
        Me.cbo_Fld_NameCharacter.Size = New System.Drawing.Size(161, 21)
        Me.cbo_Fld_NameCharacter.TabIndex = 11
        '
        'TextFilePath_Character
        '
        Me.TextFilePath_Character.Location = New System.Drawing.Point(6, 30)
        Me.TextFilePath_Character.Name = "TextFilePath_Character"
        Me.TextFilePath_Character.ReadOnly = True
        Me.TextFilePath_Character.Size = New System.Drawing.Size(313, 20)
        Me.TextFilePath_Character.TabIndex = 3
        '
        'cbo_WB_NameCharacter
        '
        Me.cbo_WB_NameCharacter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_WB_NameCharacter.FormattingEnabled = True
        Me.cbo_WB_NameCharacter.Location = New System.Drawing.Point(152, 82)
        Me.cbo_WB_NameCharacter.Name = "cbo_WB_NameCharacter"
        Me.cbo_WB_NameCharacter.Size = New System.Drawing.Size(161, 21)
        Me.cbo_WB_NameCharacter.TabIndex = 7
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(10, 116)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(129, 13)
        Me.Label13.TabIndex = 10
        Me.Label13.Text = "Select Worksheet Name :"
        '
        'cbo_WS_NameCharacter
        '
        Me.cbo_WS_NameCharacter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_WS_NameCharacter.FormattingEnabled = True
        Me.cbo_WS_NameCharacter.Location = New System.Drawing.Point(152, 113)
        Me.cbo_WS_NameCharacter.Name = "cbo_WS_NameCharacter"
        Me.cbo_WS_NameCharacter.Size = New System.Drawing.Size(161, 21)
        Me.cbo_WS_NameCharacter.TabIndex = 8
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(10, 85)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(127, 13)
        Me.Label14.TabIndex = 9
        Me.Label14.Text = "Select Workbook Name :"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.ForeColor = System.Drawing.Color.Blue
        Me.Label35.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label35.Location = New System.Drawing.Point(200, 11)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(47, 13)
        Me.Label35.TabIndex = 61
        Me.Label35.Text = "STEP 4:"
        '
        'Grp_Character_RadioUserInput
        '
        Me.Grp_Character_RadioUserInput.Controls.Add(Me.Rb_CellContains)
        Me.Grp_Character_RadioUserInput.Controls.Add(Me.Rb_EntireMatch)
        Me.Grp_Character_RadioUserInput.Controls.Add(Me.Label37)
        Me.Grp_Character_RadioUserInput.Controls.Add(Me.Txt_CharacterValue)
        Me.Grp_Character_RadioUserInput.Controls.Add(Me.Label15)
        Me.Grp_Character_RadioUserInput.Controls.Add(Me.Btn_CharacterAdd)
        Me.Grp_Character_RadioUserInput.Controls.Add(Me.Btn_CharacterPasteValues)
        Me.Grp_Character_RadioUserInput.Controls.Add(Me.Btn_CharacterDeleteValues)
        Me.Grp_Character_RadioUserInput.Location = New System.Drawing.Point(193, 50)
        Me.Grp_Character_RadioUserInput.Name = "Grp_Character_RadioUserInput"
        Me.Grp_Character_RadioUserInput.Size = New System.Drawing.Size(158, 215)
        Me.Grp_Character_RadioUserInput.TabIndex = 14
        Me.Grp_Character_RadioUserInput.TabStop = False
        '
        'Rb_CellContains
        '
        Me.Rb_CellContains.AutoSize = True
        Me.Rb_CellContains.Location = New System.Drawing.Point(14, 96)
        Me.Rb_CellContains.Name = "Rb_CellContains"
        Me.Rb_CellContains.Size = New System.Drawing.Size(86, 17)
        Me.Rb_CellContains.TabIndex = 9
        Me.Rb_CellContains.Text = "Cell Contains"
        Me.Rb_CellContains.UseVisualStyleBackColor = True
        '
        'Rb_EntireMatch
        '
        Me.Rb_EntireMatch.AutoSize = True
        Me.Rb_EntireMatch.Checked = True
        Me.Rb_EntireMatch.Location = New System.Drawing.Point(14, 71)
        Me.Rb_EntireMatch.Name = "Rb_EntireMatch"
        Me.Rb_EntireMatch.Size = New System.Drawing.Size(117, 17)
        Me.Rb_EntireMatch.TabIndex = 8
        Me.Rb_EntireMatch.TabStop = True
        Me.Rb_EntireMatch.Text = "Entire Cell Contents"
        Me.Rb_EntireMatch.UseVisualStyleBackColor = True
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.ForeColor = System.Drawing.Color.Blue
        Me.Label37.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label37.Location = New System.Drawing.Point(11, 11)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(76, 13)
        Me.Label37.TabIndex = 60
        Me.Label37.Text = "(CUSTOMIZE)"
        '
        'Txt_CharacterValue
        '
        Me.Txt_CharacterValue.Location = New System.Drawing.Point(14, 45)
        Me.Txt_CharacterValue.Name = "Txt_CharacterValue"
        Me.Txt_CharacterValue.Size = New System.Drawing.Size(134, 20)
        Me.Txt_CharacterValue.TabIndex = 7
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(11, 28)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(133, 13)
        Me.Label15.TabIndex = 2
        Me.Label15.Text = "Enter the Value (Contains):"
        '
        'Btn_CharacterAdd
        '
        Me.Btn_CharacterAdd.Location = New System.Drawing.Point(10, 119)
        Me.Btn_CharacterAdd.Name = "Btn_CharacterAdd"
        Me.Btn_CharacterAdd.Size = New System.Drawing.Size(138, 25)
        Me.Btn_CharacterAdd.TabIndex = 3
        Me.Btn_CharacterAdd.Text = "Add The String"
        Me.Btn_CharacterAdd.UseVisualStyleBackColor = True
        '
        'Btn_CharacterPasteValues
        '
        Me.Btn_CharacterPasteValues.Location = New System.Drawing.Point(10, 151)
        Me.Btn_CharacterPasteValues.Name = "Btn_CharacterPasteValues"
        Me.Btn_CharacterPasteValues.Size = New System.Drawing.Size(138, 25)
        Me.Btn_CharacterPasteValues.TabIndex = 4
        Me.Btn_CharacterPasteValues.Text = "Paste Clipboard Values"
        Me.Btn_CharacterPasteValues.UseVisualStyleBackColor = True
        '
        'Btn_CharacterDeleteValues
        '
        Me.Btn_CharacterDeleteValues.Location = New System.Drawing.Point(10, 184)
        Me.Btn_CharacterDeleteValues.Name = "Btn_CharacterDeleteValues"
        Me.Btn_CharacterDeleteValues.Size = New System.Drawing.Size(138, 25)
        Me.Btn_CharacterDeleteValues.TabIndex = 6
        Me.Btn_CharacterDeleteValues.Text = "Delete Selected Values"
        Me.Btn_CharacterDeleteValues.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(255, 11)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(205, 13)
        Me.Label16.TabIndex = 6
        Me.Label16.Text = "Select Options To Load List Values From :"
        '
        'Radio_CharacterUserInput
        '
        Me.Radio_CharacterUserInput.AutoSize = True
        Me.Radio_CharacterUserInput.Checked = True
        Me.Radio_CharacterUserInput.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Radio_CharacterUserInput.Location = New System.Drawing.Point(203, 31)
        Me.Radio_CharacterUserInput.Name = "Radio_CharacterUserInput"
        Me.Radio_CharacterUserInput.Size = New System.Drawing.Size(100, 17)
        Me.Radio_CharacterUserInput.TabIndex = 13
        Me.Radio_CharacterUserInput.TabStop = True
        Me.Radio_CharacterUserInput.Text = "From User Input"
        Me.Radio_CharacterUserInput.UseVisualStyleBackColor = True
        '
        'ListBox2
        '
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.Location = New System.Drawing.Point(7, 31)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(173, 199)
        Me.ListBox2.TabIndex = 5
        '
        'Radio_CharacterFromWorkbooks
        '
        Me.Radio_CharacterFromWorkbooks.AutoSize = True
        Me.Radio_CharacterFromWorkbooks.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Radio_CharacterFromWorkbooks.Location = New System.Drawing.Point(344, 31)
        Me.Radio_CharacterFromWorkbooks.Name = "Radio_CharacterFromWorkbooks"
        Me.Radio_CharacterFromWorkbooks.Size = New System.Drawing.Size(135, 17)
        Me.Radio_CharacterFromWorkbooks.TabIndex = 0
        Me.Radio_CharacterFromWorkbooks.Text = "From Open Workbooks"
        Me.Radio_CharacterFromWorkbooks.UseVisualStyleBackColor = True
        '
        'Radio_CharacterFromLocations
        '
        Me.Radio_CharacterFromLocations.AutoSize = True
        Me.Radio_CharacterFromLocations.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Radio_CharacterFromLocations.Location = New System.Drawing.Point(512, 31)
        Me.Radio_CharacterFromLocations.Name = "Radio_CharacterFromLocations"
        Me.Radio_CharacterFromLocations.Size = New System.Drawing.Size(120, 17)
        Me.Radio_CharacterFromLocations.TabIndex = 1
        Me.Radio_CharacterFromLocations.Text = "From Drive Location"
        Me.Radio_CharacterFromLocations.UseVisualStyleBackColor = True
        '
        'Cbo_CharacterField
        '
        Me.Cbo_CharacterField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_CharacterField.FormattingEnabled = True
        Me.Cbo_CharacterField.Location = New System.Drawing.Point(155, 25)
        Me.Cbo_CharacterField.Name = "Cbo_CharacterField"
        Me.Cbo_CharacterField.Size = New System.Drawing.Size(175, 21)
        Me.Cbo_CharacterField.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(5, 28)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(135, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Select the Character Field :"
        '
        'NumericType
        '
        Me.NumericType.BackColor = System.Drawing.SystemColors.Control
        Me.NumericType.Controls.Add(Me.Label38)
        Me.NumericType.Controls.Add(Me.Label39)
        Me.NumericType.Controls.Add(Me.DataGridView3)
        Me.NumericType.Controls.Add(Me.ChkNumSelectAll)
        Me.NumericType.Controls.Add(Me.lstNumSelFlds)
        Me.NumericType.Controls.Add(Me.Label26)
        Me.NumericType.Controls.Add(Me.Grp_NumericMain)
        Me.NumericType.Controls.Add(Me.Cbo_NumericField)
        Me.NumericType.Controls.Add(Me.Label5)
        Me.NumericType.Location = New System.Drawing.Point(4, 27)
        Me.NumericType.Name = "NumericType"
        Me.NumericType.Size = New System.Drawing.Size(710, 388)
        Me.NumericType.TabIndex = 3
        Me.NumericType.Text = "Numeric"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.ForeColor = System.Drawing.Color.Blue
        Me.Label38.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label38.Location = New System.Drawing.Point(355, 7)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(47, 13)
        Me.Label38.TabIndex = 67
        Me.Label38.Text = "STEP 3:"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.ForeColor = System.Drawing.Color.Blue
        Me.Label39.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label39.Location = New System.Drawing.Point(17, 7)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(47, 13)
        Me.Label39.TabIndex = 66
        Me.Label39.Text = "STEP 2:"
        '
        'DataGridView3
        '
        Me.DataGridView3.AllowUserToAddRows = False
        Me.DataGridView3.AllowUserToDeleteRows = False
        Me.DataGridView3.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView3.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn3, Me.DataGridViewCheckBoxColumn6, Me.DataGridViewCheckBoxColumn7, Me.DataGridViewCheckBoxColumn8, Me.DataGridViewCheckBoxColumn9, Me.DataGridViewCheckBoxColumn10})
        Me.DataGridView3.Location = New System.Drawing.Point(358, 53)
        Me.DataGridView3.Name = "DataGridView3"
        Me.DataGridView3.RowHeadersVisible = False
        Me.DataGridView3.Size = New System.Drawing.Size(42, 22)
        Me.DataGridView3.TabIndex = 60
        Me.DataGridView3.Visible = False
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "FieldName"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(88, 3)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 28)
        Me.Btn_QuickTip.TabIndex = 21
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_ListToDelete
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(724, 555)
        Me.Controls.Add(Me.TableLayoutPanel_Main)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_ListToDelete"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "List To Delete"
        Me.Grp_NumericMain.ResumeLayout(False)
        Me.Grp_NumericMain.PerformLayout()
        Me.Grp_Numeric_RadioWorkbooks.ResumeLayout(False)
        Me.Grp_Numeric_RadioWorkbooks.PerformLayout()
        Me.Grp_Numeric_RadioUserInput.ResumeLayout(False)
        Me.Grp_Numeric_RadioUserInput.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TableLayoutPanel_Bottom.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SelFld.ResumeLayout(False)
        Me.SelFld.PerformLayout()
        Me.Grp_Date_RadioUserInput.ResumeLayout(False)
        Me.Grp_Date_RadioUserInput.PerformLayout()
        Me.Grp_Date_HolidayList.ResumeLayout(False)
        Me.Grp_Date_HolidayList.PerformLayout()
        Me.Grp_Date_RadioWorkbooks.ResumeLayout(False)
        Me.Grp_Date_RadioWorkbooks.PerformLayout()
        Me.TableLayoutPanel_Main.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.DateType.ResumeLayout(False)
        Me.DateType.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Grp_Date_Options.ResumeLayout(False)
        Me.Grp_Date_Options.PerformLayout()
        Me.Grp_Date_List.ResumeLayout(False)
        Me.Grp_Date_List.PerformLayout()
        Me.CharacterType.ResumeLayout(False)
        Me.CharacterType.PerformLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Grp_CharacterMain.ResumeLayout(False)
        Me.Grp_CharacterMain.PerformLayout()
        Me.Grp_Character_RadioWorkbooks.ResumeLayout(False)
        Me.Grp_Character_RadioWorkbooks.PerformLayout()
        Me.Grp_Character_RadioUserInput.ResumeLayout(False)
        Me.Grp_Character_RadioUserInput.PerformLayout()
        Me.NumericType.ResumeLayout(False)
        Me.NumericType.PerformLayout()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
