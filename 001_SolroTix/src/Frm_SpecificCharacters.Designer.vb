<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_SpecificCharacters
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_SpecificCharacters))
        Me.Chk_S34 = New System.Windows.Forms.CheckBox()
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
        Me.Chk_S21 = New System.Windows.Forms.CheckBox()
        Me.Chk_S20 = New System.Windows.Forms.CheckBox()
        Me.Chk_S19 = New System.Windows.Forms.CheckBox()
        Me.Chk_S22 = New System.Windows.Forms.CheckBox()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Chk_S18 = New System.Windows.Forms.CheckBox()
        Me.Chk_S17 = New System.Windows.Forms.CheckBox()
        Me.Chk_S16 = New System.Windows.Forms.CheckBox()
        Me.Chk_S15 = New System.Windows.Forms.CheckBox()
        Me.Chk_S14 = New System.Windows.Forms.CheckBox()
        Me.Chk_S12 = New System.Windows.Forms.CheckBox()
        Me.Chk_S11 = New System.Windows.Forms.CheckBox()
        Me.Chk_S10 = New System.Windows.Forms.CheckBox()
        Me.Chk_S9 = New System.Windows.Forms.CheckBox()
        Me.Chk_S8 = New System.Windows.Forms.CheckBox()
        Me.Chk_S7 = New System.Windows.Forms.CheckBox()
        Me.Chk_S6 = New System.Windows.Forms.CheckBox()
        Me.Chk_S13 = New System.Windows.Forms.CheckBox()
        Me.Chk_S5 = New System.Windows.Forms.CheckBox()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Chk_S4 = New System.Windows.Forms.CheckBox()
        Me.Chk_S3 = New System.Windows.Forms.CheckBox()
        Me.Chk_S2 = New System.Windows.Forms.CheckBox()
        Me.Chk_S1 = New System.Windows.Forms.CheckBox()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Grp_Characters = New System.Windows.Forms.GroupBox()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Txt_Others = New System.Windows.Forms.TextBox()
        Me.Chk_Others = New System.Windows.Forms.CheckBox()
        Me.Grp_Characters.SuspendLayout()
        Me.SuspendLayout()
        '
        'Chk_S34
        '
        Me.Chk_S34.AutoSize = True
        Me.Chk_S34.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chk_S34.Location = New System.Drawing.Point(101, 240)
        Me.Chk_S34.Name = "Chk_S34"
        Me.Chk_S34.Size = New System.Drawing.Size(32, 22)
        Me.Chk_S34.TabIndex = 97
        Me.Chk_S34.Text = """"
        Me.Chk_S34.UseVisualStyleBackColor = True
        '
        'Chk_Space
        '
        Me.Chk_Space.AutoSize = True
        Me.Chk_Space.Location = New System.Drawing.Point(168, 244)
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
        Me.Chk_S33.Location = New System.Drawing.Point(246, 183)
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
        Me.Chk_S32.Location = New System.Drawing.Point(245, 155)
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
        Me.Chk_S31.Location = New System.Drawing.Point(31, 240)
        Me.Chk_S31.Name = "Chk_S31"
        Me.Chk_S31.Size = New System.Drawing.Size(31, 22)
        Me.Chk_S31.TabIndex = 93
        Me.Chk_S31.Text = "\"
        Me.Chk_S31.UseVisualStyleBackColor = True
        '
        'Chk_S30
        '
        Me.Chk_S30.AutoSize = True
        Me.Chk_S30.Location = New System.Drawing.Point(245, 133)
        Me.Chk_S30.Name = "Chk_S30"
        Me.Chk_S30.Size = New System.Drawing.Size(32, 17)
        Me.Chk_S30.TabIndex = 92
        Me.Chk_S30.Text = "£"
        Me.Chk_S30.UseVisualStyleBackColor = True
        '
        'Chk_S29
        '
        Me.Chk_S29.AutoSize = True
        Me.Chk_S29.Location = New System.Drawing.Point(245, 106)
        Me.Chk_S29.Name = "Chk_S29"
        Me.Chk_S29.Size = New System.Drawing.Size(33, 17)
        Me.Chk_S29.TabIndex = 91
        Me.Chk_S29.Text = "σ"
        Me.Chk_S29.UseVisualStyleBackColor = True
        '
        'Chk_S28
        '
        Me.Chk_S28.AutoSize = True
        Me.Chk_S28.Location = New System.Drawing.Point(245, 79)
        Me.Chk_S28.Name = "Chk_S28"
        Me.Chk_S28.Size = New System.Drawing.Size(36, 17)
        Me.Chk_S28.TabIndex = 90
        Me.Chk_S28.Text = "Φ"
        Me.Chk_S28.UseVisualStyleBackColor = True
        '
        'Chk_S27
        '
        Me.Chk_S27.AutoSize = True
        Me.Chk_S27.Location = New System.Drawing.Point(245, 51)
        Me.Chk_S27.Name = "Chk_S27"
        Me.Chk_S27.Size = New System.Drawing.Size(33, 17)
        Me.Chk_S27.TabIndex = 89
        Me.Chk_S27.Text = "Π"
        Me.Chk_S27.UseVisualStyleBackColor = True
        '
        'Chk_S26
        '
        Me.Chk_S26.AutoSize = True
        Me.Chk_S26.Location = New System.Drawing.Point(245, 25)
        Me.Chk_S26.Name = "Chk_S26"
        Me.Chk_S26.Size = New System.Drawing.Size(35, 17)
        Me.Chk_S26.TabIndex = 88
        Me.Chk_S26.Text = "Ω"
        Me.Chk_S26.UseVisualStyleBackColor = True
        '
        'Chk_S25
        '
        Me.Chk_S25.AutoSize = True
        Me.Chk_S25.Location = New System.Drawing.Point(168, 217)
        Me.Chk_S25.Name = "Chk_S25"
        Me.Chk_S25.Size = New System.Drawing.Size(34, 17)
        Me.Chk_S25.TabIndex = 87
        Me.Chk_S25.Text = "Ψ"
        Me.Chk_S25.UseVisualStyleBackColor = True
        '
        'Chk_S24
        '
        Me.Chk_S24.AutoSize = True
        Me.Chk_S24.Location = New System.Drawing.Point(168, 191)
        Me.Chk_S24.Name = "Chk_S24"
        Me.Chk_S24.Size = New System.Drawing.Size(32, 17)
        Me.Chk_S24.TabIndex = 86
        Me.Chk_S24.Text = "µ"
        Me.Chk_S24.UseVisualStyleBackColor = True
        '
        'Chk_S23
        '
        Me.Chk_S23.AutoSize = True
        Me.Chk_S23.Location = New System.Drawing.Point(168, 159)
        Me.Chk_S23.Name = "Chk_S23"
        Me.Chk_S23.Size = New System.Drawing.Size(32, 17)
        Me.Chk_S23.TabIndex = 85
        Me.Chk_S23.Text = "¶"
        Me.Chk_S23.UseVisualStyleBackColor = True
        '
        'Chk_S21
        '
        Me.Chk_S21.AutoSize = True
        Me.Chk_S21.Location = New System.Drawing.Point(246, 217)
        Me.Chk_S21.Name = "Chk_S21"
        Me.Chk_S21.Size = New System.Drawing.Size(32, 17)
        Me.Chk_S21.TabIndex = 83
        Me.Chk_S21.Text = "¤"
        Me.Chk_S21.UseVisualStyleBackColor = True
        '
        'Chk_S20
        '
        Me.Chk_S20.AutoSize = True
        Me.Chk_S20.Location = New System.Drawing.Point(168, 106)
        Me.Chk_S20.Name = "Chk_S20"
        Me.Chk_S20.Size = New System.Drawing.Size(37, 17)
        Me.Chk_S20.TabIndex = 82
        Me.Chk_S20.Text = "Ø "
        Me.Chk_S20.UseVisualStyleBackColor = True
        '
        'Chk_S19
        '
        Me.Chk_S19.AutoSize = True
        Me.Chk_S19.Location = New System.Drawing.Point(168, 79)
        Me.Chk_S19.Name = "Chk_S19"
        Me.Chk_S19.Size = New System.Drawing.Size(37, 17)
        Me.Chk_S19.TabIndex = 81
        Me.Chk_S19.Text = "Ɵ "
        Me.Chk_S19.UseVisualStyleBackColor = True
        '
        'Chk_S22
        '
        Me.Chk_S22.AutoSize = True
        Me.Chk_S22.Location = New System.Drawing.Point(168, 132)
        Me.Chk_S22.Name = "Chk_S22"
        Me.Chk_S22.Size = New System.Drawing.Size(32, 17)
        Me.Chk_S22.TabIndex = 84
        Me.Chk_S22.Text = "¥"
        Me.Chk_S22.UseVisualStyleBackColor = True
        '
        'Btn_OK
        '
        Me.Btn_OK.Location = New System.Drawing.Point(177, 315)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(75, 23)
        Me.Btn_OK.TabIndex = 11
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'Chk_S18
        '
        Me.Chk_S18.AutoSize = True
        Me.Chk_S18.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chk_S18.Location = New System.Drawing.Point(168, 47)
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
        Me.Chk_S17.Location = New System.Drawing.Point(168, 21)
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
        Me.Chk_S16.Location = New System.Drawing.Point(101, 213)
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
        Me.Chk_S15.Location = New System.Drawing.Point(101, 187)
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
        Me.Chk_S14.Location = New System.Drawing.Point(101, 155)
        Me.Chk_S14.Name = "Chk_S14"
        Me.Chk_S14.Size = New System.Drawing.Size(31, 22)
        Me.Chk_S14.TabIndex = 75
        Me.Chk_S14.Text = ";"
        Me.Chk_S14.UseVisualStyleBackColor = True
        '
        'Chk_S12
        '
        Me.Chk_S12.AutoSize = True
        Me.Chk_S12.Location = New System.Drawing.Point(101, 106)
        Me.Chk_S12.Name = "Chk_S12"
        Me.Chk_S12.Size = New System.Drawing.Size(32, 17)
        Me.Chk_S12.TabIndex = 73
        Me.Chk_S12.Text = ">"
        Me.Chk_S12.UseVisualStyleBackColor = True
        '
        'Chk_S11
        '
        Me.Chk_S11.AutoSize = True
        Me.Chk_S11.Location = New System.Drawing.Point(101, 79)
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
        Me.Chk_S10.Location = New System.Drawing.Point(101, 47)
        Me.Chk_S10.Name = "Chk_S10"
        Me.Chk_S10.Size = New System.Drawing.Size(32, 22)
        Me.Chk_S10.TabIndex = 71
        Me.Chk_S10.Text = "-"
        Me.Chk_S10.UseVisualStyleBackColor = True
        '
        'Chk_S9
        '
        Me.Chk_S9.AutoSize = True
        Me.Chk_S9.Location = New System.Drawing.Point(101, 25)
        Me.Chk_S9.Name = "Chk_S9"
        Me.Chk_S9.Size = New System.Drawing.Size(29, 17)
        Me.Chk_S9.TabIndex = 70
        Me.Chk_S9.Text = ")"
        Me.Chk_S9.UseVisualStyleBackColor = True
        '
        'Chk_S8
        '
        Me.Chk_S8.AutoSize = True
        Me.Chk_S8.Location = New System.Drawing.Point(31, 217)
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
        Me.Chk_S7.Location = New System.Drawing.Point(31, 187)
        Me.Chk_S7.Name = "Chk_S7"
        Me.Chk_S7.Size = New System.Drawing.Size(33, 22)
        Me.Chk_S7.TabIndex = 68
        Me.Chk_S7.Text = "*"
        Me.Chk_S7.UseVisualStyleBackColor = True
        '
        'Chk_S6
        '
        Me.Chk_S6.AutoSize = True
        Me.Chk_S6.Location = New System.Drawing.Point(31, 160)
        Me.Chk_S6.Name = "Chk_S6"
        Me.Chk_S6.Size = New System.Drawing.Size(32, 17)
        Me.Chk_S6.TabIndex = 67
        Me.Chk_S6.Text = "^"
        Me.Chk_S6.UseVisualStyleBackColor = True
        '
        'Chk_S13
        '
        Me.Chk_S13.AutoSize = True
        Me.Chk_S13.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chk_S13.Location = New System.Drawing.Point(101, 128)
        Me.Chk_S13.Name = "Chk_S13"
        Me.Chk_S13.Size = New System.Drawing.Size(31, 22)
        Me.Chk_S13.TabIndex = 74
        Me.Chk_S13.Text = ":"
        Me.Chk_S13.UseVisualStyleBackColor = True
        '
        'Chk_S5
        '
        Me.Chk_S5.AutoSize = True
        Me.Chk_S5.Location = New System.Drawing.Point(31, 133)
        Me.Chk_S5.Name = "Chk_S5"
        Me.Chk_S5.Size = New System.Drawing.Size(34, 17)
        Me.Chk_S5.TabIndex = 66
        Me.Chk_S5.Text = "%"
        Me.Chk_S5.UseVisualStyleBackColor = True
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(3, 315)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Help.TabIndex = 14
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Chk_S4
        '
        Me.Chk_S4.AutoSize = True
        Me.Chk_S4.Location = New System.Drawing.Point(31, 106)
        Me.Chk_S4.Name = "Chk_S4"
        Me.Chk_S4.Size = New System.Drawing.Size(32, 17)
        Me.Chk_S4.TabIndex = 65
        Me.Chk_S4.Text = "$"
        Me.Chk_S4.UseVisualStyleBackColor = True
        '
        'Chk_S3
        '
        Me.Chk_S3.AutoSize = True
        Me.Chk_S3.Location = New System.Drawing.Point(31, 79)
        Me.Chk_S3.Name = "Chk_S3"
        Me.Chk_S3.Size = New System.Drawing.Size(33, 17)
        Me.Chk_S3.TabIndex = 64
        Me.Chk_S3.Text = "#"
        Me.Chk_S3.UseVisualStyleBackColor = True
        '
        'Chk_S2
        '
        Me.Chk_S2.AutoSize = True
        Me.Chk_S2.Location = New System.Drawing.Point(31, 52)
        Me.Chk_S2.Name = "Chk_S2"
        Me.Chk_S2.Size = New System.Drawing.Size(37, 17)
        Me.Chk_S2.TabIndex = 63
        Me.Chk_S2.Text = "@"
        Me.Chk_S2.UseVisualStyleBackColor = True
        '
        'Chk_S1
        '
        Me.Chk_S1.AutoSize = True
        Me.Chk_S1.Location = New System.Drawing.Point(31, 25)
        Me.Chk_S1.Name = "Chk_S1"
        Me.Chk_S1.Size = New System.Drawing.Size(29, 17)
        Me.Chk_S1.TabIndex = 62
        Me.Chk_S1.Text = "!"
        Me.Chk_S1.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(255, 315)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Cancel.TabIndex = 13
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Grp_Characters
        '
        Me.Grp_Characters.Controls.Add(Me.Chk_SelectAll)
        Me.Grp_Characters.Controls.Add(Me.Txt_Others)
        Me.Grp_Characters.Controls.Add(Me.Chk_Others)
        Me.Grp_Characters.Controls.Add(Me.Chk_S34)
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
        Me.Grp_Characters.Location = New System.Drawing.Point(3, 5)
        Me.Grp_Characters.Name = "Grp_Characters"
        Me.Grp_Characters.Size = New System.Drawing.Size(327, 306)
        Me.Grp_Characters.TabIndex = 10
        Me.Grp_Characters.TabStop = False
        Me.Grp_Characters.Text = "Characters :"
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.Location = New System.Drawing.Point(31, 283)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll.TabIndex = 15
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'Txt_Others
        '
        Me.Txt_Others.Location = New System.Drawing.Point(246, 268)
        Me.Txt_Others.MaxLength = 1
        Me.Txt_Others.Name = "Txt_Others"
        Me.Txt_Others.Size = New System.Drawing.Size(72, 20)
        Me.Txt_Others.TabIndex = 99
        Me.Txt_Others.Visible = False
        '
        'Chk_Others
        '
        Me.Chk_Others.AutoSize = True
        Me.Chk_Others.Location = New System.Drawing.Point(246, 245)
        Me.Chk_Others.Name = "Chk_Others"
        Me.Chk_Others.Size = New System.Drawing.Size(57, 17)
        Me.Chk_Others.TabIndex = 98
        Me.Chk_Others.Text = "Others"
        Me.Chk_Others.UseVisualStyleBackColor = True
        '
        'Frm_SpecificCharacters
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(333, 343)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Grp_Characters)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_SpecificCharacters"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Special Characters"
        Me.Grp_Characters.ResumeLayout(False)
        Me.Grp_Characters.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Chk_S34 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Space As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_S33 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_S32 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_S31 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_S30 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_S29 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_S28 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_S27 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_S26 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_S25 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_S24 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_S23 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_S21 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_S20 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_S19 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_S22 As System.Windows.Forms.CheckBox
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents Chk_S18 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_S17 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_S16 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_S15 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_S14 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_S12 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_S11 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_S10 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_S9 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_S8 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_S7 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_S6 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_S13 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_S5 As System.Windows.Forms.CheckBox
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents Chk_S4 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_S3 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_S2 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_S1 As System.Windows.Forms.CheckBox
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Grp_Characters As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_Others As System.Windows.Forms.CheckBox
    Friend WithEvents Txt_Others As System.Windows.Forms.TextBox
    Friend WithEvents Chk_SelectAll As System.Windows.Forms.CheckBox
End Class
