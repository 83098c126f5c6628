<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_BeneishMScore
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
        Me.tab_Input = New System.Windows.Forms.CustomTabControl()
        Me.Input = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chk_Both = New System.Windows.Forms.CheckBox()
        Me.chk_8Variable = New System.Windows.Forms.CheckBox()
        Me.chk_5Variable = New System.Windows.Forms.CheckBox()
        Me.buttonOK = New System.Windows.Forms.Button()
        Me.buttonCancel = New System.Windows.Forms.Button()
        Me.buttonHelp = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.btn_PasteFromClipboard = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txt_FirstValues = New System.Windows.Forms.TextBox()
        Me.txt_SecondValues = New System.Windows.Forms.TextBox()
        Me.btn_ImportValues = New System.Windows.Forms.Button()
        Me.txt_CurrentLiabilities_2 = New System.Windows.Forms.TextBox()
        Me.txt_NetIncome_2 = New System.Windows.Forms.TextBox()
        Me.txt_NetReceivables_2 = New System.Windows.Forms.TextBox()
        Me.txt_Year_2 = New System.Windows.Forms.TextBox()
        Me.txt_LongTermDebt_2 = New System.Windows.Forms.TextBox()
        Me.txt_CashFlow_2 = New System.Windows.Forms.TextBox()
        Me.txt_SGA_2 = New System.Windows.Forms.TextBox()
        Me.txt_TotalAssets_2 = New System.Windows.Forms.TextBox()
        Me.txt_Depreciation_2 = New System.Windows.Forms.TextBox()
        Me.txt_Property_2 = New System.Windows.Forms.TextBox()
        Me.txt_CurrentAssets_2 = New System.Windows.Forms.TextBox()
        Me.txt_CostOfGoods_2 = New System.Windows.Forms.TextBox()
        Me.txt_netSales_2 = New System.Windows.Forms.TextBox()
        Me.txt_CurrentLiabilities_1 = New System.Windows.Forms.TextBox()
        Me.txt_NetIncome_1 = New System.Windows.Forms.TextBox()
        Me.txt_NetReceivables_1 = New System.Windows.Forms.TextBox()
        Me.txt_year_1 = New System.Windows.Forms.TextBox()
        Me.txt_LongTermDebt_1 = New System.Windows.Forms.TextBox()
        Me.txt_CashFlow_1 = New System.Windows.Forms.TextBox()
        Me.txt_SGA_1 = New System.Windows.Forms.TextBox()
        Me.txt_TotalAssets_1 = New System.Windows.Forms.TextBox()
        Me.txt_Depreciation_1 = New System.Windows.Forms.TextBox()
        Me.txt_Property_1 = New System.Windows.Forms.TextBox()
        Me.txt_CurrentAssets_1 = New System.Windows.Forms.TextBox()
        Me.txt_CostOfgoods_1 = New System.Windows.Forms.TextBox()
        Me.txt_Netsales_1 = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lbl_SGA = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.tab_Input.SuspendLayout()
        Me.Input.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tab_Input
        '
        Me.tab_Input.Controls.Add(Me.Input)
        Me.tab_Input.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
        '
        '
        '
        Me.tab_Input.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.tab_Input.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.tab_Input.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.tab_Input.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.tab_Input.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.tab_Input.DisplayStyleProvider.FocusTrack = False
        Me.tab_Input.DisplayStyleProvider.HotTrack = True
        Me.tab_Input.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tab_Input.DisplayStyleProvider.Opacity = 1.0!
        Me.tab_Input.DisplayStyleProvider.Overlap = 16
        Me.tab_Input.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.tab_Input.DisplayStyleProvider.Radius = 16
        Me.tab_Input.DisplayStyleProvider.ShowTabCloser = False
        Me.tab_Input.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.tab_Input.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.tab_Input.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.tab_Input.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tab_Input.HotTrack = True
        Me.tab_Input.Location = New System.Drawing.Point(0, 0)
        Me.tab_Input.Name = "tab_Input"
        Me.tab_Input.SelectedIndex = 0
        Me.tab_Input.Size = New System.Drawing.Size(544, 564)
        Me.tab_Input.TabIndex = 10
        '
        'Input
        '
        Me.Input.AccessibleName = "tabCtrlTopLast"
        Me.Input.BackColor = System.Drawing.SystemColors.Control
        Me.Input.Controls.Add(Me.Btn_QuickTip)
        Me.Input.Controls.Add(Me.GroupBox2)
        Me.Input.Controls.Add(Me.buttonOK)
        Me.Input.Controls.Add(Me.buttonCancel)
        Me.Input.Controls.Add(Me.buttonHelp)
        Me.Input.Controls.Add(Me.GroupBox1)
        Me.Input.Location = New System.Drawing.Point(4, 27)
        Me.Input.Name = "Input"
        Me.Input.Padding = New System.Windows.Forms.Padding(3)
        Me.Input.Size = New System.Drawing.Size(536, 533)
        Me.Input.TabIndex = 0
        Me.Input.Text = "Input"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chk_Both)
        Me.GroupBox2.Controls.Add(Me.chk_8Variable)
        Me.GroupBox2.Controls.Add(Me.chk_5Variable)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 427)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(510, 65)
        Me.GroupBox2.TabIndex = 15
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Display Result :"
        '
        'chk_Both
        '
        Me.chk_Both.AutoSize = True
        Me.chk_Both.Checked = True
        Me.chk_Both.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_Both.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_Both.Location = New System.Drawing.Point(93, 40)
        Me.chk_Both.Name = "chk_Both"
        Me.chk_Both.Size = New System.Drawing.Size(51, 19)
        Me.chk_Both.TabIndex = 2
        Me.chk_Both.Text = "Both"
        Me.chk_Both.UseVisualStyleBackColor = True
        '
        'chk_8Variable
        '
        Me.chk_8Variable.AutoSize = True
        Me.chk_8Variable.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_8Variable.Location = New System.Drawing.Point(238, 19)
        Me.chk_8Variable.Name = "chk_8Variable"
        Me.chk_8Variable.Size = New System.Drawing.Size(119, 19)
        Me.chk_8Variable.TabIndex = 1
        Me.chk_8Variable.Text = "8 Variable model"
        Me.chk_8Variable.UseVisualStyleBackColor = True
        '
        'chk_5Variable
        '
        Me.chk_5Variable.AutoSize = True
        Me.chk_5Variable.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_5Variable.Location = New System.Drawing.Point(93, 19)
        Me.chk_5Variable.Name = "chk_5Variable"
        Me.chk_5Variable.Size = New System.Drawing.Size(119, 19)
        Me.chk_5Variable.TabIndex = 0
        Me.chk_5Variable.Text = "5 Variable model"
        Me.chk_5Variable.UseVisualStyleBackColor = True
        '
        'buttonOK
        '
        Me.buttonOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonOK.Location = New System.Drawing.Point(371, 496)
        Me.buttonOK.Name = "buttonOK"
        Me.buttonOK.Size = New System.Drawing.Size(62, 33)
        Me.buttonOK.TabIndex = 13
        Me.buttonOK.Text = "O&K"
        Me.buttonOK.UseVisualStyleBackColor = True
        '
        'buttonCancel
        '
        Me.buttonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.buttonCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonCancel.Location = New System.Drawing.Point(439, 496)
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Size = New System.Drawing.Size(62, 33)
        Me.buttonCancel.TabIndex = 14
        Me.buttonCancel.Text = "&Cancel"
        Me.buttonCancel.UseVisualStyleBackColor = True
        '
        'buttonHelp
        '
        Me.buttonHelp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonHelp.Location = New System.Drawing.Point(6, 494)
        Me.buttonHelp.Name = "buttonHelp"
        Me.buttonHelp.Size = New System.Drawing.Size(73, 33)
        Me.buttonHelp.TabIndex = 12
        Me.buttonHelp.Text = "Help"
        Me.buttonHelp.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.btn_PasteFromClipboard)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txt_FirstValues)
        Me.GroupBox1.Controls.Add(Me.txt_SecondValues)
        Me.GroupBox1.Controls.Add(Me.btn_ImportValues)
        Me.GroupBox1.Controls.Add(Me.txt_CurrentLiabilities_2)
        Me.GroupBox1.Controls.Add(Me.txt_NetIncome_2)
        Me.GroupBox1.Controls.Add(Me.txt_NetReceivables_2)
        Me.GroupBox1.Controls.Add(Me.txt_Year_2)
        Me.GroupBox1.Controls.Add(Me.txt_LongTermDebt_2)
        Me.GroupBox1.Controls.Add(Me.txt_CashFlow_2)
        Me.GroupBox1.Controls.Add(Me.txt_SGA_2)
        Me.GroupBox1.Controls.Add(Me.txt_TotalAssets_2)
        Me.GroupBox1.Controls.Add(Me.txt_Depreciation_2)
        Me.GroupBox1.Controls.Add(Me.txt_Property_2)
        Me.GroupBox1.Controls.Add(Me.txt_CurrentAssets_2)
        Me.GroupBox1.Controls.Add(Me.txt_CostOfGoods_2)
        Me.GroupBox1.Controls.Add(Me.txt_netSales_2)
        Me.GroupBox1.Controls.Add(Me.txt_CurrentLiabilities_1)
        Me.GroupBox1.Controls.Add(Me.txt_NetIncome_1)
        Me.GroupBox1.Controls.Add(Me.txt_NetReceivables_1)
        Me.GroupBox1.Controls.Add(Me.txt_year_1)
        Me.GroupBox1.Controls.Add(Me.txt_LongTermDebt_1)
        Me.GroupBox1.Controls.Add(Me.txt_CashFlow_1)
        Me.GroupBox1.Controls.Add(Me.txt_SGA_1)
        Me.GroupBox1.Controls.Add(Me.txt_TotalAssets_1)
        Me.GroupBox1.Controls.Add(Me.txt_Depreciation_1)
        Me.GroupBox1.Controls.Add(Me.txt_Property_1)
        Me.GroupBox1.Controls.Add(Me.txt_CurrentAssets_1)
        Me.GroupBox1.Controls.Add(Me.txt_CostOfgoods_1)
        Me.GroupBox1.Controls.Add(Me.txt_Netsales_1)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.lbl_SGA)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(530, 418)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Parameters :"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(315, 56)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(76, 13)
        Me.Label10.TabIndex = 53
        Me.Label10.Text = "(CUSTOMIZE)"
        '
        'btn_PasteFromClipboard
        '
        Me.btn_PasteFromClipboard.Location = New System.Drawing.Point(332, 17)
        Me.btn_PasteFromClipboard.Name = "btn_PasteFromClipboard"
        Me.btn_PasteFromClipboard.Size = New System.Drawing.Size(98, 23)
        Me.btn_PasteFromClipboard.TabIndex = 52
        Me.btn_PasteFromClipboard.Text = "Paste Values"
        Me.btn_PasteFromClipboard.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(179, 13)
        Me.Label2.TabIndex = 51
        Me.Label2.Text = "Input column names to import values"
        '
        'txt_FirstValues
        '
        Me.txt_FirstValues.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt_FirstValues.Location = New System.Drawing.Point(205, 19)
        Me.txt_FirstValues.MaxLength = 1
        Me.txt_FirstValues.Name = "txt_FirstValues"
        Me.txt_FirstValues.Size = New System.Drawing.Size(56, 20)
        Me.txt_FirstValues.TabIndex = 50
        '
        'txt_SecondValues
        '
        Me.txt_SecondValues.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt_SecondValues.Location = New System.Drawing.Point(271, 19)
        Me.txt_SecondValues.MaxLength = 1
        Me.txt_SecondValues.Name = "txt_SecondValues"
        Me.txt_SecondValues.Size = New System.Drawing.Size(55, 20)
        Me.txt_SecondValues.TabIndex = 49
        '
        'btn_ImportValues
        '
        Me.btn_ImportValues.Location = New System.Drawing.Point(435, 17)
        Me.btn_ImportValues.Name = "btn_ImportValues"
        Me.btn_ImportValues.Size = New System.Drawing.Size(90, 23)
        Me.btn_ImportValues.TabIndex = 48
        Me.btn_ImportValues.Text = "Import values"
        Me.btn_ImportValues.UseVisualStyleBackColor = True
        '
        'txt_CurrentLiabilities_2
        '
        Me.txt_CurrentLiabilities_2.Location = New System.Drawing.Point(354, 358)
        Me.txt_CurrentLiabilities_2.Name = "txt_CurrentLiabilities_2"
        Me.txt_CurrentLiabilities_2.Size = New System.Drawing.Size(135, 20)
        Me.txt_CurrentLiabilities_2.TabIndex = 47
        Me.txt_CurrentLiabilities_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_NetIncome_2
        '
        Me.txt_NetIncome_2.Location = New System.Drawing.Point(354, 306)
        Me.txt_NetIncome_2.Name = "txt_NetIncome_2"
        Me.txt_NetIncome_2.Size = New System.Drawing.Size(135, 20)
        Me.txt_NetIncome_2.TabIndex = 46
        Me.txt_NetIncome_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_NetReceivables_2
        '
        Me.txt_NetReceivables_2.Location = New System.Drawing.Point(354, 156)
        Me.txt_NetReceivables_2.Name = "txt_NetReceivables_2"
        Me.txt_NetReceivables_2.Size = New System.Drawing.Size(135, 20)
        Me.txt_NetReceivables_2.TabIndex = 45
        Me.txt_NetReceivables_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_Year_2
        '
        Me.txt_Year_2.Location = New System.Drawing.Point(354, 82)
        Me.txt_Year_2.MaxLength = 4
        Me.txt_Year_2.Name = "txt_Year_2"
        Me.txt_Year_2.Size = New System.Drawing.Size(135, 20)
        Me.txt_Year_2.TabIndex = 44
        Me.txt_Year_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_LongTermDebt_2
        '
        Me.txt_LongTermDebt_2.Location = New System.Drawing.Point(354, 383)
        Me.txt_LongTermDebt_2.Name = "txt_LongTermDebt_2"
        Me.txt_LongTermDebt_2.Size = New System.Drawing.Size(135, 20)
        Me.txt_LongTermDebt_2.TabIndex = 43
        Me.txt_LongTermDebt_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_CashFlow_2
        '
        Me.txt_CashFlow_2.Location = New System.Drawing.Point(354, 332)
        Me.txt_CashFlow_2.Name = "txt_CashFlow_2"
        Me.txt_CashFlow_2.Size = New System.Drawing.Size(135, 20)
        Me.txt_CashFlow_2.TabIndex = 42
        Me.txt_CashFlow_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_SGA_2
        '
        Me.txt_SGA_2.Location = New System.Drawing.Point(354, 280)
        Me.txt_SGA_2.Name = "txt_SGA_2"
        Me.txt_SGA_2.Size = New System.Drawing.Size(135, 20)
        Me.txt_SGA_2.TabIndex = 41
        Me.txt_SGA_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_TotalAssets_2
        '
        Me.txt_TotalAssets_2.Location = New System.Drawing.Point(354, 255)
        Me.txt_TotalAssets_2.Name = "txt_TotalAssets_2"
        Me.txt_TotalAssets_2.Size = New System.Drawing.Size(135, 20)
        Me.txt_TotalAssets_2.TabIndex = 40
        Me.txt_TotalAssets_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_Depreciation_2
        '
        Me.txt_Depreciation_2.Location = New System.Drawing.Point(354, 230)
        Me.txt_Depreciation_2.Name = "txt_Depreciation_2"
        Me.txt_Depreciation_2.Size = New System.Drawing.Size(135, 20)
        Me.txt_Depreciation_2.TabIndex = 39
        Me.txt_Depreciation_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_Property_2
        '
        Me.txt_Property_2.Location = New System.Drawing.Point(354, 205)
        Me.txt_Property_2.Name = "txt_Property_2"
        Me.txt_Property_2.Size = New System.Drawing.Size(135, 20)
        Me.txt_Property_2.TabIndex = 38
        Me.txt_Property_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_CurrentAssets_2
        '
        Me.txt_CurrentAssets_2.Location = New System.Drawing.Point(354, 180)
        Me.txt_CurrentAssets_2.Name = "txt_CurrentAssets_2"
        Me.txt_CurrentAssets_2.Size = New System.Drawing.Size(135, 20)
        Me.txt_CurrentAssets_2.TabIndex = 37
        Me.txt_CurrentAssets_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_CostOfGoods_2
        '
        Me.txt_CostOfGoods_2.Location = New System.Drawing.Point(354, 131)
        Me.txt_CostOfGoods_2.Name = "txt_CostOfGoods_2"
        Me.txt_CostOfGoods_2.Size = New System.Drawing.Size(135, 20)
        Me.txt_CostOfGoods_2.TabIndex = 36
        Me.txt_CostOfGoods_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_netSales_2
        '
        Me.txt_netSales_2.Location = New System.Drawing.Point(354, 107)
        Me.txt_netSales_2.Name = "txt_netSales_2"
        Me.txt_netSales_2.Size = New System.Drawing.Size(135, 20)
        Me.txt_netSales_2.TabIndex = 35
        Me.txt_netSales_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_CurrentLiabilities_1
        '
        Me.txt_CurrentLiabilities_1.Location = New System.Drawing.Point(213, 358)
        Me.txt_CurrentLiabilities_1.Name = "txt_CurrentLiabilities_1"
        Me.txt_CurrentLiabilities_1.Size = New System.Drawing.Size(135, 20)
        Me.txt_CurrentLiabilities_1.TabIndex = 33
        Me.txt_CurrentLiabilities_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_NetIncome_1
        '
        Me.txt_NetIncome_1.Location = New System.Drawing.Point(213, 306)
        Me.txt_NetIncome_1.Name = "txt_NetIncome_1"
        Me.txt_NetIncome_1.Size = New System.Drawing.Size(135, 20)
        Me.txt_NetIncome_1.TabIndex = 32
        Me.txt_NetIncome_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_NetReceivables_1
        '
        Me.txt_NetReceivables_1.Location = New System.Drawing.Point(213, 156)
        Me.txt_NetReceivables_1.Name = "txt_NetReceivables_1"
        Me.txt_NetReceivables_1.Size = New System.Drawing.Size(135, 20)
        Me.txt_NetReceivables_1.TabIndex = 31
        Me.txt_NetReceivables_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_year_1
        '
        Me.txt_year_1.Location = New System.Drawing.Point(213, 82)
        Me.txt_year_1.MaxLength = 4
        Me.txt_year_1.Name = "txt_year_1"
        Me.txt_year_1.Size = New System.Drawing.Size(135, 20)
        Me.txt_year_1.TabIndex = 30
        Me.txt_year_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_LongTermDebt_1
        '
        Me.txt_LongTermDebt_1.Location = New System.Drawing.Point(213, 383)
        Me.txt_LongTermDebt_1.Name = "txt_LongTermDebt_1"
        Me.txt_LongTermDebt_1.Size = New System.Drawing.Size(135, 20)
        Me.txt_LongTermDebt_1.TabIndex = 28
        Me.txt_LongTermDebt_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_CashFlow_1
        '
        Me.txt_CashFlow_1.Location = New System.Drawing.Point(213, 332)
        Me.txt_CashFlow_1.Name = "txt_CashFlow_1"
        Me.txt_CashFlow_1.Size = New System.Drawing.Size(135, 20)
        Me.txt_CashFlow_1.TabIndex = 27
        Me.txt_CashFlow_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_SGA_1
        '
        Me.txt_SGA_1.Location = New System.Drawing.Point(213, 280)
        Me.txt_SGA_1.Name = "txt_SGA_1"
        Me.txt_SGA_1.Size = New System.Drawing.Size(135, 20)
        Me.txt_SGA_1.TabIndex = 26
        Me.txt_SGA_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_TotalAssets_1
        '
        Me.txt_TotalAssets_1.Location = New System.Drawing.Point(213, 255)
        Me.txt_TotalAssets_1.Name = "txt_TotalAssets_1"
        Me.txt_TotalAssets_1.Size = New System.Drawing.Size(135, 20)
        Me.txt_TotalAssets_1.TabIndex = 25
        Me.txt_TotalAssets_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_Depreciation_1
        '
        Me.txt_Depreciation_1.Location = New System.Drawing.Point(213, 230)
        Me.txt_Depreciation_1.Name = "txt_Depreciation_1"
        Me.txt_Depreciation_1.Size = New System.Drawing.Size(135, 20)
        Me.txt_Depreciation_1.TabIndex = 24
        Me.txt_Depreciation_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_Property_1
        '
        Me.txt_Property_1.Location = New System.Drawing.Point(213, 205)
        Me.txt_Property_1.Name = "txt_Property_1"
        Me.txt_Property_1.Size = New System.Drawing.Size(135, 20)
        Me.txt_Property_1.TabIndex = 23
        Me.txt_Property_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_CurrentAssets_1
        '
        Me.txt_CurrentAssets_1.Location = New System.Drawing.Point(213, 180)
        Me.txt_CurrentAssets_1.Name = "txt_CurrentAssets_1"
        Me.txt_CurrentAssets_1.Size = New System.Drawing.Size(135, 20)
        Me.txt_CurrentAssets_1.TabIndex = 22
        Me.txt_CurrentAssets_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_CostOfgoods_1
        '
        Me.txt_CostOfgoods_1.Location = New System.Drawing.Point(213, 131)
        Me.txt_CostOfgoods_1.Name = "txt_CostOfgoods_1"
        Me.txt_CostOfgoods_1.Size = New System.Drawing.Size(135, 20)
        Me.txt_CostOfgoods_1.TabIndex = 21
        Me.txt_CostOfgoods_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_Netsales_1
        '
        Me.txt_Netsales_1.Location = New System.Drawing.Point(213, 107)
        Me.txt_Netsales_1.Name = "txt_Netsales_1"
        Me.txt_Netsales_1.Size = New System.Drawing.Size(135, 20)
        Me.txt_Netsales_1.TabIndex = 20
        Me.txt_Netsales_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(15, 384)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(93, 15)
        Me.Label14.TabIndex = 19
        Me.Label14.Text = "Long-term Debt"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(15, 333)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(155, 15)
        Me.Label13.TabIndex = 18
        Me.Label13.Text = "Cash Flow from Operations"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(15, 359)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(102, 15)
        Me.Label12.TabIndex = 17
        Me.Label12.Text = "Current Liabilities"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(15, 307)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(70, 15)
        Me.Label11.TabIndex = 16
        Me.Label11.Text = "Net Income"
        '
        'lbl_SGA
        '
        Me.lbl_SGA.AutoSize = True
        Me.lbl_SGA.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_SGA.Location = New System.Drawing.Point(15, 281)
        Me.lbl_SGA.Name = "lbl_SGA"
        Me.lbl_SGA.Size = New System.Drawing.Size(82, 15)
        Me.lbl_SGA.TabIndex = 15
        Me.lbl_SGA.Text = "SGA Expense"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(14, 256)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 15)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Total Assets"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(15, 231)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(77, 15)
        Me.Label9.TabIndex = 13
        Me.Label9.Text = "Depreciation"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(15, 206)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(173, 15)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Property, Plant and Equipment"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(15, 181)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(85, 15)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Current assets"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(15, 157)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(91, 15)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Net receivables"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(15, 132)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(81, 15)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Cost of goods"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(15, 108)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(58, 15)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Net sales"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(15, 83)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 15)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Year"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(85, 494)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 33)
        Me.Btn_QuickTip.TabIndex = 21
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_BeneishMScore
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(544, 564)
        Me.Controls.Add(Me.tab_Input)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "Frm_BeneishMScore"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Beneish M - Score"
        Me.tab_Input.ResumeLayout(False)
        Me.Input.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tab_Input As System.Windows.Forms.CustomTabControl
    Friend WithEvents Input As System.Windows.Forms.TabPage
    Friend WithEvents buttonOK As System.Windows.Forms.Button
    Friend WithEvents buttonCancel As System.Windows.Forms.Button
    Friend WithEvents buttonHelp As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txt_LongTermDebt_1 As System.Windows.Forms.TextBox
    Friend WithEvents txt_CashFlow_1 As System.Windows.Forms.TextBox
    Friend WithEvents txt_SGA_1 As System.Windows.Forms.TextBox
    Friend WithEvents txt_TotalAssets_1 As System.Windows.Forms.TextBox
    Friend WithEvents txt_Depreciation_1 As System.Windows.Forms.TextBox
    Friend WithEvents txt_Property_1 As System.Windows.Forms.TextBox
    Friend WithEvents txt_CurrentAssets_1 As System.Windows.Forms.TextBox
    Friend WithEvents txt_CostOfgoods_1 As System.Windows.Forms.TextBox
    Friend WithEvents txt_Netsales_1 As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lbl_SGA As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txt_CurrentLiabilities_1 As System.Windows.Forms.TextBox
    Friend WithEvents txt_NetIncome_1 As System.Windows.Forms.TextBox
    Friend WithEvents txt_NetReceivables_1 As System.Windows.Forms.TextBox
    Friend WithEvents txt_year_1 As System.Windows.Forms.TextBox
    Friend WithEvents txt_CurrentLiabilities_2 As System.Windows.Forms.TextBox
    Friend WithEvents txt_NetIncome_2 As System.Windows.Forms.TextBox
    Friend WithEvents txt_NetReceivables_2 As System.Windows.Forms.TextBox
    Friend WithEvents txt_Year_2 As System.Windows.Forms.TextBox
    Friend WithEvents txt_LongTermDebt_2 As System.Windows.Forms.TextBox
    Friend WithEvents txt_CashFlow_2 As System.Windows.Forms.TextBox
    Friend WithEvents txt_SGA_2 As System.Windows.Forms.TextBox
    Friend WithEvents txt_TotalAssets_2 As System.Windows.Forms.TextBox
    Friend WithEvents txt_Depreciation_2 As System.Windows.Forms.TextBox
    Friend WithEvents txt_Property_2 As System.Windows.Forms.TextBox
    Friend WithEvents txt_CurrentAssets_2 As System.Windows.Forms.TextBox
    Friend WithEvents txt_CostOfGoods_2 As System.Windows.Forms.TextBox
    Friend WithEvents txt_netSales_2 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chk_Both As System.Windows.Forms.CheckBox
    Friend WithEvents chk_8Variable As System.Windows.Forms.CheckBox
    Friend WithEvents chk_5Variable As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents btn_ImportValues As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txt_FirstValues As System.Windows.Forms.TextBox
    Friend WithEvents txt_SecondValues As System.Windows.Forms.TextBox
    Friend WithEvents btn_PasteFromClipboard As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
End Class
