<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_AltmanZScore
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
        Me.tab_Input = New System.Windows.Forms.CustomTabControl()
        Me.Input = New System.Windows.Forms.TabPage()
        Me.buttonOK = New System.Windows.Forms.Button()
        Me.buttonCancel = New System.Windows.Forms.Button()
        Me.buttonHelp = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.btn_PasteFromClipboard = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txt_FirstValues = New System.Windows.Forms.TextBox()
        Me.btn_ImportValues = New System.Windows.Forms.Button()
        Me.txt_BookValue = New System.Windows.Forms.TextBox()
        Me.txt_MarketValue = New System.Windows.Forms.TextBox()
        Me.txt_retainedEarnings = New System.Windows.Forms.TextBox()
        Me.txt_TotalLiabilities = New System.Windows.Forms.TextBox()
        Me.txt_currentLiabilities = New System.Windows.Forms.TextBox()
        Me.txt_TotalAssets = New System.Windows.Forms.TextBox()
        Me.txt_CurrentAssets = New System.Windows.Forms.TextBox()
        Me.txt_OperatingIncome = New System.Windows.Forms.TextBox()
        Me.txt_Netsales = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.tab_Input.SuspendLayout()
        Me.Input.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tab_Input
        '
        Me.tab_Input.Controls.Add(Me.Input)
        Me.tab_Input.DisplayStyle = System.Windows.Forms.TabStyle.VS2005
        '
        '
        '
        Me.tab_Input.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.tab_Input.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.tab_Input.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.tab_Input.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.tab_Input.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.tab_Input.DisplayStyleProvider.FocusTrack = False
        Me.tab_Input.DisplayStyleProvider.HotTrack = True
        Me.tab_Input.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tab_Input.DisplayStyleProvider.Opacity = 1.0!
        Me.tab_Input.DisplayStyleProvider.Overlap = 16
        Me.tab_Input.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.tab_Input.DisplayStyleProvider.Radius = 16
        Me.tab_Input.DisplayStyleProvider.ShowTabCloser = False
        Me.tab_Input.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.tab_Input.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.tab_Input.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.tab_Input.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tab_Input.HotTrack = True
        Me.tab_Input.Location = New System.Drawing.Point(0, 0)
        Me.tab_Input.Name = "tab_Input"
        Me.tab_Input.SelectedIndex = 0
        Me.tab_Input.Size = New System.Drawing.Size(444, 481)
        Me.tab_Input.TabIndex = 9
        '
        'Input
        '
        Me.Input.AccessibleName = "tabCtrlTopLast"
        Me.Input.BackColor = System.Drawing.SystemColors.Control
        Me.Input.Controls.Add(Me.Btn_QuickTip)
        Me.Input.Controls.Add(Me.buttonOK)
        Me.Input.Controls.Add(Me.buttonCancel)
        Me.Input.Controls.Add(Me.buttonHelp)
        Me.Input.Controls.Add(Me.GroupBox1)
        Me.Input.Location = New System.Drawing.Point(4, 27)
        Me.Input.Name = "Input"
        Me.Input.Padding = New System.Windows.Forms.Padding(3)
        Me.Input.Size = New System.Drawing.Size(436, 450)
        Me.Input.TabIndex = 0
        Me.Input.Text = "Input"
        '
        'buttonOK
        '
        Me.buttonOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonOK.Location = New System.Drawing.Point(261, 414)
        Me.buttonOK.Name = "buttonOK"
        Me.buttonOK.Size = New System.Drawing.Size(73, 33)
        Me.buttonOK.TabIndex = 13
        Me.buttonOK.Text = "O&K"
        Me.buttonOK.UseVisualStyleBackColor = True
        '
        'buttonCancel
        '
        Me.buttonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.buttonCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonCancel.Location = New System.Drawing.Point(340, 414)
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Size = New System.Drawing.Size(73, 33)
        Me.buttonCancel.TabIndex = 14
        Me.buttonCancel.Text = "&Cancel"
        Me.buttonCancel.UseVisualStyleBackColor = True
        '
        'buttonHelp
        '
        Me.buttonHelp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonHelp.Location = New System.Drawing.Point(3, 414)
        Me.buttonHelp.Name = "buttonHelp"
        Me.buttonHelp.Size = New System.Drawing.Size(73, 33)
        Me.buttonHelp.TabIndex = 12
        Me.buttonHelp.Text = "Help"
        Me.buttonHelp.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.btn_PasteFromClipboard)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txt_FirstValues)
        Me.GroupBox1.Controls.Add(Me.btn_ImportValues)
        Me.GroupBox1.Controls.Add(Me.txt_BookValue)
        Me.GroupBox1.Controls.Add(Me.txt_MarketValue)
        Me.GroupBox1.Controls.Add(Me.txt_retainedEarnings)
        Me.GroupBox1.Controls.Add(Me.txt_TotalLiabilities)
        Me.GroupBox1.Controls.Add(Me.txt_currentLiabilities)
        Me.GroupBox1.Controls.Add(Me.txt_TotalAssets)
        Me.GroupBox1.Controls.Add(Me.txt_CurrentAssets)
        Me.GroupBox1.Controls.Add(Me.txt_OperatingIncome)
        Me.GroupBox1.Controls.Add(Me.txt_Netsales)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(430, 405)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Parameters :"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.Color.Blue
        Me.Label15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label15.Location = New System.Drawing.Point(172, 73)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(76, 13)
        Me.Label15.TabIndex = 57
        Me.Label15.Text = "(CUSTOMIZE)"
        '
        'btn_PasteFromClipboard
        '
        Me.btn_PasteFromClipboard.Location = New System.Drawing.Point(116, 39)
        Me.btn_PasteFromClipboard.Name = "btn_PasteFromClipboard"
        Me.btn_PasteFromClipboard.Size = New System.Drawing.Size(168, 23)
        Me.btn_PasteFromClipboard.TabIndex = 56
        Me.btn_PasteFromClipboard.Text = "Paste values from clipboard"
        Me.btn_PasteFromClipboard.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(147, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(174, 13)
        Me.Label2.TabIndex = 55
        Me.Label2.Text = "Input column name to import values"
        '
        'txt_FirstValues
        '
        Me.txt_FirstValues.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt_FirstValues.Location = New System.Drawing.Point(330, 13)
        Me.txt_FirstValues.MaxLength = 1
        Me.txt_FirstValues.Name = "txt_FirstValues"
        Me.txt_FirstValues.Size = New System.Drawing.Size(56, 20)
        Me.txt_FirstValues.TabIndex = 54
        '
        'btn_ImportValues
        '
        Me.btn_ImportValues.Location = New System.Drawing.Point(290, 39)
        Me.btn_ImportValues.Name = "btn_ImportValues"
        Me.btn_ImportValues.Size = New System.Drawing.Size(102, 23)
        Me.btn_ImportValues.TabIndex = 52
        Me.btn_ImportValues.Text = "Import values"
        Me.btn_ImportValues.UseVisualStyleBackColor = True
        '
        'txt_BookValue
        '
        Me.txt_BookValue.Location = New System.Drawing.Point(266, 369)
        Me.txt_BookValue.Name = "txt_BookValue"
        Me.txt_BookValue.Size = New System.Drawing.Size(135, 20)
        Me.txt_BookValue.TabIndex = 28
        Me.txt_BookValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_MarketValue
        '
        Me.txt_MarketValue.Location = New System.Drawing.Point(266, 320)
        Me.txt_MarketValue.Name = "txt_MarketValue"
        Me.txt_MarketValue.Size = New System.Drawing.Size(135, 20)
        Me.txt_MarketValue.TabIndex = 27
        Me.txt_MarketValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_retainedEarnings
        '
        Me.txt_retainedEarnings.Location = New System.Drawing.Point(266, 268)
        Me.txt_retainedEarnings.Name = "txt_retainedEarnings"
        Me.txt_retainedEarnings.Size = New System.Drawing.Size(135, 20)
        Me.txt_retainedEarnings.TabIndex = 26
        Me.txt_retainedEarnings.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_TotalLiabilities
        '
        Me.txt_TotalLiabilities.Location = New System.Drawing.Point(266, 243)
        Me.txt_TotalLiabilities.Name = "txt_TotalLiabilities"
        Me.txt_TotalLiabilities.Size = New System.Drawing.Size(135, 20)
        Me.txt_TotalLiabilities.TabIndex = 25
        Me.txt_TotalLiabilities.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_currentLiabilities
        '
        Me.txt_currentLiabilities.Location = New System.Drawing.Point(266, 218)
        Me.txt_currentLiabilities.Name = "txt_currentLiabilities"
        Me.txt_currentLiabilities.Size = New System.Drawing.Size(135, 20)
        Me.txt_currentLiabilities.TabIndex = 24
        Me.txt_currentLiabilities.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_TotalAssets
        '
        Me.txt_TotalAssets.Location = New System.Drawing.Point(266, 193)
        Me.txt_TotalAssets.Name = "txt_TotalAssets"
        Me.txt_TotalAssets.Size = New System.Drawing.Size(135, 20)
        Me.txt_TotalAssets.TabIndex = 23
        Me.txt_TotalAssets.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_CurrentAssets
        '
        Me.txt_CurrentAssets.Location = New System.Drawing.Point(266, 168)
        Me.txt_CurrentAssets.Name = "txt_CurrentAssets"
        Me.txt_CurrentAssets.Size = New System.Drawing.Size(135, 20)
        Me.txt_CurrentAssets.TabIndex = 22
        Me.txt_CurrentAssets.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_OperatingIncome
        '
        Me.txt_OperatingIncome.Location = New System.Drawing.Point(266, 119)
        Me.txt_OperatingIncome.Name = "txt_OperatingIncome"
        Me.txt_OperatingIncome.Size = New System.Drawing.Size(135, 20)
        Me.txt_OperatingIncome.TabIndex = 21
        Me.txt_OperatingIncome.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_Netsales
        '
        Me.txt_Netsales.Location = New System.Drawing.Point(266, 95)
        Me.txt_Netsales.Name = "txt_Netsales"
        Me.txt_Netsales.Size = New System.Drawing.Size(135, 20)
        Me.txt_Netsales.TabIndex = 20
        Me.txt_Netsales.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(21, 370)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(115, 15)
        Me.Label14.TabIndex = 19
        Me.Label14.Text = "Book value of equity"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(21, 321)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(125, 15)
        Me.Label13.TabIndex = 18
        Me.Label13.Text = "Market value of equity"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(21, 345)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(137, 16)
        Me.Label12.TabIndex = 17
        Me.Label12.Text = "Private companies"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(21, 296)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(131, 16)
        Me.Label11.TabIndex = 16
        Me.Label11.Text = "Public companies"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(21, 269)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(108, 15)
        Me.Label10.TabIndex = 15
        Me.Label10.Text = "Retained earnings"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(20, 244)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(85, 15)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Total liabilities"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(21, 219)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(98, 15)
        Me.Label9.TabIndex = 13
        Me.Label9.Text = "Current liabilities"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(21, 194)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 15)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Total assets"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(21, 169)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(85, 15)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Current assets"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(21, 145)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(107, 16)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Balance sheet"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(21, 120)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(105, 15)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Operating income"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(21, 96)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(58, 15)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Net sales"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(21, 71)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(129, 16)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Income statement"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(86, 414)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 33)
        Me.Btn_QuickTip.TabIndex = 21
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_AltmanZScore
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(444, 481)
        Me.Controls.Add(Me.tab_Input)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_AltmanZScore"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Altman Z-Score"
        Me.tab_Input.ResumeLayout(False)
        Me.Input.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tab_Input As System.Windows.Forms.CustomTabControl
    Friend WithEvents Input As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txt_MarketValue As System.Windows.Forms.TextBox
    Friend WithEvents txt_retainedEarnings As System.Windows.Forms.TextBox
    Friend WithEvents txt_TotalLiabilities As System.Windows.Forms.TextBox
    Friend WithEvents txt_currentLiabilities As System.Windows.Forms.TextBox
    Friend WithEvents txt_TotalAssets As System.Windows.Forms.TextBox
    Friend WithEvents txt_CurrentAssets As System.Windows.Forms.TextBox
    Friend WithEvents txt_OperatingIncome As System.Windows.Forms.TextBox
    Friend WithEvents txt_Netsales As System.Windows.Forms.TextBox
    Friend WithEvents buttonOK As System.Windows.Forms.Button
    Friend WithEvents buttonCancel As System.Windows.Forms.Button
    Friend WithEvents buttonHelp As System.Windows.Forms.Button
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents txt_BookValue As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txt_FirstValues As System.Windows.Forms.TextBox
    Friend WithEvents btn_ImportValues As System.Windows.Forms.Button
    Friend WithEvents btn_PasteFromClipboard As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
End Class
