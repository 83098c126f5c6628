<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_AutoOpen_SpecificSheet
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_AutoOpen_SpecificSheet))
        Me.Grp_SelectOption = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Rb_SpecifiedSheet = New System.Windows.Forms.RadioButton
        Me.Rb_FirstSheetAsDefault = New System.Windows.Forms.RadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.Cbo_SelectWorkbook = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Cbo_SelectedSheet = New System.Windows.Forms.ComboBox
        Me.Btn_NextWB = New System.Windows.Forms.Button
        Me.buttonCancel = New System.Windows.Forms.Button
        Me.buttonOK = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.Grp_SelectOption.SuspendLayout()
        Me.SuspendLayout()
        '
        'Grp_SelectOption
        '
        Me.Grp_SelectOption.Controls.Add(Me.Label4)
        Me.Grp_SelectOption.Controls.Add(Me.Label3)
        Me.Grp_SelectOption.Controls.Add(Me.Label12)
        Me.Grp_SelectOption.Controls.Add(Me.Btn_NextWB)
        Me.Grp_SelectOption.Controls.Add(Me.Label11)
        Me.Grp_SelectOption.Controls.Add(Me.Label10)
        Me.Grp_SelectOption.Controls.Add(Me.Rb_SpecifiedSheet)
        Me.Grp_SelectOption.Controls.Add(Me.Rb_FirstSheetAsDefault)
        Me.Grp_SelectOption.Controls.Add(Me.Label2)
        Me.Grp_SelectOption.Controls.Add(Me.Cbo_SelectWorkbook)
        Me.Grp_SelectOption.Controls.Add(Me.Label1)
        Me.Grp_SelectOption.Controls.Add(Me.Cbo_SelectedSheet)
        Me.Grp_SelectOption.Location = New System.Drawing.Point(5, 8)
        Me.Grp_SelectOption.Name = "Grp_SelectOption"
        Me.Grp_SelectOption.Size = New System.Drawing.Size(464, 180)
        Me.Grp_SelectOption.TabIndex = 49
        Me.Grp_SelectOption.TabStop = False
        Me.Grp_SelectOption.Text = "Auto Open With Specific Sheet :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(91, 27)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(77, 13)
        Me.Label3.TabIndex = 26
        Me.Label3.Text = "Select Option :"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.Blue
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(29, 27)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(47, 13)
        Me.Label12.TabIndex = 25
        Me.Label12.Text = "STEP 1:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.Blue
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(29, 63)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(47, 13)
        Me.Label11.TabIndex = 24
        Me.Label11.Text = "STEP 2:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(29, 104)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(47, 13)
        Me.Label10.TabIndex = 23
        Me.Label10.Text = "STEP 3:"
        '
        'Rb_SpecifiedSheet
        '
        Me.Rb_SpecifiedSheet.AutoSize = True
        Me.Rb_SpecifiedSheet.Location = New System.Drawing.Point(336, 25)
        Me.Rb_SpecifiedSheet.Name = "Rb_SpecifiedSheet"
        Me.Rb_SpecifiedSheet.Size = New System.Drawing.Size(98, 17)
        Me.Rb_SpecifiedSheet.TabIndex = 7
        Me.Rb_SpecifiedSheet.Text = "Specified sheet"
        Me.Rb_SpecifiedSheet.UseVisualStyleBackColor = True
        '
        'Rb_FirstSheetAsDefault
        '
        Me.Rb_FirstSheetAsDefault.AutoSize = True
        Me.Rb_FirstSheetAsDefault.Location = New System.Drawing.Point(192, 25)
        Me.Rb_FirstSheetAsDefault.Name = "Rb_FirstSheetAsDefault"
        Me.Rb_FirstSheetAsDefault.Size = New System.Drawing.Size(122, 17)
        Me.Rb_FirstSheetAsDefault.TabIndex = 6
        Me.Rb_FirstSheetAsDefault.Text = "First sheet as default"
        Me.Rb_FirstSheetAsDefault.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(90, 104)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(78, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Default Sheet :"
        '
        'Cbo_SelectWorkbook
        '
        Me.Cbo_SelectWorkbook.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_SelectWorkbook.FormattingEnabled = True
        Me.Cbo_SelectWorkbook.Location = New System.Drawing.Point(192, 60)
        Me.Cbo_SelectWorkbook.Name = "Cbo_SelectWorkbook"
        Me.Cbo_SelectWorkbook.Size = New System.Drawing.Size(242, 21)
        Me.Cbo_SelectWorkbook.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(105, 63)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Workbook :"
        '
        'Cbo_SelectedSheet
        '
        Me.Cbo_SelectedSheet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_SelectedSheet.FormattingEnabled = True
        Me.Cbo_SelectedSheet.Location = New System.Drawing.Point(192, 101)
        Me.Cbo_SelectedSheet.Name = "Cbo_SelectedSheet"
        Me.Cbo_SelectedSheet.Size = New System.Drawing.Size(242, 21)
        Me.Cbo_SelectedSheet.TabIndex = 2
        '
        'Btn_NextWB
        '
        Me.Btn_NextWB.Location = New System.Drawing.Point(192, 151)
        Me.Btn_NextWB.Name = "Btn_NextWB"
        Me.Btn_NextWB.Size = New System.Drawing.Size(70, 23)
        Me.Btn_NextWB.TabIndex = 4
        Me.Btn_NextWB.Text = "Add"
        Me.Btn_NextWB.UseVisualStyleBackColor = True
        '
        'buttonCancel
        '
        Me.buttonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.buttonCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonCancel.Location = New System.Drawing.Point(399, 194)
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Size = New System.Drawing.Size(70, 23)
        Me.buttonCancel.TabIndex = 50
        Me.buttonCancel.Text = "Cancel"
        Me.buttonCancel.UseVisualStyleBackColor = True
        '
        'buttonOK
        '
        Me.buttonOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonOK.Location = New System.Drawing.Point(320, 194)
        Me.buttonOK.Name = "buttonOK"
        Me.buttonOK.Size = New System.Drawing.Size(73, 23)
        Me.buttonOK.TabIndex = 51
        Me.buttonOK.Text = "OK"
        Me.buttonOK.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(203, 133)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 13)
        Me.Label4.TabIndex = 27
        Me.Label4.Text = "STEP 4:"
        '
        'Frm_AutoOpen_SpecificSheet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(474, 221)
        Me.Controls.Add(Me.buttonOK)
        Me.Controls.Add(Me.buttonCancel)
        Me.Controls.Add(Me.Grp_SelectOption)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_AutoOpen_SpecificSheet"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Auto Open With Specific Sheet"
        Me.Grp_SelectOption.ResumeLayout(False)
        Me.Grp_SelectOption.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Grp_SelectOption As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Rb_SpecifiedSheet As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_FirstSheetAsDefault As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Cbo_SelectWorkbook As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Cbo_SelectedSheet As System.Windows.Forms.ComboBox
    Friend WithEvents Btn_NextWB As System.Windows.Forms.Button
    Friend WithEvents buttonCancel As System.Windows.Forms.Button
    Friend WithEvents buttonOK As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
