<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Validate_DataExistence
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Validate_DataExistence))
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Tab_Main = New System.Windows.Forms.CustomTabControl()
        Me.Input = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btn_Browse = New System.Windows.Forms.Button()
        Me.txt_FilePath = New System.Windows.Forms.TextBox()
        Me.rb_MultipleWorkbook = New System.Windows.Forms.RadioButton()
        Me.rb_Singleworkbook = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rb_InBoth = New System.Windows.Forms.RadioButton()
        Me.rb_InPrimary = New System.Windows.Forms.RadioButton()
        Me.rb_InSecondary = New System.Windows.Forms.RadioButton()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.rb_Multipleworksheet = New System.Windows.Forms.RadioButton()
        Me.cboSecondarySheet = New System.Windows.Forms.ComboBox()
        Me.rb_singleWorksheet = New System.Windows.Forms.RadioButton()
        Me.cboPrimarySheet = New System.Windows.Forms.ComboBox()
        Me.lblSecondaryFields = New System.Windows.Forms.Label()
        Me.lblPrimaryFile = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chk_IncludeBlanks = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cb_SecondaryColumn = New System.Windows.Forms.ComboBox()
        Me.cb_PrimaryColumn = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.chk_SelectAllFields = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lstSelFldsToDisplay = New System.Windows.Forms.CheckedListBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Tab_Main.SuspendLayout()
        Me.Input.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Btn_Cancel.Location = New System.Drawing.Point(362, 456)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 32)
        Me.Btn_Cancel.TabIndex = 34
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(3, 456)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(75, 32)
        Me.Btn_Help.TabIndex = 35
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_OK
        '
        Me.Btn_OK.Location = New System.Drawing.Point(283, 456)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(75, 32)
        Me.Btn_OK.TabIndex = 33
        Me.Btn_OK.Text = "Validate"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'Tab_Main
        '
        Me.Tab_Main.Controls.Add(Me.Input)
        Me.Tab_Main.Controls.Add(Me.TabPage2)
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
        Me.Tab_Main.Location = New System.Drawing.Point(3, 3)
        Me.Tab_Main.Name = "Tab_Main"
        Me.Tab_Main.SelectedIndex = 0
        Me.Tab_Main.Size = New System.Drawing.Size(438, 447)
        Me.Tab_Main.TabIndex = 36
        '
        'Input
        '
        Me.Input.AccessibleName = "tabCtrlCompareInput"
        Me.Input.BackColor = System.Drawing.SystemColors.Control
        Me.Input.Controls.Add(Me.GroupBox3)
        Me.Input.Controls.Add(Me.GroupBox2)
        Me.Input.Controls.Add(Me.GroupBox4)
        Me.Input.Controls.Add(Me.GroupBox1)
        Me.Input.Location = New System.Drawing.Point(4, 27)
        Me.Input.Name = "Input"
        Me.Input.Padding = New System.Windows.Forms.Padding(3)
        Me.Input.Size = New System.Drawing.Size(430, 416)
        Me.Input.TabIndex = 0
        Me.Input.Text = "Input"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.btn_Browse)
        Me.GroupBox3.Controls.Add(Me.txt_FilePath)
        Me.GroupBox3.Controls.Add(Me.rb_MultipleWorkbook)
        Me.GroupBox3.Controls.Add(Me.rb_Singleworkbook)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 5)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(421, 79)
        Me.GroupBox3.TabIndex = 37
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Select Workbook(s) :"
        '
        'btn_Browse
        '
        Me.btn_Browse.Location = New System.Drawing.Point(339, 49)
        Me.btn_Browse.Name = "btn_Browse"
        Me.btn_Browse.Size = New System.Drawing.Size(75, 23)
        Me.btn_Browse.TabIndex = 3
        Me.btn_Browse.Text = "Browse"
        Me.btn_Browse.UseVisualStyleBackColor = True
        '
        'txt_FilePath
        '
        Me.txt_FilePath.Location = New System.Drawing.Point(88, 49)
        Me.txt_FilePath.Name = "txt_FilePath"
        Me.txt_FilePath.ReadOnly = True
        Me.txt_FilePath.Size = New System.Drawing.Size(245, 20)
        Me.txt_FilePath.TabIndex = 2
        '
        'rb_MultipleWorkbook
        '
        Me.rb_MultipleWorkbook.AutoSize = True
        Me.rb_MultipleWorkbook.Location = New System.Drawing.Point(248, 24)
        Me.rb_MultipleWorkbook.Name = "rb_MultipleWorkbook"
        Me.rb_MultipleWorkbook.Size = New System.Drawing.Size(47, 17)
        Me.rb_MultipleWorkbook.TabIndex = 1
        Me.rb_MultipleWorkbook.TabStop = True
        Me.rb_MultipleWorkbook.Text = "New"
        Me.rb_MultipleWorkbook.UseVisualStyleBackColor = True
        '
        'rb_Singleworkbook
        '
        Me.rb_Singleworkbook.AutoSize = True
        Me.rb_Singleworkbook.Checked = True
        Me.rb_Singleworkbook.Location = New System.Drawing.Point(78, 24)
        Me.rb_Singleworkbook.Name = "rb_Singleworkbook"
        Me.rb_Singleworkbook.Size = New System.Drawing.Size(55, 17)
        Me.rb_Singleworkbook.TabIndex = 0
        Me.rb_Singleworkbook.TabStop = True
        Me.rb_Singleworkbook.Text = "Active"
        Me.rb_Singleworkbook.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rb_InBoth)
        Me.GroupBox2.Controls.Add(Me.rb_InPrimary)
        Me.GroupBox2.Controls.Add(Me.rb_InSecondary)
        Me.GroupBox2.Location = New System.Drawing.Point(1, 338)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(424, 73)
        Me.GroupBox2.TabIndex = 36
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Result Options :"
        '
        'rb_InBoth
        '
        Me.rb_InBoth.AutoSize = True
        Me.rb_InBoth.Location = New System.Drawing.Point(8, 51)
        Me.rb_InBoth.Name = "rb_InBoth"
        Me.rb_InBoth.Size = New System.Drawing.Size(138, 17)
        Me.rb_InBoth.TabIndex = 36
        Me.rb_InBoth.Text = "Available in both Tables"
        Me.rb_InBoth.UseVisualStyleBackColor = True
        '
        'rb_InPrimary
        '
        Me.rb_InPrimary.AutoSize = True
        Me.rb_InPrimary.Checked = True
        Me.rb_InPrimary.Location = New System.Drawing.Point(8, 23)
        Me.rb_InPrimary.Name = "rb_InPrimary"
        Me.rb_InPrimary.Size = New System.Drawing.Size(199, 17)
        Me.rb_InPrimary.TabIndex = 34
        Me.rb_InPrimary.TabStop = True
        Me.rb_InPrimary.Text = "Available in Primary not in Secondary"
        Me.rb_InPrimary.UseVisualStyleBackColor = True
        '
        'rb_InSecondary
        '
        Me.rb_InSecondary.AutoSize = True
        Me.rb_InSecondary.Location = New System.Drawing.Point(219, 23)
        Me.rb_InSecondary.Name = "rb_InSecondary"
        Me.rb_InSecondary.Size = New System.Drawing.Size(199, 17)
        Me.rb_InSecondary.TabIndex = 35
        Me.rb_InSecondary.Text = "Available in Secondary not in Primary"
        Me.rb_InSecondary.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.rb_Multipleworksheet)
        Me.GroupBox4.Controls.Add(Me.cboSecondarySheet)
        Me.GroupBox4.Controls.Add(Me.rb_singleWorksheet)
        Me.GroupBox4.Controls.Add(Me.cboPrimarySheet)
        Me.GroupBox4.Controls.Add(Me.lblSecondaryFields)
        Me.GroupBox4.Controls.Add(Me.lblPrimaryFile)
        Me.GroupBox4.Location = New System.Drawing.Point(6, 87)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(421, 125)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Select Worksheet(s) :"
        '
        'rb_Multipleworksheet
        '
        Me.rb_Multipleworksheet.AutoSize = True
        Me.rb_Multipleworksheet.Location = New System.Drawing.Point(248, 24)
        Me.rb_Multipleworksheet.Name = "rb_Multipleworksheet"
        Me.rb_Multipleworksheet.Size = New System.Drawing.Size(61, 17)
        Me.rb_Multipleworksheet.TabIndex = 1
        Me.rb_Multipleworksheet.TabStop = True
        Me.rb_Multipleworksheet.Text = "Multiple"
        Me.rb_Multipleworksheet.UseVisualStyleBackColor = True
        '
        'cboSecondarySheet
        '
        Me.cboSecondarySheet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSecondarySheet.FormattingEnabled = True
        Me.cboSecondarySheet.Location = New System.Drawing.Point(144, 88)
        Me.cboSecondarySheet.Name = "cboSecondarySheet"
        Me.cboSecondarySheet.Size = New System.Drawing.Size(189, 21)
        Me.cboSecondarySheet.TabIndex = 12
        '
        'rb_singleWorksheet
        '
        Me.rb_singleWorksheet.AutoSize = True
        Me.rb_singleWorksheet.Checked = True
        Me.rb_singleWorksheet.Location = New System.Drawing.Point(78, 24)
        Me.rb_singleWorksheet.Name = "rb_singleWorksheet"
        Me.rb_singleWorksheet.Size = New System.Drawing.Size(54, 17)
        Me.rb_singleWorksheet.TabIndex = 0
        Me.rb_singleWorksheet.TabStop = True
        Me.rb_singleWorksheet.Text = "Single"
        Me.rb_singleWorksheet.UseVisualStyleBackColor = True
        '
        'cboPrimarySheet
        '
        Me.cboPrimarySheet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPrimarySheet.FormattingEnabled = True
        Me.cboPrimarySheet.Location = New System.Drawing.Point(145, 56)
        Me.cboPrimarySheet.Name = "cboPrimarySheet"
        Me.cboPrimarySheet.Size = New System.Drawing.Size(188, 21)
        Me.cboPrimarySheet.TabIndex = 11
        '
        'lblSecondaryFields
        '
        Me.lblSecondaryFields.AutoSize = True
        Me.lblSecondaryFields.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSecondaryFields.Location = New System.Drawing.Point(65, 91)
        Me.lblSecondaryFields.Name = "lblSecondaryFields"
        Me.lblSecondaryFields.Size = New System.Drawing.Size(64, 13)
        Me.lblSecondaryFields.TabIndex = 18
        Me.lblSecondaryFields.Text = "Secondary :"
        '
        'lblPrimaryFile
        '
        Me.lblPrimaryFile.AutoSize = True
        Me.lblPrimaryFile.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPrimaryFile.Location = New System.Drawing.Point(82, 59)
        Me.lblPrimaryFile.Name = "lblPrimaryFile"
        Me.lblPrimaryFile.Size = New System.Drawing.Size(47, 13)
        Me.lblPrimaryFile.TabIndex = 10
        Me.lblPrimaryFile.Text = "Primary :"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chk_IncludeBlanks)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.cb_SecondaryColumn)
        Me.GroupBox1.Controls.Add(Me.cb_PrimaryColumn)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 218)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(424, 117)
        Me.GroupBox1.TabIndex = 33
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Column(s) :"
        '
        'chk_IncludeBlanks
        '
        Me.chk_IncludeBlanks.AutoSize = True
        Me.chk_IncludeBlanks.Location = New System.Drawing.Point(321, 97)
        Me.chk_IncludeBlanks.Name = "chk_IncludeBlanks"
        Me.chk_IncludeBlanks.Size = New System.Drawing.Size(96, 17)
        Me.chk_IncludeBlanks.TabIndex = 19
        Me.chk_IncludeBlanks.Text = "Include Blanks"
        Me.chk_IncludeBlanks.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(69, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 13)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "Secondary :"
        '
        'cb_SecondaryColumn
        '
        Me.cb_SecondaryColumn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_SecondaryColumn.FormattingEnabled = True
        Me.cb_SecondaryColumn.Location = New System.Drawing.Point(147, 57)
        Me.cb_SecondaryColumn.Name = "cb_SecondaryColumn"
        Me.cb_SecondaryColumn.Size = New System.Drawing.Size(189, 21)
        Me.cb_SecondaryColumn.TabIndex = 12
        '
        'cb_PrimaryColumn
        '
        Me.cb_PrimaryColumn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_PrimaryColumn.FormattingEnabled = True
        Me.cb_PrimaryColumn.Location = New System.Drawing.Point(148, 19)
        Me.cb_PrimaryColumn.Name = "cb_PrimaryColumn"
        Me.cb_PrimaryColumn.Size = New System.Drawing.Size(188, 21)
        Me.cb_PrimaryColumn.TabIndex = 11
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(86, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Primary :"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.chk_SelectAllFields)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.lstSelFldsToDisplay)
        Me.TabPage2.Location = New System.Drawing.Point(4, 27)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(430, 416)
        Me.TabPage2.TabIndex = 2
        Me.TabPage2.Text = "Select Fields"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'chk_SelectAllFields
        '
        Me.chk_SelectAllFields.AutoSize = True
        Me.chk_SelectAllFields.Location = New System.Drawing.Point(64, 291)
        Me.chk_SelectAllFields.Name = "chk_SelectAllFields"
        Me.chk_SelectAllFields.Size = New System.Drawing.Size(70, 17)
        Me.chk_SelectAllFields.TabIndex = 51
        Me.chk_SelectAllFields.Text = "Select All"
        Me.chk_SelectAllFields.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(63, 34)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(73, 13)
        Me.Label4.TabIndex = 50
        Me.Label4.Text = "Select Fields :"
        '
        'lstSelFldsToDisplay
        '
        Me.lstSelFldsToDisplay.CausesValidation = False
        Me.lstSelFldsToDisplay.CheckOnClick = True
        Me.lstSelFldsToDisplay.FormattingEnabled = True
        Me.lstSelFldsToDisplay.Location = New System.Drawing.Point(64, 56)
        Me.lstSelFldsToDisplay.Name = "lstSelFldsToDisplay"
        Me.lstSelFldsToDisplay.Size = New System.Drawing.Size(287, 229)
        Me.lstSelFldsToDisplay.TabIndex = 49
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Frm_Validate_DataExistence
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(442, 492)
        Me.Controls.Add(Me.Tab_Main)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.Btn_OK)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_Validate_DataExistence"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Existence"
        Me.Tab_Main.ResumeLayout(False)
        Me.Input.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents Tab_Main As System.Windows.Forms.CustomTabControl
    Friend WithEvents Input As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rb_InPrimary As System.Windows.Forms.RadioButton
    Friend WithEvents rb_InSecondary As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents rb_Multipleworksheet As System.Windows.Forms.RadioButton
    Friend WithEvents rb_singleWorksheet As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cb_SecondaryColumn As System.Windows.Forms.ComboBox
    Friend WithEvents cb_PrimaryColumn As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboSecondarySheet As System.Windows.Forms.ComboBox
    Friend WithEvents lblSecondaryFields As System.Windows.Forms.Label
    Friend WithEvents cboPrimarySheet As System.Windows.Forms.ComboBox
    Friend WithEvents lblPrimaryFile As System.Windows.Forms.Label
    Friend WithEvents rb_InBoth As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents rb_MultipleWorkbook As System.Windows.Forms.RadioButton
    Friend WithEvents rb_Singleworkbook As System.Windows.Forms.RadioButton
    Friend WithEvents chk_IncludeBlanks As System.Windows.Forms.CheckBox
    Friend WithEvents btn_Browse As System.Windows.Forms.Button
    Friend WithEvents txt_FilePath As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents chk_SelectAllFields As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lstSelFldsToDisplay As System.Windows.Forms.CheckedListBox
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
End Class
