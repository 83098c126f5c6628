<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_IdentifyDuplicatesInSameRow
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_IdentifyDuplicatesInSameRow))
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cbo_different = New System.Windows.Forms.ComboBox()
        Me.lb_SelectField = New System.Windows.Forms.Label()
        Me.cboFieldToDetect = New System.Windows.Forms.CheckedListBox()
        Me.lblSort = New System.Windows.Forms.Label()
        Me.lblFieldtoDetect = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.buttonHelp = New System.Windows.Forms.Button()
        Me.buttonCancel = New System.Windows.Forms.Button()
        Me.buttonOK = New System.Windows.Forms.Button()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cbo_different)
        Me.GroupBox1.Controls.Add(Me.lb_SelectField)
        Me.GroupBox1.Controls.Add(Me.cboFieldToDetect)
        Me.GroupBox1.Controls.Add(Me.lblSort)
        Me.GroupBox1.Controls.Add(Me.lblFieldtoDetect)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(383, 306)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        '
        'cbo_different
        '
        Me.cbo_different.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_different.FormattingEnabled = True
        Me.cbo_different.Location = New System.Drawing.Point(28, 263)
        Me.cbo_different.Name = "cbo_different"
        Me.cbo_different.Size = New System.Drawing.Size(329, 21)
        Me.cbo_different.TabIndex = 6
        '
        'lb_SelectField
        '
        Me.lb_SelectField.AutoSize = True
        Me.lb_SelectField.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lb_SelectField.Location = New System.Drawing.Point(25, 235)
        Me.lb_SelectField.Name = "lb_SelectField"
        Me.lb_SelectField.Size = New System.Drawing.Size(87, 13)
        Me.lb_SelectField.TabIndex = 5
        Me.lb_SelectField.Text = "Field for &Different"
        '
        'cboFieldToDetect
        '
        Me.cboFieldToDetect.CheckOnClick = True
        Me.cboFieldToDetect.FormattingEnabled = True
        Me.cboFieldToDetect.Location = New System.Drawing.Point(28, 43)
        Me.cboFieldToDetect.Name = "cboFieldToDetect"
        Me.cboFieldToDetect.Size = New System.Drawing.Size(329, 169)
        Me.cboFieldToDetect.TabIndex = 4
        '
        'lblSort
        '
        Me.lblSort.AutoSize = True
        Me.lblSort.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSort.Location = New System.Drawing.Point(85, 56)
        Me.lblSort.Name = "lblSort"
        Me.lblSort.Size = New System.Drawing.Size(41, 13)
        Me.lblSort.TabIndex = 1
        Me.lblSort.Text = "&Sort By"
        '
        'lblFieldtoDetect
        '
        Me.lblFieldtoDetect.AutoSize = True
        Me.lblFieldtoDetect.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFieldtoDetect.Location = New System.Drawing.Point(25, 16)
        Me.lblFieldtoDetect.Name = "lblFieldtoDetect"
        Me.lblFieldtoDetect.Size = New System.Drawing.Size(89, 13)
        Me.lblFieldtoDetect.TabIndex = 0
        Me.lblFieldtoDetect.Text = "Field to Duplicate"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox1, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 88.92046!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.07955!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(389, 352)
        Me.TableLayoutPanel1.TabIndex = 4
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.buttonHelp, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.buttonCancel, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.buttonOK, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 315)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(383, 34)
        Me.TableLayoutPanel2.TabIndex = 4
        '
        'buttonHelp
        '
        Me.buttonHelp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.buttonHelp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonHelp.Location = New System.Drawing.Point(306, 3)
        Me.buttonHelp.Name = "buttonHelp"
        Me.buttonHelp.Size = New System.Drawing.Size(74, 28)
        Me.buttonHelp.TabIndex = 1
        Me.buttonHelp.Text = "&Help"
        Me.buttonHelp.UseVisualStyleBackColor = True
        '
        'buttonCancel
        '
        Me.buttonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.buttonCancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.buttonCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonCancel.Location = New System.Drawing.Point(226, 3)
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Size = New System.Drawing.Size(74, 28)
        Me.buttonCancel.TabIndex = 3
        Me.buttonCancel.Text = "&Cancel"
        Me.buttonCancel.UseVisualStyleBackColor = True
        '
        'buttonOK
        '
        Me.buttonOK.Dock = System.Windows.Forms.DockStyle.Fill
        Me.buttonOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonOK.Location = New System.Drawing.Point(146, 3)
        Me.buttonOK.Name = "buttonOK"
        Me.buttonOK.Size = New System.Drawing.Size(74, 28)
        Me.buttonOK.TabIndex = 2
        Me.buttonOK.Text = "O&K"
        Me.buttonOK.UseVisualStyleBackColor = True
        '
        'Frm_IdentifyDuplicatesInSameRow
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(389, 352)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_IdentifyDuplicatesInSameRow"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Identify Duplicates In Same Row"
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cboFieldToDetect As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblSort As System.Windows.Forms.Label
    Friend WithEvents lblFieldtoDetect As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cbo_different As System.Windows.Forms.ComboBox
    Friend WithEvents lb_SelectField As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents buttonHelp As System.Windows.Forms.Button
    Friend WithEvents buttonCancel As System.Windows.Forms.Button
    Friend WithEvents buttonOK As System.Windows.Forms.Button
End Class
