Partial Class Frm_PANValidation
    Inherits System.Windows.Forms.Form

    'The layout is written in code (no .resx): every control is created and placed here.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TabControl1 = New System.Windows.Forms.CustomTabControl()
        Me.Input = New System.Windows.Forms.TabPage()
        Me.TabSelect = New System.Windows.Forms.TabPage()
        Me.TabCondition = New System.Windows.Forms.TabPage()
        Me.GrpBoxAnalysisClassifyAccumulateDummy = New System.Windows.Forms.GroupBox()
        Me.RB_PAN = New System.Windows.Forms.RadioButton()
        Me.RB_TAN = New System.Windows.Forms.RadioButton()
        Me.RB_TIN = New System.Windows.Forms.RadioButton()
        Me.Rb_GSTIN = New System.Windows.Forms.RadioButton()
        Me.Rb_Aadhaar = New System.Windows.Forms.RadioButton()
        Me.RB_Others = New System.Windows.Forms.RadioButton()
        Me.Grp_PAN = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Cbo_PanField = New System.Windows.Forms.ComboBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.ChkBox1_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Chk_C = New System.Windows.Forms.CheckBox()
        Me.Chk_P = New System.Windows.Forms.CheckBox()
        Me.Chk_H = New System.Windows.Forms.CheckBox()
        Me.Chk_F = New System.Windows.Forms.CheckBox()
        Me.Chk_A = New System.Windows.Forms.CheckBox()
        Me.Chk_T = New System.Windows.Forms.CheckBox()
        Me.Chk_B = New System.Windows.Forms.CheckBox()
        Me.Chk_L = New System.Windows.Forms.CheckBox()
        Me.Chk_J = New System.Windows.Forms.CheckBox()
        Me.Chk_G = New System.Windows.Forms.CheckBox()
        Me.Grp_TAN = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Cbo_TanFields = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RB1_All = New System.Windows.Forms.RadioButton()
        Me.RB2_Specified = New System.Windows.Forms.RadioButton()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Txt_TanCityState = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.RBtn1_All = New System.Windows.Forms.RadioButton()
        Me.RBtn2_Specified = New System.Windows.Forms.RadioButton()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Txt_TanDeductor = New System.Windows.Forms.TextBox()
        Me.Grp_Others = New System.Windows.Forms.GroupBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Cbo_OtherField = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Nud_OtherNoOFChar = New System.Windows.Forms.NumericUpDown()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Txt_OthersDefaultFormat = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Nud_OtherStartPos = New System.Windows.Forms.NumericUpDown()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Nud_OtherEndPos = New System.Windows.Forms.NumericUpDown()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Txt_OthersValue = New System.Windows.Forms.TextBox()
        Me.RBtn_Single = New System.Windows.Forms.RadioButton()
        Me.RBtn_Multiple = New System.Windows.Forms.RadioButton()
        Me.Btn_Add = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Txt_FinalFormat = New System.Windows.Forms.TextBox()
        Me.Dgv_Others = New System.Windows.Forms.DataGridView()
        Me.Grp_GSTIN = New System.Windows.Forms.GroupBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Cbo_GSTINField = New System.Windows.Forms.ComboBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Cbo_StateCode = New System.Windows.Forms.ComboBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Rb_All_StateCode = New System.Windows.Forms.RadioButton()
        Me.Rb_Select_StateCode = New System.Windows.Forms.RadioButton()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Rb_All_Assess_Type = New System.Windows.Forms.RadioButton()
        Me.Rb_Select_Assess_Type = New System.Windows.Forms.RadioButton()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Chk_Normal = New System.Windows.Forms.CheckBox()
        Me.Chk_InputServiceDistributor = New System.Windows.Forms.CheckBox()
        Me.Chk_TaxDeductor = New System.Windows.Forms.CheckBox()
        Me.Chk_TaxCollector = New System.Windows.Forms.CheckBox()
        Me.Chk_NonResidentForeigntaxpayers = New System.Windows.Forms.CheckBox()
        Me.Chk_UnBodies = New System.Windows.Forms.CheckBox()
        Me.Chk_OtherNotofiedPersons = New System.Windows.Forms.CheckBox()
        Me.Chk_TaxReturnPreparer = New System.Windows.Forms.CheckBox()
        Me.Chk_TemporaryID = New System.Windows.Forms.CheckBox()
        Me.Chk_ShowStateCode = New System.Windows.Forms.CheckBox()
        Me.Chk_IncludeAll = New System.Windows.Forms.CheckBox()
        Me.Chk_AssessType = New System.Windows.Forms.CheckBox()
        Me.Grp_Aadhaar = New System.Windows.Forms.GroupBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Cbo_Aadhaar = New System.Windows.Forms.ComboBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Rb_ShowValidPatternOnly = New System.Windows.Forms.RadioButton()
        Me.Rb_ShowInvalidPatternOnly = New System.Windows.Forms.RadioButton()
        Me.Rb_ShowBoth = New System.Windows.Forms.RadioButton()
        Me.Grp_ResultOption = New System.Windows.Forms.GroupBox()
        Me.Rb_ResultForm = New System.Windows.Forms.RadioButton()
        Me.Rb_ExcelSheet = New System.Windows.Forms.RadioButton()
        Me.Btn_ViewPattern = New System.Windows.Forms.Button()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Chk_LstSelFldSelAll = New System.Windows.Forms.CheckBox()
        Me.Lst_SelInputFld = New System.Windows.Forms.CheckedListBox()
        Me.GrpBoxAnalysisClassifyConditionRngedummy = New System.Windows.Forms.GroupBox()
        Me.GrpBoxRangeDummy = New System.Windows.Forms.GroupBox()
        Me.OptAll = New System.Windows.Forms.RadioButton()
        Me.OptRange = New System.Windows.Forms.RadioButton()
        Me.lblFrom = New System.Windows.Forms.Label()
        Me.txtFrom = New System.Windows.Forms.NumericUpDown()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.txtTo = New System.Windows.Forms.NumericUpDown()
        Me.GrpBoxConditionDummy = New System.Windows.Forms.GroupBox()
        Me.lblEnterQuery = New System.Windows.Forms.Label()
        Me.txtCondition = New System.Windows.Forms.TextBox()
        Me.CmdFX = New System.Windows.Forms.Button()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.Btn_Ok = New System.Windows.Forms.Button()
        Me.Btn_Close = New System.Windows.Forms.Button()
        Me.Chk_Select = New System.Windows.Forms.CheckBox()
        Me.Chk_C1 = New System.Windows.Forms.CheckBox()
        Me.Chk_P1 = New System.Windows.Forms.CheckBox()
        Me.Chk_H1 = New System.Windows.Forms.CheckBox()
        Me.Chk_F1 = New System.Windows.Forms.CheckBox()
        Me.Chk_A1 = New System.Windows.Forms.CheckBox()
        Me.Chk_T1 = New System.Windows.Forms.CheckBox()
        Me.Chk_B1 = New System.Windows.Forms.CheckBox()
        Me.Chk_L1 = New System.Windows.Forms.CheckBox()
        Me.Chk_J1 = New System.Windows.Forms.CheckBox()
        Me.Chk_G1 = New System.Windows.Forms.CheckBox()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Starting_Position = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Ending_Position = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Value = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ValiType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        'Columns and components
        CType(Me.Nud_OtherNoOFChar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Nud_OtherStartPos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Nud_OtherEndPos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Dgv_Others, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Location = New System.Drawing.Point(3, 3)
        Me.TabControl1.Size = New System.Drawing.Size(554, 500)
        '
        'Input
        '
        Me.Input.Name = "Input"
        Me.Input.Text = "Input"
        Me.TabControl1.Controls.Add(Me.Input)
        '
        'TabSelect
        '
        Me.TabSelect.Name = "TabSelect"
        Me.TabSelect.Text = "Select Fields"
        Me.TabControl1.Controls.Add(Me.TabSelect)
        '
        'TabCondition
        '
        Me.TabCondition.Name = "TabCondition"
        Me.TabCondition.Text = "Condition"
        Me.TabControl1.Controls.Add(Me.TabCondition)
        '
        'GrpBoxAnalysisClassifyAccumulateDummy
        '
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Name = "GrpBoxAnalysisClassifyAccumulateDummy"
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Text = "Validate"
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Location = New System.Drawing.Point(6, 6)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Size = New System.Drawing.Size(532, 48)
        Me.Input.Controls.Add(Me.GrpBoxAnalysisClassifyAccumulateDummy)
        '
        'RB_PAN
        '
        Me.RB_PAN.Name = "RB_PAN"
        Me.RB_PAN.Text = "PAN"
        Me.RB_PAN.Location = New System.Drawing.Point(10, 20)
        Me.RB_PAN.Size = New System.Drawing.Size(60, 20)
        Me.RB_PAN.Checked = True
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.RB_PAN)
        '
        'RB_TAN
        '
        Me.RB_TAN.Name = "RB_TAN"
        Me.RB_TAN.Text = "TAN"
        Me.RB_TAN.Location = New System.Drawing.Point(75, 20)
        Me.RB_TAN.Size = New System.Drawing.Size(60, 20)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.RB_TAN)
        '
        'RB_TIN
        '
        Me.RB_TIN.Name = "RB_TIN"
        Me.RB_TIN.Text = "TIN"
        Me.RB_TIN.Location = New System.Drawing.Point(140, 20)
        Me.RB_TIN.Size = New System.Drawing.Size(60, 20)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.RB_TIN)
        '
        'Rb_GSTIN
        '
        Me.Rb_GSTIN.Name = "Rb_GSTIN"
        Me.Rb_GSTIN.Text = "GSTIN"
        Me.Rb_GSTIN.Location = New System.Drawing.Point(205, 20)
        Me.Rb_GSTIN.Size = New System.Drawing.Size(70, 20)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Rb_GSTIN)
        '
        'Rb_Aadhaar
        '
        Me.Rb_Aadhaar.Name = "Rb_Aadhaar"
        Me.Rb_Aadhaar.Text = "Aadhaar"
        Me.Rb_Aadhaar.Location = New System.Drawing.Point(280, 20)
        Me.Rb_Aadhaar.Size = New System.Drawing.Size(80, 20)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Rb_Aadhaar)
        '
        'RB_Others
        '
        Me.RB_Others.Name = "RB_Others"
        Me.RB_Others.Text = "Others"
        Me.RB_Others.Location = New System.Drawing.Point(365, 20)
        Me.RB_Others.Size = New System.Drawing.Size(80, 20)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.RB_Others)
        '
        'Grp_PAN
        '
        Me.Grp_PAN.Name = "Grp_PAN"
        Me.Grp_PAN.Text = "PAN"
        Me.Grp_PAN.Location = New System.Drawing.Point(6, 58)
        Me.Grp_PAN.Size = New System.Drawing.Size(532, 300)
        Me.Input.Controls.Add(Me.Grp_PAN)
        '
        'Label1
        '
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Column"
        Me.Label1.Location = New System.Drawing.Point(10, 24)
        Me.Label1.Size = New System.Drawing.Size(90, 18)
        Me.Label1.AutoSize = False
        Me.Grp_PAN.Controls.Add(Me.Label1)
        '
        'Cbo_PanField
        '
        Me.Cbo_PanField.Name = "Cbo_PanField"
        Me.Cbo_PanField.Location = New System.Drawing.Point(110, 21)
        Me.Cbo_PanField.Size = New System.Drawing.Size(260, 21)
        Me.Cbo_PanField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Grp_PAN.Controls.Add(Me.Cbo_PanField)
        '
        'GroupBox4
        '
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Text = "Assessee Type (4th character)"
        Me.GroupBox4.Location = New System.Drawing.Point(10, 52)
        Me.GroupBox4.Size = New System.Drawing.Size(512, 140)
        Me.Grp_PAN.Controls.Add(Me.GroupBox4)
        '
        'ChkBox1_SelectAll
        '
        Me.ChkBox1_SelectAll.Name = "ChkBox1_SelectAll"
        Me.ChkBox1_SelectAll.Text = "Select All"
        Me.ChkBox1_SelectAll.Location = New System.Drawing.Point(10, 20)
        Me.ChkBox1_SelectAll.Size = New System.Drawing.Size(150, 20)
        Me.GroupBox4.Controls.Add(Me.ChkBox1_SelectAll)
        '
        'Chk_C
        '
        Me.Chk_C.Name = "Chk_C"
        Me.Chk_C.Text = "Company (C)"
        Me.Chk_C.Location = New System.Drawing.Point(10, 45)
        Me.Chk_C.Size = New System.Drawing.Size(160, 20)
        Me.GroupBox4.Controls.Add(Me.Chk_C)
        '
        'Chk_P
        '
        Me.Chk_P.Name = "Chk_P"
        Me.Chk_P.Text = "Individual (P)"
        Me.Chk_P.Location = New System.Drawing.Point(10, 70)
        Me.Chk_P.Size = New System.Drawing.Size(160, 20)
        Me.GroupBox4.Controls.Add(Me.Chk_P)
        '
        'Chk_H
        '
        Me.Chk_H.Name = "Chk_H"
        Me.Chk_H.Text = "HUF (H)"
        Me.Chk_H.Location = New System.Drawing.Point(10, 95)
        Me.Chk_H.Size = New System.Drawing.Size(160, 20)
        Me.GroupBox4.Controls.Add(Me.Chk_H)
        '
        'Chk_F
        '
        Me.Chk_F.Name = "Chk_F"
        Me.Chk_F.Text = "Firm (F)"
        Me.Chk_F.Location = New System.Drawing.Point(175, 45)
        Me.Chk_F.Size = New System.Drawing.Size(160, 20)
        Me.GroupBox4.Controls.Add(Me.Chk_F)
        '
        'Chk_A
        '
        Me.Chk_A.Name = "Chk_A"
        Me.Chk_A.Text = "AOP (A)"
        Me.Chk_A.Location = New System.Drawing.Point(175, 70)
        Me.Chk_A.Size = New System.Drawing.Size(160, 20)
        Me.GroupBox4.Controls.Add(Me.Chk_A)
        '
        'Chk_T
        '
        Me.Chk_T.Name = "Chk_T"
        Me.Chk_T.Text = "AOP - Trust (T)"
        Me.Chk_T.Location = New System.Drawing.Point(175, 95)
        Me.Chk_T.Size = New System.Drawing.Size(160, 20)
        Me.GroupBox4.Controls.Add(Me.Chk_T)
        '
        'Chk_B
        '
        Me.Chk_B.Name = "Chk_B"
        Me.Chk_B.Text = "BOI (B)"
        Me.Chk_B.Location = New System.Drawing.Point(340, 45)
        Me.Chk_B.Size = New System.Drawing.Size(165, 20)
        Me.GroupBox4.Controls.Add(Me.Chk_B)
        '
        'Chk_L
        '
        Me.Chk_L.Name = "Chk_L"
        Me.Chk_L.Text = "Local Authority (L)"
        Me.Chk_L.Location = New System.Drawing.Point(340, 70)
        Me.Chk_L.Size = New System.Drawing.Size(165, 20)
        Me.GroupBox4.Controls.Add(Me.Chk_L)
        '
        'Chk_J
        '
        Me.Chk_J.Name = "Chk_J"
        Me.Chk_J.Text = "Artificial Juridical Person (J)"
        Me.Chk_J.Location = New System.Drawing.Point(340, 95)
        Me.Chk_J.Size = New System.Drawing.Size(165, 20)
        Me.GroupBox4.Controls.Add(Me.Chk_J)
        '
        'Chk_G
        '
        Me.Chk_G.Name = "Chk_G"
        Me.Chk_G.Text = "Government (G)"
        Me.Chk_G.Location = New System.Drawing.Point(10, 117)
        Me.Chk_G.Size = New System.Drawing.Size(160, 20)
        Me.GroupBox4.Controls.Add(Me.Chk_G)
        '
        'Grp_TAN
        '
        Me.Grp_TAN.Name = "Grp_TAN"
        Me.Grp_TAN.Text = "TAN"
        Me.Grp_TAN.Location = New System.Drawing.Point(6, 58)
        Me.Grp_TAN.Size = New System.Drawing.Size(532, 300)
        Me.Grp_TAN.Visible = False
        Me.Input.Controls.Add(Me.Grp_TAN)
        '
        'Label5
        '
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Column"
        Me.Label5.Location = New System.Drawing.Point(10, 24)
        Me.Label5.Size = New System.Drawing.Size(90, 18)
        Me.Label5.AutoSize = False
        Me.Grp_TAN.Controls.Add(Me.Label5)
        '
        'Cbo_TanFields
        '
        Me.Cbo_TanFields.Name = "Cbo_TanFields"
        Me.Cbo_TanFields.Location = New System.Drawing.Point(110, 21)
        Me.Cbo_TanFields.Size = New System.Drawing.Size(260, 21)
        Me.Cbo_TanFields.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Grp_TAN.Controls.Add(Me.Cbo_TanFields)
        '
        'GroupBox1
        '
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Text = "City / State (first 3 letters)"
        Me.GroupBox1.Location = New System.Drawing.Point(10, 52)
        Me.GroupBox1.Size = New System.Drawing.Size(512, 60)
        Me.Grp_TAN.Controls.Add(Me.GroupBox1)
        '
        'RB1_All
        '
        Me.RB1_All.Name = "RB1_All"
        Me.RB1_All.Text = "All"
        Me.RB1_All.Location = New System.Drawing.Point(10, 24)
        Me.RB1_All.Size = New System.Drawing.Size(60, 20)
        Me.RB1_All.Checked = True
        Me.GroupBox1.Controls.Add(Me.RB1_All)
        '
        'RB2_Specified
        '
        Me.RB2_Specified.Name = "RB2_Specified"
        Me.RB2_Specified.Text = "Specified"
        Me.RB2_Specified.Location = New System.Drawing.Point(80, 24)
        Me.RB2_Specified.Size = New System.Drawing.Size(90, 20)
        Me.GroupBox1.Controls.Add(Me.RB2_Specified)
        '
        'Label11
        '
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "Letters"
        Me.Label11.Location = New System.Drawing.Point(180, 27)
        Me.Label11.Size = New System.Drawing.Size(50, 18)
        Me.Label11.AutoSize = False
        Me.Label11.Visible = False
        Me.GroupBox1.Controls.Add(Me.Label11)
        '
        'Txt_TanCityState
        '
        Me.Txt_TanCityState.Name = "Txt_TanCityState"
        Me.Txt_TanCityState.Text = ""
        Me.Txt_TanCityState.Location = New System.Drawing.Point(235, 24)
        Me.Txt_TanCityState.Size = New System.Drawing.Size(80, 20)
        Me.Txt_TanCityState.MaxLength = 3
        Me.Txt_TanCityState.Visible = False
        Me.GroupBox1.Controls.Add(Me.Txt_TanCityState)
        '
        'GroupBox2
        '
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Text = "Deductor Name (4th letter)"
        Me.GroupBox2.Location = New System.Drawing.Point(10, 118)
        Me.GroupBox2.Size = New System.Drawing.Size(512, 60)
        Me.Grp_TAN.Controls.Add(Me.GroupBox2)
        '
        'RBtn1_All
        '
        Me.RBtn1_All.Name = "RBtn1_All"
        Me.RBtn1_All.Text = "All"
        Me.RBtn1_All.Location = New System.Drawing.Point(10, 24)
        Me.RBtn1_All.Size = New System.Drawing.Size(60, 20)
        Me.RBtn1_All.Checked = True
        Me.GroupBox2.Controls.Add(Me.RBtn1_All)
        '
        'RBtn2_Specified
        '
        Me.RBtn2_Specified.Name = "RBtn2_Specified"
        Me.RBtn2_Specified.Text = "Specified"
        Me.RBtn2_Specified.Location = New System.Drawing.Point(80, 24)
        Me.RBtn2_Specified.Size = New System.Drawing.Size(90, 20)
        Me.GroupBox2.Controls.Add(Me.RBtn2_Specified)
        '
        'Label12
        '
        Me.Label12.Name = "Label12"
        Me.Label12.Text = "Letter"
        Me.Label12.Location = New System.Drawing.Point(180, 27)
        Me.Label12.Size = New System.Drawing.Size(50, 18)
        Me.Label12.AutoSize = False
        Me.Label12.Visible = False
        Me.GroupBox2.Controls.Add(Me.Label12)
        '
        'Txt_TanDeductor
        '
        Me.Txt_TanDeductor.Name = "Txt_TanDeductor"
        Me.Txt_TanDeductor.Text = ""
        Me.Txt_TanDeductor.Location = New System.Drawing.Point(235, 24)
        Me.Txt_TanDeductor.Size = New System.Drawing.Size(80, 20)
        Me.Txt_TanDeductor.MaxLength = 1
        Me.Txt_TanDeductor.Visible = False
        Me.GroupBox2.Controls.Add(Me.Txt_TanDeductor)
        '
        'Grp_Others
        '
        Me.Grp_Others.Name = "Grp_Others"
        Me.Grp_Others.Text = "Others"
        Me.Grp_Others.Location = New System.Drawing.Point(6, 58)
        Me.Grp_Others.Size = New System.Drawing.Size(532, 300)
        Me.Grp_Others.Visible = False
        Me.Input.Controls.Add(Me.Grp_Others)
        '
        'Label20
        '
        Me.Label20.Name = "Label20"
        Me.Label20.Text = "Column"
        Me.Label20.Location = New System.Drawing.Point(10, 24)
        Me.Label20.Size = New System.Drawing.Size(90, 18)
        Me.Label20.AutoSize = False
        Me.Grp_Others.Controls.Add(Me.Label20)
        '
        'Cbo_OtherField
        '
        Me.Cbo_OtherField.Name = "Cbo_OtherField"
        Me.Cbo_OtherField.Location = New System.Drawing.Point(110, 21)
        Me.Cbo_OtherField.Size = New System.Drawing.Size(260, 21)
        Me.Cbo_OtherField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Grp_Others.Controls.Add(Me.Cbo_OtherField)
        '
        'Label13
        '
        Me.Label13.Name = "Label13"
        Me.Label13.Text = "No. of Characters"
        Me.Label13.Location = New System.Drawing.Point(10, 52)
        Me.Label13.Size = New System.Drawing.Size(110, 18)
        Me.Label13.AutoSize = False
        Me.Grp_Others.Controls.Add(Me.Label13)
        '
        'Nud_OtherNoOFChar
        '
        Me.Nud_OtherNoOFChar.Name = "Nud_OtherNoOFChar"
        Me.Nud_OtherNoOFChar.Location = New System.Drawing.Point(125, 50)
        Me.Nud_OtherNoOFChar.Size = New System.Drawing.Size(60, 20)
        Me.Grp_Others.Controls.Add(Me.Nud_OtherNoOFChar)
        '
        'Label14
        '
        Me.Label14.Name = "Label14"
        Me.Label14.Text = "Default Format"
        Me.Label14.Location = New System.Drawing.Point(200, 52)
        Me.Label14.Size = New System.Drawing.Size(95, 18)
        Me.Label14.AutoSize = False
        Me.Grp_Others.Controls.Add(Me.Label14)
        '
        'Txt_OthersDefaultFormat
        '
        Me.Txt_OthersDefaultFormat.Name = "Txt_OthersDefaultFormat"
        Me.Txt_OthersDefaultFormat.Text = ""
        Me.Txt_OthersDefaultFormat.Location = New System.Drawing.Point(300, 50)
        Me.Txt_OthersDefaultFormat.Size = New System.Drawing.Size(220, 20)
        Me.Grp_Others.Controls.Add(Me.Txt_OthersDefaultFormat)
        '
        'Label15
        '
        Me.Label15.Name = "Label15"
        Me.Label15.Text = "Start"
        Me.Label15.Location = New System.Drawing.Point(10, 82)
        Me.Label15.Size = New System.Drawing.Size(40, 18)
        Me.Label15.AutoSize = False
        Me.Grp_Others.Controls.Add(Me.Label15)
        '
        'Nud_OtherStartPos
        '
        Me.Nud_OtherStartPos.Name = "Nud_OtherStartPos"
        Me.Nud_OtherStartPos.Location = New System.Drawing.Point(52, 80)
        Me.Nud_OtherStartPos.Size = New System.Drawing.Size(50, 20)
        Me.Grp_Others.Controls.Add(Me.Nud_OtherStartPos)
        '
        'Label16
        '
        Me.Label16.Name = "Label16"
        Me.Label16.Text = "End"
        Me.Label16.Location = New System.Drawing.Point(110, 82)
        Me.Label16.Size = New System.Drawing.Size(30, 18)
        Me.Label16.AutoSize = False
        Me.Grp_Others.Controls.Add(Me.Label16)
        '
        'Nud_OtherEndPos
        '
        Me.Nud_OtherEndPos.Name = "Nud_OtherEndPos"
        Me.Nud_OtherEndPos.Location = New System.Drawing.Point(142, 80)
        Me.Nud_OtherEndPos.Size = New System.Drawing.Size(50, 20)
        Me.Grp_Others.Controls.Add(Me.Nud_OtherEndPos)
        '
        'Label17
        '
        Me.Label17.Name = "Label17"
        Me.Label17.Text = "Value"
        Me.Label17.Location = New System.Drawing.Point(200, 82)
        Me.Label17.Size = New System.Drawing.Size(40, 18)
        Me.Label17.AutoSize = False
        Me.Grp_Others.Controls.Add(Me.Label17)
        '
        'Txt_OthersValue
        '
        Me.Txt_OthersValue.Name = "Txt_OthersValue"
        Me.Txt_OthersValue.Text = ""
        Me.Txt_OthersValue.Location = New System.Drawing.Point(242, 80)
        Me.Txt_OthersValue.Size = New System.Drawing.Size(110, 20)
        Me.Grp_Others.Controls.Add(Me.Txt_OthersValue)
        '
        'RBtn_Single
        '
        Me.RBtn_Single.Name = "RBtn_Single"
        Me.RBtn_Single.Text = "Single"
        Me.RBtn_Single.Location = New System.Drawing.Point(360, 80)
        Me.RBtn_Single.Size = New System.Drawing.Size(70, 20)
        Me.RBtn_Single.Checked = True
        Me.Grp_Others.Controls.Add(Me.RBtn_Single)
        '
        'RBtn_Multiple
        '
        Me.RBtn_Multiple.Name = "RBtn_Multiple"
        Me.RBtn_Multiple.Text = "Multiple"
        Me.RBtn_Multiple.Location = New System.Drawing.Point(432, 80)
        Me.RBtn_Multiple.Size = New System.Drawing.Size(80, 20)
        Me.Grp_Others.Controls.Add(Me.RBtn_Multiple)
        '
        'Btn_Add
        '
        Me.Btn_Add.Name = "Btn_Add"
        Me.Btn_Add.Text = "Add"
        Me.Btn_Add.Location = New System.Drawing.Point(10, 108)
        Me.Btn_Add.Size = New System.Drawing.Size(75, 24)
        Me.Grp_Others.Controls.Add(Me.Btn_Add)
        '
        'Label18
        '
        Me.Label18.Name = "Label18"
        Me.Label18.Text = "Format"
        Me.Label18.Location = New System.Drawing.Point(100, 113)
        Me.Label18.Size = New System.Drawing.Size(50, 18)
        Me.Label18.AutoSize = False
        Me.Grp_Others.Controls.Add(Me.Label18)
        '
        'Txt_FinalFormat
        '
        Me.Txt_FinalFormat.Name = "Txt_FinalFormat"
        Me.Txt_FinalFormat.Text = ""
        Me.Txt_FinalFormat.Location = New System.Drawing.Point(155, 110)
        Me.Txt_FinalFormat.Size = New System.Drawing.Size(365, 20)
        Me.Txt_FinalFormat.ReadOnly = True
        Me.Grp_Others.Controls.Add(Me.Txt_FinalFormat)
        '
        'Dgv_Others
        '
        Me.Dgv_Others.Name = "Dgv_Others"
        Me.Dgv_Others.Location = New System.Drawing.Point(10, 140)
        Me.Dgv_Others.Size = New System.Drawing.Size(510, 150)
        Me.Dgv_Others.AllowUserToResizeRows = False
        Me.Dgv_Others.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Dgv_Others.AllowUserToAddRows = False
        Me.Dgv_Others.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Starting_Position, Me.Ending_Position, Me.Value, Me.ValiType})
        Me.Grp_Others.Controls.Add(Me.Dgv_Others)
        '
        'Grp_GSTIN
        '
        Me.Grp_GSTIN.Name = "Grp_GSTIN"
        Me.Grp_GSTIN.Text = "GSTIN"
        Me.Grp_GSTIN.Location = New System.Drawing.Point(6, 58)
        Me.Grp_GSTIN.Size = New System.Drawing.Size(532, 300)
        Me.Grp_GSTIN.Visible = False
        Me.Input.Controls.Add(Me.Grp_GSTIN)
        '
        'Label31
        '
        Me.Label31.Name = "Label31"
        Me.Label31.Text = "Column"
        Me.Label31.Location = New System.Drawing.Point(10, 24)
        Me.Label31.Size = New System.Drawing.Size(90, 18)
        Me.Label31.AutoSize = False
        Me.Grp_GSTIN.Controls.Add(Me.Label31)
        '
        'Cbo_GSTINField
        '
        Me.Cbo_GSTINField.Name = "Cbo_GSTINField"
        Me.Cbo_GSTINField.Location = New System.Drawing.Point(110, 21)
        Me.Cbo_GSTINField.Size = New System.Drawing.Size(260, 21)
        Me.Cbo_GSTINField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Grp_GSTIN.Controls.Add(Me.Cbo_GSTINField)
        '
        'Label28
        '
        Me.Label28.Name = "Label28"
        Me.Label28.Text = "State Code"
        Me.Label28.Location = New System.Drawing.Point(10, 54)
        Me.Label28.Size = New System.Drawing.Size(90, 18)
        Me.Label28.AutoSize = False
        Me.Grp_GSTIN.Controls.Add(Me.Label28)
        '
        'Cbo_StateCode
        '
        Me.Cbo_StateCode.Name = "Cbo_StateCode"
        Me.Cbo_StateCode.Location = New System.Drawing.Point(110, 51)
        Me.Cbo_StateCode.Size = New System.Drawing.Size(160, 21)
        Me.Cbo_StateCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_StateCode.Items.AddRange(New Object() {"All", "AN - 35", "AP (Before Division) - 28", "AD (AP New) - 37", "AR - 12", "AS - 18", "BH - 10", "CH - 04", "CT - 22", "DN - 26", "DD - 25", "DL - 07", "GA - 30", "GJ - 24", "HR - 06", "HP - 02", "JK - 01", "JH - 20", "KA - 29", "KL - 32", "LD - 31", "MP - 23", "MH - 27", "MN - 14", "ME - 17", "MI - 15", "NL - 13", "OR - 21", "PY - 34", "PB - 03", "RJ - 08", "SK - 11", "TN - 33", "TS - 36", "TR - 16", "UP - 09", "UT - 05", "WB - 19"})
        Me.Grp_GSTIN.Controls.Add(Me.Cbo_StateCode)
        '
        'GroupBox5
        '
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Text = "State Codes"
        Me.GroupBox5.Location = New System.Drawing.Point(10, 78)
        Me.GroupBox5.Size = New System.Drawing.Size(250, 48)
        Me.Grp_GSTIN.Controls.Add(Me.GroupBox5)
        '
        'Rb_All_StateCode
        '
        Me.Rb_All_StateCode.Name = "Rb_All_StateCode"
        Me.Rb_All_StateCode.Text = "All"
        Me.Rb_All_StateCode.Location = New System.Drawing.Point(10, 20)
        Me.Rb_All_StateCode.Size = New System.Drawing.Size(60, 20)
        Me.Rb_All_StateCode.Checked = True
        Me.GroupBox5.Controls.Add(Me.Rb_All_StateCode)
        '
        'Rb_Select_StateCode
        '
        Me.Rb_Select_StateCode.Name = "Rb_Select_StateCode"
        Me.Rb_Select_StateCode.Text = "Select..."
        Me.Rb_Select_StateCode.Location = New System.Drawing.Point(80, 20)
        Me.Rb_Select_StateCode.Size = New System.Drawing.Size(100, 20)
        Me.GroupBox5.Controls.Add(Me.Rb_Select_StateCode)
        '
        'GroupBox6
        '
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Text = "Assessee Types"
        Me.GroupBox6.Location = New System.Drawing.Point(272, 78)
        Me.GroupBox6.Size = New System.Drawing.Size(250, 48)
        Me.Grp_GSTIN.Controls.Add(Me.GroupBox6)
        '
        'Rb_All_Assess_Type
        '
        Me.Rb_All_Assess_Type.Name = "Rb_All_Assess_Type"
        Me.Rb_All_Assess_Type.Text = "All"
        Me.Rb_All_Assess_Type.Location = New System.Drawing.Point(10, 20)
        Me.Rb_All_Assess_Type.Size = New System.Drawing.Size(60, 20)
        Me.Rb_All_Assess_Type.Checked = True
        Me.GroupBox6.Controls.Add(Me.Rb_All_Assess_Type)
        '
        'Rb_Select_Assess_Type
        '
        Me.Rb_Select_Assess_Type.Name = "Rb_Select_Assess_Type"
        Me.Rb_Select_Assess_Type.Text = "Select..."
        Me.Rb_Select_Assess_Type.Location = New System.Drawing.Point(80, 20)
        Me.Rb_Select_Assess_Type.Size = New System.Drawing.Size(100, 20)
        Me.GroupBox6.Controls.Add(Me.Rb_Select_Assess_Type)
        '
        'GroupBox7
        '
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Text = "Registration Type (13th character)"
        Me.GroupBox7.Location = New System.Drawing.Point(10, 130)
        Me.GroupBox7.Size = New System.Drawing.Size(512, 132)
        Me.Grp_GSTIN.Controls.Add(Me.GroupBox7)
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.Location = New System.Drawing.Point(10, 20)
        Me.Chk_SelectAll.Size = New System.Drawing.Size(160, 20)
        Me.GroupBox7.Controls.Add(Me.Chk_SelectAll)
        '
        'Chk_Normal
        '
        Me.Chk_Normal.Name = "Chk_Normal"
        Me.Chk_Normal.Text = "Normal"
        Me.Chk_Normal.Location = New System.Drawing.Point(10, 44)
        Me.Chk_Normal.Size = New System.Drawing.Size(160, 20)
        Me.GroupBox7.Controls.Add(Me.Chk_Normal)
        '
        'Chk_InputServiceDistributor
        '
        Me.Chk_InputServiceDistributor.Name = "Chk_InputServiceDistributor"
        Me.Chk_InputServiceDistributor.Text = "Input Service Distributor"
        Me.Chk_InputServiceDistributor.Location = New System.Drawing.Point(10, 68)
        Me.Chk_InputServiceDistributor.Size = New System.Drawing.Size(165, 20)
        Me.GroupBox7.Controls.Add(Me.Chk_InputServiceDistributor)
        '
        'Chk_TaxDeductor
        '
        Me.Chk_TaxDeductor.Name = "Chk_TaxDeductor"
        Me.Chk_TaxDeductor.Text = "Tax Deductor"
        Me.Chk_TaxDeductor.Location = New System.Drawing.Point(10, 92)
        Me.Chk_TaxDeductor.Size = New System.Drawing.Size(160, 20)
        Me.GroupBox7.Controls.Add(Me.Chk_TaxDeductor)
        '
        'Chk_TaxCollector
        '
        Me.Chk_TaxCollector.Name = "Chk_TaxCollector"
        Me.Chk_TaxCollector.Text = "Tax Collector"
        Me.Chk_TaxCollector.Location = New System.Drawing.Point(180, 44)
        Me.Chk_TaxCollector.Size = New System.Drawing.Size(160, 20)
        Me.GroupBox7.Controls.Add(Me.Chk_TaxCollector)
        '
        'Chk_NonResidentForeigntaxpayers
        '
        Me.Chk_NonResidentForeigntaxpayers.Name = "Chk_NonResidentForeigntaxpayers"
        Me.Chk_NonResidentForeigntaxpayers.Text = "Non-Resident Foreign Taxpayer"
        Me.Chk_NonResidentForeigntaxpayers.Location = New System.Drawing.Point(180, 68)
        Me.Chk_NonResidentForeigntaxpayers.Size = New System.Drawing.Size(170, 20)
        Me.GroupBox7.Controls.Add(Me.Chk_NonResidentForeigntaxpayers)
        '
        'Chk_UnBodies
        '
        Me.Chk_UnBodies.Name = "Chk_UnBodies"
        Me.Chk_UnBodies.Text = "UN Bodies"
        Me.Chk_UnBodies.Location = New System.Drawing.Point(180, 92)
        Me.Chk_UnBodies.Size = New System.Drawing.Size(160, 20)
        Me.GroupBox7.Controls.Add(Me.Chk_UnBodies)
        '
        'Chk_OtherNotofiedPersons
        '
        Me.Chk_OtherNotofiedPersons.Name = "Chk_OtherNotofiedPersons"
        Me.Chk_OtherNotofiedPersons.Text = "Other Notified Persons"
        Me.Chk_OtherNotofiedPersons.Location = New System.Drawing.Point(355, 44)
        Me.Chk_OtherNotofiedPersons.Size = New System.Drawing.Size(150, 20)
        Me.GroupBox7.Controls.Add(Me.Chk_OtherNotofiedPersons)
        '
        'Chk_TaxReturnPreparer
        '
        Me.Chk_TaxReturnPreparer.Name = "Chk_TaxReturnPreparer"
        Me.Chk_TaxReturnPreparer.Text = "Tax Return Preparer"
        Me.Chk_TaxReturnPreparer.Location = New System.Drawing.Point(355, 68)
        Me.Chk_TaxReturnPreparer.Size = New System.Drawing.Size(150, 20)
        Me.GroupBox7.Controls.Add(Me.Chk_TaxReturnPreparer)
        '
        'Chk_TemporaryID
        '
        Me.Chk_TemporaryID.Name = "Chk_TemporaryID"
        Me.Chk_TemporaryID.Text = "Temporary ID"
        Me.Chk_TemporaryID.Location = New System.Drawing.Point(355, 92)
        Me.Chk_TemporaryID.Size = New System.Drawing.Size(150, 20)
        Me.GroupBox7.Controls.Add(Me.Chk_TemporaryID)
        '
        'Chk_ShowStateCode
        '
        Me.Chk_ShowStateCode.Name = "Chk_ShowStateCode"
        Me.Chk_ShowStateCode.Text = "Display Name of State"
        Me.Chk_ShowStateCode.Location = New System.Drawing.Point(10, 270)
        Me.Chk_ShowStateCode.Size = New System.Drawing.Size(160, 20)
        Me.Grp_GSTIN.Controls.Add(Me.Chk_ShowStateCode)
        '
        'Chk_IncludeAll
        '
        Me.Chk_IncludeAll.Name = "Chk_IncludeAll"
        Me.Chk_IncludeAll.Text = "Include All"
        Me.Chk_IncludeAll.Location = New System.Drawing.Point(180, 270)
        Me.Chk_IncludeAll.Size = New System.Drawing.Size(120, 20)
        Me.Grp_GSTIN.Controls.Add(Me.Chk_IncludeAll)
        '
        'Chk_AssessType
        '
        Me.Chk_AssessType.Name = "Chk_AssessType"
        Me.Chk_AssessType.Text = "Assessee Type"
        Me.Chk_AssessType.Location = New System.Drawing.Point(310, 270)
        Me.Chk_AssessType.Size = New System.Drawing.Size(120, 20)
        Me.Grp_GSTIN.Controls.Add(Me.Chk_AssessType)
        '
        'Grp_Aadhaar
        '
        Me.Grp_Aadhaar.Name = "Grp_Aadhaar"
        Me.Grp_Aadhaar.Text = "Aadhaar"
        Me.Grp_Aadhaar.Location = New System.Drawing.Point(6, 58)
        Me.Grp_Aadhaar.Size = New System.Drawing.Size(532, 300)
        Me.Grp_Aadhaar.Visible = False
        Me.Input.Controls.Add(Me.Grp_Aadhaar)
        '
        'Label24
        '
        Me.Label24.Name = "Label24"
        Me.Label24.Text = "Column"
        Me.Label24.Location = New System.Drawing.Point(10, 24)
        Me.Label24.Size = New System.Drawing.Size(90, 18)
        Me.Label24.AutoSize = False
        Me.Grp_Aadhaar.Controls.Add(Me.Label24)
        '
        'Cbo_Aadhaar
        '
        Me.Cbo_Aadhaar.Name = "Cbo_Aadhaar"
        Me.Cbo_Aadhaar.Location = New System.Drawing.Point(110, 21)
        Me.Cbo_Aadhaar.Size = New System.Drawing.Size(260, 21)
        Me.Cbo_Aadhaar.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Grp_Aadhaar.Controls.Add(Me.Cbo_Aadhaar)
        '
        'GroupBox3
        '
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Text = "Show"
        Me.GroupBox3.Location = New System.Drawing.Point(6, 362)
        Me.GroupBox3.Size = New System.Drawing.Size(250, 96)
        Me.Input.Controls.Add(Me.GroupBox3)
        '
        'Rb_ShowValidPatternOnly
        '
        Me.Rb_ShowValidPatternOnly.Name = "Rb_ShowValidPatternOnly"
        Me.Rb_ShowValidPatternOnly.Text = "Valid pattern only"
        Me.Rb_ShowValidPatternOnly.Location = New System.Drawing.Point(10, 20)
        Me.Rb_ShowValidPatternOnly.Size = New System.Drawing.Size(200, 20)
        Me.GroupBox3.Controls.Add(Me.Rb_ShowValidPatternOnly)
        '
        'Rb_ShowInvalidPatternOnly
        '
        Me.Rb_ShowInvalidPatternOnly.Name = "Rb_ShowInvalidPatternOnly"
        Me.Rb_ShowInvalidPatternOnly.Text = "Invalid pattern only"
        Me.Rb_ShowInvalidPatternOnly.Location = New System.Drawing.Point(10, 44)
        Me.Rb_ShowInvalidPatternOnly.Size = New System.Drawing.Size(200, 20)
        Me.GroupBox3.Controls.Add(Me.Rb_ShowInvalidPatternOnly)
        '
        'Rb_ShowBoth
        '
        Me.Rb_ShowBoth.Name = "Rb_ShowBoth"
        Me.Rb_ShowBoth.Text = "Both"
        Me.Rb_ShowBoth.Location = New System.Drawing.Point(10, 68)
        Me.Rb_ShowBoth.Size = New System.Drawing.Size(200, 20)
        Me.Rb_ShowBoth.Checked = True
        Me.GroupBox3.Controls.Add(Me.Rb_ShowBoth)
        '
        'Grp_ResultOption
        '
        Me.Grp_ResultOption.Name = "Grp_ResultOption"
        Me.Grp_ResultOption.Text = "Result in"
        Me.Grp_ResultOption.Location = New System.Drawing.Point(262, 362)
        Me.Grp_ResultOption.Size = New System.Drawing.Size(150, 70)
        Me.Input.Controls.Add(Me.Grp_ResultOption)
        '
        'Rb_ResultForm
        '
        Me.Rb_ResultForm.Name = "Rb_ResultForm"
        Me.Rb_ResultForm.Text = "Result Form"
        Me.Rb_ResultForm.Location = New System.Drawing.Point(10, 20)
        Me.Rb_ResultForm.Size = New System.Drawing.Size(130, 20)
        Me.Rb_ResultForm.Checked = True
        Me.Grp_ResultOption.Controls.Add(Me.Rb_ResultForm)
        '
        'Rb_ExcelSheet
        '
        Me.Rb_ExcelSheet.Name = "Rb_ExcelSheet"
        Me.Rb_ExcelSheet.Text = "Excel Sheet"
        Me.Rb_ExcelSheet.Location = New System.Drawing.Point(10, 42)
        Me.Rb_ExcelSheet.Size = New System.Drawing.Size(130, 20)
        Me.Grp_ResultOption.Controls.Add(Me.Rb_ExcelSheet)
        '
        'Btn_ViewPattern
        '
        Me.Btn_ViewPattern.Name = "Btn_ViewPattern"
        Me.Btn_ViewPattern.Text = "View Pattern"
        Me.Btn_ViewPattern.Location = New System.Drawing.Point(420, 368)
        Me.Btn_ViewPattern.Size = New System.Drawing.Size(110, 26)
        Me.Input.Controls.Add(Me.Btn_ViewPattern)
        '
        'Label23
        '
        Me.Label23.Name = "Label23"
        Me.Label23.Text = "Fields to display"
        Me.Label23.Location = New System.Drawing.Point(10, 12)
        Me.Label23.Size = New System.Drawing.Size(200, 18)
        Me.Label23.AutoSize = False
        Me.TabSelect.Controls.Add(Me.Label23)
        '
        'Chk_LstSelFldSelAll
        '
        Me.Chk_LstSelFldSelAll.Name = "Chk_LstSelFldSelAll"
        Me.Chk_LstSelFldSelAll.Text = "Select All"
        Me.Chk_LstSelFldSelAll.Location = New System.Drawing.Point(300, 10)
        Me.Chk_LstSelFldSelAll.Size = New System.Drawing.Size(120, 20)
        Me.TabSelect.Controls.Add(Me.Chk_LstSelFldSelAll)
        '
        'Lst_SelInputFld
        '
        Me.Lst_SelInputFld.Name = "Lst_SelInputFld"
        Me.Lst_SelInputFld.Location = New System.Drawing.Point(10, 34)
        Me.Lst_SelInputFld.Size = New System.Drawing.Size(524, 424)
        Me.Lst_SelInputFld.CheckOnClick = True
        Me.TabSelect.Controls.Add(Me.Lst_SelInputFld)
        '
        'GrpBoxAnalysisClassifyConditionRngedummy
        '
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Name = "GrpBoxAnalysisClassifyConditionRngedummy"
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Text = ""
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Location = New System.Drawing.Point(6, 6)
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Size = New System.Drawing.Size(532, 290)
        Me.TabCondition.Controls.Add(Me.GrpBoxAnalysisClassifyConditionRngedummy)
        '
        'GrpBoxRangeDummy
        '
        Me.GrpBoxRangeDummy.Name = "GrpBoxRangeDummy"
        Me.GrpBoxRangeDummy.Text = "Records"
        Me.GrpBoxRangeDummy.Location = New System.Drawing.Point(10, 16)
        Me.GrpBoxRangeDummy.Size = New System.Drawing.Size(512, 82)
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Controls.Add(Me.GrpBoxRangeDummy)
        '
        'OptAll
        '
        Me.OptAll.Name = "OptAll"
        Me.OptAll.Text = "All"
        Me.OptAll.Location = New System.Drawing.Point(10, 22)
        Me.OptAll.Size = New System.Drawing.Size(80, 20)
        Me.OptAll.Checked = True
        Me.GrpBoxRangeDummy.Controls.Add(Me.OptAll)
        '
        'OptRange
        '
        Me.OptRange.Name = "OptRange"
        Me.OptRange.Text = "Range"
        Me.OptRange.Location = New System.Drawing.Point(10, 48)
        Me.OptRange.Size = New System.Drawing.Size(80, 20)
        Me.GrpBoxRangeDummy.Controls.Add(Me.OptRange)
        '
        'lblFrom
        '
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Text = "From"
        Me.lblFrom.Location = New System.Drawing.Point(100, 50)
        Me.lblFrom.Size = New System.Drawing.Size(40, 18)
        Me.lblFrom.AutoSize = False
        Me.GrpBoxRangeDummy.Controls.Add(Me.lblFrom)
        '
        'txtFrom
        '
        Me.txtFrom.Name = "txtFrom"
        Me.txtFrom.Location = New System.Drawing.Point(142, 48)
        Me.txtFrom.Size = New System.Drawing.Size(80, 20)
        Me.GrpBoxRangeDummy.Controls.Add(Me.txtFrom)
        '
        'lblTo
        '
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Text = "To"
        Me.lblTo.Location = New System.Drawing.Point(232, 50)
        Me.lblTo.Size = New System.Drawing.Size(30, 18)
        Me.lblTo.AutoSize = False
        Me.GrpBoxRangeDummy.Controls.Add(Me.lblTo)
        '
        'txtTo
        '
        Me.txtTo.Name = "txtTo"
        Me.txtTo.Location = New System.Drawing.Point(264, 48)
        Me.txtTo.Size = New System.Drawing.Size(80, 20)
        Me.GrpBoxRangeDummy.Controls.Add(Me.txtTo)
        '
        'GrpBoxConditionDummy
        '
        Me.GrpBoxConditionDummy.Name = "GrpBoxConditionDummy"
        Me.GrpBoxConditionDummy.Text = "Condition"
        Me.GrpBoxConditionDummy.Location = New System.Drawing.Point(10, 104)
        Me.GrpBoxConditionDummy.Size = New System.Drawing.Size(512, 170)
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Controls.Add(Me.GrpBoxConditionDummy)
        '
        'lblEnterQuery
        '
        Me.lblEnterQuery.Name = "lblEnterQuery"
        Me.lblEnterQuery.Text = "Enter the condition"
        Me.lblEnterQuery.Location = New System.Drawing.Point(10, 20)
        Me.lblEnterQuery.Size = New System.Drawing.Size(200, 18)
        Me.lblEnterQuery.AutoSize = False
        Me.GrpBoxConditionDummy.Controls.Add(Me.lblEnterQuery)
        '
        'txtCondition
        '
        Me.txtCondition.Name = "txtCondition"
        Me.txtCondition.Text = ""
        Me.txtCondition.Location = New System.Drawing.Point(10, 40)
        Me.txtCondition.Size = New System.Drawing.Size(444, 120)
        Me.txtCondition.Multiline = True
        Me.GrpBoxConditionDummy.Controls.Add(Me.txtCondition)
        '
        'CmdFX
        '
        Me.CmdFX.Name = "CmdFX"
        Me.CmdFX.Text = "FX"
        Me.CmdFX.Location = New System.Drawing.Point(460, 40)
        Me.CmdFX.Size = New System.Drawing.Size(40, 24)
        Me.GrpBoxConditionDummy.Controls.Add(Me.CmdFX)
        '
        'Btn_Help
        '
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Text = "&Help"
        Me.Btn_Help.Location = New System.Drawing.Point(10, 512)
        Me.Btn_Help.Size = New System.Drawing.Size(74, 26)
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Text = "Quick Tip"
        Me.Btn_QuickTip.Location = New System.Drawing.Point(90, 512)
        Me.Btn_QuickTip.Size = New System.Drawing.Size(74, 26)
        '
        'Btn_Ok
        '
        Me.Btn_Ok.Name = "Btn_Ok"
        Me.Btn_Ok.Text = "O&K"
        Me.Btn_Ok.Location = New System.Drawing.Point(400, 512)
        Me.Btn_Ok.Size = New System.Drawing.Size(74, 26)
        '
        'Btn_Close
        '
        Me.Btn_Close.Name = "Btn_Close"
        Me.Btn_Close.Text = "&Close"
        Me.Btn_Close.Location = New System.Drawing.Point(480, 512)
        Me.Btn_Close.Size = New System.Drawing.Size(74, 26)
        '
        'Chk_Select
        '
        Me.Chk_Select.Name = "Chk_Select"
        Me.Chk_Select.Text = "Select All"
        Me.Chk_Select.Location = New System.Drawing.Point(0, 0)
        Me.Chk_Select.Size = New System.Drawing.Size(100, 20)
        '
        'Chk_C1
        '
        Me.Chk_C1.Name = "Chk_C1"
        Me.Chk_C1.Text = "C"
        Me.Chk_C1.Location = New System.Drawing.Point(0, 0)
        Me.Chk_C1.Size = New System.Drawing.Size(40, 20)
        '
        'Chk_P1
        '
        Me.Chk_P1.Name = "Chk_P1"
        Me.Chk_P1.Text = "P"
        Me.Chk_P1.Location = New System.Drawing.Point(0, 0)
        Me.Chk_P1.Size = New System.Drawing.Size(40, 20)
        '
        'Chk_H1
        '
        Me.Chk_H1.Name = "Chk_H1"
        Me.Chk_H1.Text = "H"
        Me.Chk_H1.Location = New System.Drawing.Point(0, 0)
        Me.Chk_H1.Size = New System.Drawing.Size(40, 20)
        '
        'Chk_F1
        '
        Me.Chk_F1.Name = "Chk_F1"
        Me.Chk_F1.Text = "F"
        Me.Chk_F1.Location = New System.Drawing.Point(0, 0)
        Me.Chk_F1.Size = New System.Drawing.Size(40, 20)
        '
        'Chk_A1
        '
        Me.Chk_A1.Name = "Chk_A1"
        Me.Chk_A1.Text = "A"
        Me.Chk_A1.Location = New System.Drawing.Point(0, 0)
        Me.Chk_A1.Size = New System.Drawing.Size(40, 20)
        '
        'Chk_T1
        '
        Me.Chk_T1.Name = "Chk_T1"
        Me.Chk_T1.Text = "T"
        Me.Chk_T1.Location = New System.Drawing.Point(0, 0)
        Me.Chk_T1.Size = New System.Drawing.Size(40, 20)
        '
        'Chk_B1
        '
        Me.Chk_B1.Name = "Chk_B1"
        Me.Chk_B1.Text = "B"
        Me.Chk_B1.Location = New System.Drawing.Point(0, 0)
        Me.Chk_B1.Size = New System.Drawing.Size(40, 20)
        '
        'Chk_L1
        '
        Me.Chk_L1.Name = "Chk_L1"
        Me.Chk_L1.Text = "L"
        Me.Chk_L1.Location = New System.Drawing.Point(0, 0)
        Me.Chk_L1.Size = New System.Drawing.Size(40, 20)
        '
        'Chk_J1
        '
        Me.Chk_J1.Name = "Chk_J1"
        Me.Chk_J1.Text = "J"
        Me.Chk_J1.Location = New System.Drawing.Point(0, 0)
        Me.Chk_J1.Size = New System.Drawing.Size(40, 20)
        '
        'Chk_G1
        '
        Me.Chk_G1.Name = "Chk_G1"
        Me.Chk_G1.Text = "G"
        Me.Chk_G1.Location = New System.Drawing.Point(0, 0)
        Me.Chk_G1.Size = New System.Drawing.Size(40, 20)
        '
        'Frm_PANValidation
        '
        Me.ClientSize = New System.Drawing.Size(560, 548)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Btn_Ok)
        Me.Controls.Add(Me.Btn_Close)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.CancelButton = Me.Btn_Close
        Me.Starting_Position.HeaderText = "Start Position"
        Me.Ending_Position.HeaderText = "End Position"
        Me.Value.HeaderText = "Value"
        Me.ValiType.HeaderText = "Type"
        Me.Name = "Frm_PANValidation"
        Me.Text = "Validate Patterns"
        CType(Me.Nud_OtherNoOFChar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Nud_OtherStartPos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Nud_OtherEndPos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Dgv_Others, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

End Class
