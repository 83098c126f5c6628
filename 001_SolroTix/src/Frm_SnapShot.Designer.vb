<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_SnapShot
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_SnapShot))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Dgv_SnapShot = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_ClearRecord = New System.Windows.Forms.Button()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_Ok = New System.Windows.Forms.Button()
        Me.Txt_SnapShotName = New System.Windows.Forms.TextBox()
        Me.Rb_DefaultLocation = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Btn_SaveLocation = New System.Windows.Forms.Button()
        Me.Btn_SelectPath = New System.Windows.Forms.Button()
        Me.Txt_ExistingLocation = New System.Windows.Forms.TextBox()
        Me.Rb_UserLocation = New System.Windows.Forms.RadioButton()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Btn_DeleteFiles = New System.Windows.Forms.Button()
        Me.Btn_SelectAllOk = New System.Windows.Forms.Button()
        Me.Chk_WBWithTimeStamp = New System.Windows.Forms.CheckBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        CType(Me.Dgv_SnapShot, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 100)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(89, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Snapshot Name :"
        '
        'Dgv_SnapShot
        '
        Me.Dgv_SnapShot.AllowUserToAddRows = False
        Me.Dgv_SnapShot.AllowUserToDeleteRows = False
        Me.Dgv_SnapShot.BackgroundColor = System.Drawing.SystemColors.Control
        Me.Dgv_SnapShot.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Dgv_SnapShot.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3})
        Me.Dgv_SnapShot.Location = New System.Drawing.Point(4, 149)
        Me.Dgv_SnapShot.Name = "Dgv_SnapShot"
        Me.Dgv_SnapShot.ReadOnly = True
        Me.Dgv_SnapShot.Size = New System.Drawing.Size(595, 240)
        Me.Dgv_SnapShot.TabIndex = 2
        '
        'Column1
        '
        Me.Column1.HeaderText = "File Name"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        '
        'Column2
        '
        Me.Column2.HeaderText = "Performed At"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Width = 150
        '
        'Column3
        '
        Me.Column3.HeaderText = "File Path"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.Width = 300
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(525, 423)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 25)
        Me.Btn_Cancel.TabIndex = 3
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_ClearRecord
        '
        Me.Btn_ClearRecord.Location = New System.Drawing.Point(429, 423)
        Me.Btn_ClearRecord.Name = "Btn_ClearRecord"
        Me.Btn_ClearRecord.Size = New System.Drawing.Size(90, 25)
        Me.Btn_ClearRecord.TabIndex = 4
        Me.Btn_ClearRecord.Text = "Clear Records"
        Me.Btn_ClearRecord.UseVisualStyleBackColor = True
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(3, 423)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(75, 25)
        Me.Btn_Help.TabIndex = 5
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_Ok
        '
        Me.Btn_Ok.Location = New System.Drawing.Point(461, 107)
        Me.Btn_Ok.Name = "Btn_Ok"
        Me.Btn_Ok.Size = New System.Drawing.Size(71, 23)
        Me.Btn_Ok.TabIndex = 6
        Me.Btn_Ok.Text = "Ok"
        Me.Btn_Ok.UseVisualStyleBackColor = True
        '
        'Txt_SnapShotName
        '
        Me.Txt_SnapShotName.Location = New System.Drawing.Point(111, 97)
        Me.Txt_SnapShotName.Name = "Txt_SnapShotName"
        Me.Txt_SnapShotName.Size = New System.Drawing.Size(339, 20)
        Me.Txt_SnapShotName.TabIndex = 7
        '
        'Rb_DefaultLocation
        '
        Me.Rb_DefaultLocation.AutoSize = True
        Me.Rb_DefaultLocation.Checked = True
        Me.Rb_DefaultLocation.Location = New System.Drawing.Point(98, 14)
        Me.Rb_DefaultLocation.Name = "Rb_DefaultLocation"
        Me.Rb_DefaultLocation.Size = New System.Drawing.Size(103, 17)
        Me.Rb_DefaultLocation.TabIndex = 8
        Me.Rb_DefaultLocation.TabStop = True
        Me.Rb_DefaultLocation.Text = "Default Location"
        Me.Rb_DefaultLocation.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Btn_SaveLocation)
        Me.GroupBox1.Controls.Add(Me.Btn_SelectPath)
        Me.GroupBox1.Controls.Add(Me.Txt_ExistingLocation)
        Me.GroupBox1.Controls.Add(Me.Rb_UserLocation)
        Me.GroupBox1.Controls.Add(Me.Rb_DefaultLocation)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(587, 85)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Save Location :"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(41, 15)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(47, 13)
        Me.Label8.TabIndex = 30
        Me.Label8.Text = "STEP 1:"
        '
        'Btn_SaveLocation
        '
        Me.Btn_SaveLocation.Location = New System.Drawing.Point(97, 58)
        Me.Btn_SaveLocation.Name = "Btn_SaveLocation"
        Me.Btn_SaveLocation.Size = New System.Drawing.Size(89, 23)
        Me.Btn_SaveLocation.TabIndex = 29
        Me.Btn_SaveLocation.Text = "Save Location"
        Me.Btn_SaveLocation.UseVisualStyleBackColor = True
        '
        'Btn_SelectPath
        '
        Me.Btn_SelectPath.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_SelectPath.Location = New System.Drawing.Point(448, 35)
        Me.Btn_SelectPath.Name = "Btn_SelectPath"
        Me.Btn_SelectPath.Size = New System.Drawing.Size(71, 21)
        Me.Btn_SelectPath.TabIndex = 27
        Me.Btn_SelectPath.Text = "Select path"
        Me.Btn_SelectPath.UseVisualStyleBackColor = True
        Me.Btn_SelectPath.Visible = False
        '
        'Txt_ExistingLocation
        '
        Me.Txt_ExistingLocation.Location = New System.Drawing.Point(98, 36)
        Me.Txt_ExistingLocation.Name = "Txt_ExistingLocation"
        Me.Txt_ExistingLocation.Size = New System.Drawing.Size(339, 20)
        Me.Txt_ExistingLocation.TabIndex = 26
        Me.Txt_ExistingLocation.Visible = False
        '
        'Rb_UserLocation
        '
        Me.Rb_UserLocation.AutoSize = True
        Me.Rb_UserLocation.Location = New System.Drawing.Point(269, 14)
        Me.Rb_UserLocation.Name = "Rb_UserLocation"
        Me.Rb_UserLocation.Size = New System.Drawing.Size(91, 17)
        Me.Rb_UserLocation.TabIndex = 9
        Me.Rb_UserLocation.Text = "User Location"
        Me.Rb_UserLocation.UseVisualStyleBackColor = True
        '
        'Btn_DeleteFiles
        '
        Me.Btn_DeleteFiles.Location = New System.Drawing.Point(295, 423)
        Me.Btn_DeleteFiles.Name = "Btn_DeleteFiles"
        Me.Btn_DeleteFiles.Size = New System.Drawing.Size(128, 25)
        Me.Btn_DeleteFiles.TabIndex = 10
        Me.Btn_DeleteFiles.Text = "Delete Snapshot Files"
        Me.Btn_DeleteFiles.UseVisualStyleBackColor = True
        '
        'Btn_SelectAllOk
        '
        Me.Btn_SelectAllOk.Location = New System.Drawing.Point(3, 394)
        Me.Btn_SelectAllOk.Name = "Btn_SelectAllOk"
        Me.Btn_SelectAllOk.Size = New System.Drawing.Size(211, 25)
        Me.Btn_SelectAllOk.TabIndex = 12
        Me.Btn_SelectAllOk.Text = "Open All Snapshot Files at one shot"
        Me.Btn_SelectAllOk.UseVisualStyleBackColor = True
        '
        'Chk_WBWithTimeStamp
        '
        Me.Chk_WBWithTimeStamp.AutoSize = True
        Me.Chk_WBWithTimeStamp.Checked = True
        Me.Chk_WBWithTimeStamp.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_WBWithTimeStamp.Location = New System.Drawing.Point(111, 124)
        Me.Chk_WBWithTimeStamp.Name = "Chk_WBWithTimeStamp"
        Me.Chk_WBWithTimeStamp.Size = New System.Drawing.Size(104, 17)
        Me.Chk_WBWithTimeStamp.TabIndex = 13
        Me.Chk_WBWithTimeStamp.Text = "With TimeStamp"
        Me.Chk_WBWithTimeStamp.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(221, 126)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(76, 13)
        Me.Label9.TabIndex = 39
        Me.Label9.Text = "(CUSTOMIZE)"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(458, 90)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 40
        Me.Label2.Text = "STEP 2:"
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(84, 423)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 25)
        Me.Btn_QuickTip.TabIndex = 41
        Me.Btn_QuickTip.Text = "Quick Tip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_SnapShot
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(604, 451)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Chk_WBWithTimeStamp)
        Me.Controls.Add(Me.Btn_SelectAllOk)
        Me.Controls.Add(Me.Btn_DeleteFiles)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Txt_SnapShotName)
        Me.Controls.Add(Me.Btn_Ok)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.Btn_ClearRecord)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Dgv_SnapShot)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_SnapShot"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Snapshot"
        CType(Me.Dgv_SnapShot, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Dgv_SnapShot As System.Windows.Forms.DataGridView
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_ClearRecord As System.Windows.Forms.Button
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents Btn_Ok As System.Windows.Forms.Button
    Friend WithEvents Txt_SnapShotName As System.Windows.Forms.TextBox
    Friend WithEvents Rb_DefaultLocation As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_UserLocation As System.Windows.Forms.RadioButton
    Friend WithEvents Btn_SelectPath As System.Windows.Forms.Button
    Friend WithEvents Txt_ExistingLocation As System.Windows.Forms.TextBox
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Btn_DeleteFiles As System.Windows.Forms.Button
    Friend WithEvents Btn_SelectAllOk As System.Windows.Forms.Button
    Friend WithEvents Btn_SaveLocation As System.Windows.Forms.Button
    Friend WithEvents Chk_WBWithTimeStamp As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Btn_QuickTip As Button
End Class
