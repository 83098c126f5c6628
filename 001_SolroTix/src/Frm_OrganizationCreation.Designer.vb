<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_OrganizationCreation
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
        Me.tlp_EnterpriseCreation1 = New System.Windows.Forms.TableLayoutPanel()
        Me.tlp_EnterpriseCreation2 = New System.Windows.Forms.TableLayoutPanel()
        Me.tlp_EnterpriseCreation3 = New System.Windows.Forms.TableLayoutPanel()
        Me.tb_EMailAddress = New System.Windows.Forms.TextBox()
        Me.lb_CompanyName = New System.Windows.Forms.Label()
        Me.tb_CompanyName = New System.Windows.Forms.TextBox()
        Me.lb_CompanyAddress = New System.Windows.Forms.Label()
        Me.lb_PhoneNo = New System.Windows.Forms.Label()
        Me.tb_CompanyAddress = New System.Windows.Forms.TextBox()
        Me.tb_City = New System.Windows.Forms.TextBox()
        Me.lb_EMailAddress = New System.Windows.Forms.Label()
        Me.lb_City = New System.Windows.Forms.Label()
        Me.lb_State = New System.Windows.Forms.Label()
        Me.tb_State = New System.Windows.Forms.TextBox()
        Me.lb_Pincode = New System.Windows.Forms.Label()
        Me.tb_Pincode = New System.Windows.Forms.TextBox()
        Me.tb_PhNo = New System.Windows.Forms.TextBox()
        Me.tb_ContactPerson = New System.Windows.Forms.TextBox()
        Me.lb_ContactPerson = New System.Windows.Forms.Label()
        Me.lb_Fax = New System.Windows.Forms.Label()
        Me.tb_Fax = New System.Windows.Forms.TextBox()
        Me.tlp_EnterpriseCreation5 = New System.Windows.Forms.TableLayoutPanel()
        Me.btn_Help = New System.Windows.Forms.Button()
        Me.btn_OK = New System.Windows.Forms.Button()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.tlp_EnterpriseCreation1.SuspendLayout()
        Me.tlp_EnterpriseCreation2.SuspendLayout()
        Me.tlp_EnterpriseCreation3.SuspendLayout()
        Me.tlp_EnterpriseCreation5.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.tlp_EnterpriseCreation1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 89.83834!))
        Me.tlp_EnterpriseCreation1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.16166!))
        Me.tlp_EnterpriseCreation1.Size = New System.Drawing.Size(490, 433)
        Me.tlp_EnterpriseCreation1.TabIndex = 2
        '
        'tlp_EnterpriseCreation2
        '
        Me.tlp_EnterpriseCreation2.ColumnCount = 1
        Me.tlp_EnterpriseCreation2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp_EnterpriseCreation2.Controls.Add(Me.tlp_EnterpriseCreation3, 0, 0)
        Me.tlp_EnterpriseCreation2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp_EnterpriseCreation2.Location = New System.Drawing.Point(3, 3)
        Me.tlp_EnterpriseCreation2.Name = "tlp_EnterpriseCreation2"
        Me.tlp_EnterpriseCreation2.RowCount = 1
        Me.tlp_EnterpriseCreation2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_EnterpriseCreation2.Size = New System.Drawing.Size(484, 383)
        Me.tlp_EnterpriseCreation2.TabIndex = 7
        '
        'tlp_EnterpriseCreation3
        '
        Me.tlp_EnterpriseCreation3.ColumnCount = 3
        Me.tlp_EnterpriseCreation3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 111.0!))
        Me.tlp_EnterpriseCreation3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_EnterpriseCreation3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tlp_EnterpriseCreation3.Controls.Add(Me.tb_EMailAddress, 1, 5)
        Me.tlp_EnterpriseCreation3.Controls.Add(Me.lb_CompanyName, 0, 0)
        Me.tlp_EnterpriseCreation3.Controls.Add(Me.tb_CompanyName, 1, 0)
        Me.tlp_EnterpriseCreation3.Controls.Add(Me.lb_CompanyAddress, 0, 1)
        Me.tlp_EnterpriseCreation3.Controls.Add(Me.lb_PhoneNo, 0, 6)
        Me.tlp_EnterpriseCreation3.Controls.Add(Me.tb_CompanyAddress, 1, 1)
        Me.tlp_EnterpriseCreation3.Controls.Add(Me.tb_City, 1, 2)
        Me.tlp_EnterpriseCreation3.Controls.Add(Me.lb_EMailAddress, 0, 5)
        Me.tlp_EnterpriseCreation3.Controls.Add(Me.lb_City, 0, 2)
        Me.tlp_EnterpriseCreation3.Controls.Add(Me.lb_State, 0, 3)
        Me.tlp_EnterpriseCreation3.Controls.Add(Me.tb_State, 1, 3)
        Me.tlp_EnterpriseCreation3.Controls.Add(Me.lb_Pincode, 0, 4)
        Me.tlp_EnterpriseCreation3.Controls.Add(Me.tb_Pincode, 1, 4)
        Me.tlp_EnterpriseCreation3.Controls.Add(Me.tb_PhNo, 1, 6)
        Me.tlp_EnterpriseCreation3.Controls.Add(Me.tb_ContactPerson, 1, 7)
        Me.tlp_EnterpriseCreation3.Controls.Add(Me.lb_ContactPerson, 0, 7)
        Me.tlp_EnterpriseCreation3.Controls.Add(Me.lb_Fax, 0, 8)
        Me.tlp_EnterpriseCreation3.Controls.Add(Me.tb_Fax, 1, 8)
        Me.tlp_EnterpriseCreation3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp_EnterpriseCreation3.Location = New System.Drawing.Point(3, 3)
        Me.tlp_EnterpriseCreation3.Name = "tlp_EnterpriseCreation3"
        Me.tlp_EnterpriseCreation3.RowCount = 9
        Me.tlp_EnterpriseCreation3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.86174!))
        Me.tlp_EnterpriseCreation3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 39.06977!))
        Me.tlp_EnterpriseCreation3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.23932!))
        Me.tlp_EnterpriseCreation3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.95726!))
        Me.tlp_EnterpriseCreation3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.74419!))
        Me.tlp_EnterpriseCreation3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tlp_EnterpriseCreation3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tlp_EnterpriseCreation3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tlp_EnterpriseCreation3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.tlp_EnterpriseCreation3.Size = New System.Drawing.Size(478, 377)
        Me.tlp_EnterpriseCreation3.TabIndex = 0
        '
        'tb_EMailAddress
        '
        Me.tb_EMailAddress.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_EMailAddress.Location = New System.Drawing.Point(114, 244)
        Me.tb_EMailAddress.MaxLength = 100
        Me.tb_EMailAddress.Name = "tb_EMailAddress"
        Me.tb_EMailAddress.Size = New System.Drawing.Size(326, 20)
        Me.tb_EMailAddress.TabIndex = 5
        '
        'lb_CompanyName
        '
        Me.lb_CompanyName.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_CompanyName.AutoSize = True
        Me.lb_CompanyName.Location = New System.Drawing.Point(3, 8)
        Me.lb_CompanyName.Name = "lb_CompanyName"
        Me.lb_CompanyName.Size = New System.Drawing.Size(35, 13)
        Me.lb_CompanyName.TabIndex = 1
        Me.lb_CompanyName.Text = "Name"
        '
        'tb_CompanyName
        '
        Me.tb_CompanyName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_CompanyName.Location = New System.Drawing.Point(114, 5)
        Me.tb_CompanyName.Name = "tb_CompanyName"
        Me.tb_CompanyName.Size = New System.Drawing.Size(326, 20)
        Me.tb_CompanyName.TabIndex = 0
        '
        'lb_CompanyAddress
        '
        Me.lb_CompanyAddress.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_CompanyAddress.AutoSize = True
        Me.lb_CompanyAddress.Location = New System.Drawing.Point(3, 70)
        Me.lb_CompanyAddress.Name = "lb_CompanyAddress"
        Me.lb_CompanyAddress.Size = New System.Drawing.Size(45, 13)
        Me.lb_CompanyAddress.TabIndex = 5
        Me.lb_CompanyAddress.Text = "Address"
        '
        'lb_PhoneNo
        '
        Me.lb_PhoneNo.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_PhoneNo.AutoSize = True
        Me.lb_PhoneNo.Location = New System.Drawing.Point(3, 281)
        Me.lb_PhoneNo.Name = "lb_PhoneNo"
        Me.lb_PhoneNo.Size = New System.Drawing.Size(55, 13)
        Me.lb_PhoneNo.TabIndex = 20
        Me.lb_PhoneNo.Text = "Phone No"
        '
        'tb_CompanyAddress
        '
        Me.tb_CompanyAddress.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tb_CompanyAddress.Location = New System.Drawing.Point(114, 33)
        Me.tb_CompanyAddress.Multiline = True
        Me.tb_CompanyAddress.Name = "tb_CompanyAddress"
        Me.tb_CompanyAddress.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tb_CompanyAddress.Size = New System.Drawing.Size(326, 87)
        Me.tb_CompanyAddress.TabIndex = 1
        '
        'tb_City
        '
        Me.tb_City.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_City.Location = New System.Drawing.Point(114, 132)
        Me.tb_City.MaxLength = 100
        Me.tb_City.Name = "tb_City"
        Me.tb_City.Size = New System.Drawing.Size(326, 20)
        Me.tb_City.TabIndex = 2
        '
        'lb_EMailAddress
        '
        Me.lb_EMailAddress.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_EMailAddress.AutoSize = True
        Me.lb_EMailAddress.Location = New System.Drawing.Point(3, 248)
        Me.lb_EMailAddress.Name = "lb_EMailAddress"
        Me.lb_EMailAddress.Size = New System.Drawing.Size(77, 13)
        Me.lb_EMailAddress.TabIndex = 18
        Me.lb_EMailAddress.Text = "E-Mail Address"
        '
        'lb_City
        '
        Me.lb_City.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_City.AutoSize = True
        Me.lb_City.Location = New System.Drawing.Point(3, 136)
        Me.lb_City.Name = "lb_City"
        Me.lb_City.Size = New System.Drawing.Size(24, 13)
        Me.lb_City.TabIndex = 12
        Me.lb_City.Text = "City"
        '
        'lb_State
        '
        Me.lb_State.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_State.AutoSize = True
        Me.lb_State.Location = New System.Drawing.Point(3, 173)
        Me.lb_State.Name = "lb_State"
        Me.lb_State.Size = New System.Drawing.Size(32, 13)
        Me.lb_State.TabIndex = 14
        Me.lb_State.Text = "State"
        '
        'tb_State
        '
        Me.tb_State.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_State.Location = New System.Drawing.Point(114, 169)
        Me.tb_State.MaxLength = 100
        Me.tb_State.Name = "tb_State"
        Me.tb_State.Size = New System.Drawing.Size(326, 20)
        Me.tb_State.TabIndex = 3
        '
        'lb_Pincode
        '
        Me.lb_Pincode.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_Pincode.AutoSize = True
        Me.lb_Pincode.Location = New System.Drawing.Point(3, 210)
        Me.lb_Pincode.Name = "lb_Pincode"
        Me.lb_Pincode.Size = New System.Drawing.Size(46, 13)
        Me.lb_Pincode.TabIndex = 16
        Me.lb_Pincode.Text = "Pincode"
        '
        'tb_Pincode
        '
        Me.tb_Pincode.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Pincode.Location = New System.Drawing.Point(114, 207)
        Me.tb_Pincode.MaxLength = 6
        Me.tb_Pincode.Name = "tb_Pincode"
        Me.tb_Pincode.Size = New System.Drawing.Size(326, 20)
        Me.tb_Pincode.TabIndex = 4
        '
        'tb_PhNo
        '
        Me.tb_PhNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_PhNo.Location = New System.Drawing.Point(114, 278)
        Me.tb_PhNo.MaxLength = 10
        Me.tb_PhNo.Name = "tb_PhNo"
        Me.tb_PhNo.Size = New System.Drawing.Size(326, 20)
        Me.tb_PhNo.TabIndex = 6
        '
        'tb_ContactPerson
        '
        Me.tb_ContactPerson.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_ContactPerson.Location = New System.Drawing.Point(114, 310)
        Me.tb_ContactPerson.Name = "tb_ContactPerson"
        Me.tb_ContactPerson.Size = New System.Drawing.Size(326, 20)
        Me.tb_ContactPerson.TabIndex = 8
        '
        'lb_ContactPerson
        '
        Me.lb_ContactPerson.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_ContactPerson.AutoSize = True
        Me.lb_ContactPerson.Location = New System.Drawing.Point(3, 313)
        Me.lb_ContactPerson.Name = "lb_ContactPerson"
        Me.lb_ContactPerson.Size = New System.Drawing.Size(83, 13)
        Me.lb_ContactPerson.TabIndex = 26
        Me.lb_ContactPerson.Text = "Contact Person "
        '
        'lb_Fax
        '
        Me.lb_Fax.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_Fax.AutoSize = True
        Me.lb_Fax.Location = New System.Drawing.Point(3, 350)
        Me.lb_Fax.Name = "lb_Fax"
        Me.lb_Fax.Size = New System.Drawing.Size(24, 13)
        Me.lb_Fax.TabIndex = 18
        Me.lb_Fax.Text = "Fax"
        Me.lb_Fax.Visible = False
        '
        'tb_Fax
        '
        Me.tb_Fax.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Fax.Location = New System.Drawing.Point(114, 346)
        Me.tb_Fax.MaxLength = 8
        Me.tb_Fax.Name = "tb_Fax"
        Me.tb_Fax.Size = New System.Drawing.Size(326, 20)
        Me.tb_Fax.TabIndex = 7
        Me.tb_Fax.Visible = False
        '
        'tlp_EnterpriseCreation5
        '
        Me.tlp_EnterpriseCreation5.ColumnCount = 4
        Me.tlp_EnterpriseCreation5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 81.0!))
        Me.tlp_EnterpriseCreation5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_EnterpriseCreation5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 78.0!))
        Me.tlp_EnterpriseCreation5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 78.0!))
        Me.tlp_EnterpriseCreation5.Controls.Add(Me.Btn_QuickTip, 0, 0)
        Me.tlp_EnterpriseCreation5.Controls.Add(Me.btn_Help, 0, 0)
        Me.tlp_EnterpriseCreation5.Controls.Add(Me.btn_OK, 2, 0)
        Me.tlp_EnterpriseCreation5.Controls.Add(Me.btn_Cancel, 3, 0)
        Me.tlp_EnterpriseCreation5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp_EnterpriseCreation5.Location = New System.Drawing.Point(3, 392)
        Me.tlp_EnterpriseCreation5.Name = "tlp_EnterpriseCreation5"
        Me.tlp_EnterpriseCreation5.RowCount = 1
        Me.tlp_EnterpriseCreation5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_EnterpriseCreation5.Size = New System.Drawing.Size(484, 38)
        Me.tlp_EnterpriseCreation5.TabIndex = 8
        '
        'btn_Help
        '
        Me.btn_Help.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Help.Location = New System.Drawing.Point(3, 3)
        Me.btn_Help.Name = "btn_Help"
        Me.btn_Help.Size = New System.Drawing.Size(75, 32)
        Me.btn_Help.TabIndex = 2
        Me.btn_Help.Text = "Help"
        Me.btn_Help.UseVisualStyleBackColor = True
        '
        'btn_OK
        '
        Me.btn_OK.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_OK.Location = New System.Drawing.Point(331, 3)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(72, 32)
        Me.btn_OK.TabIndex = 0
        Me.btn_OK.Text = "OK"
        Me.btn_OK.UseVisualStyleBackColor = True
        '
        'btn_Cancel
        '
        Me.btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Cancel.Location = New System.Drawing.Point(409, 3)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(72, 32)
        Me.btn_Cancel.TabIndex = 1
        Me.btn_Cancel.Text = "Cancel"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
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
        'Frm_OrganizationCreation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn_Cancel
        Me.ClientSize = New System.Drawing.Size(490, 433)
        Me.Controls.Add(Me.tlp_EnterpriseCreation1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_OrganizationCreation"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Add Company Details"
        Me.tlp_EnterpriseCreation1.ResumeLayout(False)
        Me.tlp_EnterpriseCreation2.ResumeLayout(False)
        Me.tlp_EnterpriseCreation3.ResumeLayout(False)
        Me.tlp_EnterpriseCreation3.PerformLayout()
        Me.tlp_EnterpriseCreation5.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tlp_EnterpriseCreation1 As TableLayoutPanel
    Friend WithEvents tlp_EnterpriseCreation2 As TableLayoutPanel
    Friend WithEvents tlp_EnterpriseCreation3 As TableLayoutPanel
    Friend WithEvents lb_EMailAddress As Label
    Friend WithEvents lb_CompanyName As Label
    Friend WithEvents tb_CompanyName As TextBox
    Friend WithEvents lb_CompanyAddress As Label
    Friend WithEvents lb_City As Label
    Friend WithEvents tb_CompanyAddress As TextBox
    Friend WithEvents lb_State As Label
    Friend WithEvents tb_City As TextBox
    Friend WithEvents lb_Pincode As Label
    Friend WithEvents tb_State As TextBox
    Friend WithEvents tb_Pincode As TextBox
    Friend WithEvents lb_PhoneNo As Label
    Friend WithEvents tb_EMailAddress As TextBox
    Friend WithEvents lb_Fax As Label
    Friend WithEvents tb_Fax As TextBox
    Friend WithEvents lb_ContactPerson As Label
    Friend WithEvents tb_ContactPerson As TextBox
    Friend WithEvents tb_PhNo As TextBox
    Friend WithEvents tlp_EnterpriseCreation5 As TableLayoutPanel
    Friend WithEvents btn_Help As Button
    Friend WithEvents btn_Cancel As Button
    Friend WithEvents btn_OK As Button
    Friend WithEvents ErrorProvider1 As ErrorProvider
    Friend WithEvents Btn_QuickTip As Button
End Class
