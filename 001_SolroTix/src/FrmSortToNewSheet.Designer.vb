<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSortToNewSheet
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmSortToNewSheet))
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.CboField2 = New System.Windows.Forms.ComboBox()
        Me.CboFilter2 = New System.Windows.Forms.ComboBox()
        Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel()
        Me.CboField3 = New System.Windows.Forms.ComboBox()
        Me.CboFilter3 = New System.Windows.Forms.ComboBox()
        Me.CboFilter7 = New System.Windows.Forms.ComboBox()
        Me.FlowLayoutPanel10 = New System.Windows.Forms.FlowLayoutPanel()
        Me.CboField10 = New System.Windows.Forms.ComboBox()
        Me.CboFilter10 = New System.Windows.Forms.ComboBox()
        Me.FlowLayoutPanel7 = New System.Windows.Forms.FlowLayoutPanel()
        Me.CboField7 = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.FlowLayoutPanel11 = New System.Windows.Forms.FlowLayoutPanel()
        Me.CboField11 = New System.Windows.Forms.ComboBox()
        Me.CboFilter11 = New System.Windows.Forms.ComboBox()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.CboField1 = New System.Windows.Forms.ComboBox()
        Me.CboFilter1 = New System.Windows.Forms.ComboBox()
        Me.FlowLayoutPanel9 = New System.Windows.Forms.FlowLayoutPanel()
        Me.CboField9 = New System.Windows.Forms.ComboBox()
        Me.CboFilter9 = New System.Windows.Forms.ComboBox()
        Me.FlowLayoutPanel4 = New System.Windows.Forms.FlowLayoutPanel()
        Me.CboField4 = New System.Windows.Forms.ComboBox()
        Me.CboFilter4 = New System.Windows.Forms.ComboBox()
        Me.FlowLayoutPanel8 = New System.Windows.Forms.FlowLayoutPanel()
        Me.CboField8 = New System.Windows.Forms.ComboBox()
        Me.CboFilter8 = New System.Windows.Forms.ComboBox()
        Me.FlowLayoutPanel5 = New System.Windows.Forms.FlowLayoutPanel()
        Me.CboField5 = New System.Windows.Forms.ComboBox()
        Me.CboFilter5 = New System.Windows.Forms.ComboBox()
        Me.FlowLayoutPanel6 = New System.Windows.Forms.FlowLayoutPanel()
        Me.CboField6 = New System.Windows.Forms.ComboBox()
        Me.CboFilter6 = New System.Windows.Forms.ComboBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.buttonHelp = New System.Windows.Forms.Button()
        Me.buttonOK = New System.Windows.Forms.Button()
        Me.buttonCancel = New System.Windows.Forms.Button()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.FlowLayoutPanel3.SuspendLayout()
        Me.FlowLayoutPanel10.SuspendLayout()
        Me.FlowLayoutPanel7.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.FlowLayoutPanel11.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel9.SuspendLayout()
        Me.FlowLayoutPanel4.SuspendLayout()
        Me.FlowLayoutPanel8.SuspendLayout()
        Me.FlowLayoutPanel5.SuspendLayout()
        Me.FlowLayoutPanel6.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.Controls.Add(Me.CboField2)
        Me.FlowLayoutPanel2.Controls.Add(Me.CboFilter2)
        Me.FlowLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(3, 55)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(465, 26)
        Me.FlowLayoutPanel2.TabIndex = 90
        '
        'CboField2
        '
        Me.CboField2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.CboField2.FormattingEnabled = True
        Me.CboField2.Location = New System.Drawing.Point(3, 3)
        Me.CboField2.Name = "CboField2"
        Me.CboField2.Size = New System.Drawing.Size(244, 21)
        Me.CboField2.TabIndex = 28
        '
        'CboFilter2
        '
        Me.CboFilter2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.CboFilter2.FormattingEnabled = True
        Me.CboFilter2.Location = New System.Drawing.Point(253, 3)
        Me.CboFilter2.Name = "CboFilter2"
        Me.CboFilter2.Size = New System.Drawing.Size(179, 21)
        Me.CboFilter2.TabIndex = 29
        '
        'FlowLayoutPanel3
        '
        Me.FlowLayoutPanel3.Controls.Add(Me.CboField3)
        Me.FlowLayoutPanel3.Controls.Add(Me.CboFilter3)
        Me.FlowLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.FlowLayoutPanel3.Location = New System.Drawing.Point(3, 87)
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        Me.FlowLayoutPanel3.Size = New System.Drawing.Size(465, 26)
        Me.FlowLayoutPanel3.TabIndex = 91
        '
        'CboField3
        '
        Me.CboField3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.CboField3.FormattingEnabled = True
        Me.CboField3.Location = New System.Drawing.Point(3, 3)
        Me.CboField3.Name = "CboField3"
        Me.CboField3.Size = New System.Drawing.Size(244, 21)
        Me.CboField3.TabIndex = 28
        '
        'CboFilter3
        '
        Me.CboFilter3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.CboFilter3.FormattingEnabled = True
        Me.CboFilter3.Location = New System.Drawing.Point(253, 3)
        Me.CboFilter3.Name = "CboFilter3"
        Me.CboFilter3.Size = New System.Drawing.Size(179, 21)
        Me.CboFilter3.TabIndex = 29
        '
        'CboFilter7
        '
        Me.CboFilter7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.CboFilter7.FormattingEnabled = True
        Me.CboFilter7.Location = New System.Drawing.Point(253, 3)
        Me.CboFilter7.Name = "CboFilter7"
        Me.CboFilter7.Size = New System.Drawing.Size(179, 21)
        Me.CboFilter7.TabIndex = 29
        '
        'FlowLayoutPanel10
        '
        Me.FlowLayoutPanel10.Controls.Add(Me.CboField10)
        Me.FlowLayoutPanel10.Controls.Add(Me.CboFilter10)
        Me.FlowLayoutPanel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.FlowLayoutPanel10.Location = New System.Drawing.Point(3, 343)
        Me.FlowLayoutPanel10.Name = "FlowLayoutPanel10"
        Me.FlowLayoutPanel10.Size = New System.Drawing.Size(465, 14)
        Me.FlowLayoutPanel10.TabIndex = 98
        '
        'CboField10
        '
        Me.CboField10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.CboField10.FormattingEnabled = True
        Me.CboField10.Location = New System.Drawing.Point(3, 3)
        Me.CboField10.Name = "CboField10"
        Me.CboField10.Size = New System.Drawing.Size(244, 21)
        Me.CboField10.TabIndex = 28
        '
        'CboFilter10
        '
        Me.CboFilter10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.CboFilter10.FormattingEnabled = True
        Me.CboFilter10.Location = New System.Drawing.Point(253, 3)
        Me.CboFilter10.Name = "CboFilter10"
        Me.CboFilter10.Size = New System.Drawing.Size(179, 21)
        Me.CboFilter10.TabIndex = 29
        '
        'FlowLayoutPanel7
        '
        Me.FlowLayoutPanel7.Controls.Add(Me.CboField7)
        Me.FlowLayoutPanel7.Controls.Add(Me.CboFilter7)
        Me.FlowLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.FlowLayoutPanel7.Location = New System.Drawing.Point(3, 215)
        Me.FlowLayoutPanel7.Name = "FlowLayoutPanel7"
        Me.FlowLayoutPanel7.Size = New System.Drawing.Size(465, 26)
        Me.FlowLayoutPanel7.TabIndex = 95
        '
        'CboField7
        '
        Me.CboField7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.CboField7.FormattingEnabled = True
        Me.CboField7.Location = New System.Drawing.Point(3, 3)
        Me.CboField7.Name = "CboField7"
        Me.CboField7.Size = New System.Drawing.Size(244, 21)
        Me.CboField7.TabIndex = 28
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 54.62366!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 45.37634!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(465, 14)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(257, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Select Sort Order"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Select Field"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Panel3)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(471, 337)
        Me.Panel2.TabIndex = 21
        '
        'Panel3
        '
        Me.Panel3.AutoScroll = True
        Me.Panel3.Controls.Add(Me.TableLayoutPanel2)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(471, 337)
        Me.Panel3.TabIndex = 0
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.FlowLayoutPanel11, 0, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.FlowLayoutPanel1, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.FlowLayoutPanel2, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.FlowLayoutPanel10, 0, 11)
        Me.TableLayoutPanel2.Controls.Add(Me.FlowLayoutPanel3, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.FlowLayoutPanel9, 0, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.FlowLayoutPanel4, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.FlowLayoutPanel8, 0, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.FlowLayoutPanel5, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.FlowLayoutPanel7, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.FlowLayoutPanel6, 0, 6)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 12
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(471, 337)
        Me.TableLayoutPanel2.TabIndex = 101
        '
        'FlowLayoutPanel11
        '
        Me.FlowLayoutPanel11.Controls.Add(Me.CboField11)
        Me.FlowLayoutPanel11.Controls.Add(Me.CboFilter11)
        Me.FlowLayoutPanel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.FlowLayoutPanel11.Location = New System.Drawing.Point(3, 279)
        Me.FlowLayoutPanel11.Name = "FlowLayoutPanel11"
        Me.FlowLayoutPanel11.Size = New System.Drawing.Size(465, 26)
        Me.FlowLayoutPanel11.TabIndex = 99
        '
        'CboField11
        '
        Me.CboField11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.CboField11.FormattingEnabled = True
        Me.CboField11.Location = New System.Drawing.Point(3, 3)
        Me.CboField11.Name = "CboField11"
        Me.CboField11.Size = New System.Drawing.Size(244, 21)
        Me.CboField11.TabIndex = 28
        '
        'CboFilter11
        '
        Me.CboFilter11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.CboFilter11.FormattingEnabled = True
        Me.CboFilter11.Location = New System.Drawing.Point(253, 3)
        Me.CboFilter11.Name = "CboFilter11"
        Me.CboFilter11.Size = New System.Drawing.Size(179, 21)
        Me.CboFilter11.TabIndex = 29
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.CboField1)
        Me.FlowLayoutPanel1.Controls.Add(Me.CboFilter1)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(3, 23)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(465, 26)
        Me.FlowLayoutPanel1.TabIndex = 89
        '
        'CboField1
        '
        Me.CboField1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.CboField1.FormattingEnabled = True
        Me.CboField1.Location = New System.Drawing.Point(3, 3)
        Me.CboField1.Name = "CboField1"
        Me.CboField1.Size = New System.Drawing.Size(244, 21)
        Me.CboField1.TabIndex = 28
        '
        'CboFilter1
        '
        Me.CboFilter1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.CboFilter1.FormattingEnabled = True
        Me.CboFilter1.Location = New System.Drawing.Point(253, 3)
        Me.CboFilter1.Name = "CboFilter1"
        Me.CboFilter1.Size = New System.Drawing.Size(179, 21)
        Me.CboFilter1.TabIndex = 29
        '
        'FlowLayoutPanel9
        '
        Me.FlowLayoutPanel9.Controls.Add(Me.CboField9)
        Me.FlowLayoutPanel9.Controls.Add(Me.CboFilter9)
        Me.FlowLayoutPanel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.FlowLayoutPanel9.Location = New System.Drawing.Point(3, 311)
        Me.FlowLayoutPanel9.Name = "FlowLayoutPanel9"
        Me.FlowLayoutPanel9.Size = New System.Drawing.Size(465, 26)
        Me.FlowLayoutPanel9.TabIndex = 97
        '
        'CboField9
        '
        Me.CboField9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.CboField9.FormattingEnabled = True
        Me.CboField9.Location = New System.Drawing.Point(3, 3)
        Me.CboField9.Name = "CboField9"
        Me.CboField9.Size = New System.Drawing.Size(244, 21)
        Me.CboField9.TabIndex = 28
        '
        'CboFilter9
        '
        Me.CboFilter9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.CboFilter9.FormattingEnabled = True
        Me.CboFilter9.Location = New System.Drawing.Point(253, 3)
        Me.CboFilter9.Name = "CboFilter9"
        Me.CboFilter9.Size = New System.Drawing.Size(179, 21)
        Me.CboFilter9.TabIndex = 29
        '
        'FlowLayoutPanel4
        '
        Me.FlowLayoutPanel4.Controls.Add(Me.CboField4)
        Me.FlowLayoutPanel4.Controls.Add(Me.CboFilter4)
        Me.FlowLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.FlowLayoutPanel4.Location = New System.Drawing.Point(3, 119)
        Me.FlowLayoutPanel4.Name = "FlowLayoutPanel4"
        Me.FlowLayoutPanel4.Size = New System.Drawing.Size(465, 26)
        Me.FlowLayoutPanel4.TabIndex = 92
        '
        'CboField4
        '
        Me.CboField4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.CboField4.FormattingEnabled = True
        Me.CboField4.Location = New System.Drawing.Point(3, 3)
        Me.CboField4.Name = "CboField4"
        Me.CboField4.Size = New System.Drawing.Size(244, 21)
        Me.CboField4.TabIndex = 28
        '
        'CboFilter4
        '
        Me.CboFilter4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.CboFilter4.FormattingEnabled = True
        Me.CboFilter4.Location = New System.Drawing.Point(253, 3)
        Me.CboFilter4.Name = "CboFilter4"
        Me.CboFilter4.Size = New System.Drawing.Size(179, 21)
        Me.CboFilter4.TabIndex = 29
        '
        'FlowLayoutPanel8
        '
        Me.FlowLayoutPanel8.Controls.Add(Me.CboField8)
        Me.FlowLayoutPanel8.Controls.Add(Me.CboFilter8)
        Me.FlowLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.FlowLayoutPanel8.Location = New System.Drawing.Point(3, 247)
        Me.FlowLayoutPanel8.Name = "FlowLayoutPanel8"
        Me.FlowLayoutPanel8.Size = New System.Drawing.Size(465, 26)
        Me.FlowLayoutPanel8.TabIndex = 96
        '
        'CboField8
        '
        Me.CboField8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.CboField8.FormattingEnabled = True
        Me.CboField8.Location = New System.Drawing.Point(3, 3)
        Me.CboField8.Name = "CboField8"
        Me.CboField8.Size = New System.Drawing.Size(244, 21)
        Me.CboField8.TabIndex = 28
        '
        'CboFilter8
        '
        Me.CboFilter8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.CboFilter8.FormattingEnabled = True
        Me.CboFilter8.Location = New System.Drawing.Point(253, 3)
        Me.CboFilter8.Name = "CboFilter8"
        Me.CboFilter8.Size = New System.Drawing.Size(179, 21)
        Me.CboFilter8.TabIndex = 29
        '
        'FlowLayoutPanel5
        '
        Me.FlowLayoutPanel5.Controls.Add(Me.CboField5)
        Me.FlowLayoutPanel5.Controls.Add(Me.CboFilter5)
        Me.FlowLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.FlowLayoutPanel5.Location = New System.Drawing.Point(3, 151)
        Me.FlowLayoutPanel5.Name = "FlowLayoutPanel5"
        Me.FlowLayoutPanel5.Size = New System.Drawing.Size(465, 26)
        Me.FlowLayoutPanel5.TabIndex = 93
        '
        'CboField5
        '
        Me.CboField5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.CboField5.FormattingEnabled = True
        Me.CboField5.Location = New System.Drawing.Point(3, 3)
        Me.CboField5.Name = "CboField5"
        Me.CboField5.Size = New System.Drawing.Size(244, 21)
        Me.CboField5.TabIndex = 28
        '
        'CboFilter5
        '
        Me.CboFilter5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.CboFilter5.FormattingEnabled = True
        Me.CboFilter5.Location = New System.Drawing.Point(253, 3)
        Me.CboFilter5.Name = "CboFilter5"
        Me.CboFilter5.Size = New System.Drawing.Size(179, 21)
        Me.CboFilter5.TabIndex = 29
        '
        'FlowLayoutPanel6
        '
        Me.FlowLayoutPanel6.Controls.Add(Me.CboField6)
        Me.FlowLayoutPanel6.Controls.Add(Me.CboFilter6)
        Me.FlowLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.FlowLayoutPanel6.Location = New System.Drawing.Point(3, 183)
        Me.FlowLayoutPanel6.Name = "FlowLayoutPanel6"
        Me.FlowLayoutPanel6.Size = New System.Drawing.Size(465, 26)
        Me.FlowLayoutPanel6.TabIndex = 94
        '
        'CboField6
        '
        Me.CboField6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.CboField6.FormattingEnabled = True
        Me.CboField6.Location = New System.Drawing.Point(3, 3)
        Me.CboField6.Name = "CboField6"
        Me.CboField6.Size = New System.Drawing.Size(244, 21)
        Me.CboField6.TabIndex = 28
        '
        'CboFilter6
        '
        Me.CboFilter6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.CboFilter6.FormattingEnabled = True
        Me.CboFilter6.Location = New System.Drawing.Point(253, 3)
        Me.CboFilter6.Name = "CboFilter6"
        Me.CboFilter6.Size = New System.Drawing.Size(179, 21)
        Me.CboFilter6.TabIndex = 29
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.TableLayoutPanel3)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 337)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(471, 41)
        Me.Panel1.TabIndex = 20
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 4
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.buttonHelp, 3, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.buttonOK, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.buttonCancel, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Btn_QuickTip, 0, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(471, 41)
        Me.TableLayoutPanel3.TabIndex = 19
        '
        'buttonHelp
        '
        Me.buttonHelp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.buttonHelp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonHelp.Location = New System.Drawing.Point(394, 3)
        Me.buttonHelp.Name = "buttonHelp"
        Me.buttonHelp.Size = New System.Drawing.Size(74, 35)
        Me.buttonHelp.TabIndex = 16
        Me.buttonHelp.Text = "&Help"
        Me.buttonHelp.UseVisualStyleBackColor = True
        '
        'buttonOK
        '
        Me.buttonOK.Dock = System.Windows.Forms.DockStyle.Fill
        Me.buttonOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonOK.Location = New System.Drawing.Point(234, 3)
        Me.buttonOK.Name = "buttonOK"
        Me.buttonOK.Size = New System.Drawing.Size(74, 35)
        Me.buttonOK.TabIndex = 17
        Me.buttonOK.Text = "O&K"
        Me.buttonOK.UseVisualStyleBackColor = True
        '
        'buttonCancel
        '
        Me.buttonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.buttonCancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.buttonCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonCancel.Location = New System.Drawing.Point(314, 3)
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Size = New System.Drawing.Size(74, 35)
        Me.buttonCancel.TabIndex = 18
        Me.buttonCancel.Text = "&Cancel"
        Me.buttonCancel.UseVisualStyleBackColor = True
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(3, 3)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 35)
        Me.Btn_QuickTip.TabIndex = 21
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'FrmSortToNewSheet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.buttonCancel
        Me.ClientSize = New System.Drawing.Size(471, 378)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmSortToNewSheet"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sort To New Sheet"
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel3.ResumeLayout(False)
        Me.FlowLayoutPanel10.ResumeLayout(False)
        Me.FlowLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel11.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel9.ResumeLayout(False)
        Me.FlowLayoutPanel4.ResumeLayout(False)
        Me.FlowLayoutPanel8.ResumeLayout(False)
        Me.FlowLayoutPanel5.ResumeLayout(False)
        Me.FlowLayoutPanel6.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents CboField2 As System.Windows.Forms.ComboBox
    Friend WithEvents CboFilter2 As System.Windows.Forms.ComboBox
    Friend WithEvents FlowLayoutPanel3 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents CboField3 As System.Windows.Forms.ComboBox
    Friend WithEvents CboFilter3 As System.Windows.Forms.ComboBox
    Friend WithEvents CboFilter7 As System.Windows.Forms.ComboBox
    Friend WithEvents FlowLayoutPanel10 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents CboField10 As System.Windows.Forms.ComboBox
    Friend WithEvents CboFilter10 As System.Windows.Forms.ComboBox
    Friend WithEvents FlowLayoutPanel7 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents CboField7 As System.Windows.Forms.ComboBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FlowLayoutPanel11 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents CboField11 As System.Windows.Forms.ComboBox
    Friend WithEvents CboFilter11 As System.Windows.Forms.ComboBox
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents CboField1 As System.Windows.Forms.ComboBox
    Friend WithEvents CboFilter1 As System.Windows.Forms.ComboBox
    Friend WithEvents FlowLayoutPanel9 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents CboField9 As System.Windows.Forms.ComboBox
    Friend WithEvents CboFilter9 As System.Windows.Forms.ComboBox
    Friend WithEvents FlowLayoutPanel4 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents CboField4 As System.Windows.Forms.ComboBox
    Friend WithEvents CboFilter4 As System.Windows.Forms.ComboBox
    Friend WithEvents FlowLayoutPanel8 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents CboField8 As System.Windows.Forms.ComboBox
    Friend WithEvents CboFilter8 As System.Windows.Forms.ComboBox
    Friend WithEvents FlowLayoutPanel5 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents CboField5 As System.Windows.Forms.ComboBox
    Friend WithEvents CboFilter5 As System.Windows.Forms.ComboBox
    Friend WithEvents FlowLayoutPanel6 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents CboField6 As System.Windows.Forms.ComboBox
    Friend WithEvents CboFilter6 As System.Windows.Forms.ComboBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents buttonHelp As System.Windows.Forms.Button
    Friend WithEvents buttonOK As System.Windows.Forms.Button
    Friend WithEvents buttonCancel As System.Windows.Forms.Button
    Friend WithEvents Btn_QuickTip As Button
End Class
