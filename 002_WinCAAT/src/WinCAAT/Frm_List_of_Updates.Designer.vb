Namespace WinCAAT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_List_of_Updates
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_List_of_Updates))
        Me.btn_Download = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Btn_open_Customer_Portal = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Btn_Save_Notification_Settings = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Btn_Browse = New System.Windows.Forms.Button()
        Me.NumUpDwn_Days = New System.Windows.Forms.NumericUpDown()
        Me.Txt_Selectedpath = New System.Windows.Forms.TextBox()
        Me.dgv_Updates_Table = New System.Windows.Forms.DataGridView()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.NumUpDwn_Days, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgv_Updates_Table, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btn_Download
        '
        Me.btn_Download.Location = New System.Drawing.Point(16, 30)
        Me.btn_Download.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btn_Download.Name = "btn_Download"
        Me.btn_Download.Size = New System.Drawing.Size(145, 31)
        Me.btn_Download.TabIndex = 21
        Me.btn_Download.Text = "Update Now"
        Me.btn_Download.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.dgv_Updates_Table, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 226.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(959, 400)
        Me.TableLayoutPanel1.TabIndex = 23
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Btn_open_Customer_Portal)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Btn_Save_Notification_Settings)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Btn_Browse)
        Me.GroupBox1.Controls.Add(Me.NumUpDwn_Days)
        Me.GroupBox1.Controls.Add(Me.Txt_Selectedpath)
        Me.GroupBox1.Controls.Add(Me.btn_Download)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(4, 178)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox1.Size = New System.Drawing.Size(951, 218)
        Me.GroupBox1.TabIndex = 21
        Me.GroupBox1.TabStop = False
        '
        'Btn_open_Customer_Portal
        '
        Me.Btn_open_Customer_Portal.Location = New System.Drawing.Point(349, 30)
        Me.Btn_open_Customer_Portal.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Btn_open_Customer_Portal.Name = "Btn_open_Customer_Portal"
        Me.Btn_open_Customer_Portal.Size = New System.Drawing.Size(168, 28)
        Me.Btn_open_Customer_Portal.TabIndex = 35
        Me.Btn_open_Customer_Portal.Text = "Open Customer Portal"
        Me.Btn_open_Customer_Portal.UseVisualStyleBackColor = True
        Me.Btn_open_Customer_Portal.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(12, 128)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(746, 80)
        Me.Label5.TabIndex = 34
        Me.Label5.Text = resources.GetString("Label5.Text")
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(655, 81)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(92, 16)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Remind me in "
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 254)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(216, 16)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "Select location to download exe file"
        Me.Label1.Visible = False
        '
        'Btn_Save_Notification_Settings
        '
        Me.Btn_Save_Notification_Settings.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Btn_Save_Notification_Settings.Location = New System.Drawing.Point(684, 27)
        Me.Btn_Save_Notification_Settings.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Btn_Save_Notification_Settings.Name = "Btn_Save_Notification_Settings"
        Me.Btn_Save_Notification_Settings.Size = New System.Drawing.Size(153, 31)
        Me.Btn_Save_Notification_Settings.TabIndex = 5
        Me.Btn_Save_Notification_Settings.Text = "Remind me later"
        Me.Btn_Save_Notification_Settings.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(848, 81)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "/ days"
        '
        'Btn_Browse
        '
        Me.Btn_Browse.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Btn_Browse.Location = New System.Drawing.Point(621, 249)
        Me.Btn_Browse.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Btn_Browse.Name = "Btn_Browse"
        Me.Btn_Browse.Size = New System.Drawing.Size(100, 28)
        Me.Btn_Browse.TabIndex = 24
        Me.Btn_Browse.Text = "Browse"
        Me.Btn_Browse.UseVisualStyleBackColor = True
        Me.Btn_Browse.Visible = False
        '
        'NumUpDwn_Days
        '
        Me.NumUpDwn_Days.ForeColor = System.Drawing.Color.Blue
        Me.NumUpDwn_Days.Location = New System.Drawing.Point(761, 76)
        Me.NumUpDwn_Days.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.NumUpDwn_Days.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.NumUpDwn_Days.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumUpDwn_Days.Name = "NumUpDwn_Days"
        Me.NumUpDwn_Days.Size = New System.Drawing.Size(76, 22)
        Me.NumUpDwn_Days.TabIndex = 2
        Me.NumUpDwn_Days.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Txt_Selectedpath
        '
        Me.Txt_Selectedpath.Enabled = False
        Me.Txt_Selectedpath.Location = New System.Drawing.Point(257, 249)
        Me.Txt_Selectedpath.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Txt_Selectedpath.Name = "Txt_Selectedpath"
        Me.Txt_Selectedpath.Size = New System.Drawing.Size(340, 22)
        Me.Txt_Selectedpath.TabIndex = 23
        Me.Txt_Selectedpath.Visible = False
        '
        'dgv_Updates_Table
        '
        Me.dgv_Updates_Table.AllowUserToAddRows = False
        Me.dgv_Updates_Table.AllowUserToDeleteRows = False
        Me.dgv_Updates_Table.AllowUserToOrderColumns = True
        Me.dgv_Updates_Table.AllowUserToResizeColumns = False
        Me.dgv_Updates_Table.BackgroundColor = System.Drawing.Color.White
        Me.dgv_Updates_Table.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_Updates_Table.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgv_Updates_Table.Location = New System.Drawing.Point(4, 4)
        Me.dgv_Updates_Table.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.dgv_Updates_Table.Name = "dgv_Updates_Table"
        Me.dgv_Updates_Table.ReadOnly = True
        Me.dgv_Updates_Table.RowHeadersWidth = 51
        Me.dgv_Updates_Table.Size = New System.Drawing.Size(951, 166)
        Me.dgv_Updates_Table.TabIndex = 22
        '
        'FolderBrowserDialog1
        '
        '
        'BackgroundWorker1
        '
        '
        'Frm_List_of_Updates
        '
        Me.AcceptButton = Me.btn_Download
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(959, 400)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_List_of_Updates"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "WinCAAT Updates"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.NumUpDwn_Days, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgv_Updates_Table, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btn_Download As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Btn_Browse As System.Windows.Forms.Button
    Friend WithEvents Txt_Selectedpath As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dgv_Updates_Table As System.Windows.Forms.DataGridView
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents NumUpDwn_Days As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Btn_Save_Notification_Settings As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Btn_open_Customer_Portal As System.Windows.Forms.Button
    Friend WithEvents Label5 As Label
End Class
End Namespace
