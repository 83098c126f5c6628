<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_TipOftheDay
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_TipOftheDay))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Lbl_LocateUsHeader = New System.Windows.Forms.Label()
        Me.LLbl_Videos = New System.Windows.Forms.LinkLabel()
        Me.LLbl_Demo = New System.Windows.Forms.LinkLabel()
        Me.Lbl_VideoDemonstration = New System.Windows.Forms.Label()
        Me.Lbl_LocateUs = New System.Windows.Forms.Label()
        Me.Lbl_VideoLink2 = New System.Windows.Forms.LinkLabel()
        Me.Lbl_VideoLink1 = New System.Windows.Forms.LinkLabel()
        Me.Lbl_ExampleDesc = New System.Windows.Forms.Label()
        Me.Lbl_Example = New System.Windows.Forms.Label()
        Me.Lbl_FunctionDesc = New System.Windows.Forms.Label()
        Me.Chk_ShowTipsOnStartups = New System.Windows.Forms.CheckBox()
        Me.Lbl_FunctionHeader = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Lbl_Header = New System.Windows.Forms.Label()
        Me.Btn_NextTip = New System.Windows.Forms.Button()
        Me.Btn_Close = New System.Windows.Forms.Button()
        Me.Btn_FirstTip = New System.Windows.Forms.Button()
        Me.Btn_PreviousTip = New System.Windows.Forms.Button()
        Me.Btn_LastTip = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Btn_Go = New System.Windows.Forms.Button()
        Me.lbl_TipNo = New System.Windows.Forms.Label()
        Me.Lbl_TotalTipShowing = New System.Windows.Forms.Label()
        Me.Lbl_GotoTip = New System.Windows.Forms.Label()
        Me.TipNavigation = New System.Windows.Forms.NumericUpDown()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.TipNavigation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Lbl_LocateUsHeader)
        Me.Panel1.Controls.Add(Me.LLbl_Videos)
        Me.Panel1.Controls.Add(Me.LLbl_Demo)
        Me.Panel1.Controls.Add(Me.Lbl_VideoDemonstration)
        Me.Panel1.Controls.Add(Me.Lbl_LocateUs)
        Me.Panel1.Controls.Add(Me.Lbl_VideoLink2)
        Me.Panel1.Controls.Add(Me.Lbl_VideoLink1)
        Me.Panel1.Controls.Add(Me.Lbl_ExampleDesc)
        Me.Panel1.Controls.Add(Me.Lbl_Example)
        Me.Panel1.Controls.Add(Me.Lbl_FunctionDesc)
        Me.Panel1.Controls.Add(Me.Chk_ShowTipsOnStartups)
        Me.Panel1.Controls.Add(Me.Lbl_FunctionHeader)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Location = New System.Drawing.Point(8, 6)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(857, 537)
        Me.Panel1.TabIndex = 0
        '
        'Lbl_LocateUsHeader
        '
        Me.Lbl_LocateUsHeader.AutoSize = True
        Me.Lbl_LocateUsHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_LocateUsHeader.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Lbl_LocateUsHeader.Location = New System.Drawing.Point(11, 449)
        Me.Lbl_LocateUsHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lbl_LocateUsHeader.Name = "Lbl_LocateUsHeader"
        Me.Lbl_LocateUsHeader.Size = New System.Drawing.Size(117, 25)
        Me.Lbl_LocateUsHeader.TabIndex = 11
        Me.Lbl_LocateUsHeader.Text = "Do it now:"
        '
        'LLbl_Videos
        '
        Me.LLbl_Videos.AutoSize = True
        Me.LLbl_Videos.Location = New System.Drawing.Point(373, 414)
        Me.LLbl_Videos.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LLbl_Videos.Name = "LLbl_Videos"
        Me.LLbl_Videos.Size = New System.Drawing.Size(50, 16)
        Me.LLbl_Videos.TabIndex = 10
        Me.LLbl_Videos.TabStop = True
        Me.LLbl_Videos.Text = "Video2"
        Me.ToolTip1.SetToolTip(Me.LLbl_Videos, "Click here to see the video demonstration")
        Me.LLbl_Videos.Visible = False
        '
        'LLbl_Demo
        '
        Me.LLbl_Demo.AutoSize = True
        Me.LLbl_Demo.Location = New System.Drawing.Point(260, 414)
        Me.LLbl_Demo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LLbl_Demo.Name = "LLbl_Demo"
        Me.LLbl_Demo.Size = New System.Drawing.Size(50, 16)
        Me.LLbl_Demo.TabIndex = 9
        Me.LLbl_Demo.TabStop = True
        Me.LLbl_Demo.Text = "Video2"
        Me.ToolTip1.SetToolTip(Me.LLbl_Demo, "Click here to see the video demonstration")
        Me.LLbl_Demo.Visible = False
        '
        'Lbl_VideoDemonstration
        '
        Me.Lbl_VideoDemonstration.AutoSize = True
        Me.Lbl_VideoDemonstration.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_VideoDemonstration.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Lbl_VideoDemonstration.Location = New System.Drawing.Point(11, 375)
        Me.Lbl_VideoDemonstration.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lbl_VideoDemonstration.Name = "Lbl_VideoDemonstration"
        Me.Lbl_VideoDemonstration.Size = New System.Drawing.Size(238, 25)
        Me.Lbl_VideoDemonstration.TabIndex = 8
        Me.Lbl_VideoDemonstration.Text = "Video Demonstration:"
        '
        'Lbl_LocateUs
        '
        Me.Lbl_LocateUs.AutoSize = True
        Me.Lbl_LocateUs.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_LocateUs.Location = New System.Drawing.Point(12, 481)
        Me.Lbl_LocateUs.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lbl_LocateUs.Name = "Lbl_LocateUs"
        Me.Lbl_LocateUs.Size = New System.Drawing.Size(87, 19)
        Me.Lbl_LocateUs.TabIndex = 7
        Me.Lbl_LocateUs.Text = "Do it now :"
        '
        'Lbl_VideoLink2
        '
        Me.Lbl_VideoLink2.AutoSize = True
        Me.Lbl_VideoLink2.Location = New System.Drawing.Point(147, 414)
        Me.Lbl_VideoLink2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lbl_VideoLink2.Name = "Lbl_VideoLink2"
        Me.Lbl_VideoLink2.Size = New System.Drawing.Size(50, 16)
        Me.Lbl_VideoLink2.TabIndex = 6
        Me.Lbl_VideoLink2.TabStop = True
        Me.Lbl_VideoLink2.Text = "Video2"
        Me.ToolTip1.SetToolTip(Me.Lbl_VideoLink2, "Click here to see the video demonstration")
        '
        'Lbl_VideoLink1
        '
        Me.Lbl_VideoLink1.AutoSize = True
        Me.Lbl_VideoLink1.Location = New System.Drawing.Point(53, 414)
        Me.Lbl_VideoLink1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lbl_VideoLink1.Name = "Lbl_VideoLink1"
        Me.Lbl_VideoLink1.Size = New System.Drawing.Size(43, 16)
        Me.Lbl_VideoLink1.TabIndex = 5
        Me.Lbl_VideoLink1.TabStop = True
        Me.Lbl_VideoLink1.Text = "Video"
        Me.ToolTip1.SetToolTip(Me.Lbl_VideoLink1, "Click here to see the video demonstration")
        '
        'Lbl_ExampleDesc
        '
        Me.Lbl_ExampleDesc.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_ExampleDesc.Location = New System.Drawing.Point(12, 246)
        Me.Lbl_ExampleDesc.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lbl_ExampleDesc.Name = "Lbl_ExampleDesc"
        Me.Lbl_ExampleDesc.Size = New System.Drawing.Size(839, 112)
        Me.Lbl_ExampleDesc.TabIndex = 4
        Me.Lbl_ExampleDesc.Text = "Classify Purchases based on Vendor Name and summarize on Amount to get the count," & _
    " sum and percentage of sales for each vendor." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Lbl_Example
        '
        Me.Lbl_Example.AutoSize = True
        Me.Lbl_Example.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Example.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Lbl_Example.Location = New System.Drawing.Point(11, 208)
        Me.Lbl_Example.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lbl_Example.Name = "Lbl_Example"
        Me.Lbl_Example.Size = New System.Drawing.Size(109, 25)
        Me.Lbl_Example.TabIndex = 3
        Me.Lbl_Example.Text = "Example:"
        '
        'Lbl_FunctionDesc
        '
        Me.Lbl_FunctionDesc.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_FunctionDesc.Location = New System.Drawing.Point(12, 85)
        Me.Lbl_FunctionDesc.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lbl_FunctionDesc.Name = "Lbl_FunctionDesc"
        Me.Lbl_FunctionDesc.Size = New System.Drawing.Size(839, 118)
        Me.Lbl_FunctionDesc.TabIndex = 2
        Me.Lbl_FunctionDesc.Text = "Groups each distinct value in a character column and displays the corresponding c" & _
    "ount and sum." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Chk_ShowTipsOnStartups
        '
        Me.Chk_ShowTipsOnStartups.AutoSize = True
        Me.Chk_ShowTipsOnStartups.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chk_ShowTipsOnStartups.Location = New System.Drawing.Point(643, 507)
        Me.Chk_ShowTipsOnStartups.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_ShowTipsOnStartups.Name = "Chk_ShowTipsOnStartups"
        Me.Chk_ShowTipsOnStartups.Size = New System.Drawing.Size(190, 23)
        Me.Chk_ShowTipsOnStartups.TabIndex = 1
        Me.Chk_ShowTipsOnStartups.Text = "Show Tips on startups"
        Me.Chk_ShowTipsOnStartups.UseVisualStyleBackColor = True
        Me.Chk_ShowTipsOnStartups.Visible = False
        '
        'Lbl_FunctionHeader
        '
        Me.Lbl_FunctionHeader.AutoSize = True
        Me.Lbl_FunctionHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_FunctionHeader.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Lbl_FunctionHeader.Location = New System.Drawing.Point(11, 53)
        Me.Lbl_FunctionHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lbl_FunctionHeader.Name = "Lbl_FunctionHeader"
        Me.Lbl_FunctionHeader.Size = New System.Drawing.Size(251, 25)
        Me.Lbl_FunctionHeader.TabIndex = 1
        Me.Lbl_FunctionHeader.Text = "The 'Classify' function:"
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.Lbl_Header)
        Me.Panel2.Location = New System.Drawing.Point(-9, -7)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(865, 51)
        Me.Panel2.TabIndex = 0
        '
        'Lbl_Header
        '
        Me.Lbl_Header.AutoSize = True
        Me.Lbl_Header.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Header.ForeColor = System.Drawing.Color.Blue
        Me.Lbl_Header.Location = New System.Drawing.Point(241, 10)
        Me.Lbl_Header.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lbl_Header.Name = "Lbl_Header"
        Me.Lbl_Header.Size = New System.Drawing.Size(215, 35)
        Me.Lbl_Header.TabIndex = 0
        Me.Lbl_Header.Text = "Did you know?"
        '
        'Btn_NextTip
        '
        Me.Btn_NextTip.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_NextTip.Location = New System.Drawing.Point(624, 553)
        Me.Btn_NextTip.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Btn_NextTip.Name = "Btn_NextTip"
        Me.Btn_NextTip.Size = New System.Drawing.Size(44, 37)
        Me.Btn_NextTip.TabIndex = 2
        Me.Btn_NextTip.Text = ">"
        Me.ToolTip1.SetToolTip(Me.Btn_NextTip, "Navigate to next Tip")
        Me.Btn_NextTip.UseVisualStyleBackColor = True
        '
        'Btn_Close
        '
        Me.Btn_Close.Cursor = System.Windows.Forms.Cursors.Default
        Me.Btn_Close.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Btn_Close.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_Close.Location = New System.Drawing.Point(765, 553)
        Me.Btn_Close.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Btn_Close.Name = "Btn_Close"
        Me.Btn_Close.Size = New System.Drawing.Size(100, 37)
        Me.Btn_Close.TabIndex = 3
        Me.Btn_Close.Text = "Close"
        Me.Btn_Close.UseVisualStyleBackColor = True
        '
        'Btn_FirstTip
        '
        Me.Btn_FirstTip.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_FirstTip.Location = New System.Drawing.Point(577, 553)
        Me.Btn_FirstTip.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Btn_FirstTip.Name = "Btn_FirstTip"
        Me.Btn_FirstTip.Size = New System.Drawing.Size(44, 37)
        Me.Btn_FirstTip.TabIndex = 4
        Me.Btn_FirstTip.Text = "<<"
        Me.ToolTip1.SetToolTip(Me.Btn_FirstTip, "Navigate to first Tip")
        Me.Btn_FirstTip.UseVisualStyleBackColor = True
        '
        'Btn_PreviousTip
        '
        Me.Btn_PreviousTip.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_PreviousTip.Location = New System.Drawing.Point(671, 553)
        Me.Btn_PreviousTip.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Btn_PreviousTip.Name = "Btn_PreviousTip"
        Me.Btn_PreviousTip.Size = New System.Drawing.Size(44, 37)
        Me.Btn_PreviousTip.TabIndex = 5
        Me.Btn_PreviousTip.Text = "<"
        Me.ToolTip1.SetToolTip(Me.Btn_PreviousTip, "Navigate to previous Tip")
        Me.Btn_PreviousTip.UseVisualStyleBackColor = True
        '
        'Btn_LastTip
        '
        Me.Btn_LastTip.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_LastTip.Location = New System.Drawing.Point(717, 553)
        Me.Btn_LastTip.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Btn_LastTip.Name = "Btn_LastTip"
        Me.Btn_LastTip.Size = New System.Drawing.Size(44, 37)
        Me.Btn_LastTip.TabIndex = 6
        Me.Btn_LastTip.Text = ">>"
        Me.ToolTip1.SetToolTip(Me.Btn_LastTip, "Navigate to last Tip")
        Me.Btn_LastTip.UseVisualStyleBackColor = True
        '
        'Btn_Go
        '
        Me.Btn_Go.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_Go.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Btn_Go.Location = New System.Drawing.Point(392, 551)
        Me.Btn_Go.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Btn_Go.Name = "Btn_Go"
        Me.Btn_Go.Size = New System.Drawing.Size(44, 37)
        Me.Btn_Go.TabIndex = 11
        Me.Btn_Go.Text = "OK"
        Me.ToolTip1.SetToolTip(Me.Btn_Go, "Navigate to first Tip")
        Me.Btn_Go.UseVisualStyleBackColor = True
        Me.Btn_Go.Visible = False
        '
        'lbl_TipNo
        '
        Me.lbl_TipNo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_TipNo.Location = New System.Drawing.Point(8, 558)
        Me.lbl_TipNo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_TipNo.Name = "lbl_TipNo"
        Me.lbl_TipNo.Size = New System.Drawing.Size(40, 25)
        Me.lbl_TipNo.TabIndex = 7
        Me.lbl_TipNo.Text = "01"
        Me.lbl_TipNo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lbl_TotalTipShowing
        '
        Me.Lbl_TotalTipShowing.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_TotalTipShowing.Location = New System.Drawing.Point(55, 558)
        Me.Lbl_TotalTipShowing.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lbl_TotalTipShowing.Name = "Lbl_TotalTipShowing"
        Me.Lbl_TotalTipShowing.Size = New System.Drawing.Size(145, 25)
        Me.Lbl_TotalTipShowing.TabIndex = 8
        Me.Lbl_TotalTipShowing.Text = "/ 252"
        Me.Lbl_TotalTipShowing.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lbl_GotoTip
        '
        Me.Lbl_GotoTip.AutoSize = True
        Me.Lbl_GotoTip.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_GotoTip.Location = New System.Drawing.Point(217, 561)
        Me.Lbl_GotoTip.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lbl_GotoTip.Name = "Lbl_GotoTip"
        Me.Lbl_GotoTip.Size = New System.Drawing.Size(79, 19)
        Me.Lbl_GotoTip.TabIndex = 9
        Me.Lbl_GotoTip.Text = "Goto Tip :"
        '
        'TipNavigation
        '
        Me.TipNavigation.Location = New System.Drawing.Point(312, 560)
        Me.TipNavigation.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TipNavigation.Maximum = New Decimal(New Integer() {252, 0, 0, 0})
        Me.TipNavigation.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.TipNavigation.Name = "TipNavigation"
        Me.TipNavigation.Size = New System.Drawing.Size(72, 22)
        Me.TipNavigation.TabIndex = 10
        Me.TipNavigation.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Frm_TipOftheDay
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Btn_Close
        Me.ClientSize = New System.Drawing.Size(881, 596)
        Me.Controls.Add(Me.Btn_Go)
        Me.Controls.Add(Me.TipNavigation)
        Me.Controls.Add(Me.Lbl_GotoTip)
        Me.Controls.Add(Me.Lbl_TotalTipShowing)
        Me.Controls.Add(Me.lbl_TipNo)
        Me.Controls.Add(Me.Btn_LastTip)
        Me.Controls.Add(Me.Btn_PreviousTip)
        Me.Controls.Add(Me.Btn_FirstTip)
        Me.Controls.Add(Me.Btn_Close)
        Me.Controls.Add(Me.Btn_NextTip)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_TipOftheDay"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "eCAAT - Tip of the day"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.TipNavigation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Chk_ShowTipsOnStartups As System.Windows.Forms.CheckBox
    Friend WithEvents Btn_NextTip As System.Windows.Forms.Button
    Friend WithEvents Btn_Close As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Lbl_Header As System.Windows.Forms.Label
    Friend WithEvents Lbl_FunctionDesc As System.Windows.Forms.Label
    Friend WithEvents Lbl_FunctionHeader As System.Windows.Forms.Label
    Friend WithEvents Lbl_Example As System.Windows.Forms.Label
    Friend WithEvents Lbl_ExampleDesc As System.Windows.Forms.Label
    Friend WithEvents Lbl_VideoLink1 As System.Windows.Forms.LinkLabel
    Friend WithEvents Lbl_VideoLink2 As System.Windows.Forms.LinkLabel
    Friend WithEvents Btn_FirstTip As System.Windows.Forms.Button
    Friend WithEvents Btn_PreviousTip As System.Windows.Forms.Button
    Friend WithEvents Btn_LastTip As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lbl_TipNo As System.Windows.Forms.Label
    Friend WithEvents Lbl_TotalTipShowing As System.Windows.Forms.Label
    Friend WithEvents Lbl_GotoTip As System.Windows.Forms.Label
    Friend WithEvents TipNavigation As System.Windows.Forms.NumericUpDown
    Friend WithEvents Lbl_LocateUs As System.Windows.Forms.Label
    Friend WithEvents Lbl_VideoDemonstration As System.Windows.Forms.Label
    Friend WithEvents LLbl_Videos As System.Windows.Forms.LinkLabel
    Friend WithEvents LLbl_Demo As System.Windows.Forms.LinkLabel
    Friend WithEvents Lbl_LocateUsHeader As System.Windows.Forms.Label
    Friend WithEvents Btn_Go As System.Windows.Forms.Button
End Class
