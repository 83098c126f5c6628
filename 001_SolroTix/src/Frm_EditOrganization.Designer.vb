<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_EditOrganization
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
        Me.tlp_EnterpriseCreation1 = New System.Windows.Forms.TableLayoutPanel()
        Me.tlp_EnterpriseCreation2 = New System.Windows.Forms.TableLayoutPanel()
        Me.tlp_EnterpriseCreation3 = New System.Windows.Forms.TableLayoutPanel()
        Me.lb_CompanyName = New System.Windows.Forms.Label()
        Me.tb_CompanyName = New System.Windows.Forms.TextBox()
        Me.lb_CompanyAddress = New System.Windows.Forms.Label()
        Me.tb_CompanyAddress = New System.Windows.Forms.TextBox()
        Me.tb_City = New System.Windows.Forms.TextBox()
        Me.lb_City = New System.Windows.Forms.Label()
        Me.lb_State = New System.Windows.Forms.Label()
        Me.tb_State = New System.Windows.Forms.TextBox()
        Me.lb_Pincode = New System.Windows.Forms.Label()
        Me.tb_Pincode = New System.Windows.Forms.TextBox()
        Me.tlp_EnterpriseCreation4 = New System.Windows.Forms.TableLayoutPanel()
        Me.lb_Fax = New System.Windows.Forms.Label()
        Me.tb_Fax = New System.Windows.Forms.TextBox()
        Me.tb_PhNo = New System.Windows.Forms.TextBox()
        Me.lb_PhoneNo = New System.Windows.Forms.Label()
        Me.tb_EMailAddress = New System.Windows.Forms.TextBox()
        Me.lb_EMailAddress = New System.Windows.Forms.Label()
        Me.lb_ContactPerson = New System.Windows.Forms.Label()
        Me.tb_ContactPerson = New System.Windows.Forms.TextBox()
        Me.tlp_EnterpriseCreation5 = New System.Windows.Forms.TableLayoutPanel()
        Me.btn_Help = New System.Windows.Forms.Button()
        Me.btn_OK = New System.Windows.Forms.Button()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.tlp_EnterpriseCreation1.SuspendLayout()
        Me.tlp_EnterpriseCreation2.SuspendLayout()
        Me.tlp_EnterpriseCreation3.SuspendLayout()
        Me.tlp_EnterpriseCreation4.SuspendLayout()
        Me.tlp_EnterpriseCreation5.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlp_EnterpriseCreation1
        '
        Me.tlp_EnterpriseCreation1.ColumnCount = 1
        Me.tlp_EnterpriseCreation1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp_EnterpriseCreation1.Controls.Add(Me.tlp_EnterpriseCreation2, 0, 0)
        Me.tlp_EnterpriseCreation1.Controls.Add(Me.tlp_EnterpriseCreation5, 0, 1)
        Me.tlp_EnterpriseCreation1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp_EnterpriseCreation1.Location = New System.Drawing.Point(0, 0)
        Me.tlp_EnterpriseCreation1.Name = "tlp_EnterpriseCreation1"
        Me.tlp_EnterpriseCreation1.RowCount = 2
        Me.tlp_EnterpriseCreation1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 88.91509!))
        Me.tlp_EnterpriseCreation1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.08491!))
        Me.tlp_EnterpriseCreation1.Size = New System.Drawing.Size(692, 354)
        Me.tlp_EnterpriseCreation1.TabIndex = 3
        '
        'tlp_EnterpriseCreation2
        '
        Me.tlp_EnterpriseCreation2.ColumnCount = 2
        Me.tlp_EnterpriseCreation2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp_EnterpriseCreation2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp_EnterpriseCreation2.Controls.Add(Me.tlp_EnterpriseCreation3, 0, 0)
        Me.tlp_EnterpriseCreation2.Controls.Add(Me.tlp_EnterpriseCreation4, 1, 0)
        Me.tlp_EnterpriseCreation2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp_EnterpriseCreation2.Location = New System.Drawing.Point(3, 3)
        Me.tlp_EnterpriseCreation2.Name = "tlp_EnterpriseCreation2"
        Me.tlp_EnterpriseCreation2.RowCount = 1
        Me.tlp_EnterpriseCreation2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_EnterpriseCreation2.Size = New System.Drawing.Size(686, 308)
        Me.tlp_EnterpriseCreation2.TabIndex = 7
        '
        'tlp_EnterpriseCreation3
        '
        Me.tlp_EnterpriseCreation3.ColumnCount = 2
        Me.tlp_EnterpriseCreation3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 111.0!))
        Me.tlp_EnterpriseCreation3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_EnterpriseCreation3.Controls.Add(Me.lb_CompanyName, 0, 0)
        Me.tlp_EnterpriseCreation3.Controls.Add(Me.tb_CompanyName, 1, 0)
        Me.tlp_EnterpriseCreation3.Controls.Add(Me.lb_CompanyAddress, 0, 1)
        Me.tlp_EnterpriseCreation3.Controls.Add(Me.tb_CompanyAddress, 1, 1)
        Me.tlp_EnterpriseCreation3.Controls.Add(Me.tb_City, 1, 2)
        Me.tlp_EnterpriseCreation3.Controls.Add(Me.lb_City, 0, 2)
        Me.tlp_EnterpriseCreation3.Controls.Add(Me.lb_State, 0, 3)
        Me.tlp_EnterpriseCreation3.Controls.Add(Me.tb_State, 1, 3)
        Me.tlp_EnterpriseCreation3.Controls.Add(Me.lb_Pincode, 0, 4)
        Me.tlp_EnterpriseCreation3.Controls.Add(Me.tb_Pincode, 1, 4)
        Me.tlp_EnterpriseCreation3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp_EnterpriseCreation3.Location = New System.Drawing.Point(3, 3)
        Me.tlp_EnterpriseCreation3.Name = "tlp_EnterpriseCreation3"
        Me.tlp_EnterpriseCreation3.RowCount = 5
        Me.tlp_EnterpriseCreation3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlp_EnterpriseCreation3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlp_EnterpriseCreation3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlp_EnterpriseCreation3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlp_EnterpriseCreation3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlp_EnterpriseCreation3.Size = New System.Drawing.Size(337, 302)
        Me.tlp_EnterpriseCreation3.TabIndex = 0
        '
        'lb_CompanyName
        '
        Me.lb_CompanyName.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_CompanyName.AutoSize = True
        Me.lb_CompanyName.Location = New System.Drawing.Point(3, 23)
        Me.lb_CompanyName.Name = "lb_CompanyName"
        Me.lb_CompanyName.Size = New System.Drawing.Size(82, 13)
        Me.lb_CompanyName.TabIndex = 1
        Me.lb_CompanyName.Text = "Company Name"
        '
        'tb_CompanyName
        '
        Me.tb_CompanyName.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tb_CompanyName.Location = New System.Drawing.Point(114, 20)
        Me.tb_CompanyName.Name = "tb_CompanyName"
        Me.tb_CompanyName.Size = New System.Drawing.Size(207, 20)
        Me.tb_CompanyName.TabIndex = 0
        '
        'lb_CompanyAddress
        '
        Me.lb_CompanyAddress.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_CompanyAddress.AutoSize = True
        Me.lb_CompanyAddress.Location = New System.Drawing.Point(3, 83)
        Me.lb_CompanyAddress.Name = "lb_CompanyAddress"
        Me.lb_CompanyAddress.Size = New System.Drawing.Size(92, 13)
        Me.lb_CompanyAddress.TabIndex = 5
        Me.lb_CompanyAddress.Text = "Company Address"
        '
        'tb_CompanyAddress
        '
        Me.tb_CompanyAddress.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tb_CompanyAddress.Location = New System.Drawing.Point(114, 63)
        Me.tb_CompanyAddress.Multiline = True
        Me.tb_CompanyAddress.Name = "tb_CompanyAddress"
        Me.tb_CompanyAddress.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tb_CompanyAddress.Size = New System.Drawing.Size(220, 54)
        Me.tb_CompanyAddress.TabIndex = 1
        '
        'tb_City
        '
        Me.tb_City.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tb_City.Location = New System.Drawing.Point(114, 140)
        Me.tb_City.MaxLength = 100
        Me.tb_City.Name = "tb_City"
        Me.tb_City.Size = New System.Drawing.Size(207, 20)
        Me.tb_City.TabIndex = 2
        '
        'lb_City
        '
        Me.lb_City.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_City.AutoSize = True
        Me.lb_City.Location = New System.Drawing.Point(3, 143)
        Me.lb_City.Name = "lb_City"
        Me.lb_City.Size = New System.Drawing.Size(24, 13)
        Me.lb_City.TabIndex = 12
        Me.lb_City.Text = "City"
        '
        'lb_State
        '
        Me.lb_State.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_State.AutoSize = True
        Me.lb_State.Location = New System.Drawing.Point(3, 203)
        Me.lb_State.Name = "lb_State"
        Me.lb_State.Size = New System.Drawing.Size(32, 13)
        Me.lb_State.TabIndex = 14
        Me.lb_State.Text = "State"
        '
        'tb_State
        '
        Me.tb_State.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tb_State.Location = New System.Drawing.Point(114, 200)
        Me.tb_State.MaxLength = 100
        Me.tb_State.Name = "tb_State"
        Me.tb_State.Size = New System.Drawing.Size(207, 20)
        Me.tb_State.TabIndex = 3
        '
        'lb_Pincode
        '
        Me.lb_Pincode.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_Pincode.AutoSize = True
        Me.lb_Pincode.Location = New System.Drawing.Point(3, 264)
        Me.lb_Pincode.Name = "lb_Pincode"
        Me.lb_Pincode.Size = New System.Drawing.Size(46, 13)
        Me.lb_Pincode.TabIndex = 16
        Me.lb_Pincode.Text = "Pincode"
        '
        'tb_Pincode
        '
        Me.tb_Pincode.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tb_Pincode.Location = New System.Drawing.Point(114, 261)
        Me.tb_Pincode.MaxLength = 6
        Me.tb_Pincode.Name = "tb_Pincode"
        Me.tb_Pincode.Size = New System.Drawing.Size(207, 20)
        Me.tb_Pincode.TabIndex = 4
        '
        'tlp_EnterpriseCreation4
        '
        Me.tlp_EnterpriseCreation4.ColumnCount = 2
        Me.tlp_EnterpriseCreation4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 116.0!))
        Me.tlp_EnterpriseCreation4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_EnterpriseCreation4.Controls.Add(Me.tb_PhNo, 1, 1)
        Me.tlp_EnterpriseCreation4.Controls.Add(Me.lb_PhoneNo, 0, 1)
        Me.tlp_EnterpriseCreation4.Controls.Add(Me.tb_EMailAddress, 1, 0)
        Me.tlp_EnterpriseCreation4.Controls.Add(Me.lb_EMailAddress, 0, 0)
        Me.tlp_EnterpriseCreation4.Controls.Add(Me.lb_Fax, 0, 4)
        Me.tlp_EnterpriseCreation4.Controls.Add(Me.tb_Fax, 1, 4)
        Me.tlp_EnterpriseCreation4.Controls.Add(Me.lb_ContactPerson, 0, 2)
        Me.tlp_EnterpriseCreation4.Controls.Add(Me.tb_ContactPerson, 1, 2)
        Me.tlp_EnterpriseCreation4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp_EnterpriseCreation4.Location = New System.Drawing.Point(346, 3)
        Me.tlp_EnterpriseCreation4.Name = "tlp_EnterpriseCreation4"
        Me.tlp_EnterpriseCreation4.RowCount = 5
        Me.tlp_EnterpriseCreation4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlp_EnterpriseCreation4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlp_EnterpriseCreation4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlp_EnterpriseCreation4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlp_EnterpriseCreation4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlp_EnterpriseCreation4.Size = New System.Drawing.Size(337, 302)
        Me.tlp_EnterpriseCreation4.TabIndex = 1
        '
        'lb_Fax
        '
        Me.lb_Fax.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_Fax.AutoSize = True
        Me.lb_Fax.Location = New System.Drawing.Point(3, 264)
        Me.lb_Fax.Name = "lb_Fax"
        Me.lb_Fax.Size = New System.Drawing.Size(24, 13)
        Me.lb_Fax.TabIndex = 18
        Me.lb_Fax.Text = "Fax"
        Me.lb_Fax.Visible = False
        '
        'tb_Fax
        '
        Me.tb_Fax.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tb_Fax.Location = New System.Drawing.Point(119, 261)
        Me.tb_Fax.MaxLength = 8
        Me.tb_Fax.Name = "tb_Fax"
        Me.tb_Fax.Size = New System.Drawing.Size(204, 20)
        Me.tb_Fax.TabIndex = 2
        Me.tb_Fax.Visible = False
        '
        'tb_PhNo
        '
        Me.tb_PhNo.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tb_PhNo.Location = New System.Drawing.Point(119, 80)
        Me.tb_PhNo.MaxLength = 13
        Me.tb_PhNo.Name = "tb_PhNo"
        Me.tb_PhNo.Size = New System.Drawing.Size(204, 20)
        Me.tb_PhNo.TabIndex = 1
        '
        'lb_PhoneNo
        '
        Me.lb_PhoneNo.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_PhoneNo.AutoSize = True
        Me.lb_PhoneNo.Location = New System.Drawing.Point(3, 83)
        Me.lb_PhoneNo.Name = "lb_PhoneNo"
        Me.lb_PhoneNo.Size = New System.Drawing.Size(55, 13)
        Me.lb_PhoneNo.TabIndex = 20
        Me.lb_PhoneNo.Text = "Phone No"
        '
        'tb_EMailAddress
        '
        Me.tb_EMailAddress.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tb_EMailAddress.Location = New System.Drawing.Point(119, 20)
        Me.tb_EMailAddress.MaxLength = 100
        Me.tb_EMailAddress.Name = "tb_EMailAddress"
        Me.tb_EMailAddress.Size = New System.Drawing.Size(204, 20)
        Me.tb_EMailAddress.TabIndex = 0
        '
        'lb_EMailAddress
        '
        Me.lb_EMailAddress.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_EMailAddress.AutoSize = True
        Me.lb_EMailAddress.Location = New System.Drawing.Point(3, 23)
        Me.lb_EMailAddress.Name = "lb_EMailAddress"
        Me.lb_EMailAddress.Size = New System.Drawing.Size(77, 13)
        Me.lb_EMailAddress.TabIndex = 18
        Me.lb_EMailAddress.Text = "E-Mail Address"
        '
        'lb_ContactPerson
        '
        Me.lb_ContactPerson.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_ContactPerson.AutoSize = True
        Me.lb_ContactPerson.Location = New System.Drawing.Point(3, 143)
        Me.lb_ContactPerson.Name = "lb_ContactPerson"
        Me.lb_ContactPerson.Size = New System.Drawing.Size(83, 13)
        Me.lb_ContactPerson.TabIndex = 26
        Me.lb_ContactPerson.Text = "Contact Person "
        '
        'tb_ContactPerson
        '
        Me.tb_ContactPerson.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tb_ContactPerson.Location = New System.Drawing.Point(119, 140)
        Me.tb_ContactPerson.Name = "tb_ContactPerson"
        Me.tb_ContactPerson.Size = New System.Drawing.Size(204, 20)
        Me.tb_ContactPerson.TabIndex = 3
        '
        'tlp_EnterpriseCreation5
        '
        Me.tlp_EnterpriseCreation5.ColumnCount = 4
        Me.tlp_EnterpriseCreation5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 92.0!))
        Me.tlp_EnterpriseCreation5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_EnterpriseCreation5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 97.0!))
        Me.tlp_EnterpriseCreation5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 86.0!))
        Me.tlp_EnterpriseCreation5.Controls.Add(Me.btn_Help, 0, 0)
        Me.tlp_EnterpriseCreation5.Controls.Add(Me.btn_OK, 2, 0)
        Me.tlp_EnterpriseCreation5.Controls.Add(Me.btn_Cancel, 3, 0)
        Me.tlp_EnterpriseCreation5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp_EnterpriseCreation5.Location = New System.Drawing.Point(3, 317)
        Me.tlp_EnterpriseCreation5.Name = "tlp_EnterpriseCreation5"
        Me.tlp_EnterpriseCreation5.RowCount = 1
        Me.tlp_EnterpriseCreation5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_EnterpriseCreation5.Size = New System.Drawing.Size(686, 34)
        Me.tlp_EnterpriseCreation5.TabIndex = 8
        '
        'btn_Help
        '
        Me.btn_Help.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Help.Location = New System.Drawing.Point(3, 3)
        Me.btn_Help.Name = "btn_Help"
        Me.btn_Help.Size = New System.Drawing.Size(86, 28)
        Me.btn_Help.TabIndex = 2
        Me.btn_Help.Text = "Help"
        Me.btn_Help.UseVisualStyleBackColor = True
        '
        'btn_OK
        '
        Me.btn_OK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_OK.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_OK.Location = New System.Drawing.Point(506, 3)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(91, 28)
        Me.btn_OK.TabIndex = 0
        Me.btn_OK.Text = "OK"
        Me.btn_OK.UseVisualStyleBackColor = True
        '
        'btn_Cancel
        '
        Me.btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Cancel.Location = New System.Drawing.Point(603, 3)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(80, 28)
        Me.btn_Cancel.TabIndex = 1
        Me.btn_Cancel.Text = "Cancel"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'Frm_EditOrganization
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn_Cancel
        Me.ClientSize = New System.Drawing.Size(692, 354)
        Me.Controls.Add(Me.tlp_EnterpriseCreation1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "Frm_EditOrganization"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Edit Organization Details"
        Me.tlp_EnterpriseCreation1.ResumeLayout(False)
        Me.tlp_EnterpriseCreation2.ResumeLayout(False)
        Me.tlp_EnterpriseCreation3.ResumeLayout(False)
        Me.tlp_EnterpriseCreation3.PerformLayout()
        Me.tlp_EnterpriseCreation4.ResumeLayout(False)
        Me.tlp_EnterpriseCreation4.PerformLayout()
        Me.tlp_EnterpriseCreation5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tlp_EnterpriseCreation1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tlp_EnterpriseCreation2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tlp_EnterpriseCreation3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lb_CompanyName As System.Windows.Forms.Label
    Friend WithEvents tb_CompanyName As System.Windows.Forms.TextBox
    Friend WithEvents lb_CompanyAddress As System.Windows.Forms.Label
    Friend WithEvents tb_CompanyAddress As System.Windows.Forms.TextBox
    Friend WithEvents tb_City As System.Windows.Forms.TextBox
    Friend WithEvents lb_City As System.Windows.Forms.Label
    Friend WithEvents lb_State As System.Windows.Forms.Label
    Friend WithEvents tb_State As System.Windows.Forms.TextBox
    Friend WithEvents lb_Pincode As System.Windows.Forms.Label
    Friend WithEvents tb_Pincode As System.Windows.Forms.TextBox
    Friend WithEvents tlp_EnterpriseCreation4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lb_Fax As System.Windows.Forms.Label
    Friend WithEvents tb_Fax As System.Windows.Forms.TextBox
    Friend WithEvents tb_PhNo As System.Windows.Forms.TextBox
    Friend WithEvents lb_PhoneNo As System.Windows.Forms.Label
    Friend WithEvents tb_EMailAddress As System.Windows.Forms.TextBox
    Friend WithEvents lb_EMailAddress As System.Windows.Forms.Label
    Friend WithEvents lb_ContactPerson As System.Windows.Forms.Label
    Friend WithEvents tb_ContactPerson As System.Windows.Forms.TextBox
    Friend WithEvents tlp_EnterpriseCreation5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btn_Help As System.Windows.Forms.Button
    Friend WithEvents btn_OK As System.Windows.Forms.Button
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
End Class
