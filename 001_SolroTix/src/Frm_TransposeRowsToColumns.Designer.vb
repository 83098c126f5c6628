<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_TransposeRowsToColumns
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_TransposeRowsToColumns))
        Me.Chk_GroupBy = New System.Windows.Forms.CheckBox()
        Me.Cbo_GroupBy = New System.Windows.Forms.ComboBox()
        Me.Cbo_BaseColumnToTranspose = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Chk_SelectAll4NumericFld = New System.Windows.Forms.CheckBox()
        Me.Chlb_SelectNumericFlds = New System.Windows.Forms.CheckedListBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Cbo_SelectColumn4RowWise = New System.Windows.Forms.ComboBox()
        Me.Chlb_SelectColumns2Compare = New System.Windows.Forms.CheckedListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Chk_GroupBy
        '
        Me.Chk_GroupBy.AutoSize = True
        Me.Chk_GroupBy.Location = New System.Drawing.Point(82, 384)
        Me.Chk_GroupBy.Name = "Chk_GroupBy"
        Me.Chk_GroupBy.Size = New System.Drawing.Size(73, 17)
        Me.Chk_GroupBy.TabIndex = 12
        Me.Chk_GroupBy.Text = "Group By "
        Me.Chk_GroupBy.UseVisualStyleBackColor = True
        '
        'Cbo_GroupBy
        '
        Me.Cbo_GroupBy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_GroupBy.Enabled = False
        Me.Cbo_GroupBy.FormattingEnabled = True
        Me.Cbo_GroupBy.Location = New System.Drawing.Point(163, 383)
        Me.Cbo_GroupBy.Name = "Cbo_GroupBy"
        Me.Cbo_GroupBy.Size = New System.Drawing.Size(226, 21)
        Me.Cbo_GroupBy.TabIndex = 11
        '
        'Cbo_BaseColumnToTranspose
        '
        Me.Cbo_BaseColumnToTranspose.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_BaseColumnToTranspose.FormattingEnabled = True
        Me.Cbo_BaseColumnToTranspose.Location = New System.Drawing.Point(163, 207)
        Me.Cbo_BaseColumnToTranspose.Name = "Cbo_BaseColumnToTranspose"
        Me.Cbo_BaseColumnToTranspose.Size = New System.Drawing.Size(226, 21)
        Me.Cbo_BaseColumnToTranspose.TabIndex = 9
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(38, 201)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(117, 26)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Select Base Column for" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "       Numeric Columns :"
        '
        'Chk_SelectAll4NumericFld
        '
        Me.Chk_SelectAll4NumericFld.AutoSize = True
        Me.Chk_SelectAll4NumericFld.Location = New System.Drawing.Point(163, 176)
        Me.Chk_SelectAll4NumericFld.Name = "Chk_SelectAll4NumericFld"
        Me.Chk_SelectAll4NumericFld.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll4NumericFld.TabIndex = 7
        Me.Chk_SelectAll4NumericFld.Text = "Select All"
        Me.Chk_SelectAll4NumericFld.UseVisualStyleBackColor = True
        '
        'Chlb_SelectNumericFlds
        '
        Me.Chlb_SelectNumericFlds.CheckOnClick = True
        Me.Chlb_SelectNumericFlds.FormattingEnabled = True
        Me.Chlb_SelectNumericFlds.Location = New System.Drawing.Point(163, 60)
        Me.Chlb_SelectNumericFlds.Name = "Chlb_SelectNumericFlds"
        Me.Chlb_SelectNumericFlds.Size = New System.Drawing.Size(226, 109)
        Me.Chlb_SelectNumericFlds.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(18, 60)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(137, 26)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Select Numeric Columns to " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                       Transpose :"
        '
        'Btn_OK
        '
        Me.Btn_OK.Location = New System.Drawing.Point(258, 425)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(75, 27)
        Me.Btn_OK.TabIndex = 7
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(339, 425)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 27)
        Me.Btn_Cancel.TabIndex = 6
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.Location = New System.Drawing.Point(163, 358)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll.TabIndex = 4
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'Cbo_SelectColumn4RowWise
        '
        Me.Cbo_SelectColumn4RowWise.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_SelectColumn4RowWise.FormattingEnabled = True
        Me.Cbo_SelectColumn4RowWise.Location = New System.Drawing.Point(163, 24)
        Me.Cbo_SelectColumn4RowWise.Name = "Cbo_SelectColumn4RowWise"
        Me.Cbo_SelectColumn4RowWise.Size = New System.Drawing.Size(226, 21)
        Me.Cbo_SelectColumn4RowWise.TabIndex = 2
        '
        'Chlb_SelectColumns2Compare
        '
        Me.Chlb_SelectColumns2Compare.CheckOnClick = True
        Me.Chlb_SelectColumns2Compare.FormattingEnabled = True
        Me.Chlb_SelectColumns2Compare.Location = New System.Drawing.Point(163, 243)
        Me.Chlb_SelectColumns2Compare.Name = "Chlb_SelectColumns2Compare"
        Me.Chlb_SelectColumns2Compare.Size = New System.Drawing.Size(226, 109)
        Me.Chlb_SelectColumns2Compare.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(44, 243)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(111, 26)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Select  Column(s) with" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Criteria to Transpose :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(47, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(108, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Select Base Column :"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Chk_GroupBy)
        Me.GroupBox1.Controls.Add(Me.Cbo_GroupBy)
        Me.GroupBox1.Controls.Add(Me.Cbo_BaseColumnToTranspose)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Chk_SelectAll4NumericFld)
        Me.GroupBox1.Controls.Add(Me.Chlb_SelectNumericFlds)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Chk_SelectAll)
        Me.GroupBox1.Controls.Add(Me.Cbo_SelectColumn4RowWise)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Chlb_SelectColumns2Compare)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(410, 413)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Transpose Rows To Columns :"
        '
        'Frm_TransposeRowsToColumns
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(419, 456)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_TransposeRowsToColumns"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Transpose Rows To Columns"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Chk_GroupBy As System.Windows.Forms.CheckBox
    Friend WithEvents Cbo_GroupBy As System.Windows.Forms.ComboBox
    Friend WithEvents Cbo_BaseColumnToTranspose As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Chk_SelectAll4NumericFld As System.Windows.Forms.CheckBox
    Friend WithEvents Chlb_SelectNumericFlds As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Chk_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Cbo_SelectColumn4RowWise As System.Windows.Forms.ComboBox
    Friend WithEvents Chlb_SelectColumns2Compare As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
End Class
