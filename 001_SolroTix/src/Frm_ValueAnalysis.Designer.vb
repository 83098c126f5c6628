<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_ValueAnalysis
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_ValueAnalysis))
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Tab_Main = New System.Windows.Forms.CustomTabControl()
        Me.Input = New System.Windows.Forms.TabPage()
        Me.GrpBoxCompareFiles = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lstJoinSecFlds = New System.Windows.Forms.ListBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GrpBoxSelectMatchingFields = New System.Windows.Forms.GroupBox()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.lstJoinMatchingFlds = New System.Windows.Forms.ListBox()
        Me.lstJoinPriFlds = New System.Windows.Forms.ListBox()
        Me.btnEquals = New System.Windows.Forms.Button()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Chlb_SelectColumns = New System.Windows.Forms.CheckedListBox()
        Me.Lbl_GrpFldToCompare = New System.Windows.Forms.Label()
        Me.lblSecondaryFields = New System.Windows.Forms.Label()
        Me.cboJoinSecFiles = New System.Windows.Forms.ComboBox()
        Me.cboJoinPriFiles = New System.Windows.Forms.ComboBox()
        Me.lblPrimaryFile = New System.Windows.Forms.Label()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Btn_Remove_Diff = New System.Windows.Forms.Button()
        Me.lstDifferenceFlds = New System.Windows.Forms.ListBox()
        Me.Btn_Difference = New System.Windows.Forms.Button()
        Me.Lbl_Sec_TotFld = New System.Windows.Forms.Label()
        Me.Lbl_PriTotFld = New System.Windows.Forms.Label()
        Me.ListBox2 = New System.Windows.Forms.ListBox()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.lbl_SelDiffFld = New System.Windows.Forms.Label()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.Tab_Main.SuspendLayout()
        Me.Input.SuspendLayout()
        Me.GrpBoxCompareFiles.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GrpBoxSelectMatchingFields.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Btn_Cancel.Location = New System.Drawing.Point(564, 594)
        Me.Btn_Cancel.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(100, 31)
        Me.Btn_Cancel.TabIndex = 31
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(8, 594)
        Me.Btn_Help.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(100, 31)
        Me.Btn_Help.TabIndex = 32
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_OK
        '
        Me.Btn_OK.Location = New System.Drawing.Point(451, 594)
        Me.Btn_OK.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(100, 31)
        Me.Btn_OK.TabIndex = 30
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'Tab_Main
        '
        Me.Tab_Main.Controls.Add(Me.Input)
        Me.Tab_Main.Controls.Add(Me.TabPage1)
        Me.Tab_Main.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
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
        Me.Tab_Main.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Tab_Main.Name = "Tab_Main"
        Me.Tab_Main.SelectedIndex = 0
        Me.Tab_Main.Size = New System.Drawing.Size(668, 591)
        Me.Tab_Main.TabIndex = 29
        '
        'Input
        '
        Me.Input.AccessibleName = "tabCtrlCompareInput"
        Me.Input.BackColor = System.Drawing.SystemColors.Control
        Me.Input.Controls.Add(Me.GrpBoxCompareFiles)
        Me.Input.Location = New System.Drawing.Point(4, 30)
        Me.Input.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Input.Name = "Input"
        Me.Input.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Input.Size = New System.Drawing.Size(660, 557)
        Me.Input.TabIndex = 0
        Me.Input.Text = "Input"
        '
        'GrpBoxCompareFiles
        '
        Me.GrpBoxCompareFiles.Controls.Add(Me.Label8)
        Me.GrpBoxCompareFiles.Controls.Add(Me.Label9)
        Me.GrpBoxCompareFiles.Controls.Add(Me.GroupBox1)
        Me.GrpBoxCompareFiles.Controls.Add(Me.Chk_SelectAll)
        Me.GrpBoxCompareFiles.Controls.Add(Me.Chlb_SelectColumns)
        Me.GrpBoxCompareFiles.Controls.Add(Me.Lbl_GrpFldToCompare)
        Me.GrpBoxCompareFiles.Controls.Add(Me.lblSecondaryFields)
        Me.GrpBoxCompareFiles.Controls.Add(Me.cboJoinSecFiles)
        Me.GrpBoxCompareFiles.Controls.Add(Me.cboJoinPriFiles)
        Me.GrpBoxCompareFiles.Controls.Add(Me.lblPrimaryFile)
        Me.GrpBoxCompareFiles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GrpBoxCompareFiles.Location = New System.Drawing.Point(4, 4)
        Me.GrpBoxCompareFiles.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GrpBoxCompareFiles.Name = "GrpBoxCompareFiles"
        Me.GrpBoxCompareFiles.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GrpBoxCompareFiles.Size = New System.Drawing.Size(652, 549)
        Me.GrpBoxCompareFiles.TabIndex = 0
        Me.GrpBoxCompareFiles.TabStop = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(8, 96)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(60, 17)
        Me.Label8.TabIndex = 79
        Me.Label8.Text = "STEP 2:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(8, 58)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(60, 17)
        Me.Label9.TabIndex = 78
        Me.Label9.Text = "STEP 1:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.lstJoinSecFlds)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.GrpBoxSelectMatchingFields)
        Me.GroupBox1.Controls.Add(Me.lstJoinPriFlds)
        Me.GroupBox1.Controls.Add(Me.btnEquals)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 256)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox1.Size = New System.Drawing.Size(635, 282)
        Me.GroupBox1.TabIndex = 41
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Value Column to Compare :"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(92, 22)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 17)
        Me.Label7.TabIndex = 80
        Me.Label7.Text = "STEP 3:"
        '
        'lstJoinSecFlds
        '
        Me.lstJoinSecFlds.FormattingEnabled = True
        Me.lstJoinSecFlds.ItemHeight = 16
        Me.lstJoinSecFlds.Location = New System.Drawing.Point(388, 47)
        Me.lstJoinSecFlds.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.lstJoinSecFlds.Name = "lstJoinSecFlds"
        Me.lstJoinSecFlds.Size = New System.Drawing.Size(239, 116)
        Me.lstJoinSecFlds.TabIndex = 38
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(300, 60)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 17)
        Me.Label3.TabIndex = 76
        Me.Label3.Text = "STEP 5:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(449, 22)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 17)
        Me.Label1.TabIndex = 77
        Me.Label1.Text = "STEP 4:"
        '
        'GrpBoxSelectMatchingFields
        '
        Me.GrpBoxSelectMatchingFields.Controls.Add(Me.btnRemove)
        Me.GrpBoxSelectMatchingFields.Controls.Add(Me.lstJoinMatchingFlds)
        Me.GrpBoxSelectMatchingFields.Location = New System.Drawing.Point(8, 176)
        Me.GrpBoxSelectMatchingFields.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GrpBoxSelectMatchingFields.Name = "GrpBoxSelectMatchingFields"
        Me.GrpBoxSelectMatchingFields.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GrpBoxSelectMatchingFields.Size = New System.Drawing.Size(625, 96)
        Me.GrpBoxSelectMatchingFields.TabIndex = 36
        Me.GrpBoxSelectMatchingFields.TabStop = False
        Me.GrpBoxSelectMatchingFields.Text = "Select Matching Fields :"
        '
        'btnRemove
        '
        Me.btnRemove.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnRemove.Location = New System.Drawing.Point(28, 63)
        Me.btnRemove.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(97, 27)
        Me.btnRemove.TabIndex = 25
        Me.btnRemove.Text = "Remove"
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'lstJoinMatchingFlds
        '
        Me.lstJoinMatchingFlds.FormattingEnabled = True
        Me.lstJoinMatchingFlds.ItemHeight = 16
        Me.lstJoinMatchingFlds.Location = New System.Drawing.Point(29, 22)
        Me.lstJoinMatchingFlds.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.lstJoinMatchingFlds.Name = "lstJoinMatchingFlds"
        Me.lstJoinMatchingFlds.Size = New System.Drawing.Size(589, 36)
        Me.lstJoinMatchingFlds.TabIndex = 1
        '
        'lstJoinPriFlds
        '
        Me.lstJoinPriFlds.FormattingEnabled = True
        Me.lstJoinPriFlds.ItemHeight = 16
        Me.lstJoinPriFlds.Location = New System.Drawing.Point(37, 47)
        Me.lstJoinPriFlds.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.lstJoinPriFlds.Name = "lstJoinPriFlds"
        Me.lstJoinPriFlds.Size = New System.Drawing.Size(239, 116)
        Me.lstJoinPriFlds.TabIndex = 37
        '
        'btnEquals
        '
        Me.btnEquals.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnEquals.Location = New System.Drawing.Point(289, 90)
        Me.btnEquals.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnEquals.Name = "btnEquals"
        Me.btnEquals.Size = New System.Drawing.Size(88, 41)
        Me.btnEquals.TabIndex = 39
        Me.btnEquals.Text = "="
        Me.btnEquals.UseVisualStyleBackColor = True
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.Location = New System.Drawing.Point(243, 228)
        Me.Chk_SelectAll.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(88, 21)
        Me.Chk_SelectAll.TabIndex = 40
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'Chlb_SelectColumns
        '
        Me.Chlb_SelectColumns.CheckOnClick = True
        Me.Chlb_SelectColumns.FormattingEnabled = True
        Me.Chlb_SelectColumns.Location = New System.Drawing.Point(344, 96)
        Me.Chlb_SelectColumns.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chlb_SelectColumns.Name = "Chlb_SelectColumns"
        Me.Chlb_SelectColumns.Size = New System.Drawing.Size(239, 140)
        Me.Chlb_SelectColumns.TabIndex = 31
        '
        'Lbl_GrpFldToCompare
        '
        Me.Lbl_GrpFldToCompare.AutoSize = True
        Me.Lbl_GrpFldToCompare.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Lbl_GrpFldToCompare.Location = New System.Drawing.Point(143, 96)
        Me.Lbl_GrpFldToCompare.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lbl_GrpFldToCompare.Name = "Lbl_GrpFldToCompare"
        Me.Lbl_GrpFldToCompare.Size = New System.Drawing.Size(179, 17)
        Me.Lbl_GrpFldToCompare.TabIndex = 22
        Me.Lbl_GrpFldToCompare.Text = "Select Column to Compare:"
        '
        'lblSecondaryFields
        '
        Me.lblSecondaryFields.AutoSize = True
        Me.lblSecondaryFields.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSecondaryFields.Location = New System.Drawing.Point(80, 58)
        Me.lblSecondaryFields.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSecondaryFields.Name = "lblSecondaryFields"
        Me.lblSecondaryFields.Size = New System.Drawing.Size(241, 17)
        Me.lblSecondaryFields.TabIndex = 18
        Me.lblSecondaryFields.Text = "Select Secondary Sheet to Compare:"
        '
        'cboJoinSecFiles
        '
        Me.cboJoinSecFiles.FormattingEnabled = True
        Me.cboJoinSecFiles.Location = New System.Drawing.Point(344, 58)
        Me.cboJoinSecFiles.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cboJoinSecFiles.Name = "cboJoinSecFiles"
        Me.cboJoinSecFiles.Size = New System.Drawing.Size(240, 24)
        Me.cboJoinSecFiles.TabIndex = 12
        '
        'cboJoinPriFiles
        '
        Me.cboJoinPriFiles.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboJoinPriFiles.FormattingEnabled = True
        Me.cboJoinPriFiles.Location = New System.Drawing.Point(344, 20)
        Me.cboJoinPriFiles.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cboJoinPriFiles.Name = "cboJoinPriFiles"
        Me.cboJoinPriFiles.Size = New System.Drawing.Size(239, 24)
        Me.cboJoinPriFiles.TabIndex = 11
        '
        'lblPrimaryFile
        '
        Me.lblPrimaryFile.AutoSize = True
        Me.lblPrimaryFile.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPrimaryFile.Location = New System.Drawing.Point(103, 20)
        Me.lblPrimaryFile.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPrimaryFile.Name = "lblPrimaryFile"
        Me.lblPrimaryFile.Size = New System.Drawing.Size(221, 17)
        Me.lblPrimaryFile.TabIndex = 10
        Me.lblPrimaryFile.Text = "Select Primary Sheet to Compare:"
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.Btn_Difference)
        Me.TabPage1.Controls.Add(Me.Lbl_Sec_TotFld)
        Me.TabPage1.Controls.Add(Me.Lbl_PriTotFld)
        Me.TabPage1.Controls.Add(Me.ListBox2)
        Me.TabPage1.Controls.Add(Me.ListBox1)
        Me.TabPage1.Controls.Add(Me.lbl_SelDiffFld)
        Me.TabPage1.Location = New System.Drawing.Point(4, 30)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(660, 557)
        Me.TabPage1.TabIndex = 1
        Me.TabPage1.Text = "Difference"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(293, 148)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 17)
        Me.Label5.TabIndex = 77
        Me.Label5.Text = "STEP 3:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(369, 47)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 17)
        Me.Label4.TabIndex = 76
        Me.Label4.Text = "STEP 2:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(44, 47)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 17)
        Me.Label2.TabIndex = 75
        Me.Label2.Text = "STEP 1:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Btn_Remove_Diff)
        Me.GroupBox2.Controls.Add(Me.lstDifferenceFlds)
        Me.GroupBox2.Location = New System.Drawing.Point(48, 310)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox2.Size = New System.Drawing.Size(553, 139)
        Me.GroupBox2.TabIndex = 45
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Selected difference Field(s):"
        '
        'Btn_Remove_Diff
        '
        Me.Btn_Remove_Diff.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_Remove_Diff.Location = New System.Drawing.Point(15, 105)
        Me.Btn_Remove_Diff.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Btn_Remove_Diff.Name = "Btn_Remove_Diff"
        Me.Btn_Remove_Diff.Size = New System.Drawing.Size(97, 27)
        Me.Btn_Remove_Diff.TabIndex = 25
        Me.Btn_Remove_Diff.Text = "Remove"
        Me.Btn_Remove_Diff.UseVisualStyleBackColor = True
        '
        'lstDifferenceFlds
        '
        Me.lstDifferenceFlds.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lstDifferenceFlds.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lstDifferenceFlds.FormattingEnabled = True
        Me.lstDifferenceFlds.ItemHeight = 17
        Me.lstDifferenceFlds.Location = New System.Drawing.Point(16, 27)
        Me.lstDifferenceFlds.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.lstDifferenceFlds.Name = "lstDifferenceFlds"
        Me.lstDifferenceFlds.Size = New System.Drawing.Size(499, 55)
        Me.lstDifferenceFlds.TabIndex = 1
        '
        'Btn_Difference
        '
        Me.Btn_Difference.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_Difference.Location = New System.Drawing.Point(281, 171)
        Me.Btn_Difference.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Btn_Difference.Name = "Btn_Difference"
        Me.Btn_Difference.Size = New System.Drawing.Size(88, 37)
        Me.Btn_Difference.TabIndex = 44
        Me.Btn_Difference.Text = "Difference"
        Me.Btn_Difference.UseVisualStyleBackColor = True
        '
        'Lbl_Sec_TotFld
        '
        Me.Lbl_Sec_TotFld.AutoSize = True
        Me.Lbl_Sec_TotFld.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Lbl_Sec_TotFld.Location = New System.Drawing.Point(369, 68)
        Me.Lbl_Sec_TotFld.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lbl_Sec_TotFld.Name = "Lbl_Sec_TotFld"
        Me.Lbl_Sec_TotFld.Size = New System.Drawing.Size(233, 17)
        Me.Lbl_Sec_TotFld.TabIndex = 43
        Me.Lbl_Sec_TotFld.Text = "Secondary sheet selected total field"
        '
        'Lbl_PriTotFld
        '
        Me.Lbl_PriTotFld.AutoSize = True
        Me.Lbl_PriTotFld.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Lbl_PriTotFld.Location = New System.Drawing.Point(47, 68)
        Me.Lbl_PriTotFld.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lbl_PriTotFld.Name = "Lbl_PriTotFld"
        Me.Lbl_PriTotFld.Size = New System.Drawing.Size(213, 17)
        Me.Lbl_PriTotFld.TabIndex = 42
        Me.Lbl_PriTotFld.Text = "Primary sheet selected total field"
        '
        'ListBox2
        '
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.ItemHeight = 16
        Me.ListBox2.Location = New System.Drawing.Point(373, 96)
        Me.ListBox2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(228, 196)
        Me.ListBox2.TabIndex = 41
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 16
        Me.ListBox1.Location = New System.Drawing.Point(47, 96)
        Me.ListBox1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(229, 196)
        Me.ListBox1.TabIndex = 40
        '
        'lbl_SelDiffFld
        '
        Me.lbl_SelDiffFld.AutoSize = True
        Me.lbl_SelDiffFld.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_SelDiffFld.Location = New System.Drawing.Point(51, 22)
        Me.lbl_SelDiffFld.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_SelDiffFld.Name = "lbl_SelDiffFld"
        Me.lbl_SelDiffFld.Size = New System.Drawing.Size(172, 17)
        Me.lbl_SelDiffFld.TabIndex = 39
        Me.lbl_SelDiffFld.Text = "Select the difference field:"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(116, 594)
        Me.Btn_QuickTip.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(100, 31)
        Me.Btn_QuickTip.TabIndex = 33
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_ValueAnalysis
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(672, 630)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.Tab_Main)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_ValueAnalysis"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Value Analysis"
        Me.Tab_Main.ResumeLayout(False)
        Me.Input.ResumeLayout(False)
        Me.GrpBoxCompareFiles.ResumeLayout(False)
        Me.GrpBoxCompareFiles.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GrpBoxSelectMatchingFields.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents Tab_Main As System.Windows.Forms.CustomTabControl
    Friend WithEvents Input As System.Windows.Forms.TabPage
    Friend WithEvents GrpBoxCompareFiles As System.Windows.Forms.GroupBox
    Friend WithEvents Chlb_SelectColumns As System.Windows.Forms.CheckedListBox
    Friend WithEvents Lbl_GrpFldToCompare As System.Windows.Forms.Label
    Friend WithEvents lblSecondaryFields As System.Windows.Forms.Label
    Friend WithEvents cboJoinSecFiles As System.Windows.Forms.ComboBox
    Friend WithEvents cboJoinPriFiles As System.Windows.Forms.ComboBox
    Friend WithEvents lblPrimaryFile As System.Windows.Forms.Label
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents Chk_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents GrpBoxSelectMatchingFields As System.Windows.Forms.GroupBox
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents lstJoinMatchingFlds As System.Windows.Forms.ListBox
    Friend WithEvents btnEquals As System.Windows.Forms.Button
    Friend WithEvents lstJoinSecFlds As System.Windows.Forms.ListBox
    Friend WithEvents lstJoinPriFlds As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Btn_Remove_Diff As System.Windows.Forms.Button
    Friend WithEvents lstDifferenceFlds As System.Windows.Forms.ListBox
    Friend WithEvents Btn_Difference As System.Windows.Forms.Button
    Friend WithEvents Lbl_Sec_TotFld As System.Windows.Forms.Label
    Friend WithEvents Lbl_PriTotFld As System.Windows.Forms.Label
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents lbl_SelDiffFld As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
End Class
