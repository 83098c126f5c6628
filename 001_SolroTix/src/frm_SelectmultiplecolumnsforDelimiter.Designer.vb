<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_SelectmultiplecolumnsforDelimiter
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_SelectmultiplecolumnsforDelimiter))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox18 = New System.Windows.Forms.GroupBox()
        Me.rb_one = New System.Windows.Forms.RadioButton()
        Me.rb_two = New System.Windows.Forms.RadioButton()
        Me.grp_SplitValue = New System.Windows.Forms.GroupBox()
        Me.cbo_SplitValue1 = New System.Windows.Forms.ComboBox()
        Me.tb_SplitValue1 = New System.Windows.Forms.TextBox()
        Me.grp_delim1 = New System.Windows.Forms.GroupBox()
        Me.cbo_SplitValueT1 = New System.Windows.Forms.ComboBox()
        Me.tb_SplitValueT1 = New System.Windows.Forms.TextBox()
        Me.grp_Delim8 = New System.Windows.Forms.GroupBox()
        Me.cbo_SplitValueT8 = New System.Windows.Forms.ComboBox()
        Me.tb_SplitValueT8 = New System.Windows.Forms.TextBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.cbo_SplitValue2 = New System.Windows.Forms.ComboBox()
        Me.tb_SplitValue2 = New System.Windows.Forms.TextBox()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.cb_SplitValue8 = New System.Windows.Forms.ComboBox()
        Me.tb_SplitValue8 = New System.Windows.Forms.TextBox()
        Me.grp_Delim2 = New System.Windows.Forms.GroupBox()
        Me.cbo_SplitValueT2 = New System.Windows.Forms.ComboBox()
        Me.tb_SplitValueT2 = New System.Windows.Forms.TextBox()
        Me.grp_Delim7 = New System.Windows.Forms.GroupBox()
        Me.cbo_SplitValueT7 = New System.Windows.Forms.ComboBox()
        Me.tb_SplitValueT7 = New System.Windows.Forms.TextBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.cbo_SplitValue3 = New System.Windows.Forms.ComboBox()
        Me.tb_SplitValue3 = New System.Windows.Forms.TextBox()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.cb_SplitValue7 = New System.Windows.Forms.ComboBox()
        Me.tb_SplitValue7 = New System.Windows.Forms.TextBox()
        Me.grp_Delim3 = New System.Windows.Forms.GroupBox()
        Me.cbo_SplitValueT3 = New System.Windows.Forms.ComboBox()
        Me.tb_SplitValueT3 = New System.Windows.Forms.TextBox()
        Me.grp_Delim6 = New System.Windows.Forms.GroupBox()
        Me.cbo_SplitValueT6 = New System.Windows.Forms.ComboBox()
        Me.tb_SplitValueT6 = New System.Windows.Forms.TextBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.cbo_SplitValue4 = New System.Windows.Forms.ComboBox()
        Me.tb_SplitValue4 = New System.Windows.Forms.TextBox()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.cbo_SplitValue6 = New System.Windows.Forms.ComboBox()
        Me.tb_SplitValue6 = New System.Windows.Forms.TextBox()
        Me.grp_Delim4 = New System.Windows.Forms.GroupBox()
        Me.cbo_SplitValueT4 = New System.Windows.Forms.ComboBox()
        Me.tb_SplitValueT4 = New System.Windows.Forms.TextBox()
        Me.grp_Delim5 = New System.Windows.Forms.GroupBox()
        Me.cbo_SplitValueT5 = New System.Windows.Forms.ComboBox()
        Me.tb_SplitValueT5 = New System.Windows.Forms.TextBox()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.cbo_SplitValue5 = New System.Windows.Forms.ComboBox()
        Me.tb_SplitValue5 = New System.Windows.Forms.TextBox()
        Me.GroupBox17 = New System.Windows.Forms.GroupBox()
        Me.cb_Col1 = New System.Windows.Forms.ComboBox()
        Me.cb_col2 = New System.Windows.Forms.ComboBox()
        Me.cb_Col3 = New System.Windows.Forms.ComboBox()
        Me.cb_Col4 = New System.Windows.Forms.ComboBox()
        Me.cb_Col5 = New System.Windows.Forms.ComboBox()
        Me.cb_Col6 = New System.Windows.Forms.ComboBox()
        Me.cb_Col7 = New System.Windows.Forms.ComboBox()
        Me.cb_Col8 = New System.Windows.Forms.ComboBox()
        Me.btn_Close = New System.Windows.Forms.Button()
        Me.btn_ok = New System.Windows.Forms.Button()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        Me.grp_SplitValue.SuspendLayout()
        Me.grp_delim1.SuspendLayout()
        Me.grp_Delim8.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.grp_Delim2.SuspendLayout()
        Me.grp_Delim7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.grp_Delim3.SuspendLayout()
        Me.grp_Delim6.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.grp_Delim4.SuspendLayout()
        Me.grp_Delim5.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox18)
        Me.GroupBox1.Controls.Add(Me.GroupBox17)
        Me.GroupBox1.Controls.Add(Me.btn_Close)
        Me.GroupBox1.Controls.Add(Me.btn_ok)
        Me.GroupBox1.Location = New System.Drawing.Point(2, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(642, 427)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'GroupBox18
        '
        Me.GroupBox18.Controls.Add(Me.rb_one)
        Me.GroupBox18.Controls.Add(Me.rb_two)
        Me.GroupBox18.Controls.Add(Me.grp_SplitValue)
        Me.GroupBox18.Controls.Add(Me.grp_delim1)
        Me.GroupBox18.Controls.Add(Me.grp_Delim8)
        Me.GroupBox18.Controls.Add(Me.GroupBox4)
        Me.GroupBox18.Controls.Add(Me.GroupBox16)
        Me.GroupBox18.Controls.Add(Me.grp_Delim2)
        Me.GroupBox18.Controls.Add(Me.grp_Delim7)
        Me.GroupBox18.Controls.Add(Me.GroupBox6)
        Me.GroupBox18.Controls.Add(Me.GroupBox14)
        Me.GroupBox18.Controls.Add(Me.grp_Delim3)
        Me.GroupBox18.Controls.Add(Me.grp_Delim6)
        Me.GroupBox18.Controls.Add(Me.GroupBox8)
        Me.GroupBox18.Controls.Add(Me.GroupBox12)
        Me.GroupBox18.Controls.Add(Me.grp_Delim4)
        Me.GroupBox18.Controls.Add(Me.grp_Delim5)
        Me.GroupBox18.Controls.Add(Me.GroupBox10)
        Me.GroupBox18.Location = New System.Drawing.Point(196, 9)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New System.Drawing.Size(439, 379)
        Me.GroupBox18.TabIndex = 32
        Me.GroupBox18.TabStop = False
        Me.GroupBox18.Text = "Delimiter (Nos.) :"
        '
        'rb_one
        '
        Me.rb_one.AutoSize = True
        Me.rb_one.Checked = True
        Me.rb_one.Location = New System.Drawing.Point(56, 19)
        Me.rb_one.Name = "rb_one"
        Me.rb_one.Size = New System.Drawing.Size(45, 17)
        Me.rb_one.TabIndex = 2
        Me.rb_one.TabStop = True
        Me.rb_one.Text = "One"
        Me.rb_one.UseVisualStyleBackColor = True
        '
        'rb_two
        '
        Me.rb_two.AutoSize = True
        Me.rb_two.Location = New System.Drawing.Point(297, 19)
        Me.rb_two.Name = "rb_two"
        Me.rb_two.Size = New System.Drawing.Size(46, 17)
        Me.rb_two.TabIndex = 3
        Me.rb_two.Text = "Two"
        Me.rb_two.UseVisualStyleBackColor = True
        '
        'grp_SplitValue
        '
        Me.grp_SplitValue.Controls.Add(Me.cbo_SplitValue1)
        Me.grp_SplitValue.Controls.Add(Me.tb_SplitValue1)
        Me.grp_SplitValue.Location = New System.Drawing.Point(3, 47)
        Me.grp_SplitValue.Name = "grp_SplitValue"
        Me.grp_SplitValue.Size = New System.Drawing.Size(211, 37)
        Me.grp_SplitValue.TabIndex = 12
        Me.grp_SplitValue.TabStop = False
        '
        'cbo_SplitValue1
        '
        Me.cbo_SplitValue1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cbo_SplitValue1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_SplitValue1.FormattingEnabled = True
        Me.cbo_SplitValue1.Items.AddRange(New Object() {"Semi colon(;)", "Colon(:)", "Hyphen(-)", "Slash(/)", "Back Slash(\)", "Comma(,)", "Space", "@", "Others"})
        Me.cbo_SplitValue1.Location = New System.Drawing.Point(7, 10)
        Me.cbo_SplitValue1.Name = "cbo_SplitValue1"
        Me.cbo_SplitValue1.Size = New System.Drawing.Size(119, 21)
        Me.cbo_SplitValue1.TabIndex = 16
        '
        'tb_SplitValue1
        '
        Me.tb_SplitValue1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tb_SplitValue1.Enabled = False
        Me.tb_SplitValue1.Location = New System.Drawing.Point(132, 11)
        Me.tb_SplitValue1.Name = "tb_SplitValue1"
        Me.tb_SplitValue1.Size = New System.Drawing.Size(72, 20)
        Me.tb_SplitValue1.TabIndex = 3
        '
        'grp_delim1
        '
        Me.grp_delim1.Controls.Add(Me.cbo_SplitValueT1)
        Me.grp_delim1.Controls.Add(Me.tb_SplitValueT1)
        Me.grp_delim1.Location = New System.Drawing.Point(220, 47)
        Me.grp_delim1.Name = "grp_delim1"
        Me.grp_delim1.Size = New System.Drawing.Size(211, 37)
        Me.grp_delim1.TabIndex = 13
        Me.grp_delim1.TabStop = False
        '
        'cbo_SplitValueT1
        '
        Me.cbo_SplitValueT1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cbo_SplitValueT1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_SplitValueT1.FormattingEnabled = True
        Me.cbo_SplitValueT1.Items.AddRange(New Object() {"Semi colon(;)", "Colon(:)", "Hyphen(-)", "Slash(/)", "Back Slash(\)", "Comma(,)", "Space", "@", "Others"})
        Me.cbo_SplitValueT1.Location = New System.Drawing.Point(7, 10)
        Me.cbo_SplitValueT1.Name = "cbo_SplitValueT1"
        Me.cbo_SplitValueT1.Size = New System.Drawing.Size(119, 21)
        Me.cbo_SplitValueT1.TabIndex = 16
        '
        'tb_SplitValueT1
        '
        Me.tb_SplitValueT1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tb_SplitValueT1.Enabled = False
        Me.tb_SplitValueT1.Location = New System.Drawing.Point(132, 11)
        Me.tb_SplitValueT1.Name = "tb_SplitValueT1"
        Me.tb_SplitValueT1.Size = New System.Drawing.Size(72, 20)
        Me.tb_SplitValueT1.TabIndex = 3
        '
        'grp_Delim8
        '
        Me.grp_Delim8.Controls.Add(Me.cbo_SplitValueT8)
        Me.grp_Delim8.Controls.Add(Me.tb_SplitValueT8)
        Me.grp_Delim8.Location = New System.Drawing.Point(220, 324)
        Me.grp_Delim8.Name = "grp_Delim8"
        Me.grp_Delim8.Size = New System.Drawing.Size(211, 37)
        Me.grp_Delim8.TabIndex = 27
        Me.grp_Delim8.TabStop = False
        '
        'cbo_SplitValueT8
        '
        Me.cbo_SplitValueT8.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cbo_SplitValueT8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_SplitValueT8.FormattingEnabled = True
        Me.cbo_SplitValueT8.Items.AddRange(New Object() {"Semi colon(;)", "Colon(:)", "Hyphen(-)", "Slash(/)", "Back Slash(\)", "Comma(,)", "Space", "@", "Others"})
        Me.cbo_SplitValueT8.Location = New System.Drawing.Point(7, 10)
        Me.cbo_SplitValueT8.Name = "cbo_SplitValueT8"
        Me.cbo_SplitValueT8.Size = New System.Drawing.Size(119, 21)
        Me.cbo_SplitValueT8.TabIndex = 16
        '
        'tb_SplitValueT8
        '
        Me.tb_SplitValueT8.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tb_SplitValueT8.Enabled = False
        Me.tb_SplitValueT8.Location = New System.Drawing.Point(132, 11)
        Me.tb_SplitValueT8.Name = "tb_SplitValueT8"
        Me.tb_SplitValueT8.Size = New System.Drawing.Size(72, 20)
        Me.tb_SplitValueT8.TabIndex = 3
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.cbo_SplitValue2)
        Me.GroupBox4.Controls.Add(Me.tb_SplitValue2)
        Me.GroupBox4.Location = New System.Drawing.Point(3, 87)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(211, 37)
        Me.GroupBox4.TabIndex = 14
        Me.GroupBox4.TabStop = False
        '
        'cbo_SplitValue2
        '
        Me.cbo_SplitValue2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cbo_SplitValue2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_SplitValue2.FormattingEnabled = True
        Me.cbo_SplitValue2.Items.AddRange(New Object() {"Semi colon(;)", "Colon(:)", "Hyphen(-)", "Slash(/)", "Back Slash(\)", "Comma(,)", "Space", "@", "Others"})
        Me.cbo_SplitValue2.Location = New System.Drawing.Point(7, 10)
        Me.cbo_SplitValue2.Name = "cbo_SplitValue2"
        Me.cbo_SplitValue2.Size = New System.Drawing.Size(119, 21)
        Me.cbo_SplitValue2.TabIndex = 16
        '
        'tb_SplitValue2
        '
        Me.tb_SplitValue2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tb_SplitValue2.Enabled = False
        Me.tb_SplitValue2.Location = New System.Drawing.Point(132, 11)
        Me.tb_SplitValue2.Name = "tb_SplitValue2"
        Me.tb_SplitValue2.Size = New System.Drawing.Size(72, 20)
        Me.tb_SplitValue2.TabIndex = 3
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.cb_SplitValue8)
        Me.GroupBox16.Controls.Add(Me.tb_SplitValue8)
        Me.GroupBox16.Location = New System.Drawing.Point(3, 324)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(211, 37)
        Me.GroupBox16.TabIndex = 26
        Me.GroupBox16.TabStop = False
        '
        'cb_SplitValue8
        '
        Me.cb_SplitValue8.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cb_SplitValue8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_SplitValue8.FormattingEnabled = True
        Me.cb_SplitValue8.Items.AddRange(New Object() {"Semi colon(;)", "Colon(:)", "Hyphen(-)", "Slash(/)", "Back Slash(\)", "Comma(,)", "Space", "@", "Others"})
        Me.cb_SplitValue8.Location = New System.Drawing.Point(7, 10)
        Me.cb_SplitValue8.Name = "cb_SplitValue8"
        Me.cb_SplitValue8.Size = New System.Drawing.Size(119, 21)
        Me.cb_SplitValue8.TabIndex = 16
        '
        'tb_SplitValue8
        '
        Me.tb_SplitValue8.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tb_SplitValue8.Enabled = False
        Me.tb_SplitValue8.Location = New System.Drawing.Point(132, 11)
        Me.tb_SplitValue8.Name = "tb_SplitValue8"
        Me.tb_SplitValue8.Size = New System.Drawing.Size(72, 20)
        Me.tb_SplitValue8.TabIndex = 3
        '
        'grp_Delim2
        '
        Me.grp_Delim2.Controls.Add(Me.cbo_SplitValueT2)
        Me.grp_Delim2.Controls.Add(Me.tb_SplitValueT2)
        Me.grp_Delim2.Location = New System.Drawing.Point(220, 86)
        Me.grp_Delim2.Name = "grp_Delim2"
        Me.grp_Delim2.Size = New System.Drawing.Size(211, 37)
        Me.grp_Delim2.TabIndex = 15
        Me.grp_Delim2.TabStop = False
        '
        'cbo_SplitValueT2
        '
        Me.cbo_SplitValueT2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cbo_SplitValueT2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_SplitValueT2.FormattingEnabled = True
        Me.cbo_SplitValueT2.Items.AddRange(New Object() {"Semi colon(;)", "Colon(:)", "Hyphen(-)", "Slash(/)", "Back Slash(\)", "Comma(,)", "Space", "@", "Others"})
        Me.cbo_SplitValueT2.Location = New System.Drawing.Point(7, 10)
        Me.cbo_SplitValueT2.Name = "cbo_SplitValueT2"
        Me.cbo_SplitValueT2.Size = New System.Drawing.Size(119, 21)
        Me.cbo_SplitValueT2.TabIndex = 16
        '
        'tb_SplitValueT2
        '
        Me.tb_SplitValueT2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tb_SplitValueT2.Enabled = False
        Me.tb_SplitValueT2.Location = New System.Drawing.Point(132, 11)
        Me.tb_SplitValueT2.Name = "tb_SplitValueT2"
        Me.tb_SplitValueT2.Size = New System.Drawing.Size(72, 20)
        Me.tb_SplitValueT2.TabIndex = 3
        '
        'grp_Delim7
        '
        Me.grp_Delim7.Controls.Add(Me.cbo_SplitValueT7)
        Me.grp_Delim7.Controls.Add(Me.tb_SplitValueT7)
        Me.grp_Delim7.Location = New System.Drawing.Point(220, 284)
        Me.grp_Delim7.Name = "grp_Delim7"
        Me.grp_Delim7.Size = New System.Drawing.Size(211, 37)
        Me.grp_Delim7.TabIndex = 25
        Me.grp_Delim7.TabStop = False
        '
        'cbo_SplitValueT7
        '
        Me.cbo_SplitValueT7.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cbo_SplitValueT7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_SplitValueT7.FormattingEnabled = True
        Me.cbo_SplitValueT7.Items.AddRange(New Object() {"Semi colon(;)", "Colon(:)", "Hyphen(-)", "Slash(/)", "Back Slash(\)", "Comma(,)", "Space", "@", "Others"})
        Me.cbo_SplitValueT7.Location = New System.Drawing.Point(7, 10)
        Me.cbo_SplitValueT7.Name = "cbo_SplitValueT7"
        Me.cbo_SplitValueT7.Size = New System.Drawing.Size(119, 21)
        Me.cbo_SplitValueT7.TabIndex = 16
        '
        'tb_SplitValueT7
        '
        Me.tb_SplitValueT7.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tb_SplitValueT7.Enabled = False
        Me.tb_SplitValueT7.Location = New System.Drawing.Point(132, 11)
        Me.tb_SplitValueT7.Name = "tb_SplitValueT7"
        Me.tb_SplitValueT7.Size = New System.Drawing.Size(72, 20)
        Me.tb_SplitValueT7.TabIndex = 3
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.cbo_SplitValue3)
        Me.GroupBox6.Controls.Add(Me.tb_SplitValue3)
        Me.GroupBox6.Location = New System.Drawing.Point(3, 127)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(211, 37)
        Me.GroupBox6.TabIndex = 16
        Me.GroupBox6.TabStop = False
        '
        'cbo_SplitValue3
        '
        Me.cbo_SplitValue3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cbo_SplitValue3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_SplitValue3.FormattingEnabled = True
        Me.cbo_SplitValue3.Items.AddRange(New Object() {"Semi colon(;)", "Colon(:)", "Hyphen(-)", "Slash(/)", "Back Slash(\)", "Comma(,)", "Space", "@", "Others"})
        Me.cbo_SplitValue3.Location = New System.Drawing.Point(7, 10)
        Me.cbo_SplitValue3.Name = "cbo_SplitValue3"
        Me.cbo_SplitValue3.Size = New System.Drawing.Size(119, 21)
        Me.cbo_SplitValue3.TabIndex = 16
        '
        'tb_SplitValue3
        '
        Me.tb_SplitValue3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tb_SplitValue3.Enabled = False
        Me.tb_SplitValue3.Location = New System.Drawing.Point(132, 11)
        Me.tb_SplitValue3.Name = "tb_SplitValue3"
        Me.tb_SplitValue3.Size = New System.Drawing.Size(72, 20)
        Me.tb_SplitValue3.TabIndex = 3
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.cb_SplitValue7)
        Me.GroupBox14.Controls.Add(Me.tb_SplitValue7)
        Me.GroupBox14.Location = New System.Drawing.Point(3, 284)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(211, 37)
        Me.GroupBox14.TabIndex = 24
        Me.GroupBox14.TabStop = False
        '
        'cb_SplitValue7
        '
        Me.cb_SplitValue7.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cb_SplitValue7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_SplitValue7.FormattingEnabled = True
        Me.cb_SplitValue7.Items.AddRange(New Object() {"Semi colon(;)", "Colon(:)", "Hyphen(-)", "Slash(/)", "Back Slash(\)", "Comma(,)", "Space", "@", "Others"})
        Me.cb_SplitValue7.Location = New System.Drawing.Point(7, 10)
        Me.cb_SplitValue7.Name = "cb_SplitValue7"
        Me.cb_SplitValue7.Size = New System.Drawing.Size(119, 21)
        Me.cb_SplitValue7.TabIndex = 16
        '
        'tb_SplitValue7
        '
        Me.tb_SplitValue7.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tb_SplitValue7.Enabled = False
        Me.tb_SplitValue7.Location = New System.Drawing.Point(132, 11)
        Me.tb_SplitValue7.Name = "tb_SplitValue7"
        Me.tb_SplitValue7.Size = New System.Drawing.Size(72, 20)
        Me.tb_SplitValue7.TabIndex = 3
        '
        'grp_Delim3
        '
        Me.grp_Delim3.Controls.Add(Me.cbo_SplitValueT3)
        Me.grp_Delim3.Controls.Add(Me.tb_SplitValueT3)
        Me.grp_Delim3.Location = New System.Drawing.Point(220, 127)
        Me.grp_Delim3.Name = "grp_Delim3"
        Me.grp_Delim3.Size = New System.Drawing.Size(211, 37)
        Me.grp_Delim3.TabIndex = 17
        Me.grp_Delim3.TabStop = False
        '
        'cbo_SplitValueT3
        '
        Me.cbo_SplitValueT3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cbo_SplitValueT3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_SplitValueT3.FormattingEnabled = True
        Me.cbo_SplitValueT3.Items.AddRange(New Object() {"Semi colon(;)", "Colon(:)", "Hyphen(-)", "Slash(/)", "Back Slash(\)", "Comma(,)", "Space", "@", "Others"})
        Me.cbo_SplitValueT3.Location = New System.Drawing.Point(7, 10)
        Me.cbo_SplitValueT3.Name = "cbo_SplitValueT3"
        Me.cbo_SplitValueT3.Size = New System.Drawing.Size(119, 21)
        Me.cbo_SplitValueT3.TabIndex = 16
        '
        'tb_SplitValueT3
        '
        Me.tb_SplitValueT3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tb_SplitValueT3.Enabled = False
        Me.tb_SplitValueT3.Location = New System.Drawing.Point(132, 11)
        Me.tb_SplitValueT3.Name = "tb_SplitValueT3"
        Me.tb_SplitValueT3.Size = New System.Drawing.Size(72, 20)
        Me.tb_SplitValueT3.TabIndex = 3
        '
        'grp_Delim6
        '
        Me.grp_Delim6.Controls.Add(Me.cbo_SplitValueT6)
        Me.grp_Delim6.Controls.Add(Me.tb_SplitValueT6)
        Me.grp_Delim6.Location = New System.Drawing.Point(220, 243)
        Me.grp_Delim6.Name = "grp_Delim6"
        Me.grp_Delim6.Size = New System.Drawing.Size(211, 37)
        Me.grp_Delim6.TabIndex = 23
        Me.grp_Delim6.TabStop = False
        '
        'cbo_SplitValueT6
        '
        Me.cbo_SplitValueT6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cbo_SplitValueT6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_SplitValueT6.FormattingEnabled = True
        Me.cbo_SplitValueT6.Items.AddRange(New Object() {"Semi colon(;)", "Colon(:)", "Hyphen(-)", "Slash(/)", "Back Slash(\)", "Comma(,)", "Space", "@", "Others"})
        Me.cbo_SplitValueT6.Location = New System.Drawing.Point(7, 10)
        Me.cbo_SplitValueT6.Name = "cbo_SplitValueT6"
        Me.cbo_SplitValueT6.Size = New System.Drawing.Size(119, 21)
        Me.cbo_SplitValueT6.TabIndex = 16
        '
        'tb_SplitValueT6
        '
        Me.tb_SplitValueT6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tb_SplitValueT6.Enabled = False
        Me.tb_SplitValueT6.Location = New System.Drawing.Point(132, 11)
        Me.tb_SplitValueT6.Name = "tb_SplitValueT6"
        Me.tb_SplitValueT6.Size = New System.Drawing.Size(72, 20)
        Me.tb_SplitValueT6.TabIndex = 3
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.cbo_SplitValue4)
        Me.GroupBox8.Controls.Add(Me.tb_SplitValue4)
        Me.GroupBox8.Location = New System.Drawing.Point(3, 166)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(211, 37)
        Me.GroupBox8.TabIndex = 18
        Me.GroupBox8.TabStop = False
        '
        'cbo_SplitValue4
        '
        Me.cbo_SplitValue4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cbo_SplitValue4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_SplitValue4.FormattingEnabled = True
        Me.cbo_SplitValue4.Items.AddRange(New Object() {"Semi colon(;)", "Colon(:)", "Hyphen(-)", "Slash(/)", "Back Slash(\)", "Comma(,)", "Space", "@", "Others"})
        Me.cbo_SplitValue4.Location = New System.Drawing.Point(7, 10)
        Me.cbo_SplitValue4.Name = "cbo_SplitValue4"
        Me.cbo_SplitValue4.Size = New System.Drawing.Size(119, 21)
        Me.cbo_SplitValue4.TabIndex = 16
        '
        'tb_SplitValue4
        '
        Me.tb_SplitValue4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tb_SplitValue4.Enabled = False
        Me.tb_SplitValue4.Location = New System.Drawing.Point(132, 11)
        Me.tb_SplitValue4.Name = "tb_SplitValue4"
        Me.tb_SplitValue4.Size = New System.Drawing.Size(72, 20)
        Me.tb_SplitValue4.TabIndex = 3
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.cbo_SplitValue6)
        Me.GroupBox12.Controls.Add(Me.tb_SplitValue6)
        Me.GroupBox12.Location = New System.Drawing.Point(3, 243)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(211, 37)
        Me.GroupBox12.TabIndex = 22
        Me.GroupBox12.TabStop = False
        '
        'cbo_SplitValue6
        '
        Me.cbo_SplitValue6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cbo_SplitValue6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_SplitValue6.FormattingEnabled = True
        Me.cbo_SplitValue6.Items.AddRange(New Object() {"Semi colon(;)", "Colon(:)", "Hyphen(-)", "Slash(/)", "Back Slash(\)", "Comma(,)", "Space", "@", "Others"})
        Me.cbo_SplitValue6.Location = New System.Drawing.Point(7, 10)
        Me.cbo_SplitValue6.Name = "cbo_SplitValue6"
        Me.cbo_SplitValue6.Size = New System.Drawing.Size(119, 21)
        Me.cbo_SplitValue6.TabIndex = 16
        '
        'tb_SplitValue6
        '
        Me.tb_SplitValue6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tb_SplitValue6.Enabled = False
        Me.tb_SplitValue6.Location = New System.Drawing.Point(132, 11)
        Me.tb_SplitValue6.Name = "tb_SplitValue6"
        Me.tb_SplitValue6.Size = New System.Drawing.Size(72, 20)
        Me.tb_SplitValue6.TabIndex = 3
        '
        'grp_Delim4
        '
        Me.grp_Delim4.Controls.Add(Me.cbo_SplitValueT4)
        Me.grp_Delim4.Controls.Add(Me.tb_SplitValueT4)
        Me.grp_Delim4.Location = New System.Drawing.Point(220, 166)
        Me.grp_Delim4.Name = "grp_Delim4"
        Me.grp_Delim4.Size = New System.Drawing.Size(211, 37)
        Me.grp_Delim4.TabIndex = 19
        Me.grp_Delim4.TabStop = False
        '
        'cbo_SplitValueT4
        '
        Me.cbo_SplitValueT4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cbo_SplitValueT4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_SplitValueT4.FormattingEnabled = True
        Me.cbo_SplitValueT4.Items.AddRange(New Object() {"Semi colon(;)", "Colon(:)", "Hyphen(-)", "Slash(/)", "Back Slash(\)", "Comma(,)", "Space", "@", "Others"})
        Me.cbo_SplitValueT4.Location = New System.Drawing.Point(7, 10)
        Me.cbo_SplitValueT4.Name = "cbo_SplitValueT4"
        Me.cbo_SplitValueT4.Size = New System.Drawing.Size(119, 21)
        Me.cbo_SplitValueT4.TabIndex = 16
        '
        'tb_SplitValueT4
        '
        Me.tb_SplitValueT4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tb_SplitValueT4.Enabled = False
        Me.tb_SplitValueT4.Location = New System.Drawing.Point(132, 11)
        Me.tb_SplitValueT4.Name = "tb_SplitValueT4"
        Me.tb_SplitValueT4.Size = New System.Drawing.Size(72, 20)
        Me.tb_SplitValueT4.TabIndex = 3
        '
        'grp_Delim5
        '
        Me.grp_Delim5.Controls.Add(Me.cbo_SplitValueT5)
        Me.grp_Delim5.Controls.Add(Me.tb_SplitValueT5)
        Me.grp_Delim5.Location = New System.Drawing.Point(220, 203)
        Me.grp_Delim5.Name = "grp_Delim5"
        Me.grp_Delim5.Size = New System.Drawing.Size(211, 37)
        Me.grp_Delim5.TabIndex = 21
        Me.grp_Delim5.TabStop = False
        '
        'cbo_SplitValueT5
        '
        Me.cbo_SplitValueT5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cbo_SplitValueT5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_SplitValueT5.FormattingEnabled = True
        Me.cbo_SplitValueT5.Items.AddRange(New Object() {"Semi colon(;)", "Colon(:)", "Hyphen(-)", "Slash(/)", "Back Slash(\)", "Comma(,)", "Space", "@", "Others"})
        Me.cbo_SplitValueT5.Location = New System.Drawing.Point(7, 10)
        Me.cbo_SplitValueT5.Name = "cbo_SplitValueT5"
        Me.cbo_SplitValueT5.Size = New System.Drawing.Size(119, 21)
        Me.cbo_SplitValueT5.TabIndex = 16
        '
        'tb_SplitValueT5
        '
        Me.tb_SplitValueT5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tb_SplitValueT5.Enabled = False
        Me.tb_SplitValueT5.Location = New System.Drawing.Point(132, 11)
        Me.tb_SplitValueT5.Name = "tb_SplitValueT5"
        Me.tb_SplitValueT5.Size = New System.Drawing.Size(72, 20)
        Me.tb_SplitValueT5.TabIndex = 3
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.cbo_SplitValue5)
        Me.GroupBox10.Controls.Add(Me.tb_SplitValue5)
        Me.GroupBox10.Location = New System.Drawing.Point(3, 203)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(211, 37)
        Me.GroupBox10.TabIndex = 20
        Me.GroupBox10.TabStop = False
        '
        'cbo_SplitValue5
        '
        Me.cbo_SplitValue5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cbo_SplitValue5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_SplitValue5.FormattingEnabled = True
        Me.cbo_SplitValue5.Items.AddRange(New Object() {"Semi colon(;)", "Colon(:)", "Hyphen(-)", "Slash(/)", "Back Slash(\)", "Comma(,)", "Space", "@", "Others"})
        Me.cbo_SplitValue5.Location = New System.Drawing.Point(7, 10)
        Me.cbo_SplitValue5.Name = "cbo_SplitValue5"
        Me.cbo_SplitValue5.Size = New System.Drawing.Size(119, 21)
        Me.cbo_SplitValue5.TabIndex = 16
        '
        'tb_SplitValue5
        '
        Me.tb_SplitValue5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tb_SplitValue5.Enabled = False
        Me.tb_SplitValue5.Location = New System.Drawing.Point(132, 11)
        Me.tb_SplitValue5.Name = "tb_SplitValue5"
        Me.tb_SplitValue5.Size = New System.Drawing.Size(72, 20)
        Me.tb_SplitValue5.TabIndex = 3
        '
        'GroupBox17
        '
        Me.GroupBox17.Controls.Add(Me.cb_Col1)
        Me.GroupBox17.Controls.Add(Me.cb_col2)
        Me.GroupBox17.Controls.Add(Me.cb_Col3)
        Me.GroupBox17.Controls.Add(Me.cb_Col4)
        Me.GroupBox17.Controls.Add(Me.cb_Col5)
        Me.GroupBox17.Controls.Add(Me.cb_Col6)
        Me.GroupBox17.Controls.Add(Me.cb_Col7)
        Me.GroupBox17.Controls.Add(Me.cb_Col8)
        Me.GroupBox17.Location = New System.Drawing.Point(9, 9)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(181, 379)
        Me.GroupBox17.TabIndex = 31
        Me.GroupBox17.TabStop = False
        Me.GroupBox17.Text = "Select Column(s) :"
        '
        'cb_Col1
        '
        Me.cb_Col1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_Col1.FormattingEnabled = True
        Me.cb_Col1.Location = New System.Drawing.Point(16, 57)
        Me.cb_Col1.Name = "cb_Col1"
        Me.cb_Col1.Size = New System.Drawing.Size(151, 21)
        Me.cb_Col1.TabIndex = 4
        '
        'cb_col2
        '
        Me.cb_col2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_col2.FormattingEnabled = True
        Me.cb_col2.Location = New System.Drawing.Point(16, 96)
        Me.cb_col2.Name = "cb_col2"
        Me.cb_col2.Size = New System.Drawing.Size(151, 21)
        Me.cb_col2.TabIndex = 5
        '
        'cb_Col3
        '
        Me.cb_Col3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_Col3.FormattingEnabled = True
        Me.cb_Col3.Location = New System.Drawing.Point(16, 137)
        Me.cb_Col3.Name = "cb_Col3"
        Me.cb_Col3.Size = New System.Drawing.Size(151, 21)
        Me.cb_Col3.TabIndex = 6
        '
        'cb_Col4
        '
        Me.cb_Col4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_Col4.FormattingEnabled = True
        Me.cb_Col4.Location = New System.Drawing.Point(16, 176)
        Me.cb_Col4.Name = "cb_Col4"
        Me.cb_Col4.Size = New System.Drawing.Size(151, 21)
        Me.cb_Col4.TabIndex = 7
        '
        'cb_Col5
        '
        Me.cb_Col5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_Col5.FormattingEnabled = True
        Me.cb_Col5.Location = New System.Drawing.Point(16, 213)
        Me.cb_Col5.Name = "cb_Col5"
        Me.cb_Col5.Size = New System.Drawing.Size(151, 21)
        Me.cb_Col5.TabIndex = 8
        '
        'cb_Col6
        '
        Me.cb_Col6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_Col6.FormattingEnabled = True
        Me.cb_Col6.Location = New System.Drawing.Point(16, 253)
        Me.cb_Col6.Name = "cb_Col6"
        Me.cb_Col6.Size = New System.Drawing.Size(151, 21)
        Me.cb_Col6.TabIndex = 9
        '
        'cb_Col7
        '
        Me.cb_Col7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_Col7.FormattingEnabled = True
        Me.cb_Col7.Location = New System.Drawing.Point(16, 294)
        Me.cb_Col7.Name = "cb_Col7"
        Me.cb_Col7.Size = New System.Drawing.Size(151, 21)
        Me.cb_Col7.TabIndex = 10
        '
        'cb_Col8
        '
        Me.cb_Col8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_Col8.FormattingEnabled = True
        Me.cb_Col8.Location = New System.Drawing.Point(16, 334)
        Me.cb_Col8.Name = "cb_Col8"
        Me.cb_Col8.Size = New System.Drawing.Size(151, 21)
        Me.cb_Col8.TabIndex = 11
        '
        'btn_Close
        '
        Me.btn_Close.Location = New System.Drawing.Point(559, 392)
        Me.btn_Close.Name = "btn_Close"
        Me.btn_Close.Size = New System.Drawing.Size(75, 27)
        Me.btn_Close.TabIndex = 29
        Me.btn_Close.Text = "Close"
        Me.btn_Close.UseVisualStyleBackColor = True
        '
        'btn_ok
        '
        Me.btn_ok.Location = New System.Drawing.Point(478, 393)
        Me.btn_ok.Name = "btn_ok"
        Me.btn_ok.Size = New System.Drawing.Size(75, 27)
        Me.btn_ok.TabIndex = 28
        Me.btn_ok.Text = "Ok"
        Me.btn_ok.UseVisualStyleBackColor = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'frm_SelectmultiplecolumnsforDelimiter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(648, 432)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_SelectmultiplecolumnsforDelimiter"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Select Multiple Columns for Delimiter"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox18.PerformLayout()
        Me.grp_SplitValue.ResumeLayout(False)
        Me.grp_SplitValue.PerformLayout()
        Me.grp_delim1.ResumeLayout(False)
        Me.grp_delim1.PerformLayout()
        Me.grp_Delim8.ResumeLayout(False)
        Me.grp_Delim8.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.grp_Delim2.ResumeLayout(False)
        Me.grp_Delim2.PerformLayout()
        Me.grp_Delim7.ResumeLayout(False)
        Me.grp_Delim7.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.grp_Delim3.ResumeLayout(False)
        Me.grp_Delim3.PerformLayout()
        Me.grp_Delim6.ResumeLayout(False)
        Me.grp_Delim6.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.grp_Delim4.ResumeLayout(False)
        Me.grp_Delim4.PerformLayout()
        Me.grp_Delim5.ResumeLayout(False)
        Me.grp_Delim5.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox17.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rb_two As System.Windows.Forms.RadioButton
    Friend WithEvents rb_one As System.Windows.Forms.RadioButton
    Friend WithEvents cb_Col8 As System.Windows.Forms.ComboBox
    Friend WithEvents cb_Col7 As System.Windows.Forms.ComboBox
    Friend WithEvents cb_Col6 As System.Windows.Forms.ComboBox
    Friend WithEvents cb_Col5 As System.Windows.Forms.ComboBox
    Friend WithEvents cb_Col4 As System.Windows.Forms.ComboBox
    Friend WithEvents cb_Col3 As System.Windows.Forms.ComboBox
    Friend WithEvents cb_col2 As System.Windows.Forms.ComboBox
    Friend WithEvents cb_Col1 As System.Windows.Forms.ComboBox
    Friend WithEvents grp_delim1 As System.Windows.Forms.GroupBox
    Friend WithEvents cbo_SplitValueT1 As System.Windows.Forms.ComboBox
    Friend WithEvents tb_SplitValueT1 As System.Windows.Forms.TextBox
    Friend WithEvents grp_SplitValue As System.Windows.Forms.GroupBox
    Friend WithEvents cbo_SplitValue1 As System.Windows.Forms.ComboBox
    Friend WithEvents tb_SplitValue1 As System.Windows.Forms.TextBox
    Friend WithEvents grp_Delim8 As System.Windows.Forms.GroupBox
    Friend WithEvents cbo_SplitValueT8 As System.Windows.Forms.ComboBox
    Friend WithEvents tb_SplitValueT8 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox16 As System.Windows.Forms.GroupBox
    Friend WithEvents cb_SplitValue8 As System.Windows.Forms.ComboBox
    Friend WithEvents tb_SplitValue8 As System.Windows.Forms.TextBox
    Friend WithEvents grp_Delim7 As System.Windows.Forms.GroupBox
    Friend WithEvents cbo_SplitValueT7 As System.Windows.Forms.ComboBox
    Friend WithEvents tb_SplitValueT7 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    Friend WithEvents cb_SplitValue7 As System.Windows.Forms.ComboBox
    Friend WithEvents tb_SplitValue7 As System.Windows.Forms.TextBox
    Friend WithEvents grp_Delim6 As System.Windows.Forms.GroupBox
    Friend WithEvents cbo_SplitValueT6 As System.Windows.Forms.ComboBox
    Friend WithEvents tb_SplitValueT6 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents cbo_SplitValue6 As System.Windows.Forms.ComboBox
    Friend WithEvents tb_SplitValue6 As System.Windows.Forms.TextBox
    Friend WithEvents grp_Delim5 As System.Windows.Forms.GroupBox
    Friend WithEvents cbo_SplitValueT5 As System.Windows.Forms.ComboBox
    Friend WithEvents tb_SplitValueT5 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents cbo_SplitValue5 As System.Windows.Forms.ComboBox
    Friend WithEvents tb_SplitValue5 As System.Windows.Forms.TextBox
    Friend WithEvents grp_Delim4 As System.Windows.Forms.GroupBox
    Friend WithEvents cbo_SplitValueT4 As System.Windows.Forms.ComboBox
    Friend WithEvents tb_SplitValueT4 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents cbo_SplitValue4 As System.Windows.Forms.ComboBox
    Friend WithEvents tb_SplitValue4 As System.Windows.Forms.TextBox
    Friend WithEvents grp_Delim3 As System.Windows.Forms.GroupBox
    Friend WithEvents cbo_SplitValueT3 As System.Windows.Forms.ComboBox
    Friend WithEvents tb_SplitValueT3 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents cbo_SplitValue3 As System.Windows.Forms.ComboBox
    Friend WithEvents tb_SplitValue3 As System.Windows.Forms.TextBox
    Friend WithEvents grp_Delim2 As System.Windows.Forms.GroupBox
    Friend WithEvents cbo_SplitValueT2 As System.Windows.Forms.ComboBox
    Friend WithEvents tb_SplitValueT2 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents cbo_SplitValue2 As System.Windows.Forms.ComboBox
    Friend WithEvents tb_SplitValue2 As System.Windows.Forms.TextBox
    Friend WithEvents btn_Close As System.Windows.Forms.Button
    Friend WithEvents btn_ok As System.Windows.Forms.Button
    Friend WithEvents GroupBox18 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox17 As System.Windows.Forms.GroupBox
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
End Class
