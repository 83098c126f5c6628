<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Date_Validation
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Date_Validation))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.dtp_SingleShtPriTo = New System.Windows.Forms.DateTimePicker()
        Me.dtp_SingleShtPriFrom = New System.Windows.Forms.DateTimePicker()
        Me.cb_singleShtPriDateCol = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.dtp_SingleShtSecTo = New System.Windows.Forms.DateTimePicker()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.dtp_SingleShtSecFrom = New System.Windows.Forms.DateTimePicker()
        Me.cb_SingleShtSecDateCol = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.btn_Close = New System.Windows.Forms.Button()
        Me.btn_Validate = New System.Windows.Forms.Button()
        Me.btn_Help = New System.Windows.Forms.Button()
        Me.Tab_Main = New System.Windows.Forms.CustomTabControl()
        Me.Input = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.chk_WithinDate = New System.Windows.Forms.CheckBox()
        Me.chk_outliers = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.rb_MultipleSheets = New System.Windows.Forms.RadioButton()
        Me.rb_SingleSheet = New System.Windows.Forms.RadioButton()
        Me.Grp_SingleWorksht = New System.Windows.Forms.GroupBox()
        Me.grp_MultipleSheets = New System.Windows.Forms.GroupBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.cb_MulSht_SecSht = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.dtp_MulSht_To = New System.Windows.Forms.DateTimePicker()
        Me.dtp_MulSht_From = New System.Windows.Forms.DateTimePicker()
        Me.cb_MulSht_SecSht_DateCol = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.DateTimePicker3 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker4 = New System.Windows.Forms.DateTimePicker()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cb_MulSht_PrimarySht = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cb_MulSht_PriDateCol = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBy = New System.Windows.Forms.TabPage()
        Me.chk_SelectAllFields = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lstSelFldsToDisplay = New System.Windows.Forms.CheckedListBox()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Tab_Main.SuspendLayout()
        Me.Input.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.Grp_SingleWorksht.SuspendLayout()
        Me.grp_MultipleSheets.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBy.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.dtp_SingleShtPriTo)
        Me.GroupBox1.Controls.Add(Me.dtp_SingleShtPriFrom)
        Me.GroupBox1.Controls.Add(Me.cb_singleShtPriDateCol)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 10)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(359, 88)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Primary Field :"
        '
        'dtp_SingleShtPriTo
        '
        Me.dtp_SingleShtPriTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtp_SingleShtPriTo.Location = New System.Drawing.Point(224, 54)
        Me.dtp_SingleShtPriTo.Name = "dtp_SingleShtPriTo"
        Me.dtp_SingleShtPriTo.Size = New System.Drawing.Size(102, 20)
        Me.dtp_SingleShtPriTo.TabIndex = 10
        '
        'dtp_SingleShtPriFrom
        '
        Me.dtp_SingleShtPriFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtp_SingleShtPriFrom.Location = New System.Drawing.Point(64, 54)
        Me.dtp_SingleShtPriFrom.Name = "dtp_SingleShtPriFrom"
        Me.dtp_SingleShtPriFrom.Size = New System.Drawing.Size(102, 20)
        Me.dtp_SingleShtPriFrom.TabIndex = 9
        '
        'cb_singleShtPriDateCol
        '
        Me.cb_singleShtPriDateCol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_singleShtPriDateCol.FormattingEnabled = True
        Me.cb_singleShtPriDateCol.Location = New System.Drawing.Point(138, 19)
        Me.cb_singleShtPriDateCol.Name = "cb_singleShtPriDateCol"
        Me.cb_singleShtPriDateCol.Size = New System.Drawing.Size(188, 21)
        Me.cb_singleShtPriDateCol.TabIndex = 1
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(23, 57)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(36, 13)
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "From :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(25, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(107, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Select Date Column :"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(192, 57)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(26, 13)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "To :"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.dtp_SingleShtSecTo)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.dtp_SingleShtSecFrom)
        Me.GroupBox2.Controls.Add(Me.cb_SingleShtSecDateCol)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 104)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(359, 85)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Select Secondary Field :"
        '
        'dtp_SingleShtSecTo
        '
        Me.dtp_SingleShtSecTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtp_SingleShtSecTo.Location = New System.Drawing.Point(224, 55)
        Me.dtp_SingleShtSecTo.Name = "dtp_SingleShtSecTo"
        Me.dtp_SingleShtSecTo.Size = New System.Drawing.Size(102, 20)
        Me.dtp_SingleShtSecTo.TabIndex = 15
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(192, 58)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(26, 13)
        Me.Label14.TabIndex = 14
        Me.Label14.Text = "To :"
        '
        'dtp_SingleShtSecFrom
        '
        Me.dtp_SingleShtSecFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtp_SingleShtSecFrom.Location = New System.Drawing.Point(69, 55)
        Me.dtp_SingleShtSecFrom.Name = "dtp_SingleShtSecFrom"
        Me.dtp_SingleShtSecFrom.Size = New System.Drawing.Size(102, 20)
        Me.dtp_SingleShtSecFrom.TabIndex = 13
        '
        'cb_SingleShtSecDateCol
        '
        Me.cb_SingleShtSecDateCol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_SingleShtSecDateCol.FormattingEnabled = True
        Me.cb_SingleShtSecDateCol.Location = New System.Drawing.Point(143, 20)
        Me.cb_SingleShtSecDateCol.Name = "cb_SingleShtSecDateCol"
        Me.cb_SingleShtSecDateCol.Size = New System.Drawing.Size(188, 21)
        Me.cb_SingleShtSecDateCol.TabIndex = 11
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(28, 58)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(36, 13)
        Me.Label12.TabIndex = 12
        Me.Label12.Text = "From :"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(30, 23)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(107, 13)
        Me.Label13.TabIndex = 10
        Me.Label13.Text = "Select Date Column :"
        '
        'btn_Close
        '
        Me.btn_Close.Location = New System.Drawing.Point(312, 426)
        Me.btn_Close.Name = "btn_Close"
        Me.btn_Close.Size = New System.Drawing.Size(75, 31)
        Me.btn_Close.TabIndex = 2
        Me.btn_Close.Text = "Close"
        Me.btn_Close.UseVisualStyleBackColor = True
        '
        'btn_Validate
        '
        Me.btn_Validate.Location = New System.Drawing.Point(231, 426)
        Me.btn_Validate.Name = "btn_Validate"
        Me.btn_Validate.Size = New System.Drawing.Size(75, 31)
        Me.btn_Validate.TabIndex = 3
        Me.btn_Validate.Text = "Validate"
        Me.btn_Validate.UseVisualStyleBackColor = True
        '
        'btn_Help
        '
        Me.btn_Help.Location = New System.Drawing.Point(7, 426)
        Me.btn_Help.Name = "btn_Help"
        Me.btn_Help.Size = New System.Drawing.Size(75, 31)
        Me.btn_Help.TabIndex = 4
        Me.btn_Help.Text = "Help"
        Me.btn_Help.UseVisualStyleBackColor = True
        '
        'Tab_Main
        '
        Me.Tab_Main.Controls.Add(Me.Input)
        Me.Tab_Main.Controls.Add(Me.GroupBy)
        Me.Tab_Main.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
        '
        '
        '
        Me.Tab_Main.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.Tab_Main.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.Tab_Main.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.Tab_Main.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.Tab_Main.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.Tab_Main.DisplayStyleProvider.FocusTrack = False
        Me.Tab_Main.DisplayStyleProvider.HotTrack = True
        Me.Tab_Main.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Tab_Main.DisplayStyleProvider.Opacity = 1.0!
        Me.Tab_Main.DisplayStyleProvider.Overlap = 16
        Me.Tab_Main.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.Tab_Main.DisplayStyleProvider.Radius = 24
        Me.Tab_Main.DisplayStyleProvider.ShowTabCloser = False
        Me.Tab_Main.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.Tab_Main.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.Tab_Main.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.Tab_Main.HotTrack = True
        Me.Tab_Main.Location = New System.Drawing.Point(3, 2)
        Me.Tab_Main.Name = "Tab_Main"
        Me.Tab_Main.SelectedIndex = 0
        Me.Tab_Main.Size = New System.Drawing.Size(388, 422)
        Me.Tab_Main.TabIndex = 30
        '
        'Input
        '
        Me.Input.AccessibleName = "tabCtrlCompareInput"
        Me.Input.BackColor = System.Drawing.SystemColors.Control
        Me.Input.Controls.Add(Me.GroupBox3)
        Me.Input.Controls.Add(Me.GroupBox4)
        Me.Input.Controls.Add(Me.Grp_SingleWorksht)
        Me.Input.Controls.Add(Me.grp_MultipleSheets)
        Me.Input.Location = New System.Drawing.Point(4, 27)
        Me.Input.Name = "Input"
        Me.Input.Padding = New System.Windows.Forms.Padding(3)
        Me.Input.Size = New System.Drawing.Size(380, 391)
        Me.Input.TabIndex = 0
        Me.Input.Text = "Input"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chk_WithinDate)
        Me.GroupBox3.Controls.Add(Me.chk_outliers)
        Me.GroupBox3.Location = New System.Drawing.Point(3, 320)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(373, 64)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Validate Options :"
        '
        'chk_WithinDate
        '
        Me.chk_WithinDate.AutoSize = True
        Me.chk_WithinDate.Location = New System.Drawing.Point(217, 24)
        Me.chk_WithinDate.Name = "chk_WithinDate"
        Me.chk_WithinDate.Size = New System.Drawing.Size(106, 17)
        Me.chk_WithinDate.TabIndex = 1
        Me.chk_WithinDate.Text = "Within Date (NA)"
        Me.chk_WithinDate.UseVisualStyleBackColor = True
        '
        'chk_outliers
        '
        Me.chk_outliers.AutoSize = True
        Me.chk_outliers.Location = New System.Drawing.Point(25, 24)
        Me.chk_outliers.Name = "chk_outliers"
        Me.chk_outliers.Size = New System.Drawing.Size(152, 17)
        Me.chk_outliers.TabIndex = 0
        Me.chk_outliers.Text = "Outlier (Beyond the Period)"
        Me.chk_outliers.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.rb_MultipleSheets)
        Me.GroupBox4.Controls.Add(Me.rb_SingleSheet)
        Me.GroupBox4.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(373, 57)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        '
        'rb_MultipleSheets
        '
        Me.rb_MultipleSheets.AutoSize = True
        Me.rb_MultipleSheets.Location = New System.Drawing.Point(191, 24)
        Me.rb_MultipleSheets.Name = "rb_MultipleSheets"
        Me.rb_MultipleSheets.Size = New System.Drawing.Size(121, 17)
        Me.rb_MultipleSheets.TabIndex = 1
        Me.rb_MultipleSheets.TabStop = True
        Me.rb_MultipleSheets.Text = "Multiple Worksheets"
        Me.rb_MultipleSheets.UseVisualStyleBackColor = True
        '
        'rb_SingleSheet
        '
        Me.rb_SingleSheet.AutoSize = True
        Me.rb_SingleSheet.Checked = True
        Me.rb_SingleSheet.Location = New System.Drawing.Point(63, 24)
        Me.rb_SingleSheet.Name = "rb_SingleSheet"
        Me.rb_SingleSheet.Size = New System.Drawing.Size(109, 17)
        Me.rb_SingleSheet.TabIndex = 0
        Me.rb_SingleSheet.TabStop = True
        Me.rb_SingleSheet.Text = "Single Worksheet"
        Me.rb_SingleSheet.UseVisualStyleBackColor = True
        '
        'Grp_SingleWorksht
        '
        Me.Grp_SingleWorksht.Controls.Add(Me.GroupBox1)
        Me.Grp_SingleWorksht.Controls.Add(Me.GroupBox2)
        Me.Grp_SingleWorksht.Location = New System.Drawing.Point(3, 66)
        Me.Grp_SingleWorksht.Name = "Grp_SingleWorksht"
        Me.Grp_SingleWorksht.Size = New System.Drawing.Size(373, 250)
        Me.Grp_SingleWorksht.TabIndex = 0
        Me.Grp_SingleWorksht.TabStop = False
        '
        'grp_MultipleSheets
        '
        Me.grp_MultipleSheets.Controls.Add(Me.GroupBox7)
        Me.grp_MultipleSheets.Controls.Add(Me.GroupBox5)
        Me.grp_MultipleSheets.Location = New System.Drawing.Point(3, 65)
        Me.grp_MultipleSheets.Name = "grp_MultipleSheets"
        Me.grp_MultipleSheets.Size = New System.Drawing.Size(373, 250)
        Me.grp_MultipleSheets.TabIndex = 31
        Me.grp_MultipleSheets.TabStop = False
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.cb_MulSht_SecSht)
        Me.GroupBox7.Controls.Add(Me.Label10)
        Me.GroupBox7.Controls.Add(Me.dtp_MulSht_To)
        Me.GroupBox7.Controls.Add(Me.dtp_MulSht_From)
        Me.GroupBox7.Controls.Add(Me.cb_MulSht_SecSht_DateCol)
        Me.GroupBox7.Controls.Add(Me.Label5)
        Me.GroupBox7.Controls.Add(Me.Label11)
        Me.GroupBox7.Controls.Add(Me.Label7)
        Me.GroupBox7.Location = New System.Drawing.Point(6, 126)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(359, 119)
        Me.GroupBox7.TabIndex = 2
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Select Secondary Field :"
        '
        'cb_MulSht_SecSht
        '
        Me.cb_MulSht_SecSht.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_MulSht_SecSht.FormattingEnabled = True
        Me.cb_MulSht_SecSht.Location = New System.Drawing.Point(150, 22)
        Me.cb_MulSht_SecSht.Name = "cb_MulSht_SecSht"
        Me.cb_MulSht_SecSht.Size = New System.Drawing.Size(188, 21)
        Me.cb_MulSht_SecSht.TabIndex = 3
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(15, 25)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(128, 13)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "Select Secondary Sheet :"
        '
        'dtp_MulSht_To
        '
        Me.dtp_MulSht_To.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtp_MulSht_To.Location = New System.Drawing.Point(236, 84)
        Me.dtp_MulSht_To.Name = "dtp_MulSht_To"
        Me.dtp_MulSht_To.Size = New System.Drawing.Size(102, 20)
        Me.dtp_MulSht_To.TabIndex = 10
        '
        'dtp_MulSht_From
        '
        Me.dtp_MulSht_From.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtp_MulSht_From.Location = New System.Drawing.Point(76, 84)
        Me.dtp_MulSht_From.Name = "dtp_MulSht_From"
        Me.dtp_MulSht_From.Size = New System.Drawing.Size(102, 20)
        Me.dtp_MulSht_From.TabIndex = 9
        '
        'cb_MulSht_SecSht_DateCol
        '
        Me.cb_MulSht_SecSht_DateCol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_MulSht_SecSht_DateCol.FormattingEnabled = True
        Me.cb_MulSht_SecSht_DateCol.Location = New System.Drawing.Point(150, 52)
        Me.cb_MulSht_SecSht_DateCol.Name = "cb_MulSht_SecSht_DateCol"
        Me.cb_MulSht_SecSht_DateCol.Size = New System.Drawing.Size(188, 21)
        Me.cb_MulSht_SecSht_DateCol.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(35, 87)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(36, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "From :"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(36, 55)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(107, 13)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Select Date Column :"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(204, 87)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(26, 13)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "To :"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.DateTimePicker3)
        Me.GroupBox5.Controls.Add(Me.DateTimePicker4)
        Me.GroupBox5.Controls.Add(Me.Label15)
        Me.GroupBox5.Controls.Add(Me.Label16)
        Me.GroupBox5.Controls.Add(Me.cb_MulSht_PrimarySht)
        Me.GroupBox5.Controls.Add(Me.Label8)
        Me.GroupBox5.Controls.Add(Me.cb_MulSht_PriDateCol)
        Me.GroupBox5.Controls.Add(Me.Label4)
        Me.GroupBox5.Location = New System.Drawing.Point(6, 10)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(359, 114)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Select Primary Field :"
        '
        'DateTimePicker3
        '
        Me.DateTimePicker3.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker3.Location = New System.Drawing.Point(236, 82)
        Me.DateTimePicker3.Name = "DateTimePicker3"
        Me.DateTimePicker3.Size = New System.Drawing.Size(102, 20)
        Me.DateTimePicker3.TabIndex = 14
        '
        'DateTimePicker4
        '
        Me.DateTimePicker4.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker4.Location = New System.Drawing.Point(76, 82)
        Me.DateTimePicker4.Name = "DateTimePicker4"
        Me.DateTimePicker4.Size = New System.Drawing.Size(102, 20)
        Me.DateTimePicker4.TabIndex = 13
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(35, 85)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(36, 13)
        Me.Label15.TabIndex = 12
        Me.Label15.Text = "From :"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(204, 85)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(26, 13)
        Me.Label16.TabIndex = 11
        Me.Label16.Text = "To :"
        '
        'cb_MulSht_PrimarySht
        '
        Me.cb_MulSht_PrimarySht.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_MulSht_PrimarySht.FormattingEnabled = True
        Me.cb_MulSht_PrimarySht.Location = New System.Drawing.Point(151, 21)
        Me.cb_MulSht_PrimarySht.Name = "cb_MulSht_PrimarySht"
        Me.cb_MulSht_PrimarySht.Size = New System.Drawing.Size(188, 21)
        Me.cb_MulSht_PrimarySht.TabIndex = 3
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(34, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(111, 13)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Select Primary Sheet :"
        '
        'cb_MulSht_PriDateCol
        '
        Me.cb_MulSht_PriDateCol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_MulSht_PriDateCol.FormattingEnabled = True
        Me.cb_MulSht_PriDateCol.Location = New System.Drawing.Point(151, 51)
        Me.cb_MulSht_PriDateCol.Name = "cb_MulSht_PriDateCol"
        Me.cb_MulSht_PriDateCol.Size = New System.Drawing.Size(188, 21)
        Me.cb_MulSht_PriDateCol.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(38, 54)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(107, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Select Date Column :"
        '
        'GroupBy
        '
        Me.GroupBy.Controls.Add(Me.chk_SelectAllFields)
        Me.GroupBy.Controls.Add(Me.Label3)
        Me.GroupBy.Controls.Add(Me.Label2)
        Me.GroupBy.Controls.Add(Me.lstSelFldsToDisplay)
        Me.GroupBy.Location = New System.Drawing.Point(4, 27)
        Me.GroupBy.Name = "GroupBy"
        Me.GroupBy.Size = New System.Drawing.Size(380, 391)
        Me.GroupBy.TabIndex = 2
        Me.GroupBy.Text = "Select Fields"
        Me.GroupBy.UseVisualStyleBackColor = True
        '
        'chk_SelectAllFields
        '
        Me.chk_SelectAllFields.AutoSize = True
        Me.chk_SelectAllFields.Location = New System.Drawing.Point(53, 296)
        Me.chk_SelectAllFields.Name = "chk_SelectAllFields"
        Me.chk_SelectAllFields.Size = New System.Drawing.Size(70, 17)
        Me.chk_SelectAllFields.TabIndex = 42
        Me.chk_SelectAllFields.Text = "Select All"
        Me.chk_SelectAllFields.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(52, 39)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(73, 13)
        Me.Label3.TabIndex = 41
        Me.Label3.Text = "Select Fields :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(91, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(0, 13)
        Me.Label2.TabIndex = 40
        '
        'lstSelFldsToDisplay
        '
        Me.lstSelFldsToDisplay.CausesValidation = False
        Me.lstSelFldsToDisplay.CheckOnClick = True
        Me.lstSelFldsToDisplay.FormattingEnabled = True
        Me.lstSelFldsToDisplay.Location = New System.Drawing.Point(53, 61)
        Me.lstSelFldsToDisplay.Name = "lstSelFldsToDisplay"
        Me.lstSelFldsToDisplay.Size = New System.Drawing.Size(287, 229)
        Me.lstSelFldsToDisplay.TabIndex = 39
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Frm_Date_Validation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(393, 460)
        Me.Controls.Add(Me.Tab_Main)
        Me.Controls.Add(Me.btn_Help)
        Me.Controls.Add(Me.btn_Validate)
        Me.Controls.Add(Me.btn_Close)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_Date_Validation"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Date Validation"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Tab_Main.ResumeLayout(False)
        Me.Input.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.Grp_SingleWorksht.ResumeLayout(False)
        Me.grp_MultipleSheets.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBy.ResumeLayout(False)
        Me.GroupBy.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents dtp_SingleShtPriTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtp_SingleShtPriFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btn_Close As System.Windows.Forms.Button
    Friend WithEvents btn_Validate As System.Windows.Forms.Button
    Friend WithEvents btn_Help As System.Windows.Forms.Button
    Friend WithEvents cb_singleShtPriDateCol As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Tab_Main As System.Windows.Forms.CustomTabControl
    Friend WithEvents Input As System.Windows.Forms.TabPage
    Friend WithEvents Grp_SingleWorksht As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBy As System.Windows.Forms.TabPage
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lstSelFldsToDisplay As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents rb_MultipleSheets As System.Windows.Forms.RadioButton
    Friend WithEvents rb_SingleSheet As System.Windows.Forms.RadioButton
    Friend WithEvents chk_SelectAllFields As System.Windows.Forms.CheckBox
    Friend WithEvents grp_MultipleSheets As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents cb_MulSht_PrimarySht As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cb_MulSht_PriDateCol As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dtp_MulSht_To As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtp_MulSht_From As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents cb_MulSht_SecSht As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cb_MulSht_SecSht_DateCol As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents dtp_SingleShtSecTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents dtp_SingleShtSecFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents cb_SingleShtSecDateCol As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker3 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker4 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chk_WithinDate As System.Windows.Forms.CheckBox
    Friend WithEvents chk_outliers As System.Windows.Forms.CheckBox
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
End Class
