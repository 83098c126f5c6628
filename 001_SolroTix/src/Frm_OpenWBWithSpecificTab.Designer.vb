<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_OpenWBWithSpecificTab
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
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Txt_AutoOpenLocation = New System.Windows.Forms.TextBox()
        Me.Btn_BrowseAutoOpenLocation = New System.Windows.Forms.Button()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.buttonCancel = New System.Windows.Forms.Button()
        Me.buttonOK = New System.Windows.Forms.Button()
        Me.buttonHelp = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Rb_MultipleWorkbook = New System.Windows.Forms.RadioButton()
        Me.Rb_SingleWorkbook = New System.Windows.Forms.RadioButton()
        Me.Grp_SelectOption = New System.Windows.Forms.GroupBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Btn_NextWB = New System.Windows.Forms.Button()
        Me.Rb_MWB_SpecifiedSheet = New System.Windows.Forms.RadioButton()
        Me.Rb_MWB_FirstSheetAsDefault = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Cbo_SelectWorkbook = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Cbo_SelectedSheet = New System.Windows.Forms.ComboBox()
        Me.Grp_SingleWorkBook = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Cbo_SWorkBook = New System.Windows.Forms.ComboBox()
        Me.Cbo_Sing_Worksheet = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Rb_SWB_SpecifiedSheet = New System.Windows.Forms.RadioButton()
        Me.Rb_SWB_DefaultAsFirst = New System.Windows.Forms.RadioButton()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_AutoOpen = New SolroTix.MyDataGridViewResults.MyDataGridViewResults()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewCheckBoxColumn1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Grp_SelectOption.SuspendLayout()
        Me.Grp_SingleWorkBook.SuspendLayout()
        CType(Me.DGV_AutoOpen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Txt_AutoOpenLocation)
        Me.GroupBox1.Controls.Add(Me.Btn_BrowseAutoOpenLocation)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(501, 55)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Path :"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(7, 22)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(47, 13)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = "STEP 1:"
        '
        'Txt_AutoOpenLocation
        '
        Me.Txt_AutoOpenLocation.Location = New System.Drawing.Point(67, 22)
        Me.Txt_AutoOpenLocation.Name = "Txt_AutoOpenLocation"
        Me.Txt_AutoOpenLocation.Size = New System.Drawing.Size(341, 20)
        Me.Txt_AutoOpenLocation.TabIndex = 20
        '
        'Btn_BrowseAutoOpenLocation
        '
        Me.Btn_BrowseAutoOpenLocation.Location = New System.Drawing.Point(419, 21)
        Me.Btn_BrowseAutoOpenLocation.Name = "Btn_BrowseAutoOpenLocation"
        Me.Btn_BrowseAutoOpenLocation.Size = New System.Drawing.Size(75, 23)
        Me.Btn_BrowseAutoOpenLocation.TabIndex = 17
        Me.Btn_BrowseAutoOpenLocation.Text = "Browse"
        Me.Btn_BrowseAutoOpenLocation.UseVisualStyleBackColor = True
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(84, 444)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 25)
        Me.Btn_QuickTip.TabIndex = 45
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'buttonCancel
        '
        Me.buttonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.buttonCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonCancel.Location = New System.Drawing.Point(435, 444)
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Size = New System.Drawing.Size(73, 25)
        Me.buttonCancel.TabIndex = 44
        Me.buttonCancel.Text = "&Cancel"
        Me.buttonCancel.UseVisualStyleBackColor = True
        '
        'buttonOK
        '
        Me.buttonOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonOK.Location = New System.Drawing.Point(356, 444)
        Me.buttonOK.Name = "buttonOK"
        Me.buttonOK.Size = New System.Drawing.Size(73, 25)
        Me.buttonOK.TabIndex = 43
        Me.buttonOK.Text = "O&K"
        Me.buttonOK.UseVisualStyleBackColor = True
        '
        'buttonHelp
        '
        Me.buttonHelp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonHelp.Location = New System.Drawing.Point(5, 444)
        Me.buttonHelp.Name = "buttonHelp"
        Me.buttonHelp.Size = New System.Drawing.Size(73, 25)
        Me.buttonHelp.TabIndex = 42
        Me.buttonHelp.Text = "&Help"
        Me.buttonHelp.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Rb_MultipleWorkbook)
        Me.GroupBox2.Controls.Add(Me.Rb_SingleWorkbook)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 68)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(501, 40)
        Me.GroupBox2.TabIndex = 47
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Open Workbook :"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(64, 17)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 13)
        Me.Label5.TabIndex = 22
        Me.Label5.Text = "STEP 2:"
        '
        'Rb_MultipleWorkbook
        '
        Me.Rb_MultipleWorkbook.AutoSize = True
        Me.Rb_MultipleWorkbook.Location = New System.Drawing.Point(301, 14)
        Me.Rb_MultipleWorkbook.Name = "Rb_MultipleWorkbook"
        Me.Rb_MultipleWorkbook.Size = New System.Drawing.Size(61, 17)
        Me.Rb_MultipleWorkbook.TabIndex = 3
        Me.Rb_MultipleWorkbook.Text = "Multiple"
        Me.Rb_MultipleWorkbook.UseVisualStyleBackColor = True
        '
        'Rb_SingleWorkbook
        '
        Me.Rb_SingleWorkbook.AutoSize = True
        Me.Rb_SingleWorkbook.Checked = True
        Me.Rb_SingleWorkbook.Location = New System.Drawing.Point(142, 14)
        Me.Rb_SingleWorkbook.Name = "Rb_SingleWorkbook"
        Me.Rb_SingleWorkbook.Size = New System.Drawing.Size(54, 17)
        Me.Rb_SingleWorkbook.TabIndex = 2
        Me.Rb_SingleWorkbook.TabStop = True
        Me.Rb_SingleWorkbook.Text = "Single"
        Me.Rb_SingleWorkbook.UseVisualStyleBackColor = True
        '
        'Grp_SelectOption
        '
        Me.Grp_SelectOption.Controls.Add(Me.Label13)
        Me.Grp_SelectOption.Controls.Add(Me.Label12)
        Me.Grp_SelectOption.Controls.Add(Me.Label11)
        Me.Grp_SelectOption.Controls.Add(Me.Label10)
        Me.Grp_SelectOption.Controls.Add(Me.Btn_NextWB)
        Me.Grp_SelectOption.Controls.Add(Me.Rb_MWB_SpecifiedSheet)
        Me.Grp_SelectOption.Controls.Add(Me.Rb_MWB_FirstSheetAsDefault)
        Me.Grp_SelectOption.Controls.Add(Me.Label2)
        Me.Grp_SelectOption.Controls.Add(Me.Cbo_SelectWorkbook)
        Me.Grp_SelectOption.Controls.Add(Me.Label1)
        Me.Grp_SelectOption.Controls.Add(Me.Cbo_SelectedSheet)
        Me.Grp_SelectOption.Location = New System.Drawing.Point(6, 114)
        Me.Grp_SelectOption.Name = "Grp_SelectOption"
        Me.Grp_SelectOption.Size = New System.Drawing.Size(500, 105)
        Me.Grp_SelectOption.TabIndex = 48
        Me.Grp_SelectOption.TabStop = False
        Me.Grp_SelectOption.Text = "Multiple :"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ForeColor = System.Drawing.Color.Blue
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(416, 59)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(47, 13)
        Me.Label13.TabIndex = 26
        Me.Label13.Text = "STEP 6:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.Blue
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(64, 19)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(47, 13)
        Me.Label12.TabIndex = 25
        Me.Label12.Text = "STEP 3:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.Blue
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(6, 49)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(47, 13)
        Me.Label11.TabIndex = 24
        Me.Label11.Text = "STEP 4:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(6, 80)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(47, 13)
        Me.Label10.TabIndex = 23
        Me.Label10.Text = "STEP 5:"
        '
        'Btn_NextWB
        '
        Me.Btn_NextWB.Location = New System.Drawing.Point(405, 76)
        Me.Btn_NextWB.Name = "Btn_NextWB"
        Me.Btn_NextWB.Size = New System.Drawing.Size(70, 23)
        Me.Btn_NextWB.TabIndex = 4
        Me.Btn_NextWB.Text = "Add"
        Me.Btn_NextWB.UseVisualStyleBackColor = True
        '
        'Rb_MWB_SpecifiedSheet
        '
        Me.Rb_MWB_SpecifiedSheet.AutoSize = True
        Me.Rb_MWB_SpecifiedSheet.Location = New System.Drawing.Point(301, 17)
        Me.Rb_MWB_SpecifiedSheet.Name = "Rb_MWB_SpecifiedSheet"
        Me.Rb_MWB_SpecifiedSheet.Size = New System.Drawing.Size(98, 17)
        Me.Rb_MWB_SpecifiedSheet.TabIndex = 7
        Me.Rb_MWB_SpecifiedSheet.Text = "Specified sheet"
        Me.Rb_MWB_SpecifiedSheet.UseVisualStyleBackColor = True
        '
        'Rb_MWB_FirstSheetAsDefault
        '
        Me.Rb_MWB_FirstSheetAsDefault.AutoSize = True
        Me.Rb_MWB_FirstSheetAsDefault.Checked = True
        Me.Rb_MWB_FirstSheetAsDefault.Location = New System.Drawing.Point(142, 17)
        Me.Rb_MWB_FirstSheetAsDefault.Name = "Rb_MWB_FirstSheetAsDefault"
        Me.Rb_MWB_FirstSheetAsDefault.Size = New System.Drawing.Size(122, 17)
        Me.Rb_MWB_FirstSheetAsDefault.TabIndex = 6
        Me.Rb_MWB_FirstSheetAsDefault.TabStop = True
        Me.Rb_MWB_FirstSheetAsDefault.Text = "First sheet as default"
        Me.Rb_MWB_FirstSheetAsDefault.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(60, 80)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(78, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Default Sheet :"
        '
        'Cbo_SelectWorkbook
        '
        Me.Cbo_SelectWorkbook.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_SelectWorkbook.FormattingEnabled = True
        Me.Cbo_SelectWorkbook.Location = New System.Drawing.Point(153, 46)
        Me.Cbo_SelectWorkbook.Name = "Cbo_SelectWorkbook"
        Me.Cbo_SelectWorkbook.Size = New System.Drawing.Size(242, 21)
        Me.Cbo_SelectWorkbook.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(75, 49)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Workbook :"
        '
        'Cbo_SelectedSheet
        '
        Me.Cbo_SelectedSheet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_SelectedSheet.FormattingEnabled = True
        Me.Cbo_SelectedSheet.Location = New System.Drawing.Point(153, 77)
        Me.Cbo_SelectedSheet.Name = "Cbo_SelectedSheet"
        Me.Cbo_SelectedSheet.Size = New System.Drawing.Size(242, 21)
        Me.Cbo_SelectedSheet.TabIndex = 2
        '
        'Grp_SingleWorkBook
        '
        Me.Grp_SingleWorkBook.Controls.Add(Me.Label9)
        Me.Grp_SingleWorkBook.Controls.Add(Me.Label7)
        Me.Grp_SingleWorkBook.Controls.Add(Me.Label6)
        Me.Grp_SingleWorkBook.Controls.Add(Me.Cbo_SWorkBook)
        Me.Grp_SingleWorkBook.Controls.Add(Me.Cbo_Sing_Worksheet)
        Me.Grp_SingleWorkBook.Controls.Add(Me.Label3)
        Me.Grp_SingleWorkBook.Controls.Add(Me.Label4)
        Me.Grp_SingleWorkBook.Controls.Add(Me.Rb_SWB_SpecifiedSheet)
        Me.Grp_SingleWorkBook.Controls.Add(Me.Rb_SWB_DefaultAsFirst)
        Me.Grp_SingleWorkBook.Location = New System.Drawing.Point(6, 114)
        Me.Grp_SingleWorkBook.Name = "Grp_SingleWorkBook"
        Me.Grp_SingleWorkBook.Size = New System.Drawing.Size(500, 105)
        Me.Grp_SingleWorkBook.TabIndex = 49
        Me.Grp_SingleWorkBook.TabStop = False
        Me.Grp_SingleWorkBook.Text = "Single :"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(6, 80)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(47, 13)
        Me.Label9.TabIndex = 24
        Me.Label9.Text = "STEP 5:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(6, 49)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 13)
        Me.Label7.TabIndex = 23
        Me.Label7.Text = "STEP 4:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(64, 19)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 13)
        Me.Label6.TabIndex = 22
        Me.Label6.Text = "STEP 3:"
        '
        'Cbo_SWorkBook
        '
        Me.Cbo_SWorkBook.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_SWorkBook.FormattingEnabled = True
        Me.Cbo_SWorkBook.Location = New System.Drawing.Point(155, 46)
        Me.Cbo_SWorkBook.Name = "Cbo_SWorkBook"
        Me.Cbo_SWorkBook.Size = New System.Drawing.Size(242, 21)
        Me.Cbo_SWorkBook.TabIndex = 10
        '
        'Cbo_Sing_Worksheet
        '
        Me.Cbo_Sing_Worksheet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Sing_Worksheet.FormattingEnabled = True
        Me.Cbo_Sing_Worksheet.Location = New System.Drawing.Point(155, 77)
        Me.Cbo_Sing_Worksheet.Name = "Cbo_Sing_Worksheet"
        Me.Cbo_Sing_Worksheet.Size = New System.Drawing.Size(242, 21)
        Me.Cbo_Sing_Worksheet.TabIndex = 11
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(63, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(78, 13)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Default Sheet :"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(78, 49)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(63, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Workbook :"
        '
        'Rb_SWB_SpecifiedSheet
        '
        Me.Rb_SWB_SpecifiedSheet.AutoSize = True
        Me.Rb_SWB_SpecifiedSheet.Location = New System.Drawing.Point(301, 17)
        Me.Rb_SWB_SpecifiedSheet.Name = "Rb_SWB_SpecifiedSheet"
        Me.Rb_SWB_SpecifiedSheet.Size = New System.Drawing.Size(98, 17)
        Me.Rb_SWB_SpecifiedSheet.TabIndex = 5
        Me.Rb_SWB_SpecifiedSheet.Text = "Specified sheet"
        Me.Rb_SWB_SpecifiedSheet.UseVisualStyleBackColor = True
        '
        'Rb_SWB_DefaultAsFirst
        '
        Me.Rb_SWB_DefaultAsFirst.AutoSize = True
        Me.Rb_SWB_DefaultAsFirst.Checked = True
        Me.Rb_SWB_DefaultAsFirst.Location = New System.Drawing.Point(142, 17)
        Me.Rb_SWB_DefaultAsFirst.Name = "Rb_SWB_DefaultAsFirst"
        Me.Rb_SWB_DefaultAsFirst.Size = New System.Drawing.Size(122, 17)
        Me.Rb_SWB_DefaultAsFirst.TabIndex = 4
        Me.Rb_SWB_DefaultAsFirst.TabStop = True
        Me.Rb_SWB_DefaultAsFirst.Text = "First sheet as default"
        Me.Rb_SWB_DefaultAsFirst.UseVisualStyleBackColor = True
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Workbooks"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Location"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        '
        'DGV_AutoOpen
        '
        Me.DGV_AutoOpen.AllowUserToAddRows = False
        Me.DGV_AutoOpen.AllowUserToDeleteRows = False
        Me.DGV_AutoOpen.AllowUserToResizeColumns = False
        Me.DGV_AutoOpen.AllowUserToResizeRows = False
        Me.DGV_AutoOpen.AutoFilter = True
        Me.DGV_AutoOpen.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.DGV_AutoOpen.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.DGV_AutoOpen.BackgroundColor = System.Drawing.Color.White
        Me.DGV_AutoOpen.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV_AutoOpen.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_AutoOpen.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.DGV_AutoOpen.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGV_AutoOpen.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.DataGridViewCheckBoxColumn1})
        Me.DGV_AutoOpen.GridColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.DGV_AutoOpen.Location = New System.Drawing.Point(6, 227)
        Me.DGV_AutoOpen.Name = "DGV_AutoOpen"
        Me.DGV_AutoOpen.ReadOnly = True
        Me.DGV_AutoOpen.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DGV_AutoOpen.Size = New System.Drawing.Size(500, 213)
        Me.DGV_AutoOpen.TabIndex = 50
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Workbooks"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Width = 87
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "Location"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.Width = 73
        '
        'DataGridViewCheckBoxColumn1
        '
        Me.DataGridViewCheckBoxColumn1.HeaderText = "Open Status"
        Me.DataGridViewCheckBoxColumn1.Name = "DataGridViewCheckBoxColumn1"
        Me.DataGridViewCheckBoxColumn1.ReadOnly = True
        Me.DataGridViewCheckBoxColumn1.Width = 72
        '
        'Frm_OpenWBWithSpecificTab
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(514, 471)
        Me.Controls.Add(Me.DGV_AutoOpen)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.buttonCancel)
        Me.Controls.Add(Me.buttonOK)
        Me.Controls.Add(Me.buttonHelp)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Grp_SelectOption)
        Me.Controls.Add(Me.Grp_SingleWorkBook)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_OpenWBWithSpecificTab"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Open Workbook With Specific Tab"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Grp_SelectOption.ResumeLayout(False)
        Me.Grp_SelectOption.PerformLayout()
        Me.Grp_SingleWorkBook.ResumeLayout(False)
        Me.Grp_SingleWorkBook.PerformLayout()
        CType(Me.DGV_AutoOpen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Btn_BrowseAutoOpenLocation As System.Windows.Forms.Button
    Friend WithEvents Txt_AutoOpenLocation As System.Windows.Forms.TextBox
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents buttonCancel As System.Windows.Forms.Button
    Friend WithEvents buttonOK As System.Windows.Forms.Button
    Friend WithEvents buttonHelp As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Grp_SelectOption As System.Windows.Forms.GroupBox
    Friend WithEvents Cbo_SelectWorkbook As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Btn_NextWB As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Cbo_SelectedSheet As System.Windows.Forms.ComboBox
    Friend WithEvents Rb_MultipleWorkbook As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_SingleWorkbook As System.Windows.Forms.RadioButton
    Friend WithEvents Grp_SingleWorkBook As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_SWB_DefaultAsFirst As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_SWB_SpecifiedSheet As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Rb_MWB_SpecifiedSheet As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_MWB_FirstSheetAsDefault As System.Windows.Forms.RadioButton
    Friend WithEvents Cbo_SWorkBook As System.Windows.Forms.ComboBox
    Friend WithEvents Cbo_Sing_Worksheet As System.Windows.Forms.ComboBox
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_AutoOpen As MyDataGridViewResults.MyDataGridViewResults
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn1 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
End Class
