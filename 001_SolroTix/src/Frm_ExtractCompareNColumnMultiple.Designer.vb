<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_ExtractCompareNColumnMultiple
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_ExtractCompareNColumnMultiple))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Cbo_PrimarySheet = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Dgv_Unique = New System.Windows.Forms.DataGridView()
        Me.Chlb_ExtractData = New System.Windows.Forms.CheckedListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblPrimaryFile = New System.Windows.Forms.Label()
        Me.Cbo_ActiveSheetFlds = New System.Windows.Forms.ComboBox()
        Me.Cbo_ActiveSheet = New System.Windows.Forms.ComboBox()
        Me.buttonOK = New System.Windows.Forms.Button()
        Me.buttonCancel = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Rb_ByFourFiles = New System.Windows.Forms.RadioButton()
        Me.Rb_ByThreeFiles = New System.Windows.Forms.RadioButton()
        Me.Rb_ByTwoFiles = New System.Windows.Forms.RadioButton()
        Me.Rb_ExtractData = New System.Windows.Forms.RadioButton()
        Me.Rb_ActiveSheet = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btn_Help = New System.Windows.Forms.Button()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.GroupBox2.SuspendLayout()
        CType(Me.Dgv_Unique, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Cbo_PrimarySheet)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Dgv_Unique)
        Me.GroupBox2.Controls.Add(Me.Chlb_ExtractData)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.lblPrimaryFile)
        Me.GroupBox2.Controls.Add(Me.Cbo_ActiveSheetFlds)
        Me.GroupBox2.Controls.Add(Me.Cbo_ActiveSheet)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 90)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(390, 290)
        Me.GroupBox2.TabIndex = 37
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "CompareNColumn :"
        '
        'Cbo_PrimarySheet
        '
        Me.Cbo_PrimarySheet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_PrimarySheet.FormattingEnabled = True
        Me.Cbo_PrimarySheet.Location = New System.Drawing.Point(154, 258)
        Me.Cbo_PrimarySheet.Name = "Cbo_PrimarySheet"
        Me.Cbo_PrimarySheet.Size = New System.Drawing.Size(223, 21)
        Me.Cbo_PrimarySheet.TabIndex = 41
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(23, 258)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(112, 13)
        Me.Label3.TabIndex = 40
        Me.Label3.Text = "Set As Primary Sheet :"
        '
        'Dgv_Unique
        '
        Me.Dgv_Unique.AllowUserToAddRows = False
        Me.Dgv_Unique.AllowUserToDeleteRows = False
        Me.Dgv_Unique.BackgroundColor = System.Drawing.SystemColors.Control
        Me.Dgv_Unique.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Dgv_Unique.Location = New System.Drawing.Point(71, 202)
        Me.Dgv_Unique.Name = "Dgv_Unique"
        Me.Dgv_Unique.ReadOnly = True
        Me.Dgv_Unique.Size = New System.Drawing.Size(73, 40)
        Me.Dgv_Unique.TabIndex = 37
        Me.Dgv_Unique.Visible = False
        '
        'Chlb_ExtractData
        '
        Me.Chlb_ExtractData.CheckOnClick = True
        Me.Chlb_ExtractData.FormattingEnabled = True
        Me.Chlb_ExtractData.Location = New System.Drawing.Point(154, 103)
        Me.Chlb_ExtractData.Name = "Chlb_ExtractData"
        Me.Chlb_ExtractData.Size = New System.Drawing.Size(223, 124)
        Me.Chlb_ExtractData.TabIndex = 36
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(18, 103)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(117, 13)
        Me.Label2.TabIndex = 35
        Me.Label2.Text = "Select Data to Extract :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(6, 65)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(129, 13)
        Me.Label1.TabIndex = 34
        Me.Label1.Text = "Select Column to Extract :"
        '
        'lblPrimaryFile
        '
        Me.lblPrimaryFile.AutoSize = True
        Me.lblPrimaryFile.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPrimaryFile.Location = New System.Drawing.Point(61, 27)
        Me.lblPrimaryFile.Name = "lblPrimaryFile"
        Me.lblPrimaryFile.Size = New System.Drawing.Size(74, 13)
        Me.lblPrimaryFile.TabIndex = 33
        Me.lblPrimaryFile.Text = "Active Sheet :"
        '
        'Cbo_ActiveSheetFlds
        '
        Me.Cbo_ActiveSheetFlds.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_ActiveSheetFlds.FormattingEnabled = True
        Me.Cbo_ActiveSheetFlds.Location = New System.Drawing.Point(154, 65)
        Me.Cbo_ActiveSheetFlds.Name = "Cbo_ActiveSheetFlds"
        Me.Cbo_ActiveSheetFlds.Size = New System.Drawing.Size(223, 21)
        Me.Cbo_ActiveSheetFlds.TabIndex = 32
        '
        'Cbo_ActiveSheet
        '
        Me.Cbo_ActiveSheet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_ActiveSheet.FormattingEnabled = True
        Me.Cbo_ActiveSheet.Location = New System.Drawing.Point(154, 27)
        Me.Cbo_ActiveSheet.Name = "Cbo_ActiveSheet"
        Me.Cbo_ActiveSheet.Size = New System.Drawing.Size(223, 21)
        Me.Cbo_ActiveSheet.TabIndex = 31
        '
        'buttonOK
        '
        Me.buttonOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonOK.Location = New System.Drawing.Point(248, 382)
        Me.buttonOK.Name = "buttonOK"
        Me.buttonOK.Size = New System.Drawing.Size(73, 26)
        Me.buttonOK.TabIndex = 38
        Me.buttonOK.Text = "O&K"
        Me.buttonOK.UseVisualStyleBackColor = True
        '
        'buttonCancel
        '
        Me.buttonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.buttonCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonCancel.Location = New System.Drawing.Point(325, 382)
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Size = New System.Drawing.Size(73, 26)
        Me.buttonCancel.TabIndex = 39
        Me.buttonCancel.Text = "&Cancel"
        Me.buttonCancel.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Rb_ByFourFiles)
        Me.GroupBox1.Controls.Add(Me.Rb_ByThreeFiles)
        Me.GroupBox1.Controls.Add(Me.Rb_ByTwoFiles)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(390, 45)
        Me.GroupBox1.TabIndex = 40
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select No. Files to Compare :"
        '
        'Rb_ByFourFiles
        '
        Me.Rb_ByFourFiles.AutoSize = True
        Me.Rb_ByFourFiles.Location = New System.Drawing.Point(267, 20)
        Me.Rb_ByFourFiles.Name = "Rb_ByFourFiles"
        Me.Rb_ByFourFiles.Size = New System.Drawing.Size(46, 17)
        Me.Rb_ByFourFiles.TabIndex = 2
        Me.Rb_ByFourFiles.Text = "Four"
        Me.Rb_ByFourFiles.UseVisualStyleBackColor = True
        '
        'Rb_ByThreeFiles
        '
        Me.Rb_ByThreeFiles.AutoSize = True
        Me.Rb_ByThreeFiles.Location = New System.Drawing.Point(154, 20)
        Me.Rb_ByThreeFiles.Name = "Rb_ByThreeFiles"
        Me.Rb_ByThreeFiles.Size = New System.Drawing.Size(53, 17)
        Me.Rb_ByThreeFiles.TabIndex = 1
        Me.Rb_ByThreeFiles.Text = "Three"
        Me.Rb_ByThreeFiles.UseVisualStyleBackColor = True
        '
        'Rb_ByTwoFiles
        '
        Me.Rb_ByTwoFiles.AutoSize = True
        Me.Rb_ByTwoFiles.Checked = True
        Me.Rb_ByTwoFiles.Location = New System.Drawing.Point(63, 20)
        Me.Rb_ByTwoFiles.Name = "Rb_ByTwoFiles"
        Me.Rb_ByTwoFiles.Size = New System.Drawing.Size(46, 17)
        Me.Rb_ByTwoFiles.TabIndex = 0
        Me.Rb_ByTwoFiles.TabStop = True
        Me.Rb_ByTwoFiles.Text = "Two"
        Me.Rb_ByTwoFiles.UseVisualStyleBackColor = True
        '
        'Rb_ExtractData
        '
        Me.Rb_ExtractData.AutoSize = True
        Me.Rb_ExtractData.Checked = True
        Me.Rb_ExtractData.Location = New System.Drawing.Point(160, 61)
        Me.Rb_ExtractData.Name = "Rb_ExtractData"
        Me.Rb_ExtractData.Size = New System.Drawing.Size(73, 17)
        Me.Rb_ExtractData.TabIndex = 41
        Me.Rb_ExtractData.TabStop = True
        Me.Rb_ExtractData.Text = "Single File"
        Me.Rb_ExtractData.UseVisualStyleBackColor = True
        '
        'Rb_ActiveSheet
        '
        Me.Rb_ActiveSheet.AutoSize = True
        Me.Rb_ActiveSheet.Location = New System.Drawing.Point(273, 61)
        Me.Rb_ActiveSheet.Name = "Rb_ActiveSheet"
        Me.Rb_ActiveSheet.Size = New System.Drawing.Size(85, 17)
        Me.Rb_ActiveSheet.TabIndex = 42
        Me.Rb_ActiveSheet.Text = "Multiple Files"
        Me.Rb_ActiveSheet.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(66, 63)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(75, 13)
        Me.Label4.TabIndex = 43
        Me.Label4.Text = "Perform From :"
        '
        'btn_Help
        '
        Me.btn_Help.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btn_Help.Location = New System.Drawing.Point(6, 382)
        Me.btn_Help.Name = "btn_Help"
        Me.btn_Help.Size = New System.Drawing.Size(73, 26)
        Me.btn_Help.TabIndex = 44
        Me.btn_Help.Text = "Help"
        Me.btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_QuickTip.Location = New System.Drawing.Point(85, 382)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(73, 26)
        Me.Btn_QuickTip.TabIndex = 45
        Me.Btn_QuickTip.Text = "Quick Tip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_ExtractCompareNColumnMultiple
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(404, 411)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.btn_Help)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Rb_ActiveSheet)
        Me.Controls.Add(Me.Rb_ExtractData)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.buttonOK)
        Me.Controls.Add(Me.buttonCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_ExtractCompareNColumnMultiple"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CompareNColumn"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.Dgv_Unique, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Dgv_Unique As System.Windows.Forms.DataGridView
    Friend WithEvents Chlb_ExtractData As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblPrimaryFile As System.Windows.Forms.Label
    Friend WithEvents Cbo_ActiveSheetFlds As System.Windows.Forms.ComboBox
    Friend WithEvents Cbo_ActiveSheet As System.Windows.Forms.ComboBox
    Friend WithEvents buttonOK As System.Windows.Forms.Button
    Friend WithEvents buttonCancel As System.Windows.Forms.Button
    Friend WithEvents Cbo_PrimarySheet As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_ByFourFiles As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_ByThreeFiles As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_ByTwoFiles As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_ExtractData As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_ActiveSheet As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btn_Help As System.Windows.Forms.Button
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
End Class
