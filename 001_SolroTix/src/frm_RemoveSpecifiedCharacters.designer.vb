Partial Class frm_RemoveSpecifiedCharacters
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_RemoveSpecifiedCharacters))
        Me.Grp_Characters = New System.Windows.Forms.GroupBox()
        Me.Txt_SpecificText = New System.Windows.Forms.TextBox()
        Me.Chk_S34 = New System.Windows.Forms.CheckBox()
        Me.Chk_SpecificText = New System.Windows.Forms.CheckBox()
        Me.Chk_Space = New System.Windows.Forms.CheckBox()
        Me.Chk_S33 = New System.Windows.Forms.CheckBox()
        Me.Chk_S32 = New System.Windows.Forms.CheckBox()
        Me.Chk_S31 = New System.Windows.Forms.CheckBox()
        Me.Chk_S30 = New System.Windows.Forms.CheckBox()
        Me.Chk_S29 = New System.Windows.Forms.CheckBox()
        Me.Chk_S28 = New System.Windows.Forms.CheckBox()
        Me.Chk_S27 = New System.Windows.Forms.CheckBox()
        Me.Chk_S26 = New System.Windows.Forms.CheckBox()
        Me.Chk_S25 = New System.Windows.Forms.CheckBox()
        Me.Chk_S24 = New System.Windows.Forms.CheckBox()
        Me.Chk_S23 = New System.Windows.Forms.CheckBox()
        Me.Chk_S22 = New System.Windows.Forms.CheckBox()
        Me.Chk_S21 = New System.Windows.Forms.CheckBox()
        Me.Chk_S20 = New System.Windows.Forms.CheckBox()
        Me.Chk_S19 = New System.Windows.Forms.CheckBox()
        Me.Chk_S18 = New System.Windows.Forms.CheckBox()
        Me.Chk_S17 = New System.Windows.Forms.CheckBox()
        Me.Chk_S16 = New System.Windows.Forms.CheckBox()
        Me.Chk_S15 = New System.Windows.Forms.CheckBox()
        Me.Chk_S14 = New System.Windows.Forms.CheckBox()
        Me.Chk_S13 = New System.Windows.Forms.CheckBox()
        Me.Chk_S12 = New System.Windows.Forms.CheckBox()
        Me.Chk_S11 = New System.Windows.Forms.CheckBox()
        Me.Chk_S10 = New System.Windows.Forms.CheckBox()
        Me.Chk_S9 = New System.Windows.Forms.CheckBox()
        Me.Chk_S8 = New System.Windows.Forms.CheckBox()
        Me.Chk_S7 = New System.Windows.Forms.CheckBox()
        Me.Chk_S6 = New System.Windows.Forms.CheckBox()
        Me.Chk_S5 = New System.Windows.Forms.CheckBox()
        Me.Chk_S4 = New System.Windows.Forms.CheckBox()
        Me.Chk_S3 = New System.Windows.Forms.CheckBox()
        Me.Chk_S2 = New System.Windows.Forms.CheckBox()
        Me.Chk_S1 = New System.Windows.Forms.CheckBox()
        Me.Chk_z1 = New System.Windows.Forms.CheckBox()
        Me.Chk_y1 = New System.Windows.Forms.CheckBox()
        Me.Chk_x1 = New System.Windows.Forms.CheckBox()
        Me.Chk_w1 = New System.Windows.Forms.CheckBox()
        Me.Chk_v1 = New System.Windows.Forms.CheckBox()
        Me.Chk_u1 = New System.Windows.Forms.CheckBox()
        Me.Chk_t1 = New System.Windows.Forms.CheckBox()
        Me.Chk_cs = New System.Windows.Forms.CheckBox()
        Me.Chk_r1 = New System.Windows.Forms.CheckBox()
        Me.Chk_q1 = New System.Windows.Forms.CheckBox()
        Me.Chk_p1 = New System.Windows.Forms.CheckBox()
        Me.Chk_o1 = New System.Windows.Forms.CheckBox()
        Me.Chk_n1 = New System.Windows.Forms.CheckBox()
        Me.Chk_m1 = New System.Windows.Forms.CheckBox()
        Me.Chk_l1 = New System.Windows.Forms.CheckBox()
        Me.Chk_k1 = New System.Windows.Forms.CheckBox()
        Me.Chk_j1 = New System.Windows.Forms.CheckBox()
        Me.Chk_i1 = New System.Windows.Forms.CheckBox()
        Me.Chk_h1 = New System.Windows.Forms.CheckBox()
        Me.Chk_g1 = New System.Windows.Forms.CheckBox()
        Me.Chk_f1 = New System.Windows.Forms.CheckBox()
        Me.Chk_e1 = New System.Windows.Forms.CheckBox()
        Me.Chk_d1 = New System.Windows.Forms.CheckBox()
        Me.Chk_c1 = New System.Windows.Forms.CheckBox()
        Me.Chk_b1 = New System.Windows.Forms.CheckBox()
        Me.Chk_a1 = New System.Windows.Forms.CheckBox()
        Me.chk_0 = New System.Windows.Forms.CheckBox()
        Me.Chk_9 = New System.Windows.Forms.CheckBox()
        Me.Chk_8 = New System.Windows.Forms.CheckBox()
        Me.Chk_7 = New System.Windows.Forms.CheckBox()
        Me.Chk_6 = New System.Windows.Forms.CheckBox()
        Me.Chk_5 = New System.Windows.Forms.CheckBox()
        Me.Chk_4 = New System.Windows.Forms.CheckBox()
        Me.Chk_3 = New System.Windows.Forms.CheckBox()
        Me.Chk_2 = New System.Windows.Forms.CheckBox()
        Me.Chk_1 = New System.Windows.Forms.CheckBox()
        Me.Chk_Z = New System.Windows.Forms.CheckBox()
        Me.Chk_Y = New System.Windows.Forms.CheckBox()
        Me.Chk_X = New System.Windows.Forms.CheckBox()
        Me.Chk_W = New System.Windows.Forms.CheckBox()
        Me.Chk_V = New System.Windows.Forms.CheckBox()
        Me.Chk_U = New System.Windows.Forms.CheckBox()
        Me.Chk_T = New System.Windows.Forms.CheckBox()
        Me.Chk_S = New System.Windows.Forms.CheckBox()
        Me.Chk_R = New System.Windows.Forms.CheckBox()
        Me.Chk_Q = New System.Windows.Forms.CheckBox()
        Me.Chk_P = New System.Windows.Forms.CheckBox()
        Me.Chk_O = New System.Windows.Forms.CheckBox()
        Me.Chk_N = New System.Windows.Forms.CheckBox()
        Me.Chk_M = New System.Windows.Forms.CheckBox()
        Me.Chk_L = New System.Windows.Forms.CheckBox()
        Me.Chk_K = New System.Windows.Forms.CheckBox()
        Me.Chk_J = New System.Windows.Forms.CheckBox()
        Me.Chk_I = New System.Windows.Forms.CheckBox()
        Me.Chk_H = New System.Windows.Forms.CheckBox()
        Me.Chk_G = New System.Windows.Forms.CheckBox()
        Me.Chk_F = New System.Windows.Forms.CheckBox()
        Me.Chk_E = New System.Windows.Forms.CheckBox()
        Me.Chk_D = New System.Windows.Forms.CheckBox()
        Me.Chk_C = New System.Windows.Forms.CheckBox()
        Me.Chk_B = New System.Windows.Forms.CheckBox()
        Me.Chk_A = New System.Windows.Forms.CheckBox()
        Me.Grp_Selection = New System.Windows.Forms.GroupBox()
        Me.Btn_SelectASCII = New System.Windows.Forms.Button()
        Me.Btn_UnselectAll = New System.Windows.Forms.Button()
        Me.Btn_CapitalCharacters = New System.Windows.Forms.Button()
        Me.Btn_Symbols = New System.Windows.Forms.Button()
        Me.Btn_Spaces = New System.Windows.Forms.Button()
        Me.Btn_Inverse = New System.Windows.Forms.Button()
        Me.Btn_Numbers = New System.Windows.Forms.Button()
        Me.Btn_Characters = New System.Windows.Forms.Button()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Chk_Wrd22 = New System.Windows.Forms.CheckBox()
        Me.Chk_Wrd19 = New System.Windows.Forms.CheckBox()
        Me.Chk_Wrd21 = New System.Windows.Forms.CheckBox()
        Me.Chk_Wrd18 = New System.Windows.Forms.CheckBox()
        Me.Chk_Wrd20 = New System.Windows.Forms.CheckBox()
        Me.Chk_Wrd17 = New System.Windows.Forms.CheckBox()
        Me.Chk_Wrd16 = New System.Windows.Forms.CheckBox()
        Me.Chk_Wrd15 = New System.Windows.Forms.CheckBox()
        Me.Chk_Wrd14 = New System.Windows.Forms.CheckBox()
        Me.Chk_Wrd13 = New System.Windows.Forms.CheckBox()
        Me.Chk_Wrd2 = New System.Windows.Forms.CheckBox()
        Me.Chk_Wrd12 = New System.Windows.Forms.CheckBox()
        Me.Chk_Wrd11 = New System.Windows.Forms.CheckBox()
        Me.Chk_Wrd10 = New System.Windows.Forms.CheckBox()
        Me.Chk_Wrd9 = New System.Windows.Forms.CheckBox()
        Me.Chk_Wrd8 = New System.Windows.Forms.CheckBox()
        Me.Chk_Wrd7 = New System.Windows.Forms.CheckBox()
        Me.Chk_Wrd6 = New System.Windows.Forms.CheckBox()
        Me.Chk_Wrd5 = New System.Windows.Forms.CheckBox()
        Me.Chk_Wrd4 = New System.Windows.Forms.CheckBox()
        Me.Chk_Wrd3 = New System.Windows.Forms.CheckBox()
        Me.Chk_Wrd1 = New System.Windows.Forms.CheckBox()
        Me.Chk_ASCII_33 = New System.Windows.Forms.CheckBox()
        Me.Chk_ASCII_32 = New System.Windows.Forms.CheckBox()
        Me.Chk_ASCII_31 = New System.Windows.Forms.CheckBox()
        Me.Chk_ASCII_30 = New System.Windows.Forms.CheckBox()
        Me.Chk_ASCII_29 = New System.Windows.Forms.CheckBox()
        Me.Chk_ASCII_28 = New System.Windows.Forms.CheckBox()
        Me.Chk_ASCII_27 = New System.Windows.Forms.CheckBox()
        Me.Chk_ASCII_26 = New System.Windows.Forms.CheckBox()
        Me.Chk_ASCII_25 = New System.Windows.Forms.CheckBox()
        Me.Chk_ASCII_24 = New System.Windows.Forms.CheckBox()
        Me.Chk_ASCII_23 = New System.Windows.Forms.CheckBox()
        Me.Chk_ASCII_22 = New System.Windows.Forms.CheckBox()
        Me.Chk_ASCII_21 = New System.Windows.Forms.CheckBox()
        Me.Chk_ASCII_20 = New System.Windows.Forms.CheckBox()
        Me.Chk_ASCII_19 = New System.Windows.Forms.CheckBox()
        Me.Chk_ASCII_18 = New System.Windows.Forms.CheckBox()
        Me.Chk_ASCII_17 = New System.Windows.Forms.CheckBox()
        Me.Chk_ASCII_16 = New System.Windows.Forms.CheckBox()
        Me.Chk_ASCII_15 = New System.Windows.Forms.CheckBox()
        Me.Chk_ASCII_14 = New System.Windows.Forms.CheckBox()
        Me.Chk_ASCII_13 = New System.Windows.Forms.CheckBox()
        Me.Chk_ASCII_12 = New System.Windows.Forms.CheckBox()
        Me.Chk_ASCII_11 = New System.Windows.Forms.CheckBox()
        Me.Chk_ASCII_10 = New System.Windows.Forms.CheckBox()
        Me.Chk_ASCII_9 = New System.Windows.Forms.CheckBox()
        Me.Chk_ASCII_8 = New System.Windows.Forms.CheckBox()
        Me.Chk_ASCII_7 = New System.Windows.Forms.CheckBox()
        Me.Chk_ASCII_6 = New System.Windows.Forms.CheckBox()
        Me.Chk_ASCII_5 = New System.Windows.Forms.CheckBox()
        Me.Chk_ASCII_4 = New System.Windows.Forms.CheckBox()
        Me.Chk_ASCII_3 = New System.Windows.Forms.CheckBox()
        Me.Chk_ASCII_2 = New System.Windows.Forms.CheckBox()
        Me.Chk_ASCII_1 = New System.Windows.Forms.CheckBox()
        Me.Grp_Characters.SuspendLayout()
        Me.Grp_Selection.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Grp_Characters
        '
        Me.Grp_Characters.Controls.Add(Me.Txt_SpecificText)
        Me.Grp_Characters.Controls.Add(Me.Chk_S34)
        Me.Grp_Characters.Controls.Add(Me.Chk_SpecificText)
        Me.Grp_Characters.Controls.Add(Me.Chk_Space)
        Me.Grp_Characters.Controls.Add(Me.Chk_S33)
        Me.Grp_Characters.Controls.Add(Me.Chk_S32)
        Me.Grp_Characters.Controls.Add(Me.Chk_S31)
        Me.Grp_Characters.Controls.Add(Me.Chk_S30)
        Me.Grp_Characters.Controls.Add(Me.Chk_S29)
        Me.Grp_Characters.Controls.Add(Me.Chk_S28)
        Me.Grp_Characters.Controls.Add(Me.Chk_S27)
        Me.Grp_Characters.Controls.Add(Me.Chk_S26)
        Me.Grp_Characters.Controls.Add(Me.Chk_S25)
        Me.Grp_Characters.Controls.Add(Me.Chk_S24)
        Me.Grp_Characters.Controls.Add(Me.Chk_S23)
        Me.Grp_Characters.Controls.Add(Me.Chk_S22)
        Me.Grp_Characters.Controls.Add(Me.Chk_S21)
        Me.Grp_Characters.Controls.Add(Me.Chk_S20)
        Me.Grp_Characters.Controls.Add(Me.Chk_S19)
        Me.Grp_Characters.Controls.Add(Me.Chk_S18)
        Me.Grp_Characters.Controls.Add(Me.Chk_S17)
        Me.Grp_Characters.Controls.Add(Me.Chk_S16)
        Me.Grp_Characters.Controls.Add(Me.Chk_S15)
        Me.Grp_Characters.Controls.Add(Me.Chk_S14)
        Me.Grp_Characters.Controls.Add(Me.Chk_S13)
        Me.Grp_Characters.Controls.Add(Me.Chk_S12)
        Me.Grp_Characters.Controls.Add(Me.Chk_S11)
        Me.Grp_Characters.Controls.Add(Me.Chk_S10)
        Me.Grp_Characters.Controls.Add(Me.Chk_S9)
        Me.Grp_Characters.Controls.Add(Me.Chk_S8)
        Me.Grp_Characters.Controls.Add(Me.Chk_S7)
        Me.Grp_Characters.Controls.Add(Me.Chk_S6)
        Me.Grp_Characters.Controls.Add(Me.Chk_S5)
        Me.Grp_Characters.Controls.Add(Me.Chk_S4)
        Me.Grp_Characters.Controls.Add(Me.Chk_S3)
        Me.Grp_Characters.Controls.Add(Me.Chk_S2)
        Me.Grp_Characters.Controls.Add(Me.Chk_S1)
        Me.Grp_Characters.Controls.Add(Me.Chk_z1)
        Me.Grp_Characters.Controls.Add(Me.Chk_y1)
        Me.Grp_Characters.Controls.Add(Me.Chk_x1)
        Me.Grp_Characters.Controls.Add(Me.Chk_w1)
        Me.Grp_Characters.Controls.Add(Me.Chk_v1)
        Me.Grp_Characters.Controls.Add(Me.Chk_u1)
        Me.Grp_Characters.Controls.Add(Me.Chk_t1)
        Me.Grp_Characters.Controls.Add(Me.Chk_cs)
        Me.Grp_Characters.Controls.Add(Me.Chk_r1)
        Me.Grp_Characters.Controls.Add(Me.Chk_q1)
        Me.Grp_Characters.Controls.Add(Me.Chk_p1)
        Me.Grp_Characters.Controls.Add(Me.Chk_o1)
        Me.Grp_Characters.Controls.Add(Me.Chk_n1)
        Me.Grp_Characters.Controls.Add(Me.Chk_m1)
        Me.Grp_Characters.Controls.Add(Me.Chk_l1)
        Me.Grp_Characters.Controls.Add(Me.Chk_k1)
        Me.Grp_Characters.Controls.Add(Me.Chk_j1)
        Me.Grp_Characters.Controls.Add(Me.Chk_i1)
        Me.Grp_Characters.Controls.Add(Me.Chk_h1)
        Me.Grp_Characters.Controls.Add(Me.Chk_g1)
        Me.Grp_Characters.Controls.Add(Me.Chk_f1)
        Me.Grp_Characters.Controls.Add(Me.Chk_e1)
        Me.Grp_Characters.Controls.Add(Me.Chk_d1)
        Me.Grp_Characters.Controls.Add(Me.Chk_c1)
        Me.Grp_Characters.Controls.Add(Me.Chk_b1)
        Me.Grp_Characters.Controls.Add(Me.Chk_a1)
        Me.Grp_Characters.Controls.Add(Me.chk_0)
        Me.Grp_Characters.Controls.Add(Me.Chk_9)
        Me.Grp_Characters.Controls.Add(Me.Chk_8)
        Me.Grp_Characters.Controls.Add(Me.Chk_7)
        Me.Grp_Characters.Controls.Add(Me.Chk_6)
        Me.Grp_Characters.Controls.Add(Me.Chk_5)
        Me.Grp_Characters.Controls.Add(Me.Chk_4)
        Me.Grp_Characters.Controls.Add(Me.Chk_3)
        Me.Grp_Characters.Controls.Add(Me.Chk_2)
        Me.Grp_Characters.Controls.Add(Me.Chk_1)
        Me.Grp_Characters.Controls.Add(Me.Chk_Z)
        Me.Grp_Characters.Controls.Add(Me.Chk_Y)
        Me.Grp_Characters.Controls.Add(Me.Chk_X)
        Me.Grp_Characters.Controls.Add(Me.Chk_W)
        Me.Grp_Characters.Controls.Add(Me.Chk_V)
        Me.Grp_Characters.Controls.Add(Me.Chk_U)
        Me.Grp_Characters.Controls.Add(Me.Chk_T)
        Me.Grp_Characters.Controls.Add(Me.Chk_S)
        Me.Grp_Characters.Controls.Add(Me.Chk_R)
        Me.Grp_Characters.Controls.Add(Me.Chk_Q)
        Me.Grp_Characters.Controls.Add(Me.Chk_P)
        Me.Grp_Characters.Controls.Add(Me.Chk_O)
        Me.Grp_Characters.Controls.Add(Me.Chk_N)
        Me.Grp_Characters.Controls.Add(Me.Chk_M)
        Me.Grp_Characters.Controls.Add(Me.Chk_L)
        Me.Grp_Characters.Controls.Add(Me.Chk_K)
        Me.Grp_Characters.Controls.Add(Me.Chk_J)
        Me.Grp_Characters.Controls.Add(Me.Chk_I)
        Me.Grp_Characters.Controls.Add(Me.Chk_H)
        Me.Grp_Characters.Controls.Add(Me.Chk_G)
        Me.Grp_Characters.Controls.Add(Me.Chk_F)
        Me.Grp_Characters.Controls.Add(Me.Chk_E)
        Me.Grp_Characters.Controls.Add(Me.Chk_D)
        Me.Grp_Characters.Controls.Add(Me.Chk_C)
        Me.Grp_Characters.Controls.Add(Me.Chk_B)
        Me.Grp_Characters.Controls.Add(Me.Chk_A)
        Me.Grp_Characters.Location = New System.Drawing.Point(4, 7)
        Me.Grp_Characters.Name = "Grp_Characters"
        Me.Grp_Characters.Size = New System.Drawing.Size(322, 459)
        Me.Grp_Characters.TabIndex = 0
        Me.Grp_Characters.TabStop = False
        Me.Grp_Characters.Text = "Specific Character(s)"
        '
        'Txt_SpecificText
        '
        Me.Txt_SpecificText.Location = New System.Drawing.Point(128, 431)
        Me.Txt_SpecificText.MaxLength = 1
        Me.Txt_SpecificText.Name = "Txt_SpecificText"
        Me.Txt_SpecificText.Size = New System.Drawing.Size(55, 20)
        Me.Txt_SpecificText.TabIndex = 13
        Me.Txt_SpecificText.Visible = False
        '
        'Chk_S34
        '
        Me.Chk_S34.AutoSize = True
        Me.Chk_S34.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chk_S34.Location = New System.Drawing.Point(278, 369)
        Me.Chk_S34.Name = "Chk_S34"
        Me.Chk_S34.Size = New System.Drawing.Size(32, 22)
        Me.Chk_S34.TabIndex = 97
        Me.Chk_S34.Text = """"
        Me.Chk_S34.UseVisualStyleBackColor = True
        Me.Chk_S34.Visible = False
        '
        'Chk_SpecificText
        '
        Me.Chk_SpecificText.AutoSize = True
        Me.Chk_SpecificText.Location = New System.Drawing.Point(8, 433)
        Me.Chk_SpecificText.Name = "Chk_SpecificText"
        Me.Chk_SpecificText.Size = New System.Drawing.Size(113, 17)
        Me.Chk_SpecificText.TabIndex = 12
        Me.Chk_SpecificText.Text = "Specific Character"
        Me.Chk_SpecificText.UseVisualStyleBackColor = True
        '
        'Chk_Space
        '
        Me.Chk_Space.AutoSize = True
        Me.Chk_Space.Location = New System.Drawing.Point(231, 404)
        Me.Chk_Space.Name = "Chk_Space"
        Me.Chk_Space.Size = New System.Drawing.Size(57, 17)
        Me.Chk_Space.TabIndex = 96
        Me.Chk_Space.Text = "Space"
        Me.Chk_Space.UseVisualStyleBackColor = True
        '
        'Chk_S33
        '
        Me.Chk_S33.AutoSize = True
        Me.Chk_S33.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chk_S33.Location = New System.Drawing.Point(279, 279)
        Me.Chk_S33.Name = "Chk_S33"
        Me.Chk_S33.Size = New System.Drawing.Size(34, 28)
        Me.Chk_S33.TabIndex = 95
        Me.Chk_S33.Text = "."
        Me.Chk_S33.UseVisualStyleBackColor = True
        '
        'Chk_S32
        '
        Me.Chk_S32.AutoSize = True
        Me.Chk_S32.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chk_S32.Location = New System.Drawing.Point(279, 249)
        Me.Chk_S32.Name = "Chk_S32"
        Me.Chk_S32.Size = New System.Drawing.Size(31, 22)
        Me.Chk_S32.TabIndex = 94
        Me.Chk_S32.Text = ","
        Me.Chk_S32.UseVisualStyleBackColor = True
        '
        'Chk_S31
        '
        Me.Chk_S31.AutoSize = True
        Me.Chk_S31.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chk_S31.Location = New System.Drawing.Point(278, 339)
        Me.Chk_S31.Name = "Chk_S31"
        Me.Chk_S31.Size = New System.Drawing.Size(31, 22)
        Me.Chk_S31.TabIndex = 93
        Me.Chk_S31.Text = "\"
        Me.Chk_S31.UseVisualStyleBackColor = True
        Me.Chk_S31.Visible = False
        '
        'Chk_S30
        '
        Me.Chk_S30.AutoSize = True
        Me.Chk_S30.Location = New System.Drawing.Point(279, 222)
        Me.Chk_S30.Name = "Chk_S30"
        Me.Chk_S30.Size = New System.Drawing.Size(32, 17)
        Me.Chk_S30.TabIndex = 92
        Me.Chk_S30.Text = "£"
        Me.Chk_S30.UseVisualStyleBackColor = True
        '
        'Chk_S29
        '
        Me.Chk_S29.AutoSize = True
        Me.Chk_S29.Location = New System.Drawing.Point(279, 194)
        Me.Chk_S29.Name = "Chk_S29"
        Me.Chk_S29.Size = New System.Drawing.Size(33, 17)
        Me.Chk_S29.TabIndex = 91
        Me.Chk_S29.Text = "σ"
        Me.Chk_S29.UseVisualStyleBackColor = True
        '
        'Chk_S28
        '
        Me.Chk_S28.AutoSize = True
        Me.Chk_S28.Location = New System.Drawing.Point(279, 165)
        Me.Chk_S28.Name = "Chk_S28"
        Me.Chk_S28.Size = New System.Drawing.Size(36, 17)
        Me.Chk_S28.TabIndex = 90
        Me.Chk_S28.Text = "Φ"
        Me.Chk_S28.UseVisualStyleBackColor = True
        '
        'Chk_S27
        '
        Me.Chk_S27.AutoSize = True
        Me.Chk_S27.Location = New System.Drawing.Point(279, 137)
        Me.Chk_S27.Name = "Chk_S27"
        Me.Chk_S27.Size = New System.Drawing.Size(33, 17)
        Me.Chk_S27.TabIndex = 89
        Me.Chk_S27.Text = "Π"
        Me.Chk_S27.UseVisualStyleBackColor = True
        '
        'Chk_S26
        '
        Me.Chk_S26.AutoSize = True
        Me.Chk_S26.Location = New System.Drawing.Point(279, 107)
        Me.Chk_S26.Name = "Chk_S26"
        Me.Chk_S26.Size = New System.Drawing.Size(35, 17)
        Me.Chk_S26.TabIndex = 88
        Me.Chk_S26.Text = "Ω"
        Me.Chk_S26.UseVisualStyleBackColor = True
        '
        'Chk_S25
        '
        Me.Chk_S25.AutoSize = True
        Me.Chk_S25.Location = New System.Drawing.Point(279, 78)
        Me.Chk_S25.Name = "Chk_S25"
        Me.Chk_S25.Size = New System.Drawing.Size(34, 17)
        Me.Chk_S25.TabIndex = 87
        Me.Chk_S25.Text = "Ψ"
        Me.Chk_S25.UseVisualStyleBackColor = True
        '
        'Chk_S24
        '
        Me.Chk_S24.AutoSize = True
        Me.Chk_S24.Location = New System.Drawing.Point(279, 48)
        Me.Chk_S24.Name = "Chk_S24"
        Me.Chk_S24.Size = New System.Drawing.Size(32, 17)
        Me.Chk_S24.TabIndex = 86
        Me.Chk_S24.Text = "µ"
        Me.Chk_S24.UseVisualStyleBackColor = True
        '
        'Chk_S23
        '
        Me.Chk_S23.AutoSize = True
        Me.Chk_S23.Location = New System.Drawing.Point(279, 19)
        Me.Chk_S23.Name = "Chk_S23"
        Me.Chk_S23.Size = New System.Drawing.Size(32, 17)
        Me.Chk_S23.TabIndex = 85
        Me.Chk_S23.Text = "¶"
        Me.Chk_S23.UseVisualStyleBackColor = True
        '
        'Chk_S22
        '
        Me.Chk_S22.AutoSize = True
        Me.Chk_S22.Location = New System.Drawing.Point(231, 374)
        Me.Chk_S22.Name = "Chk_S22"
        Me.Chk_S22.Size = New System.Drawing.Size(32, 17)
        Me.Chk_S22.TabIndex = 84
        Me.Chk_S22.Text = "¥"
        Me.Chk_S22.UseVisualStyleBackColor = True
        '
        'Chk_S21
        '
        Me.Chk_S21.AutoSize = True
        Me.Chk_S21.Location = New System.Drawing.Point(279, 313)
        Me.Chk_S21.Name = "Chk_S21"
        Me.Chk_S21.Size = New System.Drawing.Size(32, 17)
        Me.Chk_S21.TabIndex = 83
        Me.Chk_S21.Text = "¤"
        Me.Chk_S21.UseVisualStyleBackColor = True
        '
        'Chk_S20
        '
        Me.Chk_S20.AutoSize = True
        Me.Chk_S20.Location = New System.Drawing.Point(231, 343)
        Me.Chk_S20.Name = "Chk_S20"
        Me.Chk_S20.Size = New System.Drawing.Size(37, 17)
        Me.Chk_S20.TabIndex = 82
        Me.Chk_S20.Text = "Ø "
        Me.Chk_S20.UseVisualStyleBackColor = True
        '
        'Chk_S19
        '
        Me.Chk_S19.AutoSize = True
        Me.Chk_S19.Location = New System.Drawing.Point(231, 313)
        Me.Chk_S19.Name = "Chk_S19"
        Me.Chk_S19.Size = New System.Drawing.Size(37, 17)
        Me.Chk_S19.TabIndex = 81
        Me.Chk_S19.Text = "Ɵ "
        Me.Chk_S19.UseVisualStyleBackColor = True
        '
        'Chk_S18
        '
        Me.Chk_S18.AutoSize = True
        Me.Chk_S18.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chk_S18.Location = New System.Drawing.Point(231, 278)
        Me.Chk_S18.Name = "Chk_S18"
        Me.Chk_S18.Size = New System.Drawing.Size(36, 22)
        Me.Chk_S18.TabIndex = 79
        Me.Chk_S18.Text = "~"
        Me.Chk_S18.UseVisualStyleBackColor = True
        '
        'Chk_S17
        '
        Me.Chk_S17.AutoSize = True
        Me.Chk_S17.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chk_S17.Location = New System.Drawing.Point(231, 250)
        Me.Chk_S17.Name = "Chk_S17"
        Me.Chk_S17.Size = New System.Drawing.Size(32, 22)
        Me.Chk_S17.TabIndex = 78
        Me.Chk_S17.Text = "`"
        Me.Chk_S17.UseVisualStyleBackColor = True
        '
        'Chk_S16
        '
        Me.Chk_S16.AutoSize = True
        Me.Chk_S16.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chk_S16.Location = New System.Drawing.Point(233, 218)
        Me.Chk_S16.Name = "Chk_S16"
        Me.Chk_S16.Size = New System.Drawing.Size(30, 22)
        Me.Chk_S16.TabIndex = 77
        Me.Chk_S16.Text = "'"
        Me.Chk_S16.UseVisualStyleBackColor = True
        '
        'Chk_S15
        '
        Me.Chk_S15.AutoSize = True
        Me.Chk_S15.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chk_S15.Location = New System.Drawing.Point(233, 194)
        Me.Chk_S15.Name = "Chk_S15"
        Me.Chk_S15.Size = New System.Drawing.Size(31, 22)
        Me.Chk_S15.TabIndex = 76
        Me.Chk_S15.Text = "/"
        Me.Chk_S15.UseVisualStyleBackColor = True
        '
        'Chk_S14
        '
        Me.Chk_S14.AutoSize = True
        Me.Chk_S14.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chk_S14.Location = New System.Drawing.Point(233, 167)
        Me.Chk_S14.Name = "Chk_S14"
        Me.Chk_S14.Size = New System.Drawing.Size(31, 22)
        Me.Chk_S14.TabIndex = 75
        Me.Chk_S14.Text = ";"
        Me.Chk_S14.UseVisualStyleBackColor = True
        '
        'Chk_S13
        '
        Me.Chk_S13.AutoSize = True
        Me.Chk_S13.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chk_S13.Location = New System.Drawing.Point(233, 137)
        Me.Chk_S13.Name = "Chk_S13"
        Me.Chk_S13.Size = New System.Drawing.Size(31, 22)
        Me.Chk_S13.TabIndex = 74
        Me.Chk_S13.Text = ":"
        Me.Chk_S13.UseVisualStyleBackColor = True
        '
        'Chk_S12
        '
        Me.Chk_S12.AutoSize = True
        Me.Chk_S12.Location = New System.Drawing.Point(233, 107)
        Me.Chk_S12.Name = "Chk_S12"
        Me.Chk_S12.Size = New System.Drawing.Size(32, 17)
        Me.Chk_S12.TabIndex = 73
        Me.Chk_S12.Text = ">"
        Me.Chk_S12.UseVisualStyleBackColor = True
        '
        'Chk_S11
        '
        Me.Chk_S11.AutoSize = True
        Me.Chk_S11.Location = New System.Drawing.Point(233, 78)
        Me.Chk_S11.Name = "Chk_S11"
        Me.Chk_S11.Size = New System.Drawing.Size(32, 17)
        Me.Chk_S11.TabIndex = 72
        Me.Chk_S11.Text = "<"
        Me.Chk_S11.UseVisualStyleBackColor = True
        '
        'Chk_S10
        '
        Me.Chk_S10.AutoSize = True
        Me.Chk_S10.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chk_S10.Location = New System.Drawing.Point(231, 48)
        Me.Chk_S10.Name = "Chk_S10"
        Me.Chk_S10.Size = New System.Drawing.Size(32, 22)
        Me.Chk_S10.TabIndex = 71
        Me.Chk_S10.Text = "-"
        Me.Chk_S10.UseVisualStyleBackColor = True
        '
        'Chk_S9
        '
        Me.Chk_S9.AutoSize = True
        Me.Chk_S9.Location = New System.Drawing.Point(231, 19)
        Me.Chk_S9.Name = "Chk_S9"
        Me.Chk_S9.Size = New System.Drawing.Size(29, 17)
        Me.Chk_S9.TabIndex = 70
        Me.Chk_S9.Text = ")"
        Me.Chk_S9.UseVisualStyleBackColor = True
        '
        'Chk_S8
        '
        Me.Chk_S8.AutoSize = True
        Me.Chk_S8.Location = New System.Drawing.Point(194, 405)
        Me.Chk_S8.Name = "Chk_S8"
        Me.Chk_S8.Size = New System.Drawing.Size(29, 17)
        Me.Chk_S8.TabIndex = 69
        Me.Chk_S8.Text = "("
        Me.Chk_S8.UseVisualStyleBackColor = True
        '
        'Chk_S7
        '
        Me.Chk_S7.AutoSize = True
        Me.Chk_S7.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chk_S7.Location = New System.Drawing.Point(194, 375)
        Me.Chk_S7.Name = "Chk_S7"
        Me.Chk_S7.Size = New System.Drawing.Size(33, 22)
        Me.Chk_S7.TabIndex = 68
        Me.Chk_S7.Text = "*"
        Me.Chk_S7.UseVisualStyleBackColor = True
        '
        'Chk_S6
        '
        Me.Chk_S6.AutoSize = True
        Me.Chk_S6.Location = New System.Drawing.Point(194, 343)
        Me.Chk_S6.Name = "Chk_S6"
        Me.Chk_S6.Size = New System.Drawing.Size(32, 17)
        Me.Chk_S6.TabIndex = 67
        Me.Chk_S6.Text = "^"
        Me.Chk_S6.UseVisualStyleBackColor = True
        '
        'Chk_S5
        '
        Me.Chk_S5.AutoSize = True
        Me.Chk_S5.Location = New System.Drawing.Point(194, 313)
        Me.Chk_S5.Name = "Chk_S5"
        Me.Chk_S5.Size = New System.Drawing.Size(34, 17)
        Me.Chk_S5.TabIndex = 66
        Me.Chk_S5.Text = "%"
        Me.Chk_S5.UseVisualStyleBackColor = True
        '
        'Chk_S4
        '
        Me.Chk_S4.AutoSize = True
        Me.Chk_S4.Location = New System.Drawing.Point(194, 283)
        Me.Chk_S4.Name = "Chk_S4"
        Me.Chk_S4.Size = New System.Drawing.Size(32, 17)
        Me.Chk_S4.TabIndex = 65
        Me.Chk_S4.Text = "$"
        Me.Chk_S4.UseVisualStyleBackColor = True
        '
        'Chk_S3
        '
        Me.Chk_S3.AutoSize = True
        Me.Chk_S3.Location = New System.Drawing.Point(194, 250)
        Me.Chk_S3.Name = "Chk_S3"
        Me.Chk_S3.Size = New System.Drawing.Size(33, 17)
        Me.Chk_S3.TabIndex = 64
        Me.Chk_S3.Text = "#"
        Me.Chk_S3.UseVisualStyleBackColor = True
        '
        'Chk_S2
        '
        Me.Chk_S2.AutoSize = True
        Me.Chk_S2.Location = New System.Drawing.Point(194, 222)
        Me.Chk_S2.Name = "Chk_S2"
        Me.Chk_S2.Size = New System.Drawing.Size(37, 17)
        Me.Chk_S2.TabIndex = 63
        Me.Chk_S2.Text = "@"
        Me.Chk_S2.UseVisualStyleBackColor = True
        '
        'Chk_S1
        '
        Me.Chk_S1.AutoSize = True
        Me.Chk_S1.Location = New System.Drawing.Point(194, 194)
        Me.Chk_S1.Name = "Chk_S1"
        Me.Chk_S1.Size = New System.Drawing.Size(29, 17)
        Me.Chk_S1.TabIndex = 62
        Me.Chk_S1.Text = "!"
        Me.Chk_S1.UseVisualStyleBackColor = True
        '
        'Chk_z1
        '
        Me.Chk_z1.AutoSize = True
        Me.Chk_z1.Location = New System.Drawing.Point(194, 165)
        Me.Chk_z1.Name = "Chk_z1"
        Me.Chk_z1.Size = New System.Drawing.Size(31, 17)
        Me.Chk_z1.TabIndex = 61
        Me.Chk_z1.Text = "z"
        Me.Chk_z1.UseVisualStyleBackColor = True
        '
        'Chk_y1
        '
        Me.Chk_y1.AutoSize = True
        Me.Chk_y1.Location = New System.Drawing.Point(194, 137)
        Me.Chk_y1.Name = "Chk_y1"
        Me.Chk_y1.Size = New System.Drawing.Size(31, 17)
        Me.Chk_y1.TabIndex = 60
        Me.Chk_y1.Text = "y"
        Me.Chk_y1.UseVisualStyleBackColor = True
        '
        'Chk_x1
        '
        Me.Chk_x1.AutoSize = True
        Me.Chk_x1.Location = New System.Drawing.Point(194, 107)
        Me.Chk_x1.Name = "Chk_x1"
        Me.Chk_x1.Size = New System.Drawing.Size(31, 17)
        Me.Chk_x1.TabIndex = 59
        Me.Chk_x1.Text = "x"
        Me.Chk_x1.UseVisualStyleBackColor = True
        '
        'Chk_w1
        '
        Me.Chk_w1.AutoSize = True
        Me.Chk_w1.Location = New System.Drawing.Point(194, 78)
        Me.Chk_w1.Name = "Chk_w1"
        Me.Chk_w1.Size = New System.Drawing.Size(34, 17)
        Me.Chk_w1.TabIndex = 58
        Me.Chk_w1.Text = "w"
        Me.Chk_w1.UseVisualStyleBackColor = True
        '
        'Chk_v1
        '
        Me.Chk_v1.AutoSize = True
        Me.Chk_v1.Location = New System.Drawing.Point(194, 48)
        Me.Chk_v1.Name = "Chk_v1"
        Me.Chk_v1.Size = New System.Drawing.Size(32, 17)
        Me.Chk_v1.TabIndex = 57
        Me.Chk_v1.Text = "v"
        Me.Chk_v1.UseVisualStyleBackColor = True
        '
        'Chk_u1
        '
        Me.Chk_u1.AutoSize = True
        Me.Chk_u1.Location = New System.Drawing.Point(194, 19)
        Me.Chk_u1.Name = "Chk_u1"
        Me.Chk_u1.Size = New System.Drawing.Size(32, 17)
        Me.Chk_u1.TabIndex = 56
        Me.Chk_u1.Text = "u"
        Me.Chk_u1.UseVisualStyleBackColor = True
        '
        'Chk_t1
        '
        Me.Chk_t1.AutoSize = True
        Me.Chk_t1.Location = New System.Drawing.Point(155, 405)
        Me.Chk_t1.Name = "Chk_t1"
        Me.Chk_t1.Size = New System.Drawing.Size(29, 17)
        Me.Chk_t1.TabIndex = 55
        Me.Chk_t1.Text = "t"
        Me.Chk_t1.UseVisualStyleBackColor = True
        '
        'Chk_cs
        '
        Me.Chk_cs.AutoSize = True
        Me.Chk_cs.Location = New System.Drawing.Point(154, 375)
        Me.Chk_cs.Name = "Chk_cs"
        Me.Chk_cs.Size = New System.Drawing.Size(31, 17)
        Me.Chk_cs.TabIndex = 54
        Me.Chk_cs.Text = "s"
        Me.Chk_cs.UseVisualStyleBackColor = True
        '
        'Chk_r1
        '
        Me.Chk_r1.AutoSize = True
        Me.Chk_r1.Location = New System.Drawing.Point(155, 343)
        Me.Chk_r1.Name = "Chk_r1"
        Me.Chk_r1.Size = New System.Drawing.Size(29, 17)
        Me.Chk_r1.TabIndex = 53
        Me.Chk_r1.Text = "r"
        Me.Chk_r1.UseVisualStyleBackColor = True
        '
        'Chk_q1
        '
        Me.Chk_q1.AutoSize = True
        Me.Chk_q1.Location = New System.Drawing.Point(155, 313)
        Me.Chk_q1.Name = "Chk_q1"
        Me.Chk_q1.Size = New System.Drawing.Size(32, 17)
        Me.Chk_q1.TabIndex = 52
        Me.Chk_q1.Text = "q"
        Me.Chk_q1.UseVisualStyleBackColor = True
        '
        'Chk_p1
        '
        Me.Chk_p1.AutoSize = True
        Me.Chk_p1.Location = New System.Drawing.Point(155, 283)
        Me.Chk_p1.Name = "Chk_p1"
        Me.Chk_p1.Size = New System.Drawing.Size(32, 17)
        Me.Chk_p1.TabIndex = 51
        Me.Chk_p1.Text = "p"
        Me.Chk_p1.UseVisualStyleBackColor = True
        '
        'Chk_o1
        '
        Me.Chk_o1.AutoSize = True
        Me.Chk_o1.Location = New System.Drawing.Point(155, 250)
        Me.Chk_o1.Name = "Chk_o1"
        Me.Chk_o1.Size = New System.Drawing.Size(32, 17)
        Me.Chk_o1.TabIndex = 50
        Me.Chk_o1.Text = "o"
        Me.Chk_o1.UseVisualStyleBackColor = True
        '
        'Chk_n1
        '
        Me.Chk_n1.AutoSize = True
        Me.Chk_n1.Location = New System.Drawing.Point(155, 222)
        Me.Chk_n1.Name = "Chk_n1"
        Me.Chk_n1.Size = New System.Drawing.Size(32, 17)
        Me.Chk_n1.TabIndex = 49
        Me.Chk_n1.Text = "n"
        Me.Chk_n1.UseVisualStyleBackColor = True
        '
        'Chk_m1
        '
        Me.Chk_m1.AutoSize = True
        Me.Chk_m1.Location = New System.Drawing.Point(155, 194)
        Me.Chk_m1.Name = "Chk_m1"
        Me.Chk_m1.Size = New System.Drawing.Size(34, 17)
        Me.Chk_m1.TabIndex = 48
        Me.Chk_m1.Text = "m"
        Me.Chk_m1.UseVisualStyleBackColor = True
        '
        'Chk_l1
        '
        Me.Chk_l1.AutoSize = True
        Me.Chk_l1.Location = New System.Drawing.Point(155, 165)
        Me.Chk_l1.Name = "Chk_l1"
        Me.Chk_l1.Size = New System.Drawing.Size(28, 17)
        Me.Chk_l1.TabIndex = 47
        Me.Chk_l1.Text = "l"
        Me.Chk_l1.UseVisualStyleBackColor = True
        '
        'Chk_k1
        '
        Me.Chk_k1.AutoSize = True
        Me.Chk_k1.Location = New System.Drawing.Point(155, 137)
        Me.Chk_k1.Name = "Chk_k1"
        Me.Chk_k1.Size = New System.Drawing.Size(32, 17)
        Me.Chk_k1.TabIndex = 46
        Me.Chk_k1.Text = "k"
        Me.Chk_k1.UseVisualStyleBackColor = True
        '
        'Chk_j1
        '
        Me.Chk_j1.AutoSize = True
        Me.Chk_j1.Location = New System.Drawing.Point(155, 107)
        Me.Chk_j1.Name = "Chk_j1"
        Me.Chk_j1.Size = New System.Drawing.Size(28, 17)
        Me.Chk_j1.TabIndex = 45
        Me.Chk_j1.Text = "j"
        Me.Chk_j1.UseVisualStyleBackColor = True
        '
        'Chk_i1
        '
        Me.Chk_i1.AutoSize = True
        Me.Chk_i1.Location = New System.Drawing.Point(155, 78)
        Me.Chk_i1.Name = "Chk_i1"
        Me.Chk_i1.Size = New System.Drawing.Size(28, 17)
        Me.Chk_i1.TabIndex = 44
        Me.Chk_i1.Text = "i"
        Me.Chk_i1.UseVisualStyleBackColor = True
        '
        'Chk_h1
        '
        Me.Chk_h1.AutoSize = True
        Me.Chk_h1.Location = New System.Drawing.Point(155, 48)
        Me.Chk_h1.Name = "Chk_h1"
        Me.Chk_h1.Size = New System.Drawing.Size(32, 17)
        Me.Chk_h1.TabIndex = 43
        Me.Chk_h1.Text = "h"
        Me.Chk_h1.UseVisualStyleBackColor = True
        '
        'Chk_g1
        '
        Me.Chk_g1.AutoSize = True
        Me.Chk_g1.Location = New System.Drawing.Point(155, 19)
        Me.Chk_g1.Name = "Chk_g1"
        Me.Chk_g1.Size = New System.Drawing.Size(32, 17)
        Me.Chk_g1.TabIndex = 42
        Me.Chk_g1.Text = "g"
        Me.Chk_g1.UseVisualStyleBackColor = True
        '
        'Chk_f1
        '
        Me.Chk_f1.AutoSize = True
        Me.Chk_f1.Location = New System.Drawing.Point(110, 405)
        Me.Chk_f1.Name = "Chk_f1"
        Me.Chk_f1.Size = New System.Drawing.Size(29, 17)
        Me.Chk_f1.TabIndex = 41
        Me.Chk_f1.Text = "f"
        Me.Chk_f1.UseVisualStyleBackColor = True
        '
        'Chk_e1
        '
        Me.Chk_e1.AutoSize = True
        Me.Chk_e1.Location = New System.Drawing.Point(110, 375)
        Me.Chk_e1.Name = "Chk_e1"
        Me.Chk_e1.Size = New System.Drawing.Size(32, 17)
        Me.Chk_e1.TabIndex = 40
        Me.Chk_e1.Text = "e"
        Me.Chk_e1.UseVisualStyleBackColor = True
        '
        'Chk_d1
        '
        Me.Chk_d1.AutoSize = True
        Me.Chk_d1.Location = New System.Drawing.Point(110, 343)
        Me.Chk_d1.Name = "Chk_d1"
        Me.Chk_d1.Size = New System.Drawing.Size(32, 17)
        Me.Chk_d1.TabIndex = 39
        Me.Chk_d1.Text = "d"
        Me.Chk_d1.UseVisualStyleBackColor = True
        '
        'Chk_c1
        '
        Me.Chk_c1.AutoSize = True
        Me.Chk_c1.Location = New System.Drawing.Point(110, 313)
        Me.Chk_c1.Name = "Chk_c1"
        Me.Chk_c1.Size = New System.Drawing.Size(32, 17)
        Me.Chk_c1.TabIndex = 38
        Me.Chk_c1.Text = "c"
        Me.Chk_c1.UseVisualStyleBackColor = True
        '
        'Chk_b1
        '
        Me.Chk_b1.AutoSize = True
        Me.Chk_b1.Location = New System.Drawing.Point(110, 283)
        Me.Chk_b1.Name = "Chk_b1"
        Me.Chk_b1.Size = New System.Drawing.Size(32, 17)
        Me.Chk_b1.TabIndex = 37
        Me.Chk_b1.Text = "b"
        Me.Chk_b1.UseVisualStyleBackColor = True
        '
        'Chk_a1
        '
        Me.Chk_a1.AutoSize = True
        Me.Chk_a1.Location = New System.Drawing.Point(110, 250)
        Me.Chk_a1.Name = "Chk_a1"
        Me.Chk_a1.Size = New System.Drawing.Size(32, 17)
        Me.Chk_a1.TabIndex = 36
        Me.Chk_a1.Text = "a"
        Me.Chk_a1.UseVisualStyleBackColor = True
        '
        'chk_0
        '
        Me.chk_0.AutoSize = True
        Me.chk_0.Location = New System.Drawing.Point(110, 222)
        Me.chk_0.Name = "chk_0"
        Me.chk_0.Size = New System.Drawing.Size(32, 17)
        Me.chk_0.TabIndex = 35
        Me.chk_0.Text = "0"
        Me.chk_0.UseVisualStyleBackColor = True
        '
        'Chk_9
        '
        Me.Chk_9.AutoSize = True
        Me.Chk_9.Location = New System.Drawing.Point(110, 194)
        Me.Chk_9.Name = "Chk_9"
        Me.Chk_9.Size = New System.Drawing.Size(32, 17)
        Me.Chk_9.TabIndex = 34
        Me.Chk_9.Text = "9"
        Me.Chk_9.UseVisualStyleBackColor = True
        '
        'Chk_8
        '
        Me.Chk_8.AutoSize = True
        Me.Chk_8.Location = New System.Drawing.Point(110, 165)
        Me.Chk_8.Name = "Chk_8"
        Me.Chk_8.Size = New System.Drawing.Size(32, 17)
        Me.Chk_8.TabIndex = 33
        Me.Chk_8.Text = "8"
        Me.Chk_8.UseVisualStyleBackColor = True
        '
        'Chk_7
        '
        Me.Chk_7.AutoSize = True
        Me.Chk_7.Location = New System.Drawing.Point(110, 137)
        Me.Chk_7.Name = "Chk_7"
        Me.Chk_7.Size = New System.Drawing.Size(32, 17)
        Me.Chk_7.TabIndex = 32
        Me.Chk_7.Text = "7"
        Me.Chk_7.UseVisualStyleBackColor = True
        '
        'Chk_6
        '
        Me.Chk_6.AutoSize = True
        Me.Chk_6.Location = New System.Drawing.Point(110, 107)
        Me.Chk_6.Name = "Chk_6"
        Me.Chk_6.Size = New System.Drawing.Size(32, 17)
        Me.Chk_6.TabIndex = 31
        Me.Chk_6.Text = "6"
        Me.Chk_6.UseVisualStyleBackColor = True
        '
        'Chk_5
        '
        Me.Chk_5.AutoSize = True
        Me.Chk_5.Location = New System.Drawing.Point(110, 78)
        Me.Chk_5.Name = "Chk_5"
        Me.Chk_5.Size = New System.Drawing.Size(32, 17)
        Me.Chk_5.TabIndex = 30
        Me.Chk_5.Text = "5"
        Me.Chk_5.UseVisualStyleBackColor = True
        '
        'Chk_4
        '
        Me.Chk_4.AutoSize = True
        Me.Chk_4.Location = New System.Drawing.Point(110, 48)
        Me.Chk_4.Name = "Chk_4"
        Me.Chk_4.Size = New System.Drawing.Size(32, 17)
        Me.Chk_4.TabIndex = 29
        Me.Chk_4.Text = "4"
        Me.Chk_4.UseVisualStyleBackColor = True
        '
        'Chk_3
        '
        Me.Chk_3.AutoSize = True
        Me.Chk_3.Location = New System.Drawing.Point(110, 19)
        Me.Chk_3.Name = "Chk_3"
        Me.Chk_3.Size = New System.Drawing.Size(32, 17)
        Me.Chk_3.TabIndex = 28
        Me.Chk_3.Text = "3"
        Me.Chk_3.UseVisualStyleBackColor = True
        '
        'Chk_2
        '
        Me.Chk_2.AutoSize = True
        Me.Chk_2.Location = New System.Drawing.Point(58, 405)
        Me.Chk_2.Name = "Chk_2"
        Me.Chk_2.Size = New System.Drawing.Size(32, 17)
        Me.Chk_2.TabIndex = 27
        Me.Chk_2.Text = "2"
        Me.Chk_2.UseVisualStyleBackColor = True
        '
        'Chk_1
        '
        Me.Chk_1.AutoSize = True
        Me.Chk_1.Location = New System.Drawing.Point(58, 375)
        Me.Chk_1.Name = "Chk_1"
        Me.Chk_1.Size = New System.Drawing.Size(32, 17)
        Me.Chk_1.TabIndex = 26
        Me.Chk_1.Text = "1"
        Me.Chk_1.UseVisualStyleBackColor = True
        '
        'Chk_Z
        '
        Me.Chk_Z.AutoSize = True
        Me.Chk_Z.Location = New System.Drawing.Point(58, 343)
        Me.Chk_Z.Name = "Chk_Z"
        Me.Chk_Z.Size = New System.Drawing.Size(33, 17)
        Me.Chk_Z.TabIndex = 25
        Me.Chk_Z.Text = "Z"
        Me.Chk_Z.UseVisualStyleBackColor = True
        '
        'Chk_Y
        '
        Me.Chk_Y.AutoSize = True
        Me.Chk_Y.Location = New System.Drawing.Point(58, 313)
        Me.Chk_Y.Name = "Chk_Y"
        Me.Chk_Y.Size = New System.Drawing.Size(33, 17)
        Me.Chk_Y.TabIndex = 24
        Me.Chk_Y.Text = "Y"
        Me.Chk_Y.UseVisualStyleBackColor = True
        '
        'Chk_X
        '
        Me.Chk_X.AutoSize = True
        Me.Chk_X.Location = New System.Drawing.Point(58, 283)
        Me.Chk_X.Name = "Chk_X"
        Me.Chk_X.Size = New System.Drawing.Size(33, 17)
        Me.Chk_X.TabIndex = 23
        Me.Chk_X.Text = "X"
        Me.Chk_X.UseVisualStyleBackColor = True
        '
        'Chk_W
        '
        Me.Chk_W.AutoSize = True
        Me.Chk_W.Location = New System.Drawing.Point(58, 250)
        Me.Chk_W.Name = "Chk_W"
        Me.Chk_W.Size = New System.Drawing.Size(37, 17)
        Me.Chk_W.TabIndex = 22
        Me.Chk_W.Text = "W"
        Me.Chk_W.UseVisualStyleBackColor = True
        '
        'Chk_V
        '
        Me.Chk_V.AutoSize = True
        Me.Chk_V.Location = New System.Drawing.Point(58, 222)
        Me.Chk_V.Name = "Chk_V"
        Me.Chk_V.Size = New System.Drawing.Size(33, 17)
        Me.Chk_V.TabIndex = 21
        Me.Chk_V.Text = "V"
        Me.Chk_V.UseVisualStyleBackColor = True
        '
        'Chk_U
        '
        Me.Chk_U.AutoSize = True
        Me.Chk_U.Location = New System.Drawing.Point(58, 194)
        Me.Chk_U.Name = "Chk_U"
        Me.Chk_U.Size = New System.Drawing.Size(34, 17)
        Me.Chk_U.TabIndex = 20
        Me.Chk_U.Text = "U"
        Me.Chk_U.UseVisualStyleBackColor = True
        '
        'Chk_T
        '
        Me.Chk_T.AutoSize = True
        Me.Chk_T.Location = New System.Drawing.Point(58, 165)
        Me.Chk_T.Name = "Chk_T"
        Me.Chk_T.Size = New System.Drawing.Size(33, 17)
        Me.Chk_T.TabIndex = 19
        Me.Chk_T.Text = "T"
        Me.Chk_T.UseVisualStyleBackColor = True
        '
        'Chk_S
        '
        Me.Chk_S.AutoSize = True
        Me.Chk_S.Location = New System.Drawing.Point(58, 137)
        Me.Chk_S.Name = "Chk_S"
        Me.Chk_S.Size = New System.Drawing.Size(33, 17)
        Me.Chk_S.TabIndex = 18
        Me.Chk_S.Text = "S"
        Me.Chk_S.UseVisualStyleBackColor = True
        '
        'Chk_R
        '
        Me.Chk_R.AutoSize = True
        Me.Chk_R.Location = New System.Drawing.Point(58, 107)
        Me.Chk_R.Name = "Chk_R"
        Me.Chk_R.Size = New System.Drawing.Size(34, 17)
        Me.Chk_R.TabIndex = 17
        Me.Chk_R.Text = "R"
        Me.Chk_R.UseVisualStyleBackColor = True
        '
        'Chk_Q
        '
        Me.Chk_Q.AutoSize = True
        Me.Chk_Q.Location = New System.Drawing.Point(58, 78)
        Me.Chk_Q.Name = "Chk_Q"
        Me.Chk_Q.Size = New System.Drawing.Size(34, 17)
        Me.Chk_Q.TabIndex = 16
        Me.Chk_Q.Text = "Q"
        Me.Chk_Q.UseVisualStyleBackColor = True
        '
        'Chk_P
        '
        Me.Chk_P.AutoSize = True
        Me.Chk_P.Location = New System.Drawing.Point(58, 48)
        Me.Chk_P.Name = "Chk_P"
        Me.Chk_P.Size = New System.Drawing.Size(33, 17)
        Me.Chk_P.TabIndex = 15
        Me.Chk_P.Text = "P"
        Me.Chk_P.UseVisualStyleBackColor = True
        '
        'Chk_O
        '
        Me.Chk_O.AutoSize = True
        Me.Chk_O.Location = New System.Drawing.Point(58, 19)
        Me.Chk_O.Name = "Chk_O"
        Me.Chk_O.Size = New System.Drawing.Size(34, 17)
        Me.Chk_O.TabIndex = 14
        Me.Chk_O.Text = "O"
        Me.Chk_O.UseVisualStyleBackColor = True
        '
        'Chk_N
        '
        Me.Chk_N.AutoSize = True
        Me.Chk_N.Location = New System.Drawing.Point(8, 405)
        Me.Chk_N.Name = "Chk_N"
        Me.Chk_N.Size = New System.Drawing.Size(34, 17)
        Me.Chk_N.TabIndex = 13
        Me.Chk_N.Text = "N"
        Me.Chk_N.UseVisualStyleBackColor = True
        '
        'Chk_M
        '
        Me.Chk_M.AutoSize = True
        Me.Chk_M.Location = New System.Drawing.Point(8, 375)
        Me.Chk_M.Name = "Chk_M"
        Me.Chk_M.Size = New System.Drawing.Size(35, 17)
        Me.Chk_M.TabIndex = 12
        Me.Chk_M.Text = "M"
        Me.Chk_M.UseVisualStyleBackColor = True
        '
        'Chk_L
        '
        Me.Chk_L.AutoSize = True
        Me.Chk_L.Location = New System.Drawing.Point(8, 343)
        Me.Chk_L.Name = "Chk_L"
        Me.Chk_L.Size = New System.Drawing.Size(32, 17)
        Me.Chk_L.TabIndex = 11
        Me.Chk_L.Text = "L"
        Me.Chk_L.UseVisualStyleBackColor = True
        '
        'Chk_K
        '
        Me.Chk_K.AutoSize = True
        Me.Chk_K.Location = New System.Drawing.Point(8, 313)
        Me.Chk_K.Name = "Chk_K"
        Me.Chk_K.Size = New System.Drawing.Size(33, 17)
        Me.Chk_K.TabIndex = 10
        Me.Chk_K.Text = "K"
        Me.Chk_K.UseVisualStyleBackColor = True
        '
        'Chk_J
        '
        Me.Chk_J.AutoSize = True
        Me.Chk_J.Location = New System.Drawing.Point(8, 283)
        Me.Chk_J.Name = "Chk_J"
        Me.Chk_J.Size = New System.Drawing.Size(31, 17)
        Me.Chk_J.TabIndex = 9
        Me.Chk_J.Text = "J"
        Me.Chk_J.UseVisualStyleBackColor = True
        '
        'Chk_I
        '
        Me.Chk_I.AutoSize = True
        Me.Chk_I.Location = New System.Drawing.Point(8, 250)
        Me.Chk_I.Name = "Chk_I"
        Me.Chk_I.Size = New System.Drawing.Size(29, 17)
        Me.Chk_I.TabIndex = 8
        Me.Chk_I.Text = "I"
        Me.Chk_I.UseVisualStyleBackColor = True
        '
        'Chk_H
        '
        Me.Chk_H.AutoSize = True
        Me.Chk_H.Location = New System.Drawing.Point(8, 222)
        Me.Chk_H.Name = "Chk_H"
        Me.Chk_H.Size = New System.Drawing.Size(34, 17)
        Me.Chk_H.TabIndex = 7
        Me.Chk_H.Text = "H"
        Me.Chk_H.UseVisualStyleBackColor = True
        '
        'Chk_G
        '
        Me.Chk_G.AutoSize = True
        Me.Chk_G.Location = New System.Drawing.Point(8, 194)
        Me.Chk_G.Name = "Chk_G"
        Me.Chk_G.Size = New System.Drawing.Size(34, 17)
        Me.Chk_G.TabIndex = 6
        Me.Chk_G.Text = "G"
        Me.Chk_G.UseVisualStyleBackColor = True
        '
        'Chk_F
        '
        Me.Chk_F.AutoSize = True
        Me.Chk_F.Location = New System.Drawing.Point(8, 165)
        Me.Chk_F.Name = "Chk_F"
        Me.Chk_F.Size = New System.Drawing.Size(32, 17)
        Me.Chk_F.TabIndex = 5
        Me.Chk_F.Text = "F"
        Me.Chk_F.UseVisualStyleBackColor = True
        '
        'Chk_E
        '
        Me.Chk_E.AutoSize = True
        Me.Chk_E.Location = New System.Drawing.Point(8, 137)
        Me.Chk_E.Name = "Chk_E"
        Me.Chk_E.Size = New System.Drawing.Size(33, 17)
        Me.Chk_E.TabIndex = 4
        Me.Chk_E.Text = "E"
        Me.Chk_E.UseVisualStyleBackColor = True
        '
        'Chk_D
        '
        Me.Chk_D.AutoSize = True
        Me.Chk_D.Location = New System.Drawing.Point(8, 107)
        Me.Chk_D.Name = "Chk_D"
        Me.Chk_D.Size = New System.Drawing.Size(34, 17)
        Me.Chk_D.TabIndex = 3
        Me.Chk_D.Text = "D"
        Me.Chk_D.UseVisualStyleBackColor = True
        '
        'Chk_C
        '
        Me.Chk_C.AutoSize = True
        Me.Chk_C.Location = New System.Drawing.Point(8, 78)
        Me.Chk_C.Name = "Chk_C"
        Me.Chk_C.Size = New System.Drawing.Size(33, 17)
        Me.Chk_C.TabIndex = 2
        Me.Chk_C.Text = "C"
        Me.Chk_C.UseVisualStyleBackColor = True
        '
        'Chk_B
        '
        Me.Chk_B.AutoSize = True
        Me.Chk_B.Location = New System.Drawing.Point(8, 48)
        Me.Chk_B.Name = "Chk_B"
        Me.Chk_B.Size = New System.Drawing.Size(33, 17)
        Me.Chk_B.TabIndex = 1
        Me.Chk_B.Text = "B"
        Me.Chk_B.UseVisualStyleBackColor = True
        '
        'Chk_A
        '
        Me.Chk_A.AutoSize = True
        Me.Chk_A.Location = New System.Drawing.Point(8, 19)
        Me.Chk_A.Name = "Chk_A"
        Me.Chk_A.Size = New System.Drawing.Size(33, 17)
        Me.Chk_A.TabIndex = 0
        Me.Chk_A.Text = "A"
        Me.Chk_A.UseVisualStyleBackColor = True
        '
        'Grp_Selection
        '
        Me.Grp_Selection.Controls.Add(Me.Btn_SelectASCII)
        Me.Grp_Selection.Controls.Add(Me.Btn_UnselectAll)
        Me.Grp_Selection.Controls.Add(Me.Btn_CapitalCharacters)
        Me.Grp_Selection.Controls.Add(Me.Btn_Symbols)
        Me.Grp_Selection.Controls.Add(Me.Btn_Spaces)
        Me.Grp_Selection.Controls.Add(Me.Btn_Inverse)
        Me.Grp_Selection.Controls.Add(Me.Btn_Numbers)
        Me.Grp_Selection.Controls.Add(Me.Btn_Characters)
        Me.Grp_Selection.Location = New System.Drawing.Point(558, 7)
        Me.Grp_Selection.Name = "Grp_Selection"
        Me.Grp_Selection.Size = New System.Drawing.Size(102, 459)
        Me.Grp_Selection.TabIndex = 1
        Me.Grp_Selection.TabStop = False
        Me.Grp_Selection.Text = "Selection"
        '
        'Btn_SelectASCII
        '
        Me.Btn_SelectASCII.Location = New System.Drawing.Point(16, 154)
        Me.Btn_SelectASCII.Name = "Btn_SelectASCII"
        Me.Btn_SelectASCII.Size = New System.Drawing.Size(75, 23)
        Me.Btn_SelectASCII.TabIndex = 10
        Me.Btn_SelectASCII.Text = "ASCII"
        Me.Btn_SelectASCII.UseVisualStyleBackColor = True
        '
        'Btn_UnselectAll
        '
        Me.Btn_UnselectAll.Location = New System.Drawing.Point(16, 332)
        Me.Btn_UnselectAll.Name = "Btn_UnselectAll"
        Me.Btn_UnselectAll.Size = New System.Drawing.Size(75, 23)
        Me.Btn_UnselectAll.TabIndex = 9
        Me.Btn_UnselectAll.Text = "Unselect All"
        Me.Btn_UnselectAll.UseVisualStyleBackColor = True
        '
        'Btn_CapitalCharacters
        '
        Me.Btn_CapitalCharacters.Location = New System.Drawing.Point(16, 117)
        Me.Btn_CapitalCharacters.Name = "Btn_CapitalCharacters"
        Me.Btn_CapitalCharacters.Size = New System.Drawing.Size(75, 23)
        Me.Btn_CapitalCharacters.TabIndex = 8
        Me.Btn_CapitalCharacters.Text = "A, B, C"
        Me.Btn_CapitalCharacters.UseVisualStyleBackColor = True
        '
        'Btn_Symbols
        '
        Me.Btn_Symbols.Location = New System.Drawing.Point(16, 225)
        Me.Btn_Symbols.Name = "Btn_Symbols"
        Me.Btn_Symbols.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Symbols.TabIndex = 7
        Me.Btn_Symbols.Text = "Symbols"
        Me.Btn_Symbols.UseVisualStyleBackColor = True
        '
        'Btn_Spaces
        '
        Me.Btn_Spaces.Location = New System.Drawing.Point(16, 190)
        Me.Btn_Spaces.Name = "Btn_Spaces"
        Me.Btn_Spaces.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Spaces.TabIndex = 6
        Me.Btn_Spaces.Text = "Spaces"
        Me.Btn_Spaces.UseVisualStyleBackColor = True
        '
        'Btn_Inverse
        '
        Me.Btn_Inverse.Location = New System.Drawing.Point(16, 259)
        Me.Btn_Inverse.Name = "Btn_Inverse"
        Me.Btn_Inverse.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Inverse.TabIndex = 5
        Me.Btn_Inverse.Text = "Inverse"
        Me.Btn_Inverse.UseVisualStyleBackColor = True
        '
        'Btn_Numbers
        '
        Me.Btn_Numbers.Location = New System.Drawing.Point(16, 83)
        Me.Btn_Numbers.Name = "Btn_Numbers"
        Me.Btn_Numbers.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Numbers.TabIndex = 4
        Me.Btn_Numbers.Text = "1, 2, 3"
        Me.Btn_Numbers.UseVisualStyleBackColor = True
        '
        'Btn_Characters
        '
        Me.Btn_Characters.Location = New System.Drawing.Point(16, 49)
        Me.Btn_Characters.Name = "Btn_Characters"
        Me.Btn_Characters.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Characters.TabIndex = 3
        Me.Btn_Characters.Text = "a, b, c"
        Me.Btn_Characters.UseVisualStyleBackColor = True
        '
        'Btn_OK
        '
        Me.Btn_OK.Location = New System.Drawing.Point(505, 468)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(75, 25)
        Me.Btn_OK.TabIndex = 1
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(585, 468)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 25)
        Me.Btn_Cancel.TabIndex = 2
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(1, 468)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(75, 25)
        Me.Btn_Help.TabIndex = 9
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(82, 468)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 25)
        Me.Btn_QuickTip.TabIndex = 10
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Chk_Wrd22)
        Me.GroupBox1.Controls.Add(Me.Chk_Wrd19)
        Me.GroupBox1.Controls.Add(Me.Chk_Wrd21)
        Me.GroupBox1.Controls.Add(Me.Chk_Wrd18)
        Me.GroupBox1.Controls.Add(Me.Chk_Wrd20)
        Me.GroupBox1.Controls.Add(Me.Chk_Wrd17)
        Me.GroupBox1.Controls.Add(Me.Chk_Wrd16)
        Me.GroupBox1.Controls.Add(Me.Chk_Wrd15)
        Me.GroupBox1.Controls.Add(Me.Chk_Wrd14)
        Me.GroupBox1.Controls.Add(Me.Chk_Wrd13)
        Me.GroupBox1.Controls.Add(Me.Chk_Wrd2)
        Me.GroupBox1.Controls.Add(Me.Chk_Wrd12)
        Me.GroupBox1.Controls.Add(Me.Chk_Wrd11)
        Me.GroupBox1.Controls.Add(Me.Chk_Wrd10)
        Me.GroupBox1.Controls.Add(Me.Chk_Wrd9)
        Me.GroupBox1.Controls.Add(Me.Chk_Wrd8)
        Me.GroupBox1.Controls.Add(Me.Chk_Wrd7)
        Me.GroupBox1.Controls.Add(Me.Chk_Wrd6)
        Me.GroupBox1.Controls.Add(Me.Chk_Wrd5)
        Me.GroupBox1.Controls.Add(Me.Chk_Wrd4)
        Me.GroupBox1.Controls.Add(Me.Chk_Wrd3)
        Me.GroupBox1.Controls.Add(Me.Chk_Wrd1)
        Me.GroupBox1.Controls.Add(Me.Chk_ASCII_33)
        Me.GroupBox1.Controls.Add(Me.Chk_ASCII_32)
        Me.GroupBox1.Controls.Add(Me.Chk_ASCII_31)
        Me.GroupBox1.Controls.Add(Me.Chk_ASCII_30)
        Me.GroupBox1.Controls.Add(Me.Chk_ASCII_29)
        Me.GroupBox1.Controls.Add(Me.Chk_ASCII_28)
        Me.GroupBox1.Controls.Add(Me.Chk_ASCII_27)
        Me.GroupBox1.Controls.Add(Me.Chk_ASCII_26)
        Me.GroupBox1.Controls.Add(Me.Chk_ASCII_25)
        Me.GroupBox1.Controls.Add(Me.Chk_ASCII_24)
        Me.GroupBox1.Controls.Add(Me.Chk_ASCII_23)
        Me.GroupBox1.Controls.Add(Me.Chk_ASCII_22)
        Me.GroupBox1.Controls.Add(Me.Chk_ASCII_21)
        Me.GroupBox1.Controls.Add(Me.Chk_ASCII_20)
        Me.GroupBox1.Controls.Add(Me.Chk_ASCII_19)
        Me.GroupBox1.Controls.Add(Me.Chk_ASCII_18)
        Me.GroupBox1.Controls.Add(Me.Chk_ASCII_17)
        Me.GroupBox1.Controls.Add(Me.Chk_ASCII_16)
        Me.GroupBox1.Controls.Add(Me.Chk_ASCII_15)
        Me.GroupBox1.Controls.Add(Me.Chk_ASCII_14)
        Me.GroupBox1.Controls.Add(Me.Chk_ASCII_13)
        Me.GroupBox1.Controls.Add(Me.Chk_ASCII_12)
        Me.GroupBox1.Controls.Add(Me.Chk_ASCII_11)
        Me.GroupBox1.Controls.Add(Me.Chk_ASCII_10)
        Me.GroupBox1.Controls.Add(Me.Chk_ASCII_9)
        Me.GroupBox1.Controls.Add(Me.Chk_ASCII_8)
        Me.GroupBox1.Controls.Add(Me.Chk_ASCII_7)
        Me.GroupBox1.Controls.Add(Me.Chk_ASCII_6)
        Me.GroupBox1.Controls.Add(Me.Chk_ASCII_5)
        Me.GroupBox1.Controls.Add(Me.Chk_ASCII_4)
        Me.GroupBox1.Controls.Add(Me.Chk_ASCII_3)
        Me.GroupBox1.Controls.Add(Me.Chk_ASCII_2)
        Me.GroupBox1.Controls.Add(Me.Chk_ASCII_1)
        Me.GroupBox1.Location = New System.Drawing.Point(332, 7)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(220, 459)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Special Character(s)"
        '
        'Chk_Wrd22
        '
        Me.Chk_Wrd22.AutoSize = True
        Me.Chk_Wrd22.Location = New System.Drawing.Point(171, 284)
        Me.Chk_Wrd22.Name = "Chk_Wrd22"
        Me.Chk_Wrd22.Size = New System.Drawing.Size(40, 17)
        Me.Chk_Wrd22.TabIndex = 13
        Me.Chk_Wrd22.Text = "^w"
        Me.Chk_Wrd22.UseVisualStyleBackColor = True
        '
        'Chk_Wrd19
        '
        Me.Chk_Wrd19.AutoSize = True
        Me.Chk_Wrd19.Location = New System.Drawing.Point(171, 190)
        Me.Chk_Wrd19.Name = "Chk_Wrd19"
        Me.Chk_Wrd19.Size = New System.Drawing.Size(37, 17)
        Me.Chk_Wrd19.TabIndex = 62
        Me.Chk_Wrd19.Text = "^s"
        Me.Chk_Wrd19.UseVisualStyleBackColor = True
        '
        'Chk_Wrd21
        '
        Me.Chk_Wrd21.AutoSize = True
        Me.Chk_Wrd21.Location = New System.Drawing.Point(113, 372)
        Me.Chk_Wrd21.Name = "Chk_Wrd21"
        Me.Chk_Wrd21.Size = New System.Drawing.Size(38, 17)
        Me.Chk_Wrd21.TabIndex = 12
        Me.Chk_Wrd21.Text = "^b"
        Me.Chk_Wrd21.UseVisualStyleBackColor = True
        '
        'Chk_Wrd18
        '
        Me.Chk_Wrd18.AutoSize = True
        Me.Chk_Wrd18.Location = New System.Drawing.Point(113, 313)
        Me.Chk_Wrd18.Name = "Chk_Wrd18"
        Me.Chk_Wrd18.Size = New System.Drawing.Size(39, 17)
        Me.Chk_Wrd18.TabIndex = 61
        Me.Chk_Wrd18.Text = "^~"
        Me.Chk_Wrd18.UseVisualStyleBackColor = True
        '
        'Chk_Wrd20
        '
        Me.Chk_Wrd20.AutoSize = True
        Me.Chk_Wrd20.Location = New System.Drawing.Point(113, 342)
        Me.Chk_Wrd20.Name = "Chk_Wrd20"
        Me.Chk_Wrd20.Size = New System.Drawing.Size(35, 17)
        Me.Chk_Wrd20.TabIndex = 11
        Me.Chk_Wrd20.Text = "^-"
        Me.Chk_Wrd20.UseVisualStyleBackColor = True
        '
        'Chk_Wrd17
        '
        Me.Chk_Wrd17.AutoSize = True
        Me.Chk_Wrd17.Location = New System.Drawing.Point(171, 106)
        Me.Chk_Wrd17.Name = "Chk_Wrd17"
        Me.Chk_Wrd17.Size = New System.Drawing.Size(40, 17)
        Me.Chk_Wrd17.TabIndex = 60
        Me.Chk_Wrd17.Text = "^m"
        Me.Chk_Wrd17.UseVisualStyleBackColor = True
        '
        'Chk_Wrd16
        '
        Me.Chk_Wrd16.AutoSize = True
        Me.Chk_Wrd16.Location = New System.Drawing.Point(171, 79)
        Me.Chk_Wrd16.Name = "Chk_Wrd16"
        Me.Chk_Wrd16.Size = New System.Drawing.Size(34, 17)
        Me.Chk_Wrd16.TabIndex = 59
        Me.Chk_Wrd16.Text = "^l"
        Me.Chk_Wrd16.UseVisualStyleBackColor = True
        '
        'Chk_Wrd15
        '
        Me.Chk_Wrd15.AutoSize = True
        Me.Chk_Wrd15.Location = New System.Drawing.Point(171, 49)
        Me.Chk_Wrd15.Name = "Chk_Wrd15"
        Me.Chk_Wrd15.Size = New System.Drawing.Size(38, 17)
        Me.Chk_Wrd15.TabIndex = 58
        Me.Chk_Wrd15.Text = "^g"
        Me.Chk_Wrd15.UseVisualStyleBackColor = True
        '
        'Chk_Wrd14
        '
        Me.Chk_Wrd14.AutoSize = True
        Me.Chk_Wrd14.Location = New System.Drawing.Point(171, 19)
        Me.Chk_Wrd14.Name = "Chk_Wrd14"
        Me.Chk_Wrd14.Size = New System.Drawing.Size(35, 17)
        Me.Chk_Wrd14.TabIndex = 57
        Me.Chk_Wrd14.Text = "^f"
        Me.Chk_Wrd14.UseVisualStyleBackColor = True
        '
        'Chk_Wrd13
        '
        Me.Chk_Wrd13.AutoSize = True
        Me.Chk_Wrd13.Location = New System.Drawing.Point(113, 401)
        Me.Chk_Wrd13.Name = "Chk_Wrd13"
        Me.Chk_Wrd13.Size = New System.Drawing.Size(38, 17)
        Me.Chk_Wrd13.TabIndex = 56
        Me.Chk_Wrd13.Text = "^d"
        Me.Chk_Wrd13.UseVisualStyleBackColor = True
        '
        'Chk_Wrd2
        '
        Me.Chk_Wrd2.AutoSize = True
        Me.Chk_Wrd2.Location = New System.Drawing.Point(171, 224)
        Me.Chk_Wrd2.Name = "Chk_Wrd2"
        Me.Chk_Wrd2.Size = New System.Drawing.Size(35, 17)
        Me.Chk_Wrd2.TabIndex = 45
        Me.Chk_Wrd2.Text = "^t"
        Me.Chk_Wrd2.UseVisualStyleBackColor = True
        '
        'Chk_Wrd12
        '
        Me.Chk_Wrd12.AutoSize = True
        Me.Chk_Wrd12.Location = New System.Drawing.Point(113, 431)
        Me.Chk_Wrd12.Name = "Chk_Wrd12"
        Me.Chk_Wrd12.Size = New System.Drawing.Size(38, 17)
        Me.Chk_Wrd12.TabIndex = 55
        Me.Chk_Wrd12.Text = "^e"
        Me.Chk_Wrd12.UseVisualStyleBackColor = True
        '
        'Chk_Wrd11
        '
        Me.Chk_Wrd11.AutoSize = True
        Me.Chk_Wrd11.Location = New System.Drawing.Point(113, 283)
        Me.Chk_Wrd11.Name = "Chk_Wrd11"
        Me.Chk_Wrd11.Size = New System.Drawing.Size(38, 17)
        Me.Chk_Wrd11.TabIndex = 54
        Me.Chk_Wrd11.Text = "^="
        Me.Chk_Wrd11.UseVisualStyleBackColor = True
        '
        'Chk_Wrd10
        '
        Me.Chk_Wrd10.AutoSize = True
        Me.Chk_Wrd10.Location = New System.Drawing.Point(113, 253)
        Me.Chk_Wrd10.Name = "Chk_Wrd10"
        Me.Chk_Wrd10.Size = New System.Drawing.Size(38, 17)
        Me.Chk_Wrd10.TabIndex = 53
        Me.Chk_Wrd10.Text = "^+"
        Me.Chk_Wrd10.UseVisualStyleBackColor = True
        '
        'Chk_Wrd9
        '
        Me.Chk_Wrd9.AutoSize = True
        Me.Chk_Wrd9.Location = New System.Drawing.Point(171, 134)
        Me.Chk_Wrd9.Name = "Chk_Wrd9"
        Me.Chk_Wrd9.Size = New System.Drawing.Size(38, 17)
        Me.Chk_Wrd9.TabIndex = 52
        Me.Chk_Wrd9.Text = "^n"
        Me.Chk_Wrd9.UseVisualStyleBackColor = True
        '
        'Chk_Wrd8
        '
        Me.Chk_Wrd8.AutoSize = True
        Me.Chk_Wrd8.Location = New System.Drawing.Point(171, 254)
        Me.Chk_Wrd8.Name = "Chk_Wrd8"
        Me.Chk_Wrd8.Size = New System.Drawing.Size(38, 17)
        Me.Chk_Wrd8.TabIndex = 51
        Me.Chk_Wrd8.Text = "^v"
        Me.Chk_Wrd8.UseVisualStyleBackColor = True
        '
        'Chk_Wrd7
        '
        Me.Chk_Wrd7.AutoSize = True
        Me.Chk_Wrd7.Location = New System.Drawing.Point(113, 221)
        Me.Chk_Wrd7.Name = "Chk_Wrd7"
        Me.Chk_Wrd7.Size = New System.Drawing.Size(40, 17)
        Me.Chk_Wrd7.TabIndex = 50
        Me.Chk_Wrd7.Text = "^%"
        Me.Chk_Wrd7.UseVisualStyleBackColor = True
        '
        'Chk_Wrd6
        '
        Me.Chk_Wrd6.AutoSize = True
        Me.Chk_Wrd6.Location = New System.Drawing.Point(113, 191)
        Me.Chk_Wrd6.Name = "Chk_Wrd6"
        Me.Chk_Wrd6.Size = New System.Drawing.Size(38, 17)
        Me.Chk_Wrd6.TabIndex = 49
        Me.Chk_Wrd6.Text = "^^"
        Me.Chk_Wrd6.UseVisualStyleBackColor = True
        '
        'Chk_Wrd5
        '
        Me.Chk_Wrd5.AutoSize = True
        Me.Chk_Wrd5.Location = New System.Drawing.Point(113, 163)
        Me.Chk_Wrd5.Name = "Chk_Wrd5"
        Me.Chk_Wrd5.Size = New System.Drawing.Size(38, 17)
        Me.Chk_Wrd5.TabIndex = 48
        Me.Chk_Wrd5.Text = "^$"
        Me.Chk_Wrd5.UseVisualStyleBackColor = True
        '
        'Chk_Wrd4
        '
        Me.Chk_Wrd4.AutoSize = True
        Me.Chk_Wrd4.Location = New System.Drawing.Point(113, 135)
        Me.Chk_Wrd4.Name = "Chk_Wrd4"
        Me.Chk_Wrd4.Size = New System.Drawing.Size(39, 17)
        Me.Chk_Wrd4.TabIndex = 47
        Me.Chk_Wrd4.Text = "^#"
        Me.Chk_Wrd4.UseVisualStyleBackColor = True
        '
        'Chk_Wrd3
        '
        Me.Chk_Wrd3.AutoSize = True
        Me.Chk_Wrd3.Location = New System.Drawing.Point(113, 108)
        Me.Chk_Wrd3.Name = "Chk_Wrd3"
        Me.Chk_Wrd3.Size = New System.Drawing.Size(38, 17)
        Me.Chk_Wrd3.TabIndex = 46
        Me.Chk_Wrd3.Text = "^?"
        Me.Chk_Wrd3.UseVisualStyleBackColor = True
        '
        'Chk_Wrd1
        '
        Me.Chk_Wrd1.AutoSize = True
        Me.Chk_Wrd1.Location = New System.Drawing.Point(171, 161)
        Me.Chk_Wrd1.Name = "Chk_Wrd1"
        Me.Chk_Wrd1.Size = New System.Drawing.Size(38, 17)
        Me.Chk_Wrd1.TabIndex = 44
        Me.Chk_Wrd1.Text = "^p"
        Me.Chk_Wrd1.UseVisualStyleBackColor = True
        '
        'Chk_ASCII_33
        '
        Me.Chk_ASCII_33.AutoSize = True
        Me.Chk_ASCII_33.Location = New System.Drawing.Point(113, 77)
        Me.Chk_ASCII_33.Margin = New System.Windows.Forms.Padding(2)
        Me.Chk_ASCII_33.Name = "Chk_ASCII_33"
        Me.Chk_ASCII_33.Size = New System.Drawing.Size(38, 17)
        Me.Chk_ASCII_33.TabIndex = 43
        Me.Chk_ASCII_33.Text = "^?"
        Me.Chk_ASCII_33.UseVisualStyleBackColor = True
        '
        'Chk_ASCII_32
        '
        Me.Chk_ASCII_32.AutoSize = True
        Me.Chk_ASCII_32.Location = New System.Drawing.Point(113, 48)
        Me.Chk_ASCII_32.Margin = New System.Windows.Forms.Padding(2)
        Me.Chk_ASCII_32.Name = "Chk_ASCII_32"
        Me.Chk_ASCII_32.Size = New System.Drawing.Size(38, 17)
        Me.Chk_ASCII_32.TabIndex = 42
        Me.Chk_ASCII_32.Text = "^_"
        Me.Chk_ASCII_32.UseVisualStyleBackColor = True
        '
        'Chk_ASCII_31
        '
        Me.Chk_ASCII_31.AutoSize = True
        Me.Chk_ASCII_31.Location = New System.Drawing.Point(113, 19)
        Me.Chk_ASCII_31.Margin = New System.Windows.Forms.Padding(2)
        Me.Chk_ASCII_31.Name = "Chk_ASCII_31"
        Me.Chk_ASCII_31.Size = New System.Drawing.Size(50, 17)
        Me.Chk_ASCII_31.TabIndex = 41
        Me.Chk_ASCII_31.Text = "^^[k]"
        Me.Chk_ASCII_31.UseVisualStyleBackColor = True
        '
        'Chk_ASCII_30
        '
        Me.Chk_ASCII_30.AutoSize = True
        Me.Chk_ASCII_30.Location = New System.Drawing.Point(61, 430)
        Me.Chk_ASCII_30.Margin = New System.Windows.Forms.Padding(2)
        Me.Chk_ASCII_30.Name = "Chk_ASCII_30"
        Me.Chk_ASCII_30.Size = New System.Drawing.Size(35, 17)
        Me.Chk_ASCII_30.TabIndex = 40
        Me.Chk_ASCII_30.Text = "^]"
        Me.Chk_ASCII_30.UseVisualStyleBackColor = True
        '
        'Chk_ASCII_29
        '
        Me.Chk_ASCII_29.AutoSize = True
        Me.Chk_ASCII_29.Location = New System.Drawing.Point(61, 401)
        Me.Chk_ASCII_29.Margin = New System.Windows.Forms.Padding(2)
        Me.Chk_ASCII_29.Name = "Chk_ASCII_29"
        Me.Chk_ASCII_29.Size = New System.Drawing.Size(37, 17)
        Me.Chk_ASCII_29.TabIndex = 39
        Me.Chk_ASCII_29.Text = "^\"
        Me.Chk_ASCII_29.UseVisualStyleBackColor = True
        '
        'Chk_ASCII_28
        '
        Me.Chk_ASCII_28.AutoSize = True
        Me.Chk_ASCII_28.Location = New System.Drawing.Point(61, 372)
        Me.Chk_ASCII_28.Margin = New System.Windows.Forms.Padding(2)
        Me.Chk_ASCII_28.Name = "Chk_ASCII_28"
        Me.Chk_ASCII_28.Size = New System.Drawing.Size(35, 17)
        Me.Chk_ASCII_28.TabIndex = 38
        Me.Chk_ASCII_28.Text = "^["
        Me.Chk_ASCII_28.UseVisualStyleBackColor = True
        '
        'Chk_ASCII_27
        '
        Me.Chk_ASCII_27.AutoSize = True
        Me.Chk_ASCII_27.Location = New System.Drawing.Point(61, 343)
        Me.Chk_ASCII_27.Name = "Chk_ASCII_27"
        Me.Chk_ASCII_27.Size = New System.Drawing.Size(39, 17)
        Me.Chk_ASCII_27.TabIndex = 37
        Me.Chk_ASCII_27.Text = "^Z"
        Me.Chk_ASCII_27.UseVisualStyleBackColor = True
        '
        'Chk_ASCII_26
        '
        Me.Chk_ASCII_26.AutoSize = True
        Me.Chk_ASCII_26.Location = New System.Drawing.Point(61, 313)
        Me.Chk_ASCII_26.Name = "Chk_ASCII_26"
        Me.Chk_ASCII_26.Size = New System.Drawing.Size(39, 17)
        Me.Chk_ASCII_26.TabIndex = 36
        Me.Chk_ASCII_26.Text = "^Y"
        Me.Chk_ASCII_26.UseVisualStyleBackColor = True
        '
        'Chk_ASCII_25
        '
        Me.Chk_ASCII_25.AutoSize = True
        Me.Chk_ASCII_25.Location = New System.Drawing.Point(61, 283)
        Me.Chk_ASCII_25.Name = "Chk_ASCII_25"
        Me.Chk_ASCII_25.Size = New System.Drawing.Size(39, 17)
        Me.Chk_ASCII_25.TabIndex = 35
        Me.Chk_ASCII_25.Text = "^X"
        Me.Chk_ASCII_25.UseVisualStyleBackColor = True
        '
        'Chk_ASCII_24
        '
        Me.Chk_ASCII_24.AutoSize = True
        Me.Chk_ASCII_24.Location = New System.Drawing.Point(61, 251)
        Me.Chk_ASCII_24.Name = "Chk_ASCII_24"
        Me.Chk_ASCII_24.Size = New System.Drawing.Size(43, 17)
        Me.Chk_ASCII_24.TabIndex = 34
        Me.Chk_ASCII_24.Text = "^W"
        Me.Chk_ASCII_24.UseVisualStyleBackColor = True
        '
        'Chk_ASCII_23
        '
        Me.Chk_ASCII_23.AutoSize = True
        Me.Chk_ASCII_23.Location = New System.Drawing.Point(61, 222)
        Me.Chk_ASCII_23.Name = "Chk_ASCII_23"
        Me.Chk_ASCII_23.Size = New System.Drawing.Size(39, 17)
        Me.Chk_ASCII_23.TabIndex = 33
        Me.Chk_ASCII_23.Text = "^V"
        Me.Chk_ASCII_23.UseVisualStyleBackColor = True
        '
        'Chk_ASCII_22
        '
        Me.Chk_ASCII_22.AutoSize = True
        Me.Chk_ASCII_22.Location = New System.Drawing.Point(61, 194)
        Me.Chk_ASCII_22.Name = "Chk_ASCII_22"
        Me.Chk_ASCII_22.Size = New System.Drawing.Size(40, 17)
        Me.Chk_ASCII_22.TabIndex = 32
        Me.Chk_ASCII_22.Text = "^U"
        Me.Chk_ASCII_22.UseVisualStyleBackColor = True
        '
        'Chk_ASCII_21
        '
        Me.Chk_ASCII_21.AutoSize = True
        Me.Chk_ASCII_21.Location = New System.Drawing.Point(61, 165)
        Me.Chk_ASCII_21.Name = "Chk_ASCII_21"
        Me.Chk_ASCII_21.Size = New System.Drawing.Size(39, 17)
        Me.Chk_ASCII_21.TabIndex = 31
        Me.Chk_ASCII_21.Text = "^T"
        Me.Chk_ASCII_21.UseVisualStyleBackColor = True
        '
        'Chk_ASCII_20
        '
        Me.Chk_ASCII_20.AutoSize = True
        Me.Chk_ASCII_20.Location = New System.Drawing.Point(61, 138)
        Me.Chk_ASCII_20.Name = "Chk_ASCII_20"
        Me.Chk_ASCII_20.Size = New System.Drawing.Size(39, 17)
        Me.Chk_ASCII_20.TabIndex = 30
        Me.Chk_ASCII_20.Text = "^S"
        Me.Chk_ASCII_20.UseVisualStyleBackColor = True
        '
        'Chk_ASCII_19
        '
        Me.Chk_ASCII_19.AutoSize = True
        Me.Chk_ASCII_19.Location = New System.Drawing.Point(61, 107)
        Me.Chk_ASCII_19.Name = "Chk_ASCII_19"
        Me.Chk_ASCII_19.Size = New System.Drawing.Size(40, 17)
        Me.Chk_ASCII_19.TabIndex = 29
        Me.Chk_ASCII_19.Text = "^R"
        Me.Chk_ASCII_19.UseVisualStyleBackColor = True
        '
        'Chk_ASCII_18
        '
        Me.Chk_ASCII_18.AutoSize = True
        Me.Chk_ASCII_18.Location = New System.Drawing.Point(61, 78)
        Me.Chk_ASCII_18.Name = "Chk_ASCII_18"
        Me.Chk_ASCII_18.Size = New System.Drawing.Size(40, 17)
        Me.Chk_ASCII_18.TabIndex = 28
        Me.Chk_ASCII_18.Text = "^Q"
        Me.Chk_ASCII_18.UseVisualStyleBackColor = True
        '
        'Chk_ASCII_17
        '
        Me.Chk_ASCII_17.AutoSize = True
        Me.Chk_ASCII_17.Location = New System.Drawing.Point(61, 48)
        Me.Chk_ASCII_17.Name = "Chk_ASCII_17"
        Me.Chk_ASCII_17.Size = New System.Drawing.Size(39, 17)
        Me.Chk_ASCII_17.TabIndex = 27
        Me.Chk_ASCII_17.Text = "^P"
        Me.Chk_ASCII_17.UseVisualStyleBackColor = True
        '
        'Chk_ASCII_16
        '
        Me.Chk_ASCII_16.AutoSize = True
        Me.Chk_ASCII_16.Location = New System.Drawing.Point(61, 19)
        Me.Chk_ASCII_16.Name = "Chk_ASCII_16"
        Me.Chk_ASCII_16.Size = New System.Drawing.Size(40, 17)
        Me.Chk_ASCII_16.TabIndex = 26
        Me.Chk_ASCII_16.Text = "^O"
        Me.Chk_ASCII_16.UseVisualStyleBackColor = True
        '
        'Chk_ASCII_15
        '
        Me.Chk_ASCII_15.AutoSize = True
        Me.Chk_ASCII_15.Location = New System.Drawing.Point(6, 430)
        Me.Chk_ASCII_15.Name = "Chk_ASCII_15"
        Me.Chk_ASCII_15.Size = New System.Drawing.Size(40, 17)
        Me.Chk_ASCII_15.TabIndex = 24
        Me.Chk_ASCII_15.Text = "^N"
        Me.Chk_ASCII_15.UseVisualStyleBackColor = True
        '
        'Chk_ASCII_14
        '
        Me.Chk_ASCII_14.AutoSize = True
        Me.Chk_ASCII_14.Location = New System.Drawing.Point(6, 401)
        Me.Chk_ASCII_14.Name = "Chk_ASCII_14"
        Me.Chk_ASCII_14.Size = New System.Drawing.Size(41, 17)
        Me.Chk_ASCII_14.TabIndex = 23
        Me.Chk_ASCII_14.Text = "^M"
        Me.Chk_ASCII_14.UseVisualStyleBackColor = True
        '
        'Chk_ASCII_13
        '
        Me.Chk_ASCII_13.AutoSize = True
        Me.Chk_ASCII_13.Location = New System.Drawing.Point(6, 373)
        Me.Chk_ASCII_13.Name = "Chk_ASCII_13"
        Me.Chk_ASCII_13.Size = New System.Drawing.Size(38, 17)
        Me.Chk_ASCII_13.TabIndex = 22
        Me.Chk_ASCII_13.Text = "^L"
        Me.Chk_ASCII_13.UseVisualStyleBackColor = True
        '
        'Chk_ASCII_12
        '
        Me.Chk_ASCII_12.AutoSize = True
        Me.Chk_ASCII_12.Location = New System.Drawing.Point(6, 343)
        Me.Chk_ASCII_12.Name = "Chk_ASCII_12"
        Me.Chk_ASCII_12.Size = New System.Drawing.Size(39, 17)
        Me.Chk_ASCII_12.TabIndex = 21
        Me.Chk_ASCII_12.Text = "^K"
        Me.Chk_ASCII_12.UseVisualStyleBackColor = True
        '
        'Chk_ASCII_11
        '
        Me.Chk_ASCII_11.AutoSize = True
        Me.Chk_ASCII_11.Location = New System.Drawing.Point(6, 313)
        Me.Chk_ASCII_11.Name = "Chk_ASCII_11"
        Me.Chk_ASCII_11.Size = New System.Drawing.Size(37, 17)
        Me.Chk_ASCII_11.TabIndex = 20
        Me.Chk_ASCII_11.Text = "^J"
        Me.Chk_ASCII_11.UseVisualStyleBackColor = True
        '
        'Chk_ASCII_10
        '
        Me.Chk_ASCII_10.AutoSize = True
        Me.Chk_ASCII_10.Location = New System.Drawing.Point(6, 280)
        Me.Chk_ASCII_10.Name = "Chk_ASCII_10"
        Me.Chk_ASCII_10.Size = New System.Drawing.Size(35, 17)
        Me.Chk_ASCII_10.TabIndex = 19
        Me.Chk_ASCII_10.Text = "^I"
        Me.Chk_ASCII_10.UseVisualStyleBackColor = True
        '
        'Chk_ASCII_9
        '
        Me.Chk_ASCII_9.AutoSize = True
        Me.Chk_ASCII_9.Location = New System.Drawing.Point(6, 252)
        Me.Chk_ASCII_9.Name = "Chk_ASCII_9"
        Me.Chk_ASCII_9.Size = New System.Drawing.Size(40, 17)
        Me.Chk_ASCII_9.TabIndex = 18
        Me.Chk_ASCII_9.Text = "^H"
        Me.Chk_ASCII_9.UseVisualStyleBackColor = True
        '
        'Chk_ASCII_8
        '
        Me.Chk_ASCII_8.AutoSize = True
        Me.Chk_ASCII_8.Location = New System.Drawing.Point(6, 224)
        Me.Chk_ASCII_8.Name = "Chk_ASCII_8"
        Me.Chk_ASCII_8.Size = New System.Drawing.Size(40, 17)
        Me.Chk_ASCII_8.TabIndex = 17
        Me.Chk_ASCII_8.Text = "^G"
        Me.Chk_ASCII_8.UseVisualStyleBackColor = True
        '
        'Chk_ASCII_7
        '
        Me.Chk_ASCII_7.AutoSize = True
        Me.Chk_ASCII_7.Location = New System.Drawing.Point(6, 195)
        Me.Chk_ASCII_7.Name = "Chk_ASCII_7"
        Me.Chk_ASCII_7.Size = New System.Drawing.Size(38, 17)
        Me.Chk_ASCII_7.TabIndex = 16
        Me.Chk_ASCII_7.Text = "^F"
        Me.Chk_ASCII_7.UseVisualStyleBackColor = True
        '
        'Chk_ASCII_6
        '
        Me.Chk_ASCII_6.AutoSize = True
        Me.Chk_ASCII_6.Location = New System.Drawing.Point(6, 167)
        Me.Chk_ASCII_6.Name = "Chk_ASCII_6"
        Me.Chk_ASCII_6.Size = New System.Drawing.Size(39, 17)
        Me.Chk_ASCII_6.TabIndex = 15
        Me.Chk_ASCII_6.Text = "^E"
        Me.Chk_ASCII_6.UseVisualStyleBackColor = True
        '
        'Chk_ASCII_5
        '
        Me.Chk_ASCII_5.AutoSize = True
        Me.Chk_ASCII_5.Location = New System.Drawing.Point(6, 137)
        Me.Chk_ASCII_5.Name = "Chk_ASCII_5"
        Me.Chk_ASCII_5.Size = New System.Drawing.Size(40, 17)
        Me.Chk_ASCII_5.TabIndex = 14
        Me.Chk_ASCII_5.Text = "^D"
        Me.Chk_ASCII_5.UseVisualStyleBackColor = True
        '
        'Chk_ASCII_4
        '
        Me.Chk_ASCII_4.AutoSize = True
        Me.Chk_ASCII_4.Location = New System.Drawing.Point(6, 108)
        Me.Chk_ASCII_4.Name = "Chk_ASCII_4"
        Me.Chk_ASCII_4.Size = New System.Drawing.Size(39, 17)
        Me.Chk_ASCII_4.TabIndex = 13
        Me.Chk_ASCII_4.Text = "^C"
        Me.Chk_ASCII_4.UseVisualStyleBackColor = True
        '
        'Chk_ASCII_3
        '
        Me.Chk_ASCII_3.AutoSize = True
        Me.Chk_ASCII_3.Location = New System.Drawing.Point(6, 78)
        Me.Chk_ASCII_3.Name = "Chk_ASCII_3"
        Me.Chk_ASCII_3.Size = New System.Drawing.Size(39, 17)
        Me.Chk_ASCII_3.TabIndex = 12
        Me.Chk_ASCII_3.Text = "^B"
        Me.Chk_ASCII_3.UseVisualStyleBackColor = True
        '
        'Chk_ASCII_2
        '
        Me.Chk_ASCII_2.AutoSize = True
        Me.Chk_ASCII_2.Location = New System.Drawing.Point(6, 48)
        Me.Chk_ASCII_2.Margin = New System.Windows.Forms.Padding(2)
        Me.Chk_ASCII_2.Name = "Chk_ASCII_2"
        Me.Chk_ASCII_2.Size = New System.Drawing.Size(39, 17)
        Me.Chk_ASCII_2.TabIndex = 1
        Me.Chk_ASCII_2.Text = "^A"
        Me.Chk_ASCII_2.UseVisualStyleBackColor = True
        '
        'Chk_ASCII_1
        '
        Me.Chk_ASCII_1.AutoSize = True
        Me.Chk_ASCII_1.Location = New System.Drawing.Point(6, 19)
        Me.Chk_ASCII_1.Margin = New System.Windows.Forms.Padding(2)
        Me.Chk_ASCII_1.Name = "Chk_ASCII_1"
        Me.Chk_ASCII_1.Size = New System.Drawing.Size(43, 17)
        Me.Chk_ASCII_1.TabIndex = 0
        Me.Chk_ASCII_1.Text = "^@"
        Me.Chk_ASCII_1.UseVisualStyleBackColor = True
        '
        'frm_RemoveSpecifiedCharacters
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(664, 496)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.Grp_Selection)
        Me.Controls.Add(Me.Grp_Characters)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_RemoveSpecifiedCharacters"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Remove Specific/Special Character(s)"
        Me.Grp_Characters.ResumeLayout(False)
        Me.Grp_Characters.PerformLayout()
        Me.Grp_Selection.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
