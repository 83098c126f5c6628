<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_OrganizationDetails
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
        Me.tlp_OrganizationDetails1 = New System.Windows.Forms.TableLayoutPanel()
        Me.tlp_organizationDetails2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Btn_SelectIt = New System.Windows.Forms.Button()
        Me.Btn_Delete = New System.Windows.Forms.Button()
        Me.Btn_Edit = New System.Windows.Forms.Button()
        Me.Btn_New = New System.Windows.Forms.Button()
        Me.Btn_unSelectIt = New System.Windows.Forms.Button()
        Me.tlp_organizationDetails3 = New System.Windows.Forms.TableLayoutPanel()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.btn_Help = New System.Windows.Forms.Button()
        Me.dgv_OrganizationDetails = New System.Windows.Forms.DataGridView()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.tlp_OrganizationDetails1.SuspendLayout()
        Me.tlp_organizationDetails2.SuspendLayout()
        Me.tlp_organizationDetails3.SuspendLayout()
        CType(Me.dgv_OrganizationDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tlp_OrganizationDetails1
        '
        Me.tlp_OrganizationDetails1.ColumnCount = 1
        Me.tlp_OrganizationDetails1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_OrganizationDetails1.Controls.Add(Me.tlp_organizationDetails2, 0, 0)
        Me.tlp_OrganizationDetails1.Controls.Add(Me.tlp_organizationDetails3, 0, 2)
        Me.tlp_OrganizationDetails1.Controls.Add(Me.dgv_OrganizationDetails, 0, 1)
        Me.tlp_OrganizationDetails1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp_OrganizationDetails1.Location = New System.Drawing.Point(0, 0)
        Me.tlp_OrganizationDetails1.Name = "tlp_OrganizationDetails1"
        Me.tlp_OrganizationDetails1.RowCount = 3
        Me.tlp_OrganizationDetails1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 41.0!))
        Me.tlp_OrganizationDetails1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_OrganizationDetails1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 44.0!))
        Me.tlp_OrganizationDetails1.Size = New System.Drawing.Size(846, 491)
        Me.tlp_OrganizationDetails1.TabIndex = 0
        '
        'tlp_organizationDetails2
        '
        Me.tlp_organizationDetails2.ColumnCount = 6
        Me.tlp_organizationDetails2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 83.0!))
        Me.tlp_organizationDetails2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 82.0!))
        Me.tlp_organizationDetails2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 83.0!))
        Me.tlp_organizationDetails2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 129.0!))
        Me.tlp_organizationDetails2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 182.0!))
        Me.tlp_organizationDetails2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_organizationDetails2.Controls.Add(Me.Btn_SelectIt, 3, 0)
        Me.tlp_organizationDetails2.Controls.Add(Me.Btn_Delete, 2, 0)
        Me.tlp_organizationDetails2.Controls.Add(Me.Btn_Edit, 1, 0)
        Me.tlp_organizationDetails2.Controls.Add(Me.Btn_New, 0, 0)
        Me.tlp_organizationDetails2.Controls.Add(Me.Btn_unSelectIt, 4, 0)
        Me.tlp_organizationDetails2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp_organizationDetails2.Location = New System.Drawing.Point(3, 3)
        Me.tlp_organizationDetails2.Name = "tlp_organizationDetails2"
        Me.tlp_organizationDetails2.RowCount = 1
        Me.tlp_organizationDetails2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_organizationDetails2.Size = New System.Drawing.Size(840, 35)
        Me.tlp_organizationDetails2.TabIndex = 0
        '
        'Btn_SelectIt
        '
        Me.Btn_SelectIt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_SelectIt.Location = New System.Drawing.Point(251, 3)
        Me.Btn_SelectIt.Name = "Btn_SelectIt"
        Me.Btn_SelectIt.Size = New System.Drawing.Size(123, 29)
        Me.Btn_SelectIt.TabIndex = 2
        Me.Btn_SelectIt.Text = "Select For Printing"
        Me.Btn_SelectIt.UseVisualStyleBackColor = True
        '
        'Btn_Delete
        '
        Me.Btn_Delete.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_Delete.Location = New System.Drawing.Point(168, 3)
        Me.Btn_Delete.Name = "Btn_Delete"
        Me.Btn_Delete.Size = New System.Drawing.Size(77, 29)
        Me.Btn_Delete.TabIndex = 1
        Me.Btn_Delete.Text = "Delete"
        Me.Btn_Delete.UseVisualStyleBackColor = True
        '
        'Btn_Edit
        '
        Me.Btn_Edit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_Edit.Location = New System.Drawing.Point(86, 3)
        Me.Btn_Edit.Name = "Btn_Edit"
        Me.Btn_Edit.Size = New System.Drawing.Size(76, 29)
        Me.Btn_Edit.TabIndex = 0
        Me.Btn_Edit.Text = "Edit"
        Me.Btn_Edit.UseVisualStyleBackColor = True
        '
        'Btn_New
        '
        Me.Btn_New.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_New.Location = New System.Drawing.Point(3, 3)
        Me.Btn_New.Name = "Btn_New"
        Me.Btn_New.Size = New System.Drawing.Size(77, 29)
        Me.Btn_New.TabIndex = 3
        Me.Btn_New.Text = "New"
        Me.Btn_New.UseVisualStyleBackColor = True
        '
        'Btn_unSelectIt
        '
        Me.Btn_unSelectIt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_unSelectIt.Location = New System.Drawing.Point(380, 3)
        Me.Btn_unSelectIt.Name = "Btn_unSelectIt"
        Me.Btn_unSelectIt.Size = New System.Drawing.Size(176, 29)
        Me.Btn_unSelectIt.TabIndex = 4
        Me.Btn_unSelectIt.Text = "Deselect All from Printing"
        Me.Btn_unSelectIt.UseVisualStyleBackColor = True
        '
        'tlp_organizationDetails3
        '
        Me.tlp_organizationDetails3.ColumnCount = 3
        Me.tlp_organizationDetails3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_organizationDetails3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 670.0!))
        Me.tlp_organizationDetails3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 89.0!))
        Me.tlp_organizationDetails3.Controls.Add(Me.Btn_QuickTip, 0, 0)
        Me.tlp_organizationDetails3.Controls.Add(Me.btn_Cancel, 2, 0)
        Me.tlp_organizationDetails3.Controls.Add(Me.btn_Help, 0, 0)
        Me.tlp_organizationDetails3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp_organizationDetails3.Location = New System.Drawing.Point(3, 450)
        Me.tlp_organizationDetails3.Name = "tlp_organizationDetails3"
        Me.tlp_organizationDetails3.RowCount = 1
        Me.tlp_organizationDetails3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_organizationDetails3.Size = New System.Drawing.Size(840, 38)
        Me.tlp_organizationDetails3.TabIndex = 1
        '
        'btn_Cancel
        '
        Me.btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Cancel.Location = New System.Drawing.Point(754, 3)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(83, 32)
        Me.btn_Cancel.TabIndex = 3
        Me.btn_Cancel.Text = "Cancel"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'btn_Help
        '
        Me.btn_Help.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Help.Location = New System.Drawing.Point(3, 3)
        Me.btn_Help.Name = "btn_Help"
        Me.btn_Help.Size = New System.Drawing.Size(75, 32)
        Me.btn_Help.TabIndex = 4
        Me.btn_Help.Text = "Help"
        Me.btn_Help.UseVisualStyleBackColor = True
        '
        'dgv_OrganizationDetails
        '
        Me.dgv_OrganizationDetails.AllowUserToAddRows = False
        Me.dgv_OrganizationDetails.AllowUserToDeleteRows = False
        Me.dgv_OrganizationDetails.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight
        Me.dgv_OrganizationDetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_OrganizationDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgv_OrganizationDetails.Location = New System.Drawing.Point(3, 44)
        Me.dgv_OrganizationDetails.Name = "dgv_OrganizationDetails"
        Me.dgv_OrganizationDetails.ReadOnly = True
        Me.dgv_OrganizationDetails.Size = New System.Drawing.Size(840, 400)
        Me.dgv_OrganizationDetails.TabIndex = 2
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(84, 3)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 32)
        Me.Btn_QuickTip.TabIndex = 21
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_OrganizationDetails
        '
        Me.AcceptButton = Me.Btn_SelectIt
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn_Cancel
        Me.ClientSize = New System.Drawing.Size(846, 491)
        Me.Controls.Add(Me.tlp_OrganizationDetails1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "Frm_OrganizationDetails"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Enterprise Information"
        Me.tlp_OrganizationDetails1.ResumeLayout(False)
        Me.tlp_organizationDetails2.ResumeLayout(False)
        Me.tlp_organizationDetails3.ResumeLayout(False)
        CType(Me.dgv_OrganizationDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tlp_OrganizationDetails1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tlp_organizationDetails2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tlp_organizationDetails3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Btn_SelectIt As System.Windows.Forms.Button
    Friend WithEvents Btn_Delete As System.Windows.Forms.Button
    Friend WithEvents Btn_Edit As System.Windows.Forms.Button
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents dgv_OrganizationDetails As System.Windows.Forms.DataGridView
    Friend WithEvents btn_Help As System.Windows.Forms.Button
    Friend WithEvents Btn_New As System.Windows.Forms.Button
    Friend WithEvents Btn_unSelectIt As System.Windows.Forms.Button
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
End Class
