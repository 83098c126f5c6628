Namespace WinCAAT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_UpgradePlans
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_UpgradePlans))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Chk_Activate_GST_CAAT = New System.Windows.Forms.CheckBox()
        Me.Chk_Activate_sCAAT_Template = New System.Windows.Forms.CheckBox()
        Me.Chk_Activate_TcTemplate_Pro = New System.Windows.Forms.CheckBox()
        Me.Chk_Activate_ecTemplate_Pro = New System.Windows.Forms.CheckBox()
        Me.Chk_Activate_TCAAT_Pro = New System.Windows.Forms.CheckBox()
        Me.Chk_Activate_eCAAT_Pro = New System.Windows.Forms.CheckBox()
        Me.Chk_Activate_sCAAT = New System.Windows.Forms.CheckBox()
        Me.Chk_Activate_TCTemplates = New System.Windows.Forms.CheckBox()
        Me.txt_Existing_SerialKey_Tab = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Lbl_Access_Rights_available = New System.Windows.Forms.Label()
        Me.Chk_Activate_eCTemplates = New System.Windows.Forms.CheckBox()
        Me.Chk_Activate_TCAAT = New System.Windows.Forms.CheckBox()
        Me.Chk_Activate_eCAAT_TS = New System.Windows.Forms.CheckBox()
        Me.Chk_Activate_eCAAT_BI = New System.Windows.Forms.CheckBox()
        Me.Chk_Activate_eCAAT = New System.Windows.Forms.CheckBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Chk_Open_Excel = New System.Windows.Forms.CheckBox()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.btn_OK = New System.Windows.Forms.Button()
        Me.Grp_Server_Details = New System.Windows.Forms.GroupBox()
        Me.Dgv_Server_Details = New System.Windows.Forms.DataGridView()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Grp_Server_Details.SuspendLayout()
        CType(Me.Dgv_Server_Details, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 0, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 6.122449!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 93.87755!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(551, 278)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.Chk_Activate_GST_CAAT)
        Me.Panel1.Controls.Add(Me.Chk_Activate_sCAAT_Template)
        Me.Panel1.Controls.Add(Me.Chk_Activate_TcTemplate_Pro)
        Me.Panel1.Controls.Add(Me.Chk_Activate_ecTemplate_Pro)
        Me.Panel1.Controls.Add(Me.Chk_Activate_TCAAT_Pro)
        Me.Panel1.Controls.Add(Me.Chk_Activate_eCAAT_Pro)
        Me.Panel1.Controls.Add(Me.Chk_Activate_sCAAT)
        Me.Panel1.Controls.Add(Me.Chk_Activate_TCTemplates)
        Me.Panel1.Controls.Add(Me.txt_Existing_SerialKey_Tab)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Lbl_Access_Rights_available)
        Me.Panel1.Controls.Add(Me.Chk_Activate_eCTemplates)
        Me.Panel1.Controls.Add(Me.Chk_Activate_TCAAT)
        Me.Panel1.Controls.Add(Me.Chk_Activate_eCAAT_TS)
        Me.Panel1.Controls.Add(Me.Chk_Activate_eCAAT_BI)
        Me.Panel1.Controls.Add(Me.Chk_Activate_eCAAT)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 16)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(545, 208)
        Me.Panel1.TabIndex = 0
        '
        'Chk_Activate_GST_CAAT
        '
        Me.Chk_Activate_GST_CAAT.AutoSize = True
        Me.Chk_Activate_GST_CAAT.Enabled = False
        Me.Chk_Activate_GST_CAAT.Location = New System.Drawing.Point(443, 96)
        Me.Chk_Activate_GST_CAAT.Name = "Chk_Activate_GST_CAAT"
        Me.Chk_Activate_GST_CAAT.Size = New System.Drawing.Size(79, 17)
        Me.Chk_Activate_GST_CAAT.TabIndex = 26
        Me.Chk_Activate_GST_CAAT.Text = "GST-CAAT"
        Me.Chk_Activate_GST_CAAT.UseVisualStyleBackColor = True
        Me.Chk_Activate_GST_CAAT.Visible = False
        '
        'Chk_Activate_sCAAT_Template
        '
        Me.Chk_Activate_sCAAT_Template.AutoSize = True
        Me.Chk_Activate_sCAAT_Template.Enabled = False
        Me.Chk_Activate_sCAAT_Template.Location = New System.Drawing.Point(15, 186)
        Me.Chk_Activate_sCAAT_Template.Name = "Chk_Activate_sCAAT_Template"
        Me.Chk_Activate_sCAAT_Template.Size = New System.Drawing.Size(89, 17)
        Me.Chk_Activate_sCAAT_Template.TabIndex = 24
        Me.Chk_Activate_sCAAT_Template.Text = "Auto S-CAAT"
        Me.Chk_Activate_sCAAT_Template.UseVisualStyleBackColor = True
        '
        'Chk_Activate_TcTemplate_Pro
        '
        Me.Chk_Activate_TcTemplate_Pro.AutoSize = True
        Me.Chk_Activate_TcTemplate_Pro.Enabled = False
        Me.Chk_Activate_TcTemplate_Pro.Location = New System.Drawing.Point(424, 128)
        Me.Chk_Activate_TcTemplate_Pro.Name = "Chk_Activate_TcTemplate_Pro"
        Me.Chk_Activate_TcTemplate_Pro.Size = New System.Drawing.Size(105, 17)
        Me.Chk_Activate_TcTemplate_Pro.TabIndex = 23
        Me.Chk_Activate_TcTemplate_Pro.Text = "Auto T-CAATPro"
        Me.Chk_Activate_TcTemplate_Pro.UseVisualStyleBackColor = True
        Me.Chk_Activate_TcTemplate_Pro.Visible = False
        '
        'Chk_Activate_ecTemplate_Pro
        '
        Me.Chk_Activate_ecTemplate_Pro.AutoSize = True
        Me.Chk_Activate_ecTemplate_Pro.Enabled = False
        Me.Chk_Activate_ecTemplate_Pro.Location = New System.Drawing.Point(15, 132)
        Me.Chk_Activate_ecTemplate_Pro.Name = "Chk_Activate_ecTemplate_Pro"
        Me.Chk_Activate_ecTemplate_Pro.Size = New System.Drawing.Size(101, 17)
        Me.Chk_Activate_ecTemplate_Pro.TabIndex = 22
        Me.Chk_Activate_ecTemplate_Pro.Text = "Auto eCAATPro"
        Me.Chk_Activate_ecTemplate_Pro.UseVisualStyleBackColor = True
        '
        'Chk_Activate_TCAAT_Pro
        '
        Me.Chk_Activate_TCAAT_Pro.AutoSize = True
        Me.Chk_Activate_TCAAT_Pro.Enabled = False
        Me.Chk_Activate_TCAAT_Pro.Location = New System.Drawing.Point(443, 197)
        Me.Chk_Activate_TCAAT_Pro.Name = "Chk_Activate_TCAAT_Pro"
        Me.Chk_Activate_TCAAT_Pro.Size = New System.Drawing.Size(86, 17)
        Me.Chk_Activate_TCAAT_Pro.TabIndex = 20
        Me.Chk_Activate_TCAAT_Pro.Text = "T- CAAT Pro"
        Me.Chk_Activate_TCAAT_Pro.UseVisualStyleBackColor = True
        Me.Chk_Activate_TCAAT_Pro.Visible = False
        '
        'Chk_Activate_eCAAT_Pro
        '
        Me.Chk_Activate_eCAAT_Pro.AutoSize = True
        Me.Chk_Activate_eCAAT_Pro.Enabled = False
        Me.Chk_Activate_eCAAT_Pro.Location = New System.Drawing.Point(15, 75)
        Me.Chk_Activate_eCAAT_Pro.Name = "Chk_Activate_eCAAT_Pro"
        Me.Chk_Activate_eCAAT_Pro.Size = New System.Drawing.Size(79, 17)
        Me.Chk_Activate_eCAAT_Pro.TabIndex = 19
        Me.Chk_Activate_eCAAT_Pro.Text = "eCAAT Pro"
        Me.Chk_Activate_eCAAT_Pro.UseVisualStyleBackColor = True
        '
        'Chk_Activate_sCAAT
        '
        Me.Chk_Activate_sCAAT.AutoSize = True
        Me.Chk_Activate_sCAAT.Location = New System.Drawing.Point(16, 159)
        Me.Chk_Activate_sCAAT.Name = "Chk_Activate_sCAAT"
        Me.Chk_Activate_sCAAT.Size = New System.Drawing.Size(64, 17)
        Me.Chk_Activate_sCAAT.TabIndex = 18
        Me.Chk_Activate_sCAAT.Text = "S-CAAT"
        Me.Chk_Activate_sCAAT.UseVisualStyleBackColor = True
        '
        'Chk_Activate_TCTemplates
        '
        Me.Chk_Activate_TCTemplates.AutoSize = True
        Me.Chk_Activate_TCTemplates.Location = New System.Drawing.Point(449, 170)
        Me.Chk_Activate_TCTemplates.Name = "Chk_Activate_TCTemplates"
        Me.Chk_Activate_TCTemplates.Size = New System.Drawing.Size(89, 17)
        Me.Chk_Activate_TCTemplates.TabIndex = 16
        Me.Chk_Activate_TCTemplates.Text = "Auto T-CAAT"
        Me.Chk_Activate_TCTemplates.UseVisualStyleBackColor = True
        Me.Chk_Activate_TCTemplates.Visible = False
        '
        'txt_Existing_SerialKey_Tab
        '
        Me.txt_Existing_SerialKey_Tab.Enabled = False
        Me.txt_Existing_SerialKey_Tab.Location = New System.Drawing.Point(97, 8)
        Me.txt_Existing_SerialKey_Tab.Name = "txt_Existing_SerialKey_Tab"
        Me.txt_Existing_SerialKey_Tab.Size = New System.Drawing.Size(251, 20)
        Me.txt_Existing_SerialKey_Tab.TabIndex = 15
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 13)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Serial Number :"
        '
        'Lbl_Access_Rights_available
        '
        Me.Lbl_Access_Rights_available.AutoSize = True
        Me.Lbl_Access_Rights_available.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Access_Rights_available.ForeColor = System.Drawing.Color.Blue
        Me.Lbl_Access_Rights_available.Location = New System.Drawing.Point(15, 40)
        Me.Lbl_Access_Rights_available.Name = "Lbl_Access_Rights_available"
        Me.Lbl_Access_Rights_available.Size = New System.Drawing.Size(0, 17)
        Me.Lbl_Access_Rights_available.TabIndex = 13
        '
        'Chk_Activate_eCTemplates
        '
        Me.Chk_Activate_eCTemplates.AutoSize = True
        Me.Chk_Activate_eCTemplates.Location = New System.Drawing.Point(15, 103)
        Me.Chk_Activate_eCTemplates.Name = "Chk_Activate_eCTemplates"
        Me.Chk_Activate_eCTemplates.Size = New System.Drawing.Size(85, 17)
        Me.Chk_Activate_eCTemplates.TabIndex = 11
        Me.Chk_Activate_eCTemplates.Text = "Auto eCAAT"
        Me.Chk_Activate_eCTemplates.UseVisualStyleBackColor = True
        '
        'Chk_Activate_TCAAT
        '
        Me.Chk_Activate_TCAAT.AutoSize = True
        Me.Chk_Activate_TCAAT.Location = New System.Drawing.Point(449, 147)
        Me.Chk_Activate_TCAAT.Name = "Chk_Activate_TCAAT"
        Me.Chk_Activate_TCAAT.Size = New System.Drawing.Size(64, 17)
        Me.Chk_Activate_TCAAT.TabIndex = 10
        Me.Chk_Activate_TCAAT.Text = "T-CAAT"
        Me.Chk_Activate_TCAAT.UseVisualStyleBackColor = True
        Me.Chk_Activate_TCAAT.Visible = False
        '
        'Chk_Activate_eCAAT_TS
        '
        Me.Chk_Activate_eCAAT_TS.AutoSize = True
        Me.Chk_Activate_eCAAT_TS.Location = New System.Drawing.Point(449, 63)
        Me.Chk_Activate_eCAAT_TS.Name = "Chk_Activate_eCAAT_TS"
        Me.Chk_Activate_eCAAT_TS.Size = New System.Drawing.Size(77, 17)
        Me.Chk_Activate_eCAAT_TS.TabIndex = 9
        Me.Chk_Activate_eCAAT_TS.Text = "eCAAT TS"
        Me.Chk_Activate_eCAAT_TS.UseVisualStyleBackColor = True
        Me.Chk_Activate_eCAAT_TS.Visible = False
        '
        'Chk_Activate_eCAAT_BI
        '
        Me.Chk_Activate_eCAAT_BI.AutoSize = True
        Me.Chk_Activate_eCAAT_BI.Location = New System.Drawing.Point(449, 40)
        Me.Chk_Activate_eCAAT_BI.Name = "Chk_Activate_eCAAT_BI"
        Me.Chk_Activate_eCAAT_BI.Size = New System.Drawing.Size(73, 17)
        Me.Chk_Activate_eCAAT_BI.TabIndex = 8
        Me.Chk_Activate_eCAAT_BI.Text = "eCAAT BI"
        Me.Chk_Activate_eCAAT_BI.UseVisualStyleBackColor = True
        Me.Chk_Activate_eCAAT_BI.Visible = False
        '
        'Chk_Activate_eCAAT
        '
        Me.Chk_Activate_eCAAT.AutoSize = True
        Me.Chk_Activate_eCAAT.Location = New System.Drawing.Point(16, 52)
        Me.Chk_Activate_eCAAT.Name = "Chk_Activate_eCAAT"
        Me.Chk_Activate_eCAAT.Size = New System.Drawing.Size(63, 17)
        Me.Chk_Activate_eCAAT.TabIndex = 7
        Me.Chk_Activate_eCAAT.Text = "e-CAAT"
        Me.Chk_Activate_eCAAT.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Chk_Open_Excel)
        Me.Panel2.Controls.Add(Me.btn_Cancel)
        Me.Panel2.Controls.Add(Me.btn_OK)
        Me.Panel2.Controls.Add(Me.Grp_Server_Details)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(3, 230)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(545, 45)
        Me.Panel2.TabIndex = 1
        '
        'Chk_Open_Excel
        '
        Me.Chk_Open_Excel.AutoSize = True
        Me.Chk_Open_Excel.Checked = True
        Me.Chk_Open_Excel.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_Open_Excel.Location = New System.Drawing.Point(41, 14)
        Me.Chk_Open_Excel.Name = "Chk_Open_Excel"
        Me.Chk_Open_Excel.Size = New System.Drawing.Size(196, 17)
        Me.Chk_Open_Excel.TabIndex = 13
        Me.Chk_Open_Excel.Text = "Open Excel after process completes"
        Me.Chk_Open_Excel.UseVisualStyleBackColor = True
        Me.Chk_Open_Excel.Visible = False
        '
        'btn_Cancel
        '
        Me.btn_Cancel.Location = New System.Drawing.Point(467, 4)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(66, 35)
        Me.btn_Cancel.TabIndex = 1
        Me.btn_Cancel.Text = "Cancel"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'btn_OK
        '
        Me.btn_OK.Location = New System.Drawing.Point(383, 4)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(71, 35)
        Me.btn_OK.TabIndex = 0
        Me.btn_OK.Text = "OK"
        Me.btn_OK.UseVisualStyleBackColor = True
        '
        'Grp_Server_Details
        '
        Me.Grp_Server_Details.Controls.Add(Me.Dgv_Server_Details)
        Me.Grp_Server_Details.Location = New System.Drawing.Point(9, 46)
        Me.Grp_Server_Details.Name = "Grp_Server_Details"
        Me.Grp_Server_Details.Size = New System.Drawing.Size(179, 71)
        Me.Grp_Server_Details.TabIndex = 12
        Me.Grp_Server_Details.TabStop = False
        '
        'Dgv_Server_Details
        '
        Me.Dgv_Server_Details.AllowUserToAddRows = False
        Me.Dgv_Server_Details.AllowUserToDeleteRows = False
        Me.Dgv_Server_Details.BackgroundColor = System.Drawing.Color.White
        Me.Dgv_Server_Details.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Dgv_Server_Details.Location = New System.Drawing.Point(6, 30)
        Me.Dgv_Server_Details.Name = "Dgv_Server_Details"
        Me.Dgv_Server_Details.ReadOnly = True
        Me.Dgv_Server_Details.Size = New System.Drawing.Size(158, 38)
        Me.Dgv_Server_Details.TabIndex = 0
        '
        'Frm_UpgradePlans
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(551, 278)
        Me.ControlBox = False
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_UpgradePlans"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Add License"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Grp_Server_Details.ResumeLayout(False)
        CType(Me.Dgv_Server_Details, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Chk_Activate_eCTemplates As CheckBox
    Friend WithEvents Chk_Activate_TCAAT As CheckBox
    Friend WithEvents Chk_Activate_eCAAT_TS As CheckBox
    Friend WithEvents Chk_Activate_eCAAT_BI As CheckBox
    Friend WithEvents Chk_Activate_eCAAT As CheckBox
    Friend WithEvents Panel2 As Panel
    Friend WithEvents btn_Cancel As Button
    Friend WithEvents btn_OK As Button
    Friend WithEvents Grp_Server_Details As GroupBox
    Friend WithEvents Dgv_Server_Details As DataGridView
    Friend WithEvents Lbl_Access_Rights_available As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents txt_Existing_SerialKey_Tab As TextBox
    Friend WithEvents Chk_Activate_TCTemplates As CheckBox
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Chk_Activate_sCAAT As CheckBox
    Friend WithEvents Chk_Activate_TCAAT_Pro As CheckBox
    Friend WithEvents Chk_Activate_eCAAT_Pro As CheckBox
    Friend WithEvents Chk_Activate_TcTemplate_Pro As CheckBox
    Friend WithEvents Chk_Activate_ecTemplate_Pro As CheckBox
    Friend WithEvents Chk_Activate_sCAAT_Template As CheckBox
    Friend WithEvents Chk_Activate_GST_CAAT As CheckBox
    Friend WithEvents Chk_Open_Excel As CheckBox
End Class
End Namespace
