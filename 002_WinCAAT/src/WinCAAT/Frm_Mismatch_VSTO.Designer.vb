Namespace WinCAAT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Frm_Mismatch_VSTO
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Mismatch_VSTO))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Lbl_VSTO_New_Version = New System.Windows.Forms.Label()
        Me.Lbl_VSTO_Old_Version = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Btn_Delete = New System.Windows.Forms.Button()
        Me.Btn_Close = New System.Windows.Forms.Button()
        Me.Btn_Run = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Lbl_VSTO_New_Version)
        Me.GroupBox1.Controls.Add(Me.Lbl_VSTO_Old_Version)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(526, 150)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Remove old WinCAAT version"
        '
        'Lbl_VSTO_New_Version
        '
        Me.Lbl_VSTO_New_Version.AutoSize = True
        Me.Lbl_VSTO_New_Version.ForeColor = System.Drawing.Color.Blue
        Me.Lbl_VSTO_New_Version.Location = New System.Drawing.Point(39, 121)
        Me.Lbl_VSTO_New_Version.Name = "Lbl_VSTO_New_Version"
        Me.Lbl_VSTO_New_Version.Size = New System.Drawing.Size(148, 16)
        Me.Lbl_VSTO_New_Version.TabIndex = 2
        Me.Lbl_VSTO_New_Version.Text = "Version to be installed : "
        '
        'Lbl_VSTO_Old_Version
        '
        Me.Lbl_VSTO_Old_Version.AutoSize = True
        Me.Lbl_VSTO_Old_Version.ForeColor = System.Drawing.Color.Red
        Me.Lbl_VSTO_Old_Version.Location = New System.Drawing.Point(39, 89)
        Me.Lbl_VSTO_Old_Version.Name = "Lbl_VSTO_Old_Version"
        Me.Lbl_VSTO_Old_Version.Size = New System.Drawing.Size(148, 16)
        Me.Lbl_VSTO_Old_Version.TabIndex = 1
        Me.Lbl_VSTO_Old_Version.Text = "Version to be removed : "
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(488, 48)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = resources.GetString("Label1.Text")
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 72.67442!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 27.32558!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(532, 215)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Btn_Delete)
        Me.Panel1.Controls.Add(Me.Btn_Close)
        Me.Panel1.Controls.Add(Me.Btn_Run)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 159)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(526, 53)
        Me.Panel1.TabIndex = 1
        '
        'Btn_Delete
        '
        Me.Btn_Delete.Location = New System.Drawing.Point(120, 11)
        Me.Btn_Delete.Name = "Btn_Delete"
        Me.Btn_Delete.Size = New System.Drawing.Size(138, 23)
        Me.Btn_Delete.TabIndex = 2
        Me.Btn_Delete.Text = "Delete this button"
        Me.Btn_Delete.UseVisualStyleBackColor = True
        Me.Btn_Delete.Visible = False
        '
        'Btn_Close
        '
        Me.Btn_Close.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Btn_Close.Font = New System.Drawing.Font("Arial", 11.25!)
        Me.Btn_Close.Location = New System.Drawing.Point(421, 9)
        Me.Btn_Close.Name = "Btn_Close"
        Me.Btn_Close.Size = New System.Drawing.Size(71, 28)
        Me.Btn_Close.TabIndex = 1
        Me.Btn_Close.Text = "Close"
        Me.Btn_Close.UseVisualStyleBackColor = True
        '
        'Btn_Run
        '
        Me.Btn_Run.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Btn_Run.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Italic)
        Me.Btn_Run.Location = New System.Drawing.Point(329, 9)
        Me.Btn_Run.Name = "Btn_Run"
        Me.Btn_Run.Size = New System.Drawing.Size(75, 28)
        Me.Btn_Run.TabIndex = 0
        Me.Btn_Run.Text = "Run"
        Me.Btn_Run.UseVisualStyleBackColor = True
        '
        'Frm_Mismatch_VSTO
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(532, 215)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_Mismatch_VSTO"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "WinCAAT Troubleshooter"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label1 As Label
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Btn_Close As Button
    Friend WithEvents Btn_Run As Button
    Friend WithEvents Lbl_VSTO_New_Version As Label
    Friend WithEvents Lbl_VSTO_Old_Version As Label
    Friend WithEvents Btn_Delete As Button
End Class
End Namespace
