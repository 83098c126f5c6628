<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_JoinAndComputeMultipleFiles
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_JoinAndComputeMultipleFiles))
        Me.Input = New System.Windows.Forms.TabPage()
        Me.GrpBoxCompareFiles = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Btn_Add = New System.Windows.Forms.Button()
        Me.cboSecondarySheet = New System.Windows.Forms.CheckedListBox()
        Me.Grp_SecShTotFld = New System.Windows.Forms.GroupBox()
        Me.CheckedListBox2 = New System.Windows.Forms.CheckedListBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Grp_PriShTotFld = New System.Windows.Forms.GroupBox()
        Me.CheckedListBox1 = New System.Windows.Forms.CheckedListBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.CboGroupBy = New System.Windows.Forms.ComboBox()
        Me.Lbl_GrpFldToCompare = New System.Windows.Forms.Label()
        Me.lblSecondaryFields = New System.Windows.Forms.Label()
        Me.cboPrimarySheet = New System.Windows.Forms.ComboBox()
        Me.lblPrimaryFile = New System.Windows.Forms.Label()
        Me.Cbo_ComputeCond = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GrpBoxSelectMatchingFields = New System.Windows.Forms.GroupBox()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.lstDifferenceFlds = New System.Windows.Forms.ListBox()
        Me.Compute = New System.Windows.Forms.TabPage()
        Me.Lbl_Sec_TotFld = New System.Windows.Forms.Label()
        Me.Lbl_PriTotFld = New System.Windows.Forms.Label()
        Me.ListBox2 = New System.Windows.Forms.ListBox()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.lbl_SelDiffFld = New System.Windows.Forms.Label()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Tab_Main = New System.Windows.Forms.CustomTabControl()
        Me.Input.SuspendLayout()
        Me.GrpBoxCompareFiles.SuspendLayout()
        Me.Grp_SecShTotFld.SuspendLayout()
        Me.Grp_PriShTotFld.SuspendLayout()
        Me.GrpBoxSelectMatchingFields.SuspendLayout()
        Me.Compute.SuspendLayout()
        Me.Tab_Main.SuspendLayout()
        Me.SuspendLayout()
        '
        'Input
        '
        Me.Input.AccessibleName = "tabCtrlCompareInput"
        Me.Input.BackColor = System.Drawing.SystemColors.Control
        Me.Input.Controls.Add(Me.GrpBoxCompareFiles)
        Me.Input.Location = New System.Drawing.Point(4, 27)
        Me.Input.Name = "Input"
        Me.Input.Padding = New System.Windows.Forms.Padding(3)
        Me.Input.Size = New System.Drawing.Size(491, 433)
        Me.Input.TabIndex = 0
        Me.Input.Text = "Input"
        '
        'GrpBoxCompareFiles
        '
        Me.GrpBoxCompareFiles.Controls.Add(Me.Label3)
        Me.GrpBoxCompareFiles.Controls.Add(Me.Label2)
        Me.GrpBoxCompareFiles.Controls.Add(Me.Label1)
        Me.GrpBoxCompareFiles.Controls.Add(Me.Btn_Add)
        Me.GrpBoxCompareFiles.Controls.Add(Me.cboSecondarySheet)
        Me.GrpBoxCompareFiles.Controls.Add(Me.Grp_SecShTotFld)
        Me.GrpBoxCompareFiles.Controls.Add(Me.Grp_PriShTotFld)
        Me.GrpBoxCompareFiles.Controls.Add(Me.Label17)
        Me.GrpBoxCompareFiles.Controls.Add(Me.Label14)
        Me.GrpBoxCompareFiles.Controls.Add(Me.Label13)
        Me.GrpBoxCompareFiles.Controls.Add(Me.CboGroupBy)
        Me.GrpBoxCompareFiles.Controls.Add(Me.Lbl_GrpFldToCompare)
        Me.GrpBoxCompareFiles.Controls.Add(Me.lblSecondaryFields)
        Me.GrpBoxCompareFiles.Controls.Add(Me.cboPrimarySheet)
        Me.GrpBoxCompareFiles.Controls.Add(Me.lblPrimaryFile)
        Me.GrpBoxCompareFiles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GrpBoxCompareFiles.Location = New System.Drawing.Point(3, 3)
        Me.GrpBoxCompareFiles.Name = "GrpBoxCompareFiles"
        Me.GrpBoxCompareFiles.Size = New System.Drawing.Size(485, 427)
        Me.GrpBoxCompareFiles.TabIndex = 0
        Me.GrpBoxCompareFiles.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(66, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(172, 13)
        Me.Label3.TabIndex = 70
        Me.Label3.Text = "^^STEP 8 -  COMPUTE  TAB"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(33, 404)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(330, 16)
        Me.Label2.TabIndex = 53
        Me.Label2.Text = "STEP 7: To select another file, start again from STEP 2"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(159, 376)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 13)
        Me.Label1.TabIndex = 52
        Me.Label1.Text = "STEP 6:"
        '
        'Btn_Add
        '
        Me.Btn_Add.Location = New System.Drawing.Point(213, 376)
        Me.Btn_Add.Name = "Btn_Add"
        Me.Btn_Add.Size = New System.Drawing.Size(75, 25)
        Me.Btn_Add.TabIndex = 51
        Me.Btn_Add.Text = "Add"
        Me.Btn_Add.UseVisualStyleBackColor = True
        '
        'cboSecondarySheet
        '
        Me.cboSecondarySheet.CheckOnClick = True
        Me.cboSecondarySheet.FormattingEnabled = True
        Me.cboSecondarySheet.Location = New System.Drawing.Point(263, 69)
        Me.cboSecondarySheet.Name = "cboSecondarySheet"
        Me.cboSecondarySheet.Size = New System.Drawing.Size(207, 94)
        Me.cboSecondarySheet.TabIndex = 50
        '
        'Grp_SecShTotFld
        '
        Me.Grp_SecShTotFld.Controls.Add(Me.CheckedListBox2)
        Me.Grp_SecShTotFld.Controls.Add(Me.Label16)
        Me.Grp_SecShTotFld.Location = New System.Drawing.Point(263, 204)
        Me.Grp_SecShTotFld.Name = "Grp_SecShTotFld"
        Me.Grp_SecShTotFld.Size = New System.Drawing.Size(217, 167)
        Me.Grp_SecShTotFld.TabIndex = 49
        Me.Grp_SecShTotFld.TabStop = False
        Me.Grp_SecShTotFld.Text = "Select Secondary Sheet Total Fields :"
        '
        'CheckedListBox2
        '
        Me.CheckedListBox2.CheckOnClick = True
        Me.CheckedListBox2.FormattingEnabled = True
        Me.CheckedListBox2.Location = New System.Drawing.Point(27, 37)
        Me.CheckedListBox2.Name = "CheckedListBox2"
        Me.CheckedListBox2.Size = New System.Drawing.Size(180, 124)
        Me.CheckedListBox2.TabIndex = 1
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.ForeColor = System.Drawing.Color.Blue
        Me.Label16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label16.Location = New System.Drawing.Point(24, 17)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(47, 13)
        Me.Label16.TabIndex = 46
        Me.Label16.Text = "STEP 5:"
        '
        'Grp_PriShTotFld
        '
        Me.Grp_PriShTotFld.Controls.Add(Me.CheckedListBox1)
        Me.Grp_PriShTotFld.Controls.Add(Me.Label12)
        Me.Grp_PriShTotFld.Location = New System.Drawing.Point(9, 204)
        Me.Grp_PriShTotFld.Name = "Grp_PriShTotFld"
        Me.Grp_PriShTotFld.Size = New System.Drawing.Size(227, 167)
        Me.Grp_PriShTotFld.TabIndex = 48
        Me.Grp_PriShTotFld.TabStop = False
        Me.Grp_PriShTotFld.Text = "Select Primary Sheet Total Fields :"
        '
        'CheckedListBox1
        '
        Me.CheckedListBox1.CheckOnClick = True
        Me.CheckedListBox1.FormattingEnabled = True
        Me.CheckedListBox1.Location = New System.Drawing.Point(27, 37)
        Me.CheckedListBox1.Name = "CheckedListBox1"
        Me.CheckedListBox1.Size = New System.Drawing.Size(180, 124)
        Me.CheckedListBox1.TabIndex = 0
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.Blue
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(24, 17)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(47, 13)
        Me.Label12.TabIndex = 42
        Me.Label12.Text = "STEP 4:"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.ForeColor = System.Drawing.Color.Blue
        Me.Label17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label17.Location = New System.Drawing.Point(13, 69)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(47, 13)
        Me.Label17.TabIndex = 47
        Me.Label17.Text = "STEP 2:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.Color.Blue
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(13, 33)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(47, 13)
        Me.Label14.TabIndex = 44
        Me.Label14.Text = "STEP 1:"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ForeColor = System.Drawing.Color.Blue
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(13, 177)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(47, 13)
        Me.Label13.TabIndex = 43
        Me.Label13.Text = "STEP 3:"
        '
        'CboGroupBy
        '
        Me.CboGroupBy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboGroupBy.FormattingEnabled = True
        Me.CboGroupBy.Location = New System.Drawing.Point(263, 174)
        Me.CboGroupBy.Name = "CboGroupBy"
        Me.CboGroupBy.Size = New System.Drawing.Size(208, 21)
        Me.CboGroupBy.TabIndex = 23
        '
        'Lbl_GrpFldToCompare
        '
        Me.Lbl_GrpFldToCompare.AutoSize = True
        Me.Lbl_GrpFldToCompare.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Lbl_GrpFldToCompare.Location = New System.Drawing.Point(126, 177)
        Me.Lbl_GrpFldToCompare.Name = "Lbl_GrpFldToCompare"
        Me.Lbl_GrpFldToCompare.Size = New System.Drawing.Size(112, 13)
        Me.Lbl_GrpFldToCompare.TabIndex = 22
        Me.Lbl_GrpFldToCompare.Text = "Select Column to Join:"
        '
        'lblSecondaryFields
        '
        Me.lblSecondaryFields.AutoSize = True
        Me.lblSecondaryFields.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSecondaryFields.Location = New System.Drawing.Point(69, 69)
        Me.lblSecondaryFields.Name = "lblSecondaryFields"
        Me.lblSecondaryFields.Size = New System.Drawing.Size(169, 26)
        Me.lblSecondaryFields.TabIndex = 18
        Me.lblSecondaryFields.Text = "Select a Secondary Sheet to Join:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                           (select 1 file only)"
        '
        'cboPrimarySheet
        '
        Me.cboPrimarySheet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPrimarySheet.FormattingEnabled = True
        Me.cboPrimarySheet.Location = New System.Drawing.Point(263, 30)
        Me.cboPrimarySheet.Name = "cboPrimarySheet"
        Me.cboPrimarySheet.Size = New System.Drawing.Size(207, 21)
        Me.cboPrimarySheet.TabIndex = 11
        '
        'lblPrimaryFile
        '
        Me.lblPrimaryFile.AutoSize = True
        Me.lblPrimaryFile.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPrimaryFile.Location = New System.Drawing.Point(87, 33)
        Me.lblPrimaryFile.Name = "lblPrimaryFile"
        Me.lblPrimaryFile.Size = New System.Drawing.Size(151, 13)
        Me.lblPrimaryFile.TabIndex = 10
        Me.lblPrimaryFile.Text = "Select a Primary Sheet to Join:"
        '
        'Cbo_ComputeCond
        '
        Me.Cbo_ComputeCond.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_ComputeCond.FormattingEnabled = True
        Me.Cbo_ComputeCond.Location = New System.Drawing.Point(212, 129)
        Me.Cbo_ComputeCond.Name = "Cbo_ComputeCond"
        Me.Cbo_ComputeCond.Size = New System.Drawing.Size(82, 21)
        Me.Cbo_ComputeCond.TabIndex = 56
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.Blue
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(304, 31)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(53, 13)
        Me.Label11.TabIndex = 54
        Me.Label11.Text = "STEP 10:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(24, 31)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(47, 13)
        Me.Label9.TabIndex = 53
        Me.Label9.Text = "STEP 9:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(228, 109)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(53, 13)
        Me.Label8.TabIndex = 52
        Me.Label8.Text = "STEP 11:"
        '
        'GrpBoxSelectMatchingFields
        '
        Me.GrpBoxSelectMatchingFields.Controls.Add(Me.btnRemove)
        Me.GrpBoxSelectMatchingFields.Controls.Add(Me.lstDifferenceFlds)
        Me.GrpBoxSelectMatchingFields.Location = New System.Drawing.Point(24, 234)
        Me.GrpBoxSelectMatchingFields.Name = "GrpBoxSelectMatchingFields"
        Me.GrpBoxSelectMatchingFields.Size = New System.Drawing.Size(455, 121)
        Me.GrpBoxSelectMatchingFields.TabIndex = 51
        Me.GrpBoxSelectMatchingFields.TabStop = False
        Me.GrpBoxSelectMatchingFields.Text = "Selected difference Field(s):"
        '
        'btnRemove
        '
        Me.btnRemove.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnRemove.Location = New System.Drawing.Point(13, 91)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(73, 22)
        Me.btnRemove.TabIndex = 25
        Me.btnRemove.Text = "Remove"
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'lstDifferenceFlds
        '
        Me.lstDifferenceFlds.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstDifferenceFlds.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lstDifferenceFlds.FormattingEnabled = True
        Me.lstDifferenceFlds.Location = New System.Drawing.Point(13, 29)
        Me.lstDifferenceFlds.Name = "lstDifferenceFlds"
        Me.lstDifferenceFlds.Size = New System.Drawing.Size(411, 56)
        Me.lstDifferenceFlds.TabIndex = 1
        '
        'Compute
        '
        Me.Compute.BackColor = System.Drawing.SystemColors.Control
        Me.Compute.Controls.Add(Me.Cbo_ComputeCond)
        Me.Compute.Controls.Add(Me.Label11)
        Me.Compute.Controls.Add(Me.Label9)
        Me.Compute.Controls.Add(Me.Label8)
        Me.Compute.Controls.Add(Me.GrpBoxSelectMatchingFields)
        Me.Compute.Controls.Add(Me.Lbl_Sec_TotFld)
        Me.Compute.Controls.Add(Me.Lbl_PriTotFld)
        Me.Compute.Controls.Add(Me.ListBox2)
        Me.Compute.Controls.Add(Me.ListBox1)
        Me.Compute.Controls.Add(Me.lbl_SelDiffFld)
        Me.Compute.Location = New System.Drawing.Point(4, 27)
        Me.Compute.Name = "Compute"
        Me.Compute.Size = New System.Drawing.Size(491, 433)
        Me.Compute.TabIndex = 1
        Me.Compute.Text = "Compute"
        '
        'Lbl_Sec_TotFld
        '
        Me.Lbl_Sec_TotFld.AutoSize = True
        Me.Lbl_Sec_TotFld.Location = New System.Drawing.Point(304, 51)
        Me.Lbl_Sec_TotFld.Name = "Lbl_Sec_TotFld"
        Me.Lbl_Sec_TotFld.Size = New System.Drawing.Size(175, 13)
        Me.Lbl_Sec_TotFld.TabIndex = 55
        Me.Lbl_Sec_TotFld.Text = "Secondary sheet selected total field"
        '
        'Lbl_PriTotFld
        '
        Me.Lbl_PriTotFld.AutoSize = True
        Me.Lbl_PriTotFld.Location = New System.Drawing.Point(24, 51)
        Me.Lbl_PriTotFld.Name = "Lbl_PriTotFld"
        Me.Lbl_PriTotFld.Size = New System.Drawing.Size(158, 13)
        Me.Lbl_PriTotFld.TabIndex = 55
        Me.Lbl_PriTotFld.Text = "Primary sheet selected total field"
        '
        'ListBox2
        '
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.Location = New System.Drawing.Point(307, 74)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(173, 147)
        Me.ListBox2.TabIndex = 47
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(24, 74)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(173, 147)
        Me.ListBox1.TabIndex = 46
        '
        'lbl_SelDiffFld
        '
        Me.lbl_SelDiffFld.AutoSize = True
        Me.lbl_SelDiffFld.Location = New System.Drawing.Point(12, 10)
        Me.lbl_SelDiffFld.Name = "lbl_SelDiffFld"
        Me.lbl_SelDiffFld.Size = New System.Drawing.Size(130, 13)
        Me.lbl_SelDiffFld.TabIndex = 55
        Me.lbl_SelDiffFld.Text = "Select the difference field:"
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(85, 472)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 25)
        Me.Btn_QuickTip.TabIndex = 39
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Btn_Cancel.Location = New System.Drawing.Point(422, 472)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 25)
        Me.Btn_Cancel.TabIndex = 37
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(4, 472)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(75, 25)
        Me.Btn_Help.TabIndex = 38
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_OK
        '
        Me.Btn_OK.Location = New System.Drawing.Point(343, 472)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(75, 25)
        Me.Btn_OK.TabIndex = 36
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'Tab_Main
        '
        Me.Tab_Main.Controls.Add(Me.Input)
        Me.Tab_Main.Controls.Add(Me.Compute)
        Me.Tab_Main.DisplayStyle = System.Windows.Forms.TabStyle.Flat2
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
        Me.Tab_Main.Location = New System.Drawing.Point(3, 4)
        Me.Tab_Main.Name = "Tab_Main"
        Me.Tab_Main.SelectedIndex = 0
        Me.Tab_Main.Size = New System.Drawing.Size(499, 464)
        Me.Tab_Main.TabIndex = 35
        '
        'Frm_JoinAndComputeMultipleFiles
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(503, 502)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.Tab_Main)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_JoinAndComputeMultipleFiles"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Join And Compute Multiple Files"
        Me.Input.ResumeLayout(False)
        Me.GrpBoxCompareFiles.ResumeLayout(False)
        Me.GrpBoxCompareFiles.PerformLayout()
        Me.Grp_SecShTotFld.ResumeLayout(False)
        Me.Grp_SecShTotFld.PerformLayout()
        Me.Grp_PriShTotFld.ResumeLayout(False)
        Me.Grp_PriShTotFld.PerformLayout()
        Me.GrpBoxSelectMatchingFields.ResumeLayout(False)
        Me.Compute.ResumeLayout(False)
        Me.Compute.PerformLayout()
        Me.Tab_Main.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Input As System.Windows.Forms.TabPage
    Friend WithEvents GrpBoxCompareFiles As System.Windows.Forms.GroupBox
    Friend WithEvents cboSecondarySheet As System.Windows.Forms.CheckedListBox
    Friend WithEvents Grp_SecShTotFld As System.Windows.Forms.GroupBox
    Friend WithEvents CheckedListBox2 As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Grp_PriShTotFld As System.Windows.Forms.GroupBox
    Friend WithEvents CheckedListBox1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents CboGroupBy As System.Windows.Forms.ComboBox
    Friend WithEvents Lbl_GrpFldToCompare As System.Windows.Forms.Label
    Friend WithEvents lblSecondaryFields As System.Windows.Forms.Label
    Friend WithEvents cboPrimarySheet As System.Windows.Forms.ComboBox
    Friend WithEvents lblPrimaryFile As System.Windows.Forms.Label
    Friend WithEvents Cbo_ComputeCond As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GrpBoxSelectMatchingFields As System.Windows.Forms.GroupBox
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents lstDifferenceFlds As System.Windows.Forms.ListBox
    Friend WithEvents Compute As System.Windows.Forms.TabPage
    Friend WithEvents Lbl_Sec_TotFld As System.Windows.Forms.Label
    Friend WithEvents Lbl_PriTotFld As System.Windows.Forms.Label
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents lbl_SelDiffFld As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents Tab_Main As System.Windows.Forms.CustomTabControl
    Friend WithEvents Btn_Add As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
