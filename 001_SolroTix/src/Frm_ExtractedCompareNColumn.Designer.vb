<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_ExtractedCompareNColumn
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_ExtractedCompareNColumn))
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
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Cbo_SecondarySheet = New System.Windows.Forms.ComboBox()
        Me.GroupBox2.SuspendLayout()
        CType(Me.Dgv_Unique, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Cbo_SecondarySheet)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Cbo_PrimarySheet)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Dgv_Unique)
        Me.GroupBox2.Controls.Add(Me.Chlb_ExtractData)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.lblPrimaryFile)
        Me.GroupBox2.Controls.Add(Me.Cbo_ActiveSheetFlds)
        Me.GroupBox2.Controls.Add(Me.Cbo_ActiveSheet)
        Me.GroupBox2.Location = New System.Drawing.Point(7, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(390, 290)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "CompareNColumn :"
        '
        'Cbo_PrimarySheet
        '
        Me.Cbo_PrimarySheet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_PrimarySheet.FormattingEnabled = True
        Me.Cbo_PrimarySheet.Location = New System.Drawing.Point(150, 229)
        Me.Cbo_PrimarySheet.Name = "Cbo_PrimarySheet"
        Me.Cbo_PrimarySheet.Size = New System.Drawing.Size(223, 21)
        Me.Cbo_PrimarySheet.TabIndex = 39
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(23, 229)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(112, 13)
        Me.Label3.TabIndex = 38
        Me.Label3.Text = "Set As Primary Sheet :"
        '
        'Dgv_Unique
        '
        Me.Dgv_Unique.AllowUserToAddRows = False
        Me.Dgv_Unique.AllowUserToDeleteRows = False
        Me.Dgv_Unique.BackgroundColor = System.Drawing.SystemColors.Control
        Me.Dgv_Unique.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Dgv_Unique.Location = New System.Drawing.Point(70, 168)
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
        Me.Chlb_ExtractData.Location = New System.Drawing.Point(150, 93)
        Me.Chlb_ExtractData.Name = "Chlb_ExtractData"
        Me.Chlb_ExtractData.Size = New System.Drawing.Size(223, 124)
        Me.Chlb_ExtractData.TabIndex = 36
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(18, 93)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(117, 13)
        Me.Label2.TabIndex = 35
        Me.Label2.Text = "Select Data to Extract :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(6, 60)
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
        Me.Cbo_ActiveSheetFlds.Location = New System.Drawing.Point(150, 60)
        Me.Cbo_ActiveSheetFlds.Name = "Cbo_ActiveSheetFlds"
        Me.Cbo_ActiveSheetFlds.Size = New System.Drawing.Size(223, 21)
        Me.Cbo_ActiveSheetFlds.TabIndex = 32
        '
        'Cbo_ActiveSheet
        '
        Me.Cbo_ActiveSheet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_ActiveSheet.FormattingEnabled = True
        Me.Cbo_ActiveSheet.Location = New System.Drawing.Point(150, 27)
        Me.Cbo_ActiveSheet.Name = "Cbo_ActiveSheet"
        Me.Cbo_ActiveSheet.Size = New System.Drawing.Size(223, 21)
        Me.Cbo_ActiveSheet.TabIndex = 31
        '
        'buttonOK
        '
        Me.buttonOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonOK.Location = New System.Drawing.Point(249, 302)
        Me.buttonOK.Name = "buttonOK"
        Me.buttonOK.Size = New System.Drawing.Size(73, 26)
        Me.buttonOK.TabIndex = 35
        Me.buttonOK.Text = "Extract"
        Me.buttonOK.UseVisualStyleBackColor = True
        '
        'buttonCancel
        '
        Me.buttonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.buttonCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonCancel.Location = New System.Drawing.Point(326, 302)
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Size = New System.Drawing.Size(73, 26)
        Me.buttonCancel.TabIndex = 36
        Me.buttonCancel.Text = "&Cancel"
        Me.buttonCancel.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(6, 262)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(129, 13)
        Me.Label4.TabIndex = 40
        Me.Label4.Text = "Set As Secondary Sheet :"
        '
        'Cbo_SecondarySheet
        '
        Me.Cbo_SecondarySheet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_SecondarySheet.FormattingEnabled = True
        Me.Cbo_SecondarySheet.Location = New System.Drawing.Point(150, 262)
        Me.Cbo_SecondarySheet.Name = "Cbo_SecondarySheet"
        Me.Cbo_SecondarySheet.Size = New System.Drawing.Size(223, 21)
        Me.Cbo_SecondarySheet.TabIndex = 41
        '
        'Frm_ExtractedCompareNColumn
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(404, 331)
        Me.Controls.Add(Me.buttonOK)
        Me.Controls.Add(Me.buttonCancel)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_ExtractedCompareNColumn"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CompareNColumn"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.Dgv_Unique, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Cbo_ActiveSheetFlds As System.Windows.Forms.ComboBox
    Friend WithEvents Cbo_ActiveSheet As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblPrimaryFile As System.Windows.Forms.Label
    Friend WithEvents buttonOK As System.Windows.Forms.Button
    Friend WithEvents buttonCancel As System.Windows.Forms.Button
    Friend WithEvents Chlb_ExtractData As System.Windows.Forms.CheckedListBox
    Friend WithEvents Dgv_Unique As DataGridView
    Friend WithEvents Label3 As Label
    Friend WithEvents Cbo_PrimarySheet As ComboBox
    Friend WithEvents Cbo_SecondarySheet As ComboBox
    Friend WithEvents Label4 As Label
End Class
