<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_AssignmentModifyView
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
        Me.btn_OK = New System.Windows.Forms.Button()
        Me.btn_cancel = New System.Windows.Forms.Button()
        Me.grp_AssignmentTeam = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.dgv_AssignmentTeam = New System.Windows.Forms.DataGridView()
        Me.grp_AssignmentPeriod = New System.Windows.Forms.GroupBox()
        Me.dtp_StartDate = New System.Windows.Forms.DateTimePicker()
        Me.dtp_EndDate = New System.Windows.Forms.DateTimePicker()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txt_AssignmentObjective = New System.Windows.Forms.RichTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txt_Client = New System.Windows.Forms.TextBox()
        Me.txt_AssignmentName = New System.Windows.Forms.TextBox()
        Me.txt_CompanyName = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.grp_AssignmentTeam.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.dgv_AssignmentTeam, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grp_AssignmentPeriod.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btn_OK
        '
        Me.btn_OK.Location = New System.Drawing.Point(274, 407)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(75, 23)
        Me.btn_OK.TabIndex = 27
        Me.btn_OK.Text = "Update"
        Me.btn_OK.UseVisualStyleBackColor = True
        '
        'btn_cancel
        '
        Me.btn_cancel.Location = New System.Drawing.Point(355, 407)
        Me.btn_cancel.Name = "btn_cancel"
        Me.btn_cancel.Size = New System.Drawing.Size(75, 23)
        Me.btn_cancel.TabIndex = 26
        Me.btn_cancel.Text = "Close"
        Me.btn_cancel.UseVisualStyleBackColor = True
        '
        'grp_AssignmentTeam
        '
        Me.grp_AssignmentTeam.Controls.Add(Me.TableLayoutPanel1)
        Me.grp_AssignmentTeam.Location = New System.Drawing.Point(4, 270)
        Me.grp_AssignmentTeam.Name = "grp_AssignmentTeam"
        Me.grp_AssignmentTeam.Size = New System.Drawing.Size(426, 131)
        Me.grp_AssignmentTeam.TabIndex = 24
        Me.grp_AssignmentTeam.TabStop = False
        Me.grp_AssignmentTeam.Text = "Assignment Team"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.dgv_AssignmentTeam, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(420, 112)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'dgv_AssignmentTeam
        '
        Me.dgv_AssignmentTeam.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight
        Me.dgv_AssignmentTeam.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_AssignmentTeam.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgv_AssignmentTeam.Location = New System.Drawing.Point(3, 3)
        Me.dgv_AssignmentTeam.Name = "dgv_AssignmentTeam"
        Me.dgv_AssignmentTeam.Size = New System.Drawing.Size(414, 106)
        Me.dgv_AssignmentTeam.TabIndex = 0
        '
        'grp_AssignmentPeriod
        '
        Me.grp_AssignmentPeriod.Controls.Add(Me.dtp_StartDate)
        Me.grp_AssignmentPeriod.Controls.Add(Me.dtp_EndDate)
        Me.grp_AssignmentPeriod.Controls.Add(Me.Label7)
        Me.grp_AssignmentPeriod.Controls.Add(Me.Label6)
        Me.grp_AssignmentPeriod.Location = New System.Drawing.Point(4, 195)
        Me.grp_AssignmentPeriod.Name = "grp_AssignmentPeriod"
        Me.grp_AssignmentPeriod.Size = New System.Drawing.Size(426, 69)
        Me.grp_AssignmentPeriod.TabIndex = 23
        Me.grp_AssignmentPeriod.TabStop = False
        Me.grp_AssignmentPeriod.Text = "Assignment Period"
        '
        'dtp_StartDate
        '
        Me.dtp_StartDate.Location = New System.Drawing.Point(67, 29)
        Me.dtp_StartDate.Name = "dtp_StartDate"
        Me.dtp_StartDate.Size = New System.Drawing.Size(138, 20)
        Me.dtp_StartDate.TabIndex = 3
        '
        'dtp_EndDate
        '
        Me.dtp_EndDate.Location = New System.Drawing.Point(273, 28)
        Me.dtp_EndDate.Name = "dtp_EndDate"
        Me.dtp_EndDate.Size = New System.Drawing.Size(138, 20)
        Me.dtp_EndDate.TabIndex = 2
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(219, 31)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(52, 13)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "End Date"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(11, 31)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(55, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Start Date"
        '
        'txt_AssignmentObjective
        '
        Me.txt_AssignmentObjective.Location = New System.Drawing.Point(147, 93)
        Me.txt_AssignmentObjective.Name = "txt_AssignmentObjective"
        Me.txt_AssignmentObjective.Size = New System.Drawing.Size(283, 96)
        Me.txt_AssignmentObjective.TabIndex = 22
        Me.txt_AssignmentObjective.Text = ""
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(15, 96)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(107, 13)
        Me.Label5.TabIndex = 21
        Me.Label5.Text = "Assgnment Objective"
        '
        'txt_Client
        '
        Me.txt_Client.Location = New System.Drawing.Point(147, 65)
        Me.txt_Client.Name = "txt_Client"
        Me.txt_Client.Size = New System.Drawing.Size(283, 20)
        Me.txt_Client.TabIndex = 20
        '
        'txt_AssignmentName
        '
        Me.txt_AssignmentName.Location = New System.Drawing.Point(147, 38)
        Me.txt_AssignmentName.Name = "txt_AssignmentName"
        Me.txt_AssignmentName.Size = New System.Drawing.Size(283, 20)
        Me.txt_AssignmentName.TabIndex = 19
        '
        'txt_CompanyName
        '
        Me.txt_CompanyName.Location = New System.Drawing.Point(147, 10)
        Me.txt_CompanyName.Name = "txt_CompanyName"
        Me.txt_CompanyName.Size = New System.Drawing.Size(283, 20)
        Me.txt_CompanyName.TabIndex = 18
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 68)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(33, 13)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "Client"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(92, 13)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Assignment Name"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 13)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Company Name"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Frm_AssignmentModifyView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn_cancel
        Me.ClientSize = New System.Drawing.Size(449, 442)
        Me.Controls.Add(Me.btn_OK)
        Me.Controls.Add(Me.btn_cancel)
        Me.Controls.Add(Me.grp_AssignmentTeam)
        Me.Controls.Add(Me.grp_AssignmentPeriod)
        Me.Controls.Add(Me.txt_AssignmentObjective)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txt_Client)
        Me.Controls.Add(Me.txt_AssignmentName)
        Me.Controls.Add(Me.txt_CompanyName)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_AssignmentModifyView"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Modify / View Assignment"
        Me.grp_AssignmentTeam.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.dgv_AssignmentTeam, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grp_AssignmentPeriod.ResumeLayout(False)
        Me.grp_AssignmentPeriod.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btn_OK As System.Windows.Forms.Button
    Friend WithEvents btn_cancel As System.Windows.Forms.Button
    Friend WithEvents grp_AssignmentTeam As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents dgv_AssignmentTeam As System.Windows.Forms.DataGridView
    Friend WithEvents grp_AssignmentPeriod As System.Windows.Forms.GroupBox
    Friend WithEvents dtp_StartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtp_EndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txt_AssignmentObjective As System.Windows.Forms.RichTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txt_Client As System.Windows.Forms.TextBox
    Friend WithEvents txt_AssignmentName As System.Windows.Forms.TextBox
    Friend WithEvents txt_CompanyName As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
End Class
