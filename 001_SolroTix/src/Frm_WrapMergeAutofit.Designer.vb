<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Frm_WrapMergeAutofit
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_WrapMergeAutofit))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.grp_SelectRange = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lbl_To = New System.Windows.Forms.Label()
        Me.txt_CellAddrTo = New System.Windows.Forms.TextBox()
        Me.txt_CellAddrFrom = New System.Windows.Forms.TextBox()
        Me.Lbl_SelectRange = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.btn_Help = New System.Windows.Forms.Button()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.btn_Ok = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.rb_SingleCell = New System.Windows.Forms.RadioButton()
        Me.rb_ColumnAsCells = New System.Windows.Forms.RadioButton()
        Me.rb_RowsAsCells = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lbl_SheetName = New System.Windows.Forms.Label()
        Me.txt_SheetName = New System.Windows.Forms.TextBox()
        Me.rb_NewWorksheet = New System.Windows.Forms.RadioButton()
        Me.rb_Activesheet = New System.Windows.Forms.RadioButton()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.rb_Worksheet = New System.Windows.Forms.RadioButton()
        Me.rb_Range = New System.Windows.Forms.RadioButton()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.grp_SelectRange.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.grp_SelectRange, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox1, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox3, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox4, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 66.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 72.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 101.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(444, 356)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'grp_SelectRange
        '
        Me.grp_SelectRange.Controls.Add(Me.Label3)
        Me.grp_SelectRange.Controls.Add(Me.Label1)
        Me.grp_SelectRange.Controls.Add(Me.lbl_To)
        Me.grp_SelectRange.Controls.Add(Me.txt_CellAddrTo)
        Me.grp_SelectRange.Controls.Add(Me.txt_CellAddrFrom)
        Me.grp_SelectRange.Controls.Add(Me.Lbl_SelectRange)
        Me.grp_SelectRange.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grp_SelectRange.Location = New System.Drawing.Point(3, 69)
        Me.grp_SelectRange.Name = "grp_SelectRange"
        Me.grp_SelectRange.Size = New System.Drawing.Size(438, 72)
        Me.grp_SelectRange.TabIndex = 1
        Me.grp_SelectRange.TabStop = False
        Me.grp_SelectRange.Text = "Select Range :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(30, 33)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 13)
        Me.Label3.TabIndex = 42
        Me.Label3.Text = "STEP 2:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(163, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(30, 13)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "From"
        '
        'lbl_To
        '
        Me.lbl_To.AutoSize = True
        Me.lbl_To.Location = New System.Drawing.Point(306, 33)
        Me.lbl_To.Name = "lbl_To"
        Me.lbl_To.Size = New System.Drawing.Size(16, 13)
        Me.lbl_To.TabIndex = 6
        Me.lbl_To.Text = "to"
        '
        'txt_CellAddrTo
        '
        Me.txt_CellAddrTo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt_CellAddrTo.Location = New System.Drawing.Point(338, 30)
        Me.txt_CellAddrTo.Name = "txt_CellAddrTo"
        Me.txt_CellAddrTo.Size = New System.Drawing.Size(68, 20)
        Me.txt_CellAddrTo.TabIndex = 5
        '
        'txt_CellAddrFrom
        '
        Me.txt_CellAddrFrom.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt_CellAddrFrom.Location = New System.Drawing.Point(208, 30)
        Me.txt_CellAddrFrom.Name = "txt_CellAddrFrom"
        Me.txt_CellAddrFrom.Size = New System.Drawing.Size(68, 20)
        Me.txt_CellAddrFrom.TabIndex = 4
        '
        'Lbl_SelectRange
        '
        Me.Lbl_SelectRange.AutoSize = True
        Me.Lbl_SelectRange.Location = New System.Drawing.Point(101, 33)
        Me.Lbl_SelectRange.Name = "Lbl_SelectRange"
        Me.Lbl_SelectRange.Size = New System.Drawing.Size(45, 13)
        Me.Lbl_SelectRange.TabIndex = 3
        Me.Lbl_SelectRange.Text = "Range :"
        Me.Lbl_SelectRange.Visible = False
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 5
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 81.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 82.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_QuickTip, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btn_Help, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btn_Cancel, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btn_Ok, 3, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 320)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(438, 33)
        Me.TableLayoutPanel2.TabIndex = 2
        '
        'btn_Help
        '
        Me.btn_Help.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Help.Location = New System.Drawing.Point(3, 3)
        Me.btn_Help.Name = "btn_Help"
        Me.btn_Help.Size = New System.Drawing.Size(74, 27)
        Me.btn_Help.TabIndex = 1
        Me.btn_Help.Text = "Help"
        Me.btn_Help.UseVisualStyleBackColor = True
        '
        'btn_Cancel
        '
        Me.btn_Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Cancel.Location = New System.Drawing.Point(359, 3)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(76, 27)
        Me.btn_Cancel.TabIndex = 0
        Me.btn_Cancel.Text = "Cancel"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'btn_Ok
        '
        Me.btn_Ok.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Ok.Location = New System.Drawing.Point(278, 3)
        Me.btn_Ok.Name = "btn_Ok"
        Me.btn_Ok.Size = New System.Drawing.Size(75, 27)
        Me.btn_Ok.TabIndex = 2
        Me.btn_Ok.Text = "Ok"
        Me.btn_Ok.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.rb_SingleCell)
        Me.GroupBox1.Controls.Add(Me.rb_ColumnAsCells)
        Me.GroupBox1.Controls.Add(Me.rb_RowsAsCells)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 147)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(438, 66)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Display Results :"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(28, 29)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 13)
        Me.Label4.TabIndex = 42
        Me.Label4.Text = "STEP 3:"
        '
        'rb_SingleCell
        '
        Me.rb_SingleCell.AutoSize = True
        Me.rb_SingleCell.Location = New System.Drawing.Point(338, 27)
        Me.rb_SingleCell.Name = "rb_SingleCell"
        Me.rb_SingleCell.Size = New System.Drawing.Size(73, 17)
        Me.rb_SingleCell.TabIndex = 2
        Me.rb_SingleCell.Text = "Single cell"
        Me.rb_SingleCell.UseVisualStyleBackColor = True
        Me.rb_SingleCell.Visible = False
        '
        'rb_ColumnAsCells
        '
        Me.rb_ColumnAsCells.AutoSize = True
        Me.rb_ColumnAsCells.Location = New System.Drawing.Point(212, 27)
        Me.rb_ColumnAsCells.Name = "rb_ColumnAsCells"
        Me.rb_ColumnAsCells.Size = New System.Drawing.Size(98, 17)
        Me.rb_ColumnAsCells.TabIndex = 1
        Me.rb_ColumnAsCells.Text = "Columns as cell"
        Me.rb_ColumnAsCells.UseVisualStyleBackColor = True
        '
        'rb_RowsAsCells
        '
        Me.rb_RowsAsCells.AutoSize = True
        Me.rb_RowsAsCells.Checked = True
        Me.rb_RowsAsCells.Location = New System.Drawing.Point(104, 27)
        Me.rb_RowsAsCells.Name = "rb_RowsAsCells"
        Me.rb_RowsAsCells.Size = New System.Drawing.Size(85, 17)
        Me.rb_RowsAsCells.TabIndex = 0
        Me.rb_RowsAsCells.TabStop = True
        Me.rb_RowsAsCells.Text = "Rows as cell"
        Me.rb_RowsAsCells.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.lbl_SheetName)
        Me.GroupBox3.Controls.Add(Me.txt_SheetName)
        Me.GroupBox3.Controls.Add(Me.rb_NewWorksheet)
        Me.GroupBox3.Controls.Add(Me.rb_Activesheet)
        Me.GroupBox3.Location = New System.Drawing.Point(3, 219)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(438, 95)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Display Option :"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(28, 25)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 13)
        Me.Label5.TabIndex = 42
        Me.Label5.Text = "STEP 4:"
        '
        'lbl_SheetName
        '
        Me.lbl_SheetName.AutoSize = True
        Me.lbl_SheetName.Location = New System.Drawing.Point(133, 56)
        Me.lbl_SheetName.Name = "lbl_SheetName"
        Me.lbl_SheetName.Size = New System.Drawing.Size(72, 13)
        Me.lbl_SheetName.TabIndex = 3
        Me.lbl_SheetName.Text = "Sheet Name :"
        Me.lbl_SheetName.Visible = False
        '
        'txt_SheetName
        '
        Me.txt_SheetName.Location = New System.Drawing.Point(211, 53)
        Me.txt_SheetName.Name = "txt_SheetName"
        Me.txt_SheetName.Size = New System.Drawing.Size(177, 20)
        Me.txt_SheetName.TabIndex = 2
        Me.txt_SheetName.Visible = False
        '
        'rb_NewWorksheet
        '
        Me.rb_NewWorksheet.AutoSize = True
        Me.rb_NewWorksheet.Location = New System.Drawing.Point(246, 21)
        Me.rb_NewWorksheet.Name = "rb_NewWorksheet"
        Me.rb_NewWorksheet.Size = New System.Drawing.Size(99, 17)
        Me.rb_NewWorksheet.TabIndex = 1
        Me.rb_NewWorksheet.Text = "New worksheet"
        Me.rb_NewWorksheet.UseVisualStyleBackColor = True
        '
        'rb_Activesheet
        '
        Me.rb_Activesheet.AutoSize = True
        Me.rb_Activesheet.Checked = True
        Me.rb_Activesheet.Location = New System.Drawing.Point(104, 23)
        Me.rb_Activesheet.Name = "rb_Activesheet"
        Me.rb_Activesheet.Size = New System.Drawing.Size(107, 17)
        Me.rb_Activesheet.TabIndex = 0
        Me.rb_Activesheet.TabStop = True
        Me.rb_Activesheet.Text = "Active worksheet"
        Me.rb_Activesheet.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Controls.Add(Me.rb_Worksheet)
        Me.GroupBox4.Controls.Add(Me.rb_Range)
        Me.GroupBox4.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(438, 60)
        Me.GroupBox4.TabIndex = 5
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Select Option :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(28, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 42
        Me.Label2.Text = "STEP 1:"
        '
        'rb_Worksheet
        '
        Me.rb_Worksheet.AutoSize = True
        Me.rb_Worksheet.Location = New System.Drawing.Point(246, 22)
        Me.rb_Worksheet.Name = "rb_Worksheet"
        Me.rb_Worksheet.Size = New System.Drawing.Size(77, 17)
        Me.rb_Worksheet.TabIndex = 1
        Me.rb_Worksheet.Text = "Worksheet"
        Me.rb_Worksheet.UseVisualStyleBackColor = True
        '
        'rb_Range
        '
        Me.rb_Range.AutoSize = True
        Me.rb_Range.Checked = True
        Me.rb_Range.Location = New System.Drawing.Point(104, 22)
        Me.rb_Range.Name = "rb_Range"
        Me.rb_Range.Size = New System.Drawing.Size(57, 17)
        Me.rb_Range.TabIndex = 0
        Me.rb_Range.TabStop = True
        Me.rb_Range.Text = "Range"
        Me.rb_Range.UseVisualStyleBackColor = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_QuickTip.Location = New System.Drawing.Point(83, 3)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(74, 27)
        Me.Btn_QuickTip.TabIndex = 21
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_WrapMergeAutofit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(444, 356)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_WrapMergeAutofit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Wrap,Merge & Autofit"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.grp_SelectRange.ResumeLayout(False)
        Me.grp_SelectRange.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents grp_SelectRange As GroupBox
    Friend WithEvents Lbl_SelectRange As Label
    Friend WithEvents lbl_To As Label
    Friend WithEvents txt_CellAddrTo As TextBox
    Friend WithEvents txt_CellAddrFrom As TextBox
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents btn_Help As Button
    Friend WithEvents btn_Cancel As Button
    Friend WithEvents btn_Ok As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents rb_SingleCell As RadioButton
    Friend WithEvents rb_ColumnAsCells As RadioButton
    Friend WithEvents rb_RowsAsCells As RadioButton
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents lbl_SheetName As Label
    Friend WithEvents txt_SheetName As TextBox
    Friend WithEvents rb_NewWorksheet As RadioButton
    Friend WithEvents rb_Activesheet As RadioButton
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents rb_Worksheet As RadioButton
    Friend WithEvents rb_Range As RadioButton
    Friend WithEvents ErrorProvider1 As ErrorProvider
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Btn_QuickTip As Button
End Class
