<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_ColumnToTable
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_ColumnToTable))
        Me.buttonOK = New System.Windows.Forms.Button()
        Me.buttonCancel = New System.Windows.Forms.Button()
        Me.tabDataTopLast = New System.Windows.Forms.CustomTabControl()
        Me.TopLast = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Rb_MultipleSheet = New System.Windows.Forms.RadioButton()
        Me.Rb_SingleSheet = New System.Windows.Forms.RadioButton()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Chlb_SelectFlds = New System.Windows.Forms.CheckedListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.buttonHelp = New System.Windows.Forms.Button()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.tabDataTopLast.SuspendLayout()
        Me.TopLast.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'buttonOK
        '
        Me.buttonOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonOK.Location = New System.Drawing.Point(268, 323)
        Me.buttonOK.Name = "buttonOK"
        Me.buttonOK.Size = New System.Drawing.Size(75, 23)
        Me.buttonOK.TabIndex = 10
        Me.buttonOK.Text = "O&K"
        Me.buttonOK.UseVisualStyleBackColor = True
        '
        'buttonCancel
        '
        Me.buttonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.buttonCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonCancel.Location = New System.Drawing.Point(347, 323)
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Size = New System.Drawing.Size(75, 23)
        Me.buttonCancel.TabIndex = 11
        Me.buttonCancel.Text = "&Cancel"
        Me.buttonCancel.UseVisualStyleBackColor = True
        '
        'tabDataTopLast
        '
        Me.tabDataTopLast.Controls.Add(Me.TopLast)
        Me.tabDataTopLast.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
        Me.tabDataTopLast.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.tabDataTopLast.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.tabDataTopLast.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.tabDataTopLast.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.tabDataTopLast.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.tabDataTopLast.DisplayStyleProvider.FocusTrack = False
        Me.tabDataTopLast.DisplayStyleProvider.HotTrack = True
        Me.tabDataTopLast.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tabDataTopLast.DisplayStyleProvider.Opacity = 1.0!
        Me.tabDataTopLast.DisplayStyleProvider.Overlap = 16
        Me.tabDataTopLast.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.tabDataTopLast.DisplayStyleProvider.Radius = 16
        Me.tabDataTopLast.DisplayStyleProvider.ShowTabCloser = False
        Me.tabDataTopLast.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.tabDataTopLast.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.tabDataTopLast.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.tabDataTopLast.HotTrack = True
        Me.tabDataTopLast.Location = New System.Drawing.Point(1, 3)
        Me.tabDataTopLast.Name = "tabDataTopLast"
        Me.tabDataTopLast.SelectedIndex = 0
        Me.tabDataTopLast.Size = New System.Drawing.Size(425, 316)
        Me.tabDataTopLast.TabIndex = 8
        '
        'TopLast
        '
        Me.TopLast.AccessibleName = "tabCtrlTopLast"
        Me.TopLast.BackColor = System.Drawing.SystemColors.Control
        Me.TopLast.Controls.Add(Me.GroupBox1)
        Me.TopLast.Location = New System.Drawing.Point(4, 27)
        Me.TopLast.Name = "TopLast"
        Me.TopLast.Padding = New System.Windows.Forms.Padding(3)
        Me.TopLast.Size = New System.Drawing.Size(417, 285)
        Me.TopLast.TabIndex = 0
        Me.TopLast.Text = "Input"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.Chk_SelectAll)
        Me.GroupBox1.Controls.Add(Me.Chlb_SelectFlds)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(408, 276)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Fields :"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Rb_MultipleSheet)
        Me.GroupBox2.Controls.Add(Me.Rb_SingleSheet)
        Me.GroupBox2.Location = New System.Drawing.Point(4, 227)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(337, 43)
        Me.GroupBox2.TabIndex = 14
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Display Result :"
        '
        'Rb_MultipleSheet
        '
        Me.Rb_MultipleSheet.AutoSize = True
        Me.Rb_MultipleSheet.Location = New System.Drawing.Point(189, 19)
        Me.Rb_MultipleSheet.Name = "Rb_MultipleSheet"
        Me.Rb_MultipleSheet.Size = New System.Drawing.Size(97, 17)
        Me.Rb_MultipleSheet.TabIndex = 1
        Me.Rb_MultipleSheet.Text = "Multiple Sheets"
        Me.Rb_MultipleSheet.UseVisualStyleBackColor = True
        '
        'Rb_SingleSheet
        '
        Me.Rb_SingleSheet.AutoSize = True
        Me.Rb_SingleSheet.Checked = True
        Me.Rb_SingleSheet.Location = New System.Drawing.Point(44, 19)
        Me.Rb_SingleSheet.Name = "Rb_SingleSheet"
        Me.Rb_SingleSheet.Size = New System.Drawing.Size(85, 17)
        Me.Rb_SingleSheet.TabIndex = 0
        Me.Rb_SingleSheet.TabStop = True
        Me.Rb_SingleSheet.Text = "Single Sheet"
        Me.Rb_SingleSheet.UseVisualStyleBackColor = True
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.Location = New System.Drawing.Point(48, 204)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll.TabIndex = 12
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'Chlb_SelectFlds
        '
        Me.Chlb_SelectFlds.CheckOnClick = True
        Me.Chlb_SelectFlds.FormattingEnabled = True
        Me.Chlb_SelectFlds.Location = New System.Drawing.Point(48, 29)
        Me.Chlb_SelectFlds.Name = "Chlb_SelectFlds"
        Me.Chlb_SelectFlds.Size = New System.Drawing.Size(287, 169)
        Me.Chlb_SelectFlds.TabIndex = 12
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(369, 352)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(0, 13)
        Me.Label2.TabIndex = 6
        '
        'buttonHelp
        '
        Me.buttonHelp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonHelp.Location = New System.Drawing.Point(5, 323)
        Me.buttonHelp.Name = "buttonHelp"
        Me.buttonHelp.Size = New System.Drawing.Size(75, 23)
        Me.buttonHelp.TabIndex = 9
        Me.buttonHelp.Text = "Help"
        Me.buttonHelp.UseVisualStyleBackColor = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(86, 323)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 23)
        Me.Btn_QuickTip.TabIndex = 21
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_ColumnToTable
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(428, 350)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.buttonOK)
        Me.Controls.Add(Me.buttonCancel)
        Me.Controls.Add(Me.tabDataTopLast)
        Me.Controls.Add(Me.buttonHelp)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_ColumnToTable"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Column To Table"
        Me.tabDataTopLast.ResumeLayout(False)
        Me.TopLast.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents buttonOK As System.Windows.Forms.Button
    Friend WithEvents buttonCancel As System.Windows.Forms.Button
    Friend WithEvents tabDataTopLast As System.Windows.Forms.CustomTabControl
    Friend WithEvents TopLast As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents buttonHelp As System.Windows.Forms.Button
    Friend WithEvents Chlb_SelectFlds As System.Windows.Forms.CheckedListBox
    Friend WithEvents Chk_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_MultipleSheet As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_SingleSheet As System.Windows.Forms.RadioButton
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
End Class
