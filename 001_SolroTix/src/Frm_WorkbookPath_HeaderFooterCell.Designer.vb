<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_WorkbookPath_HeaderFooterCell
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_WorkbookPath_HeaderFooterCell))
        Me.Tlp_Main = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Btn_ClearFooter = New System.Windows.Forms.Button()
        Me.Btn_ClearHeader = New System.Windows.Forms.Button()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Rb_CellInsertFileNamePath = New System.Windows.Forms.RadioButton()
        Me.Rb_CellInsertFileName = New System.Windows.Forms.RadioButton()
        Me.Rb_CellInsertPath = New System.Windows.Forms.RadioButton()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Rb_FooterRightSection = New System.Windows.Forms.RadioButton()
        Me.Rb_FooterMiddleSection = New System.Windows.Forms.RadioButton()
        Me.Rb_FooterLeftSection = New System.Windows.Forms.RadioButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Rb_HeaderRightSection = New System.Windows.Forms.RadioButton()
        Me.Rb_HeaderMiddleSection = New System.Windows.Forms.RadioButton()
        Me.Rb_HeaderLeftSection = New System.Windows.Forms.RadioButton()
        Me.Chk_WFP_CellValue = New System.Windows.Forms.CheckBox()
        Me.Chk_WFP_Footer = New System.Windows.Forms.CheckBox()
        Me.Chk_WFP_Header = New System.Windows.Forms.CheckBox()
        Me.Tlp_LastRow = New System.Windows.Forms.TableLayoutPanel()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.Tlp_Main.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Tlp_LastRow.SuspendLayout()
        Me.SuspendLayout()
        '
        'Tlp_Main
        '
        Me.Tlp_Main.ColumnCount = 1
        Me.Tlp_Main.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.Tlp_Main.Controls.Add(Me.Panel1, 0, 0)
        Me.Tlp_Main.Controls.Add(Me.Tlp_LastRow, 0, 1)
        Me.Tlp_Main.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tlp_Main.Location = New System.Drawing.Point(0, 0)
        Me.Tlp_Main.Name = "Tlp_Main"
        Me.Tlp_Main.RowCount = 2
        Me.Tlp_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Tlp_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.Tlp_Main.Size = New System.Drawing.Size(519, 365)
        Me.Tlp_Main.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Btn_ClearFooter)
        Me.Panel1.Controls.Add(Me.Btn_ClearHeader)
        Me.Panel1.Controls.Add(Me.Panel4)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.Chk_WFP_CellValue)
        Me.Panel1.Controls.Add(Me.Chk_WFP_Footer)
        Me.Panel1.Controls.Add(Me.Chk_WFP_Header)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(513, 314)
        Me.Panel1.TabIndex = 0
        '
        'Btn_ClearFooter
        '
        Me.Btn_ClearFooter.Location = New System.Drawing.Point(445, 145)
        Me.Btn_ClearFooter.Name = "Btn_ClearFooter"
        Me.Btn_ClearFooter.Size = New System.Drawing.Size(63, 51)
        Me.Btn_ClearFooter.TabIndex = 7
        Me.Btn_ClearFooter.Text = "Clear" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Footer"
        Me.Btn_ClearFooter.UseVisualStyleBackColor = True
        '
        'Btn_ClearHeader
        '
        Me.Btn_ClearHeader.Location = New System.Drawing.Point(445, 48)
        Me.Btn_ClearHeader.Name = "Btn_ClearHeader"
        Me.Btn_ClearHeader.Size = New System.Drawing.Size(63, 51)
        Me.Btn_ClearHeader.TabIndex = 6
        Me.Btn_ClearHeader.Text = "Clear" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Header" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Btn_ClearHeader.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Rb_CellInsertFileNamePath)
        Me.Panel4.Controls.Add(Me.Rb_CellInsertFileName)
        Me.Panel4.Controls.Add(Me.Rb_CellInsertPath)
        Me.Panel4.Location = New System.Drawing.Point(37, 238)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(402, 51)
        Me.Panel4.TabIndex = 5
        '
        'Rb_CellInsertFileNamePath
        '
        Me.Rb_CellInsertFileNamePath.AutoSize = True
        Me.Rb_CellInsertFileNamePath.Location = New System.Drawing.Point(257, 17)
        Me.Rb_CellInsertFileNamePath.Name = "Rb_CellInsertFileNamePath"
        Me.Rb_CellInsertFileNamePath.Size = New System.Drawing.Size(130, 17)
        Me.Rb_CellInsertFileNamePath.TabIndex = 5
        Me.Rb_CellInsertFileNamePath.TabStop = True
        Me.Rb_CellInsertFileNamePath.Text = "Insert Filename && Path"
        Me.Rb_CellInsertFileNamePath.UseVisualStyleBackColor = True
        '
        'Rb_CellInsertFileName
        '
        Me.Rb_CellInsertFileName.AutoSize = True
        Me.Rb_CellInsertFileName.Location = New System.Drawing.Point(136, 17)
        Me.Rb_CellInsertFileName.Name = "Rb_CellInsertFileName"
        Me.Rb_CellInsertFileName.Size = New System.Drawing.Size(96, 17)
        Me.Rb_CellInsertFileName.TabIndex = 4
        Me.Rb_CellInsertFileName.TabStop = True
        Me.Rb_CellInsertFileName.Text = "Insert Filename"
        Me.Rb_CellInsertFileName.UseVisualStyleBackColor = True
        '
        'Rb_CellInsertPath
        '
        Me.Rb_CellInsertPath.AutoSize = True
        Me.Rb_CellInsertPath.Location = New System.Drawing.Point(18, 17)
        Me.Rb_CellInsertPath.Name = "Rb_CellInsertPath"
        Me.Rb_CellInsertPath.Size = New System.Drawing.Size(76, 17)
        Me.Rb_CellInsertPath.TabIndex = 3
        Me.Rb_CellInsertPath.TabStop = True
        Me.Rb_CellInsertPath.Text = "Insert Path"
        Me.Rb_CellInsertPath.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Rb_FooterRightSection)
        Me.Panel3.Controls.Add(Me.Rb_FooterMiddleSection)
        Me.Panel3.Controls.Add(Me.Rb_FooterLeftSection)
        Me.Panel3.Location = New System.Drawing.Point(37, 145)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(402, 51)
        Me.Panel3.TabIndex = 4
        '
        'Rb_FooterRightSection
        '
        Me.Rb_FooterRightSection.AutoSize = True
        Me.Rb_FooterRightSection.Location = New System.Drawing.Point(270, 17)
        Me.Rb_FooterRightSection.Name = "Rb_FooterRightSection"
        Me.Rb_FooterRightSection.Size = New System.Drawing.Size(89, 17)
        Me.Rb_FooterRightSection.TabIndex = 5
        Me.Rb_FooterRightSection.TabStop = True
        Me.Rb_FooterRightSection.Text = "Right Section"
        Me.Rb_FooterRightSection.UseVisualStyleBackColor = True
        '
        'Rb_FooterMiddleSection
        '
        Me.Rb_FooterMiddleSection.AutoSize = True
        Me.Rb_FooterMiddleSection.Location = New System.Drawing.Point(138, 17)
        Me.Rb_FooterMiddleSection.Name = "Rb_FooterMiddleSection"
        Me.Rb_FooterMiddleSection.Size = New System.Drawing.Size(95, 17)
        Me.Rb_FooterMiddleSection.TabIndex = 4
        Me.Rb_FooterMiddleSection.TabStop = True
        Me.Rb_FooterMiddleSection.Text = "Middle Section"
        Me.Rb_FooterMiddleSection.UseVisualStyleBackColor = True
        '
        'Rb_FooterLeftSection
        '
        Me.Rb_FooterLeftSection.AutoSize = True
        Me.Rb_FooterLeftSection.Location = New System.Drawing.Point(18, 17)
        Me.Rb_FooterLeftSection.Name = "Rb_FooterLeftSection"
        Me.Rb_FooterLeftSection.Size = New System.Drawing.Size(82, 17)
        Me.Rb_FooterLeftSection.TabIndex = 3
        Me.Rb_FooterLeftSection.TabStop = True
        Me.Rb_FooterLeftSection.Text = "Left Section"
        Me.Rb_FooterLeftSection.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Rb_HeaderRightSection)
        Me.Panel2.Controls.Add(Me.Rb_HeaderMiddleSection)
        Me.Panel2.Controls.Add(Me.Rb_HeaderLeftSection)
        Me.Panel2.Location = New System.Drawing.Point(37, 48)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(402, 51)
        Me.Panel2.TabIndex = 3
        '
        'Rb_HeaderRightSection
        '
        Me.Rb_HeaderRightSection.AutoSize = True
        Me.Rb_HeaderRightSection.Location = New System.Drawing.Point(270, 16)
        Me.Rb_HeaderRightSection.Name = "Rb_HeaderRightSection"
        Me.Rb_HeaderRightSection.Size = New System.Drawing.Size(89, 17)
        Me.Rb_HeaderRightSection.TabIndex = 2
        Me.Rb_HeaderRightSection.TabStop = True
        Me.Rb_HeaderRightSection.Text = "Right Section"
        Me.Rb_HeaderRightSection.UseVisualStyleBackColor = True
        '
        'Rb_HeaderMiddleSection
        '
        Me.Rb_HeaderMiddleSection.AutoSize = True
        Me.Rb_HeaderMiddleSection.Location = New System.Drawing.Point(138, 16)
        Me.Rb_HeaderMiddleSection.Name = "Rb_HeaderMiddleSection"
        Me.Rb_HeaderMiddleSection.Size = New System.Drawing.Size(95, 17)
        Me.Rb_HeaderMiddleSection.TabIndex = 1
        Me.Rb_HeaderMiddleSection.TabStop = True
        Me.Rb_HeaderMiddleSection.Text = "Middle Section"
        Me.Rb_HeaderMiddleSection.UseVisualStyleBackColor = True
        '
        'Rb_HeaderLeftSection
        '
        Me.Rb_HeaderLeftSection.AutoSize = True
        Me.Rb_HeaderLeftSection.Location = New System.Drawing.Point(12, 16)
        Me.Rb_HeaderLeftSection.Name = "Rb_HeaderLeftSection"
        Me.Rb_HeaderLeftSection.Size = New System.Drawing.Size(82, 17)
        Me.Rb_HeaderLeftSection.TabIndex = 0
        Me.Rb_HeaderLeftSection.TabStop = True
        Me.Rb_HeaderLeftSection.Text = "Left Section"
        Me.Rb_HeaderLeftSection.UseVisualStyleBackColor = True
        '
        'Chk_WFP_CellValue
        '
        Me.Chk_WFP_CellValue.AutoSize = True
        Me.Chk_WFP_CellValue.Location = New System.Drawing.Point(25, 208)
        Me.Chk_WFP_CellValue.Name = "Chk_WFP_CellValue"
        Me.Chk_WFP_CellValue.Size = New System.Drawing.Size(265, 17)
        Me.Chk_WFP_CellValue.TabIndex = 2
        Me.Chk_WFP_CellValue.Text = "Insert Workbook File Name and Path in Active Cell"
        Me.Chk_WFP_CellValue.UseVisualStyleBackColor = True
        '
        'Chk_WFP_Footer
        '
        Me.Chk_WFP_Footer.AutoSize = True
        Me.Chk_WFP_Footer.Location = New System.Drawing.Point(25, 119)
        Me.Chk_WFP_Footer.Name = "Chk_WFP_Footer"
        Me.Chk_WFP_Footer.Size = New System.Drawing.Size(245, 17)
        Me.Chk_WFP_Footer.TabIndex = 1
        Me.Chk_WFP_Footer.Text = "Insert Workbook File Name and Path in Footer"
        Me.Chk_WFP_Footer.UseVisualStyleBackColor = True
        '
        'Chk_WFP_Header
        '
        Me.Chk_WFP_Header.AutoSize = True
        Me.Chk_WFP_Header.Location = New System.Drawing.Point(25, 20)
        Me.Chk_WFP_Header.Name = "Chk_WFP_Header"
        Me.Chk_WFP_Header.Size = New System.Drawing.Size(250, 17)
        Me.Chk_WFP_Header.TabIndex = 0
        Me.Chk_WFP_Header.Text = "Insert Workbook File Name and Path in Header"
        Me.Chk_WFP_Header.UseVisualStyleBackColor = True
        '
        'Tlp_LastRow
        '
        Me.Tlp_LastRow.ColumnCount = 4
        Me.Tlp_LastRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 85.0!))
        Me.Tlp_LastRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Tlp_LastRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 85.0!))
        Me.Tlp_LastRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 85.0!))
        Me.Tlp_LastRow.Controls.Add(Me.Btn_OK, 2, 0)
        Me.Tlp_LastRow.Controls.Add(Me.Btn_Cancel, 3, 0)
        Me.Tlp_LastRow.Controls.Add(Me.Btn_Help, 0, 0)
        Me.Tlp_LastRow.Controls.Add(Me.Btn_QuickTip, 1, 0)
        Me.Tlp_LastRow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tlp_LastRow.Location = New System.Drawing.Point(3, 323)
        Me.Tlp_LastRow.Name = "Tlp_LastRow"
        Me.Tlp_LastRow.RowCount = 1
        Me.Tlp_LastRow.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Tlp_LastRow.Size = New System.Drawing.Size(513, 39)
        Me.Tlp_LastRow.TabIndex = 1
        '
        'Btn_OK
        '
        Me.Btn_OK.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_OK.Location = New System.Drawing.Point(346, 3)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(79, 33)
        Me.Btn_OK.TabIndex = 0
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Btn_Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_Cancel.Location = New System.Drawing.Point(431, 3)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(79, 33)
        Me.Btn_Cancel.TabIndex = 1
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_Help
        '
        Me.Btn_Help.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_Help.Location = New System.Drawing.Point(3, 3)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(79, 33)
        Me.Btn_Help.TabIndex = 2
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(88, 3)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 33)
        Me.Btn_QuickTip.TabIndex = 21
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_WorkbookPath_HeaderFooterCell
        '
        Me.AcceptButton = Me.Btn_OK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Btn_Cancel
        Me.ClientSize = New System.Drawing.Size(519, 365)
        Me.Controls.Add(Me.Tlp_Main)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_WorkbookPath_HeaderFooterCell"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Insert Workbook Path /File Name to Header/Footer/Cell"
        Me.Tlp_Main.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Tlp_LastRow.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Tlp_Main As TableLayoutPanel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Chk_WFP_Header As CheckBox
    Friend WithEvents Chk_WFP_CellValue As CheckBox
    Friend WithEvents Chk_WFP_Footer As CheckBox
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Rb_HeaderLeftSection As RadioButton
    Friend WithEvents Rb_HeaderMiddleSection As RadioButton
    Friend WithEvents Rb_HeaderRightSection As RadioButton
    Friend WithEvents Rb_FooterRightSection As RadioButton
    Friend WithEvents Rb_FooterMiddleSection As RadioButton
    Friend WithEvents Rb_FooterLeftSection As RadioButton
    Friend WithEvents Rb_CellInsertFileNamePath As RadioButton
    Friend WithEvents Rb_CellInsertFileName As RadioButton
    Friend WithEvents Rb_CellInsertPath As RadioButton
    Friend WithEvents Tlp_LastRow As TableLayoutPanel
    Friend WithEvents Btn_OK As Button
    Friend WithEvents Btn_Cancel As Button
    Friend WithEvents Btn_Help As Button
    Friend WithEvents Btn_ClearFooter As Button
    Friend WithEvents Btn_ClearHeader As Button
    Friend WithEvents Btn_QuickTip As Button
End Class
