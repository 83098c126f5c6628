<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Data_Aggregation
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Data_Aggregation))
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Rb_MultipleWorkBook = New System.Windows.Forms.RadioButton()
        Me.Rb_SingleWorkBook = New System.Windows.Forms.RadioButton()
        Me.Chk_Transpose = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Txt_RangeTo = New System.Windows.Forms.TextBox()
        Me.Txt_RangeFrom = New System.Windows.Forms.TextBox()
        Me.Chk_ListofWorkSheet = New System.Windows.Forms.CheckedListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Rb_Aggregate2Workbooks = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Chk_Sec_ListofWorkSheet = New System.Windows.Forms.CheckedListBox()
        Me.Chk_Sec_SelectAll = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Cbo_Sec_Workbook = New System.Windows.Forms.ComboBox()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Btn_OK
        '
        Me.Btn_OK.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_OK.Location = New System.Drawing.Point(400, 3)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(74, 28)
        Me.Btn_OK.TabIndex = 13
        Me.Btn_OK.Text = "Ok"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(563, 417)
        Me.TableLayoutPanel1.TabIndex = 17
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.GroupBox3)
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.Chk_Transpose)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Chk_SelectAll)
        Me.Panel1.Controls.Add(Me.Txt_RangeTo)
        Me.Panel1.Controls.Add(Me.Txt_RangeFrom)
        Me.Panel1.Controls.Add(Me.Chk_ListofWorkSheet)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(557, 371)
        Me.Panel1.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Rb_Aggregate2Workbooks)
        Me.GroupBox1.Controls.Add(Me.Rb_MultipleWorkBook)
        Me.GroupBox1.Controls.Add(Me.Rb_SingleWorkBook)
        Me.GroupBox1.Location = New System.Drawing.Point(20, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(518, 51)
        Me.GroupBox1.TabIndex = 27
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Option :"
        '
        'Rb_MultipleWorkBook
        '
        Me.Rb_MultipleWorkBook.AutoSize = True
        Me.Rb_MultipleWorkBook.Location = New System.Drawing.Point(171, 22)
        Me.Rb_MultipleWorkBook.Name = "Rb_MultipleWorkBook"
        Me.Rb_MultipleWorkBook.Size = New System.Drawing.Size(146, 17)
        Me.Rb_MultipleWorkBook.TabIndex = 1
        Me.Rb_MultipleWorkBook.Text = "From Multiple WorkBooks"
        Me.Rb_MultipleWorkBook.UseVisualStyleBackColor = True
        '
        'Rb_SingleWorkBook
        '
        Me.Rb_SingleWorkBook.AutoSize = True
        Me.Rb_SingleWorkBook.Checked = True
        Me.Rb_SingleWorkBook.Location = New System.Drawing.Point(26, 22)
        Me.Rb_SingleWorkBook.Name = "Rb_SingleWorkBook"
        Me.Rb_SingleWorkBook.Size = New System.Drawing.Size(134, 17)
        Me.Rb_SingleWorkBook.TabIndex = 0
        Me.Rb_SingleWorkBook.TabStop = True
        Me.Rb_SingleWorkBook.Text = "From Single WorkBook"
        Me.Rb_SingleWorkBook.UseVisualStyleBackColor = True
        '
        'Chk_Transpose
        '
        Me.Chk_Transpose.AutoSize = True
        Me.Chk_Transpose.Location = New System.Drawing.Point(126, 345)
        Me.Chk_Transpose.Name = "Chk_Transpose"
        Me.Chk_Transpose.Size = New System.Drawing.Size(76, 17)
        Me.Chk_Transpose.TabIndex = 26
        Me.Chk_Transpose.Text = "Transpose"
        Me.Chk_Transpose.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(46, 345)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(74, 13)
        Me.Label4.TabIndex = 25
        Me.Label4.Text = "Paste Option :"
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.Location = New System.Drawing.Point(126, 266)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll.TabIndex = 24
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'Txt_RangeTo
        '
        Me.Txt_RangeTo.Location = New System.Drawing.Point(126, 318)
        Me.Txt_RangeTo.Name = "Txt_RangeTo"
        Me.Txt_RangeTo.Size = New System.Drawing.Size(131, 20)
        Me.Txt_RangeTo.TabIndex = 23
        '
        'Txt_RangeFrom
        '
        Me.Txt_RangeFrom.Location = New System.Drawing.Point(126, 292)
        Me.Txt_RangeFrom.Name = "Txt_RangeFrom"
        Me.Txt_RangeFrom.Size = New System.Drawing.Size(131, 20)
        Me.Txt_RangeFrom.TabIndex = 22
        '
        'Chk_ListofWorkSheet
        '
        Me.Chk_ListofWorkSheet.CheckOnClick = True
        Me.Chk_ListofWorkSheet.FormattingEnabled = True
        Me.Chk_ListofWorkSheet.Location = New System.Drawing.Point(126, 63)
        Me.Chk_ListofWorkSheet.Name = "Chk_ListofWorkSheet"
        Me.Chk_ListofWorkSheet.Size = New System.Drawing.Size(184, 199)
        Me.Chk_ListofWorkSheet.TabIndex = 21
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 63)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(103, 13)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "Select Worksheets :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(49, 292)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(71, 13)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "Range From :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(59, 318)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 13)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "Range To :"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_Help, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_Cancel, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_OK, 2, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 380)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(557, 34)
        Me.TableLayoutPanel2.TabIndex = 1
        '
        'Btn_Help
        '
        Me.Btn_Help.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_Help.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_Help.Location = New System.Drawing.Point(3, 3)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(74, 28)
        Me.Btn_Help.TabIndex = 12
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Btn_Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_Cancel.Location = New System.Drawing.Point(480, 3)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(74, 28)
        Me.Btn_Cancel.TabIndex = 11
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Rb_Aggregate2Workbooks
        '
        Me.Rb_Aggregate2Workbooks.AutoSize = True
        Me.Rb_Aggregate2Workbooks.Location = New System.Drawing.Point(336, 22)
        Me.Rb_Aggregate2Workbooks.Name = "Rb_Aggregate2Workbooks"
        Me.Rb_Aggregate2Workbooks.Size = New System.Drawing.Size(151, 17)
        Me.Rb_Aggregate2Workbooks.TabIndex = 2
        Me.Rb_Aggregate2Workbooks.TabStop = True
        Me.Rb_Aggregate2Workbooks.Text = "From Selected Workbooks"
        Me.Rb_Aggregate2Workbooks.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Chk_Sec_SelectAll)
        Me.GroupBox2.Controls.Add(Me.Chk_Sec_ListofWorkSheet)
        Me.GroupBox2.Location = New System.Drawing.Point(325, 123)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(213, 229)
        Me.GroupBox2.TabIndex = 28
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Secondary Workbook's Sheets :"
        '
        'Chk_Sec_ListofWorkSheet
        '
        Me.Chk_Sec_ListofWorkSheet.FormattingEnabled = True
        Me.Chk_Sec_ListofWorkSheet.Location = New System.Drawing.Point(11, 30)
        Me.Chk_Sec_ListofWorkSheet.Name = "Chk_Sec_ListofWorkSheet"
        Me.Chk_Sec_ListofWorkSheet.Size = New System.Drawing.Size(196, 169)
        Me.Chk_Sec_ListofWorkSheet.TabIndex = 0
        '
        'Chk_Sec_SelectAll
        '
        Me.Chk_Sec_SelectAll.AutoSize = True
        Me.Chk_Sec_SelectAll.Location = New System.Drawing.Point(11, 204)
        Me.Chk_Sec_SelectAll.Name = "Chk_Sec_SelectAll"
        Me.Chk_Sec_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_Sec_SelectAll.TabIndex = 1
        Me.Chk_Sec_SelectAll.Text = "Select All"
        Me.Chk_Sec_SelectAll.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Cbo_Sec_Workbook)
        Me.GroupBox3.Location = New System.Drawing.Point(325, 63)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(213, 57)
        Me.GroupBox3.TabIndex = 29
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Secondary Workbook Name :"
        '
        'Cbo_Sec_Workbook
        '
        Me.Cbo_Sec_Workbook.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Sec_Workbook.FormattingEnabled = True
        Me.Cbo_Sec_Workbook.Location = New System.Drawing.Point(11, 22)
        Me.Cbo_Sec_Workbook.Name = "Cbo_Sec_Workbook"
        Me.Cbo_Sec_Workbook.Size = New System.Drawing.Size(196, 21)
        Me.Cbo_Sec_Workbook.TabIndex = 30
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Column3"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Column1"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Column2"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        '
        'Frm_Data_Aggregation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(563, 417)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_Data_Aggregation"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Data Aggregator"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Chk_ListofWorkSheet As System.Windows.Forms.CheckedListBox
    Friend WithEvents Txt_RangeTo As System.Windows.Forms.TextBox
    Friend WithEvents Txt_RangeFrom As System.Windows.Forms.TextBox
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents Chk_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Transpose As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_MultipleWorkBook As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_SingleWorkBook As System.Windows.Forms.RadioButton
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Rb_Aggregate2Workbooks As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_Sec_ListofWorkSheet As System.Windows.Forms.CheckedListBox
    Friend WithEvents Chk_Sec_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Cbo_Sec_Workbook As System.Windows.Forms.ComboBox
End Class
