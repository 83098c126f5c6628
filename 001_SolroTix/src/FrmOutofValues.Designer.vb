<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmOutofValues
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmOutofValues))
        Me.Lbl_Title = New System.Windows.Forms.Label()
        Me.Lbl_SelectColumn = New System.Windows.Forms.Label()
        Me.Lbl_Boundary = New System.Windows.Forms.Label()
        Me.CBOMask = New System.Windows.Forms.ComboBox()
        Me.TextMask = New System.Windows.Forms.TextBox()
        Me.OK = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.Lbl_SelectCondition = New System.Windows.Forms.Label()
        Me.CboMaskOption = New System.Windows.Forms.ComboBox()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Lbl_StartPosition = New System.Windows.Forms.Label()
        Me.Lbl_Value = New System.Windows.Forms.Label()
        Me.Txt_Position = New System.Windows.Forms.TextBox()
        Me.Txt_Value = New System.Windows.Forms.TextBox()
        Me.Grp_CharacterValue = New System.Windows.Forms.GroupBox()
        Me.Grp_LikeNotLike = New System.Windows.Forms.GroupBox()
        Me.Rb_NotLike = New System.Windows.Forms.RadioButton()
        Me.Rb_Like = New System.Windows.Forms.RadioButton()
        Me.Lbl_Note = New System.Windows.Forms.Label()
        Me.Nud_EndPosition = New System.Windows.Forms.NumericUpDown()
        Me.Lbl_EndPosition = New System.Windows.Forms.Label()
        Me.Rb_MultiplePosition = New System.Windows.Forms.RadioButton()
        Me.Rb_SinglePosition = New System.Windows.Forms.RadioButton()
        Me.Nud_Position = New System.Windows.Forms.NumericUpDown()
        Me.Chk_CharacterValue = New System.Windows.Forms.CheckBox()
        Me.tabCtrlDataDateDifference = New System.Windows.Forms.CustomTabControl()
        Me.DateDifference = New System.Windows.Forms.TabPage()
        Me.GrpBoxDateDifference = New System.Windows.Forms.GroupBox()
        Me.Chk_3DReports = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Grp_Condition = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Rb_OR = New System.Windows.Forms.RadioButton()
        Me.Rb_AND = New System.Windows.Forms.RadioButton()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Chk_LstSelFldSelAll = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Lst_SelInputFld = New System.Windows.Forms.CheckedListBox()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Grp_ResultOption = New System.Windows.Forms.GroupBox()
        Me.Rb_ExcelSheet = New System.Windows.Forms.RadioButton()
        Me.Rb_ResultForm = New System.Windows.Forms.RadioButton()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Grp_CharacterValue.SuspendLayout()
        Me.Grp_LikeNotLike.SuspendLayout()
        CType(Me.Nud_EndPosition, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Nud_Position, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabCtrlDataDateDifference.SuspendLayout()
        Me.DateDifference.SuspendLayout()
        Me.GrpBoxDateDifference.SuspendLayout()
        Me.Grp_Condition.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Grp_ResultOption.SuspendLayout()
        Me.SuspendLayout()
        '
        'Lbl_Title
        '
        resources.ApplyResources(Me.Lbl_Title, "Lbl_Title")
        Me.Lbl_Title.Name = "Lbl_Title"
        '
        'Lbl_SelectColumn
        '
        resources.ApplyResources(Me.Lbl_SelectColumn, "Lbl_SelectColumn")
        Me.Lbl_SelectColumn.Name = "Lbl_SelectColumn"
        '
        'Lbl_Boundary
        '
        resources.ApplyResources(Me.Lbl_Boundary, "Lbl_Boundary")
        Me.Lbl_Boundary.Name = "Lbl_Boundary"
        '
        'CBOMask
        '
        Me.CBOMask.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CBOMask.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBOMask.FormattingEnabled = True
        resources.ApplyResources(Me.CBOMask, "CBOMask")
        Me.CBOMask.Name = "CBOMask"
        '
        'TextMask
        '
        Me.TextMask.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.TextMask, "TextMask")
        Me.TextMask.Name = "TextMask"
        '
        'OK
        '
        resources.ApplyResources(Me.OK, "OK")
        Me.OK.Name = "OK"
        Me.OK.UseVisualStyleBackColor = True
        '
        'Cancel
        '
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.Cancel, "Cancel")
        Me.Cancel.Name = "Cancel"
        Me.Cancel.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        resources.ApplyResources(Me.btnHelp, "btnHelp")
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'Lbl_SelectCondition
        '
        resources.ApplyResources(Me.Lbl_SelectCondition, "Lbl_SelectCondition")
        Me.Lbl_SelectCondition.Name = "Lbl_SelectCondition"
        '
        'CboMaskOption
        '
        Me.CboMaskOption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboMaskOption.FormattingEnabled = True
        Me.CboMaskOption.Items.AddRange(New Object() {resources.GetString("CboMaskOption.Items"), resources.GetString("CboMaskOption.Items1"), resources.GetString("CboMaskOption.Items2"), resources.GetString("CboMaskOption.Items3"), resources.GetString("CboMaskOption.Items4"), resources.GetString("CboMaskOption.Items5")})
        resources.ApplyResources(Me.CboMaskOption, "CboMaskOption")
        Me.CboMaskOption.Name = "CboMaskOption"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Lbl_StartPosition
        '
        resources.ApplyResources(Me.Lbl_StartPosition, "Lbl_StartPosition")
        Me.Lbl_StartPosition.Name = "Lbl_StartPosition"
        '
        'Lbl_Value
        '
        resources.ApplyResources(Me.Lbl_Value, "Lbl_Value")
        Me.Lbl_Value.Name = "Lbl_Value"
        '
        'Txt_Position
        '
        resources.ApplyResources(Me.Txt_Position, "Txt_Position")
        Me.Txt_Position.Name = "Txt_Position"
        '
        'Txt_Value
        '
        resources.ApplyResources(Me.Txt_Value, "Txt_Value")
        Me.Txt_Value.Name = "Txt_Value"
        '
        'Grp_CharacterValue
        '
        Me.Grp_CharacterValue.Controls.Add(Me.Grp_LikeNotLike)
        Me.Grp_CharacterValue.Controls.Add(Me.Lbl_Note)
        Me.Grp_CharacterValue.Controls.Add(Me.Nud_EndPosition)
        Me.Grp_CharacterValue.Controls.Add(Me.Lbl_EndPosition)
        Me.Grp_CharacterValue.Controls.Add(Me.Rb_MultiplePosition)
        Me.Grp_CharacterValue.Controls.Add(Me.Rb_SinglePosition)
        Me.Grp_CharacterValue.Controls.Add(Me.Nud_Position)
        Me.Grp_CharacterValue.Controls.Add(Me.Lbl_StartPosition)
        Me.Grp_CharacterValue.Controls.Add(Me.Txt_Value)
        Me.Grp_CharacterValue.Controls.Add(Me.Lbl_Value)
        Me.Grp_CharacterValue.Controls.Add(Me.Txt_Position)
        resources.ApplyResources(Me.Grp_CharacterValue, "Grp_CharacterValue")
        Me.Grp_CharacterValue.Name = "Grp_CharacterValue"
        Me.Grp_CharacterValue.TabStop = False
        '
        'Grp_LikeNotLike
        '
        Me.Grp_LikeNotLike.Controls.Add(Me.Rb_NotLike)
        Me.Grp_LikeNotLike.Controls.Add(Me.Rb_Like)
        resources.ApplyResources(Me.Grp_LikeNotLike, "Grp_LikeNotLike")
        Me.Grp_LikeNotLike.Name = "Grp_LikeNotLike"
        Me.Grp_LikeNotLike.TabStop = False
        '
        'Rb_NotLike
        '
        resources.ApplyResources(Me.Rb_NotLike, "Rb_NotLike")
        Me.Rb_NotLike.Name = "Rb_NotLike"
        Me.Rb_NotLike.TabStop = True
        Me.Rb_NotLike.UseVisualStyleBackColor = True
        '
        'Rb_Like
        '
        resources.ApplyResources(Me.Rb_Like, "Rb_Like")
        Me.Rb_Like.Checked = True
        Me.Rb_Like.Name = "Rb_Like"
        Me.Rb_Like.TabStop = True
        Me.Rb_Like.UseVisualStyleBackColor = True
        '
        'Lbl_Note
        '
        resources.ApplyResources(Me.Lbl_Note, "Lbl_Note")
        Me.Lbl_Note.ForeColor = System.Drawing.Color.Blue
        Me.Lbl_Note.Name = "Lbl_Note"
        '
        'Nud_EndPosition
        '
        resources.ApplyResources(Me.Nud_EndPosition, "Nud_EndPosition")
        Me.Nud_EndPosition.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Nud_EndPosition.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Nud_EndPosition.Name = "Nud_EndPosition"
        Me.Nud_EndPosition.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Lbl_EndPosition
        '
        resources.ApplyResources(Me.Lbl_EndPosition, "Lbl_EndPosition")
        Me.Lbl_EndPosition.Name = "Lbl_EndPosition"
        '
        'Rb_MultiplePosition
        '
        resources.ApplyResources(Me.Rb_MultiplePosition, "Rb_MultiplePosition")
        Me.Rb_MultiplePosition.Name = "Rb_MultiplePosition"
        Me.Rb_MultiplePosition.UseVisualStyleBackColor = True
        '
        'Rb_SinglePosition
        '
        resources.ApplyResources(Me.Rb_SinglePosition, "Rb_SinglePosition")
        Me.Rb_SinglePosition.Checked = True
        Me.Rb_SinglePosition.Name = "Rb_SinglePosition"
        Me.Rb_SinglePosition.TabStop = True
        Me.Rb_SinglePosition.UseVisualStyleBackColor = True
        '
        'Nud_Position
        '
        resources.ApplyResources(Me.Nud_Position, "Nud_Position")
        Me.Nud_Position.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Nud_Position.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Nud_Position.Name = "Nud_Position"
        Me.Nud_Position.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Chk_CharacterValue
        '
        resources.ApplyResources(Me.Chk_CharacterValue, "Chk_CharacterValue")
        Me.Chk_CharacterValue.Name = "Chk_CharacterValue"
        Me.Chk_CharacterValue.UseVisualStyleBackColor = True
        '
        'tabCtrlDataDateDifference
        '
        Me.tabCtrlDataDateDifference.Controls.Add(Me.DateDifference)
        Me.tabCtrlDataDateDifference.Controls.Add(Me.TabPage1)
        Me.tabCtrlDataDateDifference.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
        Me.tabCtrlDataDateDifference.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlDataDateDifference.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlDataDateDifference.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.tabCtrlDataDateDifference.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.tabCtrlDataDateDifference.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.tabCtrlDataDateDifference.DisplayStyleProvider.FocusTrack = False
        Me.tabCtrlDataDateDifference.DisplayStyleProvider.HotTrack = True
        Me.tabCtrlDataDateDifference.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tabCtrlDataDateDifference.DisplayStyleProvider.Opacity = 1.0!
        Me.tabCtrlDataDateDifference.DisplayStyleProvider.Overlap = 16
        Me.tabCtrlDataDateDifference.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.tabCtrlDataDateDifference.DisplayStyleProvider.Radius = 20
        Me.tabCtrlDataDateDifference.DisplayStyleProvider.ShowTabCloser = False
        Me.tabCtrlDataDateDifference.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.tabCtrlDataDateDifference.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlDataDateDifference.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.tabCtrlDataDateDifference.HotTrack = True
        resources.ApplyResources(Me.tabCtrlDataDateDifference, "tabCtrlDataDateDifference")
        Me.tabCtrlDataDateDifference.Name = "tabCtrlDataDateDifference"
        Me.tabCtrlDataDateDifference.SelectedIndex = 0
        '
        'DateDifference
        '
        resources.ApplyResources(Me.DateDifference, "DateDifference")
        Me.DateDifference.BackColor = System.Drawing.SystemColors.Control
        Me.DateDifference.Controls.Add(Me.GrpBoxDateDifference)
        Me.DateDifference.Name = "DateDifference"
        '
        'GrpBoxDateDifference
        '
        Me.GrpBoxDateDifference.Controls.Add(Me.Chk_3DReports)
        Me.GrpBoxDateDifference.Controls.Add(Me.Label5)
        Me.GrpBoxDateDifference.Controls.Add(Me.Label1)
        Me.GrpBoxDateDifference.Controls.Add(Me.Label4)
        Me.GrpBoxDateDifference.Controls.Add(Me.Grp_Condition)
        Me.GrpBoxDateDifference.Controls.Add(Me.Chk_CharacterValue)
        Me.GrpBoxDateDifference.Controls.Add(Me.Lbl_Title)
        Me.GrpBoxDateDifference.Controls.Add(Me.Grp_CharacterValue)
        Me.GrpBoxDateDifference.Controls.Add(Me.Lbl_SelectColumn)
        Me.GrpBoxDateDifference.Controls.Add(Me.CboMaskOption)
        Me.GrpBoxDateDifference.Controls.Add(Me.Lbl_Boundary)
        Me.GrpBoxDateDifference.Controls.Add(Me.Lbl_SelectCondition)
        Me.GrpBoxDateDifference.Controls.Add(Me.CBOMask)
        Me.GrpBoxDateDifference.Controls.Add(Me.TextMask)
        resources.ApplyResources(Me.GrpBoxDateDifference, "GrpBoxDateDifference")
        Me.GrpBoxDateDifference.Name = "GrpBoxDateDifference"
        Me.GrpBoxDateDifference.TabStop = False
        '
        'Chk_3DReports
        '
        resources.ApplyResources(Me.Chk_3DReports, "Chk_3DReports")
        Me.Chk_3DReports.Name = "Chk_3DReports"
        Me.Chk_3DReports.UseVisualStyleBackColor = True
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Name = "Label5"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Name = "Label1"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Name = "Label4"
        '
        'Grp_Condition
        '
        Me.Grp_Condition.Controls.Add(Me.Label6)
        Me.Grp_Condition.Controls.Add(Me.Rb_OR)
        Me.Grp_Condition.Controls.Add(Me.Rb_AND)
        resources.ApplyResources(Me.Grp_Condition, "Grp_Condition")
        Me.Grp_Condition.Name = "Grp_Condition"
        Me.Grp_Condition.TabStop = False
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.Name = "Label6"
        '
        'Rb_OR
        '
        resources.ApplyResources(Me.Rb_OR, "Rb_OR")
        Me.Rb_OR.Name = "Rb_OR"
        Me.Rb_OR.TabStop = True
        Me.Rb_OR.UseVisualStyleBackColor = True
        '
        'Rb_AND
        '
        resources.ApplyResources(Me.Rb_AND, "Rb_AND")
        Me.Rb_AND.Checked = True
        Me.Rb_AND.Name = "Rb_AND"
        Me.Rb_AND.TabStop = True
        Me.Rb_AND.UseVisualStyleBackColor = True
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.Chk_LstSelFldSelAll)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Lst_SelInputFld)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        '
        'Chk_LstSelFldSelAll
        '
        resources.ApplyResources(Me.Chk_LstSelFldSelAll, "Chk_LstSelFldSelAll")
        Me.Chk_LstSelFldSelAll.Name = "Chk_LstSelFldSelAll"
        Me.Chk_LstSelFldSelAll.UseVisualStyleBackColor = True
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Lst_SelInputFld
        '
        Me.Lst_SelInputFld.CheckOnClick = True
        Me.Lst_SelInputFld.FormattingEnabled = True
        resources.ApplyResources(Me.Lst_SelInputFld, "Lst_SelInputFld")
        Me.Lst_SelInputFld.Name = "Lst_SelInputFld"
        '
        'Grp_ResultOption
        '
        Me.Grp_ResultOption.Controls.Add(Me.Rb_ExcelSheet)
        Me.Grp_ResultOption.Controls.Add(Me.Rb_ResultForm)
        resources.ApplyResources(Me.Grp_ResultOption, "Grp_ResultOption")
        Me.Grp_ResultOption.Name = "Grp_ResultOption"
        Me.Grp_ResultOption.TabStop = False
        '
        'Rb_ExcelSheet
        '
        resources.ApplyResources(Me.Rb_ExcelSheet, "Rb_ExcelSheet")
        Me.Rb_ExcelSheet.Name = "Rb_ExcelSheet"
        Me.Rb_ExcelSheet.UseVisualStyleBackColor = True
        '
        'Rb_ResultForm
        '
        resources.ApplyResources(Me.Rb_ResultForm, "Rb_ResultForm")
        Me.Rb_ResultForm.Checked = True
        Me.Rb_ResultForm.Name = "Rb_ResultForm"
        Me.Rb_ResultForm.TabStop = True
        Me.Rb_ResultForm.UseVisualStyleBackColor = True
        '
        'Btn_QuickTip
        '
        resources.ApplyResources(Me.Btn_QuickTip, "Btn_QuickTip")
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'FrmOutofValues
        '
        Me.AcceptButton = Me.OK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.Cancel
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Grp_ResultOption)
        Me.Controls.Add(Me.tabCtrlDataDateDifference)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.Cancel)
        Me.Controls.Add(Me.OK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmOutofValues"
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Grp_CharacterValue.ResumeLayout(False)
        Me.Grp_CharacterValue.PerformLayout()
        Me.Grp_LikeNotLike.ResumeLayout(False)
        Me.Grp_LikeNotLike.PerformLayout()
        CType(Me.Nud_EndPosition, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Nud_Position, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabCtrlDataDateDifference.ResumeLayout(False)
        Me.DateDifference.ResumeLayout(False)
        Me.GrpBoxDateDifference.ResumeLayout(False)
        Me.GrpBoxDateDifference.PerformLayout()
        Me.Grp_Condition.ResumeLayout(False)
        Me.Grp_Condition.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.Grp_ResultOption.ResumeLayout(False)
        Me.Grp_ResultOption.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Lbl_Title As System.Windows.Forms.Label
    Friend WithEvents Lbl_SelectColumn As System.Windows.Forms.Label
    Friend WithEvents Lbl_Boundary As System.Windows.Forms.Label
    Friend WithEvents CBOMask As System.Windows.Forms.ComboBox
    Friend WithEvents TextMask As System.Windows.Forms.TextBox
    Friend WithEvents OK As System.Windows.Forms.Button
    Friend WithEvents Cancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents Lbl_SelectCondition As System.Windows.Forms.Label
    Friend WithEvents CboMaskOption As System.Windows.Forms.ComboBox
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents Txt_Value As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Position As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Value As System.Windows.Forms.Label
    Friend WithEvents Lbl_StartPosition As System.Windows.Forms.Label
    Friend WithEvents Grp_CharacterValue As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_CharacterValue As System.Windows.Forms.CheckBox
    Friend WithEvents Nud_Position As System.Windows.Forms.NumericUpDown
    Friend WithEvents Rb_SinglePosition As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_MultiplePosition As System.Windows.Forms.RadioButton
    Friend WithEvents Nud_EndPosition As System.Windows.Forms.NumericUpDown
    Friend WithEvents Lbl_EndPosition As System.Windows.Forms.Label
    Friend WithEvents Lbl_Note As System.Windows.Forms.Label
    Friend WithEvents tabCtrlDataDateDifference As CustomTabControl
    Friend WithEvents DateDifference As TabPage
    Friend WithEvents GrpBoxDateDifference As GroupBox
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents Chk_LstSelFldSelAll As CheckBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Lst_SelInputFld As CheckedListBox
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
    Friend WithEvents Grp_ResultOption As GroupBox
    Friend WithEvents Rb_ExcelSheet As RadioButton
    Friend WithEvents Rb_ResultForm As RadioButton
    Friend WithEvents Grp_Condition As GroupBox
    Friend WithEvents Rb_OR As RadioButton
    Friend WithEvents Rb_AND As RadioButton
    Friend WithEvents Rb_NotLike As RadioButton
    Friend WithEvents Rb_Like As RadioButton
    Friend WithEvents Grp_LikeNotLike As GroupBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Btn_QuickTip As Button
    Friend WithEvents Chk_3DReports As CheckBox
End Class
