Namespace WinCAAT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Customize_Tabs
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
        Me.Chk_Activate_sCAAT = New System.Windows.Forms.CheckBox()
        Me.Chk_Activate_TCTemplates = New System.Windows.Forms.CheckBox()
        Me.Chk_Activate_eCTemplates = New System.Windows.Forms.CheckBox()
        Me.Chk_Activate_TCAAT = New System.Windows.Forms.CheckBox()
        Me.Chk_Activate_eCAAT_TS = New System.Windows.Forms.CheckBox()
        Me.Chk_Activate_eCAAT_BI = New System.Windows.Forms.CheckBox()
        Me.Chk_Activate_eCAAT = New System.Windows.Forms.CheckBox()
        Me.Btn_Save = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.lbl_Note = New System.Windows.Forms.Label()
        Me.Chk_Activate_SCTemplates = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Chk_Activate_GST_CAAT = New System.Windows.Forms.CheckBox()
        Me.Chk_Activate_TCTemplates_Pro = New System.Windows.Forms.CheckBox()
        Me.Chk_Activate_eCTemplates_Pro = New System.Windows.Forms.CheckBox()
        Me.Chk_Activate_TCAAT_Pro = New System.Windows.Forms.CheckBox()
        Me.Chk_Activate_eCAAT_Pro = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Rd_WinCAAT_Software = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Rd_WinCAAT_Addin = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Chk_Activate_sCAAT
        '
        Me.Chk_Activate_sCAAT.AutoSize = True
        Me.Chk_Activate_sCAAT.Enabled = False
        Me.Chk_Activate_sCAAT.Location = New System.Drawing.Point(12, 68)
        Me.Chk_Activate_sCAAT.Name = "Chk_Activate_sCAAT"
        Me.Chk_Activate_sCAAT.Size = New System.Drawing.Size(64, 17)
        Me.Chk_Activate_sCAAT.TabIndex = 25
        Me.Chk_Activate_sCAAT.Text = "S-CAAT"
        Me.Chk_Activate_sCAAT.UseVisualStyleBackColor = True
        '
        'Chk_Activate_TCTemplates
        '
        Me.Chk_Activate_TCTemplates.AutoSize = True
        Me.Chk_Activate_TCTemplates.Enabled = False
        Me.Chk_Activate_TCTemplates.Location = New System.Drawing.Point(124, 232)
        Me.Chk_Activate_TCTemplates.Name = "Chk_Activate_TCTemplates"
        Me.Chk_Activate_TCTemplates.Size = New System.Drawing.Size(97, 17)
        Me.Chk_Activate_TCTemplates.TabIndex = 24
        Me.Chk_Activate_TCTemplates.Text = "AUTO T-CAAT"
        Me.Chk_Activate_TCTemplates.UseVisualStyleBackColor = True
        Me.Chk_Activate_TCTemplates.Visible = False
        '
        'Chk_Activate_eCTemplates
        '
        Me.Chk_Activate_eCTemplates.AutoSize = True
        Me.Chk_Activate_eCTemplates.Enabled = False
        Me.Chk_Activate_eCTemplates.Location = New System.Drawing.Point(201, 32)
        Me.Chk_Activate_eCTemplates.Name = "Chk_Activate_eCTemplates"
        Me.Chk_Activate_eCTemplates.Size = New System.Drawing.Size(104, 17)
        Me.Chk_Activate_eCTemplates.TabIndex = 23
        Me.Chk_Activate_eCTemplates.Text = "Auto eCAAT Ent"
        Me.Chk_Activate_eCTemplates.UseVisualStyleBackColor = True
        '
        'Chk_Activate_TCAAT
        '
        Me.Chk_Activate_TCAAT.AutoSize = True
        Me.Chk_Activate_TCAAT.Enabled = False
        Me.Chk_Activate_TCAAT.Location = New System.Drawing.Point(24, 232)
        Me.Chk_Activate_TCAAT.Name = "Chk_Activate_TCAAT"
        Me.Chk_Activate_TCAAT.Size = New System.Drawing.Size(64, 17)
        Me.Chk_Activate_TCAAT.TabIndex = 22
        Me.Chk_Activate_TCAAT.Text = "T-CAAT"
        Me.Chk_Activate_TCAAT.UseVisualStyleBackColor = True
        Me.Chk_Activate_TCAAT.Visible = False
        '
        'Chk_Activate_eCAAT_TS
        '
        Me.Chk_Activate_eCAAT_TS.AutoSize = True
        Me.Chk_Activate_eCAAT_TS.Enabled = False
        Me.Chk_Activate_eCAAT_TS.Location = New System.Drawing.Point(235, 199)
        Me.Chk_Activate_eCAAT_TS.Name = "Chk_Activate_eCAAT_TS"
        Me.Chk_Activate_eCAAT_TS.Size = New System.Drawing.Size(77, 17)
        Me.Chk_Activate_eCAAT_TS.TabIndex = 21
        Me.Chk_Activate_eCAAT_TS.Text = "eCAAT-TS"
        Me.Chk_Activate_eCAAT_TS.UseVisualStyleBackColor = True
        Me.Chk_Activate_eCAAT_TS.Visible = False
        '
        'Chk_Activate_eCAAT_BI
        '
        Me.Chk_Activate_eCAAT_BI.AutoSize = True
        Me.Chk_Activate_eCAAT_BI.Enabled = False
        Me.Chk_Activate_eCAAT_BI.Location = New System.Drawing.Point(148, 199)
        Me.Chk_Activate_eCAAT_BI.Name = "Chk_Activate_eCAAT_BI"
        Me.Chk_Activate_eCAAT_BI.Size = New System.Drawing.Size(73, 17)
        Me.Chk_Activate_eCAAT_BI.TabIndex = 20
        Me.Chk_Activate_eCAAT_BI.Text = "eCAAT-BI"
        Me.Chk_Activate_eCAAT_BI.UseVisualStyleBackColor = True
        Me.Chk_Activate_eCAAT_BI.Visible = False
        '
        'Chk_Activate_eCAAT
        '
        Me.Chk_Activate_eCAAT.AutoSize = True
        Me.Chk_Activate_eCAAT.Enabled = False
        Me.Chk_Activate_eCAAT.Location = New System.Drawing.Point(13, 32)
        Me.Chk_Activate_eCAAT.Name = "Chk_Activate_eCAAT"
        Me.Chk_Activate_eCAAT.Size = New System.Drawing.Size(82, 17)
        Me.Chk_Activate_eCAAT.TabIndex = 19
        Me.Chk_Activate_eCAAT.Text = "e-CAAT Ent"
        Me.Chk_Activate_eCAAT.UseVisualStyleBackColor = True
        '
        'Btn_Save
        '
        Me.Btn_Save.Location = New System.Drawing.Point(240, 5)
        Me.Btn_Save.Name = "Btn_Save"
        Me.Btn_Save.Size = New System.Drawing.Size(75, 34)
        Me.Btn_Save.TabIndex = 26
        Me.Btn_Save.Text = "OK"
        Me.Btn_Save.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(334, 5)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 32)
        Me.Btn_Cancel.TabIndex = 27
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'lbl_Note
        '
        Me.lbl_Note.AutoSize = True
        Me.lbl_Note.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Note.ForeColor = System.Drawing.Color.Blue
        Me.lbl_Note.Location = New System.Drawing.Point(13, 105)
        Me.lbl_Note.Name = "lbl_Note"
        Me.lbl_Note.Size = New System.Drawing.Size(396, 32)
        Me.lbl_Note.TabIndex = 28
        Me.lbl_Note.Text = "Note : You can enable/disable specific modules any time " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "during the validty" & _
    " of your license without surrendering your license." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Chk_Activate_SCTemplates
        '
        Me.Chk_Activate_SCTemplates.AutoSize = True
        Me.Chk_Activate_SCTemplates.Enabled = False
        Me.Chk_Activate_SCTemplates.Location = New System.Drawing.Point(105, 68)
        Me.Chk_Activate_SCTemplates.Name = "Chk_Activate_SCTemplates"
        Me.Chk_Activate_SCTemplates.Size = New System.Drawing.Size(97, 17)
        Me.Chk_Activate_SCTemplates.TabIndex = 29
        Me.Chk_Activate_SCTemplates.Text = "AUTO S-CAAT"
        Me.Chk_Activate_SCTemplates.UseVisualStyleBackColor = True
        Me.Chk_Activate_SCTemplates.Visible = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox1, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 51.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(445, 222)
        Me.TableLayoutPanel1.TabIndex = 31
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Chk_Activate_GST_CAAT)
        Me.Panel2.Controls.Add(Me.Chk_Activate_TCTemplates_Pro)
        Me.Panel2.Controls.Add(Me.Chk_Activate_eCTemplates_Pro)
        Me.Panel2.Controls.Add(Me.Chk_Activate_TCAAT_Pro)
        Me.Panel2.Controls.Add(Me.Chk_Activate_eCAAT_Pro)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Chk_Activate_eCTemplates)
        Me.Panel2.Controls.Add(Me.Chk_Activate_TCTemplates)
        Me.Panel2.Controls.Add(Me.Chk_Activate_TCAAT)
        Me.Panel2.Controls.Add(Me.Chk_Activate_eCAAT)
        Me.Panel2.Controls.Add(Me.Chk_Activate_sCAAT)
        Me.Panel2.Controls.Add(Me.Chk_Activate_eCAAT_TS)
        Me.Panel2.Controls.Add(Me.Chk_Activate_SCTemplates)
        Me.Panel2.Controls.Add(Me.lbl_Note)
        Me.Panel2.Controls.Add(Me.Chk_Activate_eCAAT_BI)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(3, 11)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(439, 157)
        Me.Panel2.TabIndex = 2
        '
        'Chk_Activate_GST_CAAT
        '
        Me.Chk_Activate_GST_CAAT.AutoSize = True
        Me.Chk_Activate_GST_CAAT.Enabled = False
        Me.Chk_Activate_GST_CAAT.Location = New System.Drawing.Point(318, 199)
        Me.Chk_Activate_GST_CAAT.Name = "Chk_Activate_GST_CAAT"
        Me.Chk_Activate_GST_CAAT.Size = New System.Drawing.Size(79, 17)
        Me.Chk_Activate_GST_CAAT.TabIndex = 80
        Me.Chk_Activate_GST_CAAT.Text = "GST-CAAT"
        Me.Chk_Activate_GST_CAAT.UseVisualStyleBackColor = True
        Me.Chk_Activate_GST_CAAT.Visible = False
        '
        'Chk_Activate_TCTemplates_Pro
        '
        Me.Chk_Activate_TCTemplates_Pro.AutoSize = True
        Me.Chk_Activate_TCTemplates_Pro.Enabled = False
        Me.Chk_Activate_TCTemplates_Pro.Location = New System.Drawing.Point(24, 199)
        Me.Chk_Activate_TCTemplates_Pro.Name = "Chk_Activate_TCTemplates_Pro"
        Me.Chk_Activate_TCTemplates_Pro.Size = New System.Drawing.Size(113, 17)
        Me.Chk_Activate_TCTemplates_Pro.TabIndex = 79
        Me.Chk_Activate_TCTemplates_Pro.Text = "AUTO T-CAATPro"
        Me.Chk_Activate_TCTemplates_Pro.UseVisualStyleBackColor = True
        Me.Chk_Activate_TCTemplates_Pro.Visible = False
        '
        'Chk_Activate_eCTemplates_Pro
        '
        Me.Chk_Activate_eCTemplates_Pro.AutoSize = True
        Me.Chk_Activate_eCTemplates_Pro.Enabled = False
        Me.Chk_Activate_eCTemplates_Pro.Location = New System.Drawing.Point(318, 32)
        Me.Chk_Activate_eCTemplates_Pro.Name = "Chk_Activate_eCTemplates_Pro"
        Me.Chk_Activate_eCTemplates_Pro.Size = New System.Drawing.Size(107, 17)
        Me.Chk_Activate_eCTemplates_Pro.TabIndex = 78
        Me.Chk_Activate_eCTemplates_Pro.Text = "Auto eCAAT Pro "
        Me.Chk_Activate_eCTemplates_Pro.UseVisualStyleBackColor = True
        '
        'Chk_Activate_TCAAT_Pro
        '
        Me.Chk_Activate_TCAAT_Pro.AutoSize = True
        Me.Chk_Activate_TCAAT_Pro.Enabled = False
        Me.Chk_Activate_TCAAT_Pro.Location = New System.Drawing.Point(235, 232)
        Me.Chk_Activate_TCAAT_Pro.Name = "Chk_Activate_TCAAT_Pro"
        Me.Chk_Activate_TCAAT_Pro.Size = New System.Drawing.Size(80, 17)
        Me.Chk_Activate_TCAAT_Pro.TabIndex = 77
        Me.Chk_Activate_TCAAT_Pro.Text = "T-CAATPro"
        Me.Chk_Activate_TCAAT_Pro.UseVisualStyleBackColor = True
        Me.Chk_Activate_TCAAT_Pro.Visible = False
        '
        'Chk_Activate_eCAAT_Pro
        '
        Me.Chk_Activate_eCAAT_Pro.AutoSize = True
        Me.Chk_Activate_eCAAT_Pro.Enabled = False
        Me.Chk_Activate_eCAAT_Pro.Location = New System.Drawing.Point(105, 32)
        Me.Chk_Activate_eCAAT_Pro.Name = "Chk_Activate_eCAAT_Pro"
        Me.Chk_Activate_eCAAT_Pro.Size = New System.Drawing.Size(76, 17)
        Me.Chk_Activate_eCAAT_Pro.TabIndex = 76
        Me.Chk_Activate_eCAAT_Pro.Text = "eCAATPro"
        Me.Chk_Activate_eCAAT_Pro.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(17, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 13)
        Me.Label4.TabIndex = 75
        Me.Label4.Text = "STEP 1:"
        Me.Label4.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Btn_Cancel)
        Me.Panel1.Controls.Add(Me.Btn_Save)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 174)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(439, 45)
        Me.Panel1.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Rd_WinCAAT_Software)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Rd_WinCAAT_Addin)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(439, 2)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Disable WinCAAT :"
        '
        'Rd_WinCAAT_Software
        '
        Me.Rd_WinCAAT_Software.AutoSize = True
        Me.Rd_WinCAAT_Software.Location = New System.Drawing.Point(220, 25)
        Me.Rd_WinCAAT_Software.Name = "Rd_WinCAAT_Software"
        Me.Rd_WinCAAT_Software.Size = New System.Drawing.Size(67, 17)
        Me.Rd_WinCAAT_Software.TabIndex = 1
        Me.Rd_WinCAAT_Software.TabStop = True
        Me.Rd_WinCAAT_Software.Text = "Software"
        Me.Rd_WinCAAT_Software.UseVisualStyleBackColor = True
        Me.Rd_WinCAAT_Software.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(17, 27)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 74
        Me.Label2.Text = "STEP 1:"
        Me.Label2.Visible = False
        '
        'Rd_WinCAAT_Addin
        '
        Me.Rd_WinCAAT_Addin.AutoSize = True
        Me.Rd_WinCAAT_Addin.Location = New System.Drawing.Point(84, 25)
        Me.Rd_WinCAAT_Addin.Name = "Rd_WinCAAT_Addin"
        Me.Rd_WinCAAT_Addin.Size = New System.Drawing.Size(56, 17)
        Me.Rd_WinCAAT_Addin.TabIndex = 0
        Me.Rd_WinCAAT_Addin.TabStop = True
        Me.Rd_WinCAAT_Addin.Text = "Add In"
        Me.Rd_WinCAAT_Addin.UseVisualStyleBackColor = True
        Me.Rd_WinCAAT_Addin.Visible = False
        '
        'Frm_Customize_Tabs
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(445, 222)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_Customize_Tabs"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Enable/Disable Module(s)"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Chk_Activate_sCAAT As CheckBox
    Friend WithEvents Chk_Activate_TCTemplates As CheckBox
    Friend WithEvents Chk_Activate_eCTemplates As CheckBox
    Friend WithEvents Chk_Activate_TCAAT As CheckBox
    Friend WithEvents Chk_Activate_eCAAT_TS As CheckBox
    Friend WithEvents Chk_Activate_eCAAT_BI As CheckBox
    Friend WithEvents Chk_Activate_eCAAT As CheckBox
    Friend WithEvents Btn_Save As Button
    Friend WithEvents Btn_Cancel As Button
    Friend WithEvents lbl_Note As Label
    Friend WithEvents Chk_Activate_SCTemplates As CheckBox
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Rd_WinCAAT_Software As RadioButton
    Friend WithEvents Rd_WinCAAT_Addin As RadioButton
    Friend WithEvents Label4 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Chk_Activate_TCAAT_Pro As CheckBox
    Friend WithEvents Chk_Activate_eCAAT_Pro As CheckBox
    Friend WithEvents Chk_Activate_TCTemplates_Pro As CheckBox
    Friend WithEvents Chk_Activate_eCTemplates_Pro As CheckBox
    Friend WithEvents Chk_Activate_GST_CAAT As CheckBox
End Class
End Namespace
