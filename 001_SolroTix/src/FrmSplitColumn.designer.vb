<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSplitColumn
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmSplitColumn))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.SplitCheckedListBox = New System.Windows.Forms.ListBox()
        Me.SplitTextGroup = New System.Windows.Forms.GroupBox()
        Me.TextMIddleCNoValue = New System.Windows.Forms.TextBox()
        Me.LabelMiddleNoChar = New System.Windows.Forms.Label()
        Me.TextMiddleCStartingValue = New System.Windows.Forms.TextBox()
        Me.TextMiddleColumnName = New System.Windows.Forms.TextBox()
        Me.LabelMiddleStChar = New System.Windows.Forms.Label()
        Me.LabelMiddleColumnName = New System.Windows.Forms.Label()
        Me.CheckSplitMiddle = New System.Windows.Forms.CheckBox()
        Me.CBRemainderRightCol = New System.Windows.Forms.CheckBox()
        Me.TextRightColumnValue = New System.Windows.Forms.TextBox()
        Me.TextRightColumnName = New System.Windows.Forms.TextBox()
        Me.LabelRightColumnValue = New System.Windows.Forms.Label()
        Me.LabelRightColumnName = New System.Windows.Forms.Label()
        Me.CheckSplitFRHSide = New System.Windows.Forms.CheckBox()
        Me.CBRemainderLeftCol = New System.Windows.Forms.CheckBox()
        Me.TextLeftColumnValue = New System.Windows.Forms.TextBox()
        Me.TextLeftColumnName = New System.Windows.Forms.TextBox()
        Me.LabelLeftColumnValue = New System.Windows.Forms.Label()
        Me.LabelLeftColumnName = New System.Windows.Forms.Label()
        Me.CheckSplitFLHSide = New System.Windows.Forms.CheckBox()
        Me.SplitDateGroup = New System.Windows.Forms.GroupBox()
        Me.TextSplitDayOfWeek = New System.Windows.Forms.TextBox()
        Me.LabelDOWColumnName = New System.Windows.Forms.Label()
        Me.CheckSplitDOWColumn = New System.Windows.Forms.CheckBox()
        Me.TextSplitDay = New System.Windows.Forms.TextBox()
        Me.LabelDayColumnName = New System.Windows.Forms.Label()
        Me.CheckSplitDayColumn = New System.Windows.Forms.CheckBox()
        Me.TextSplitMonth = New System.Windows.Forms.TextBox()
        Me.LabelMonthColumnName = New System.Windows.Forms.Label()
        Me.CheckSplitMonthColumn = New System.Windows.Forms.CheckBox()
        Me.TextSplitYear = New System.Windows.Forms.TextBox()
        Me.LabelYearColumnName = New System.Windows.Forms.Label()
        Me.CheckSplitColumnYearWise = New System.Windows.Forms.CheckBox()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.OkayButton = New System.Windows.Forms.Button()
        Me.tabCtrlSystematicSampling = New System.Windows.Forms.CustomTabControl()
        Me.Input = New System.Windows.Forms.TabPage()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Rb_ExcelSheet = New System.Windows.Forms.RadioButton()
        Me.Rb_ResultForm = New System.Windows.Forms.RadioButton()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Chk_LstSelFldSelAll = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Lst_SelInputFld = New System.Windows.Forms.CheckedListBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.SplitTextGroup.SuspendLayout()
        Me.SplitDateGroup.SuspendLayout()
        Me.tabCtrlSystematicSampling.SuspendLayout()
        Me.Input.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.SplitCheckedListBox)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'SplitCheckedListBox
        '
        Me.SplitCheckedListBox.FormattingEnabled = True
        resources.ApplyResources(Me.SplitCheckedListBox, "SplitCheckedListBox")
        Me.SplitCheckedListBox.Name = "SplitCheckedListBox"
        '
        'SplitTextGroup
        '
        Me.SplitTextGroup.Controls.Add(Me.TextMIddleCNoValue)
        Me.SplitTextGroup.Controls.Add(Me.LabelMiddleNoChar)
        Me.SplitTextGroup.Controls.Add(Me.TextMiddleCStartingValue)
        Me.SplitTextGroup.Controls.Add(Me.TextMiddleColumnName)
        Me.SplitTextGroup.Controls.Add(Me.LabelMiddleStChar)
        Me.SplitTextGroup.Controls.Add(Me.LabelMiddleColumnName)
        Me.SplitTextGroup.Controls.Add(Me.CheckSplitMiddle)
        Me.SplitTextGroup.Controls.Add(Me.CBRemainderRightCol)
        Me.SplitTextGroup.Controls.Add(Me.TextRightColumnValue)
        Me.SplitTextGroup.Controls.Add(Me.TextRightColumnName)
        Me.SplitTextGroup.Controls.Add(Me.LabelRightColumnValue)
        Me.SplitTextGroup.Controls.Add(Me.LabelRightColumnName)
        Me.SplitTextGroup.Controls.Add(Me.CheckSplitFRHSide)
        Me.SplitTextGroup.Controls.Add(Me.CBRemainderLeftCol)
        Me.SplitTextGroup.Controls.Add(Me.TextLeftColumnValue)
        Me.SplitTextGroup.Controls.Add(Me.TextLeftColumnName)
        Me.SplitTextGroup.Controls.Add(Me.LabelLeftColumnValue)
        Me.SplitTextGroup.Controls.Add(Me.LabelLeftColumnName)
        Me.SplitTextGroup.Controls.Add(Me.CheckSplitFLHSide)
        resources.ApplyResources(Me.SplitTextGroup, "SplitTextGroup")
        Me.SplitTextGroup.Name = "SplitTextGroup"
        Me.SplitTextGroup.TabStop = False
        '
        'TextMIddleCNoValue
        '
        resources.ApplyResources(Me.TextMIddleCNoValue, "TextMIddleCNoValue")
        Me.TextMIddleCNoValue.Name = "TextMIddleCNoValue"
        '
        'LabelMiddleNoChar
        '
        resources.ApplyResources(Me.LabelMiddleNoChar, "LabelMiddleNoChar")
        Me.LabelMiddleNoChar.Name = "LabelMiddleNoChar"
        '
        'TextMiddleCStartingValue
        '
        resources.ApplyResources(Me.TextMiddleCStartingValue, "TextMiddleCStartingValue")
        Me.TextMiddleCStartingValue.Name = "TextMiddleCStartingValue"
        '
        'TextMiddleColumnName
        '
        resources.ApplyResources(Me.TextMiddleColumnName, "TextMiddleColumnName")
        Me.TextMiddleColumnName.Name = "TextMiddleColumnName"
        '
        'LabelMiddleStChar
        '
        resources.ApplyResources(Me.LabelMiddleStChar, "LabelMiddleStChar")
        Me.LabelMiddleStChar.Name = "LabelMiddleStChar"
        '
        'LabelMiddleColumnName
        '
        resources.ApplyResources(Me.LabelMiddleColumnName, "LabelMiddleColumnName")
        Me.LabelMiddleColumnName.Name = "LabelMiddleColumnName"
        '
        'CheckSplitMiddle
        '
        resources.ApplyResources(Me.CheckSplitMiddle, "CheckSplitMiddle")
        Me.CheckSplitMiddle.Name = "CheckSplitMiddle"
        Me.CheckSplitMiddle.UseVisualStyleBackColor = True
        '
        'CBRemainderRightCol
        '
        resources.ApplyResources(Me.CBRemainderRightCol, "CBRemainderRightCol")
        Me.CBRemainderRightCol.Name = "CBRemainderRightCol"
        Me.CBRemainderRightCol.UseVisualStyleBackColor = True
        '
        'TextRightColumnValue
        '
        resources.ApplyResources(Me.TextRightColumnValue, "TextRightColumnValue")
        Me.TextRightColumnValue.Name = "TextRightColumnValue"
        '
        'TextRightColumnName
        '
        resources.ApplyResources(Me.TextRightColumnName, "TextRightColumnName")
        Me.TextRightColumnName.Name = "TextRightColumnName"
        '
        'LabelRightColumnValue
        '
        resources.ApplyResources(Me.LabelRightColumnValue, "LabelRightColumnValue")
        Me.LabelRightColumnValue.Name = "LabelRightColumnValue"
        '
        'LabelRightColumnName
        '
        resources.ApplyResources(Me.LabelRightColumnName, "LabelRightColumnName")
        Me.LabelRightColumnName.Name = "LabelRightColumnName"
        '
        'CheckSplitFRHSide
        '
        resources.ApplyResources(Me.CheckSplitFRHSide, "CheckSplitFRHSide")
        Me.CheckSplitFRHSide.Name = "CheckSplitFRHSide"
        Me.CheckSplitFRHSide.UseVisualStyleBackColor = True
        '
        'CBRemainderLeftCol
        '
        resources.ApplyResources(Me.CBRemainderLeftCol, "CBRemainderLeftCol")
        Me.CBRemainderLeftCol.Name = "CBRemainderLeftCol"
        Me.CBRemainderLeftCol.UseVisualStyleBackColor = True
        '
        'TextLeftColumnValue
        '
        resources.ApplyResources(Me.TextLeftColumnValue, "TextLeftColumnValue")
        Me.TextLeftColumnValue.Name = "TextLeftColumnValue"
        '
        'TextLeftColumnName
        '
        resources.ApplyResources(Me.TextLeftColumnName, "TextLeftColumnName")
        Me.TextLeftColumnName.Name = "TextLeftColumnName"
        '
        'LabelLeftColumnValue
        '
        resources.ApplyResources(Me.LabelLeftColumnValue, "LabelLeftColumnValue")
        Me.LabelLeftColumnValue.Name = "LabelLeftColumnValue"
        '
        'LabelLeftColumnName
        '
        resources.ApplyResources(Me.LabelLeftColumnName, "LabelLeftColumnName")
        Me.LabelLeftColumnName.Name = "LabelLeftColumnName"
        '
        'CheckSplitFLHSide
        '
        resources.ApplyResources(Me.CheckSplitFLHSide, "CheckSplitFLHSide")
        Me.CheckSplitFLHSide.Name = "CheckSplitFLHSide"
        Me.CheckSplitFLHSide.UseVisualStyleBackColor = True
        '
        'SplitDateGroup
        '
        Me.SplitDateGroup.Controls.Add(Me.TextSplitDayOfWeek)
        Me.SplitDateGroup.Controls.Add(Me.LabelDOWColumnName)
        Me.SplitDateGroup.Controls.Add(Me.CheckSplitDOWColumn)
        Me.SplitDateGroup.Controls.Add(Me.TextSplitDay)
        Me.SplitDateGroup.Controls.Add(Me.LabelDayColumnName)
        Me.SplitDateGroup.Controls.Add(Me.CheckSplitDayColumn)
        Me.SplitDateGroup.Controls.Add(Me.TextSplitMonth)
        Me.SplitDateGroup.Controls.Add(Me.LabelMonthColumnName)
        Me.SplitDateGroup.Controls.Add(Me.CheckSplitMonthColumn)
        Me.SplitDateGroup.Controls.Add(Me.TextSplitYear)
        Me.SplitDateGroup.Controls.Add(Me.LabelYearColumnName)
        Me.SplitDateGroup.Controls.Add(Me.CheckSplitColumnYearWise)
        resources.ApplyResources(Me.SplitDateGroup, "SplitDateGroup")
        Me.SplitDateGroup.Name = "SplitDateGroup"
        Me.SplitDateGroup.TabStop = False
        '
        'TextSplitDayOfWeek
        '
        resources.ApplyResources(Me.TextSplitDayOfWeek, "TextSplitDayOfWeek")
        Me.TextSplitDayOfWeek.Name = "TextSplitDayOfWeek"
        '
        'LabelDOWColumnName
        '
        resources.ApplyResources(Me.LabelDOWColumnName, "LabelDOWColumnName")
        Me.LabelDOWColumnName.Name = "LabelDOWColumnName"
        '
        'CheckSplitDOWColumn
        '
        resources.ApplyResources(Me.CheckSplitDOWColumn, "CheckSplitDOWColumn")
        Me.CheckSplitDOWColumn.Name = "CheckSplitDOWColumn"
        Me.CheckSplitDOWColumn.UseVisualStyleBackColor = True
        '
        'TextSplitDay
        '
        resources.ApplyResources(Me.TextSplitDay, "TextSplitDay")
        Me.TextSplitDay.Name = "TextSplitDay"
        '
        'LabelDayColumnName
        '
        resources.ApplyResources(Me.LabelDayColumnName, "LabelDayColumnName")
        Me.LabelDayColumnName.Name = "LabelDayColumnName"
        '
        'CheckSplitDayColumn
        '
        resources.ApplyResources(Me.CheckSplitDayColumn, "CheckSplitDayColumn")
        Me.CheckSplitDayColumn.Name = "CheckSplitDayColumn"
        Me.CheckSplitDayColumn.UseVisualStyleBackColor = True
        '
        'TextSplitMonth
        '
        resources.ApplyResources(Me.TextSplitMonth, "TextSplitMonth")
        Me.TextSplitMonth.Name = "TextSplitMonth"
        '
        'LabelMonthColumnName
        '
        resources.ApplyResources(Me.LabelMonthColumnName, "LabelMonthColumnName")
        Me.LabelMonthColumnName.Name = "LabelMonthColumnName"
        '
        'CheckSplitMonthColumn
        '
        resources.ApplyResources(Me.CheckSplitMonthColumn, "CheckSplitMonthColumn")
        Me.CheckSplitMonthColumn.Name = "CheckSplitMonthColumn"
        Me.CheckSplitMonthColumn.UseVisualStyleBackColor = True
        '
        'TextSplitYear
        '
        resources.ApplyResources(Me.TextSplitYear, "TextSplitYear")
        Me.TextSplitYear.Name = "TextSplitYear"
        '
        'LabelYearColumnName
        '
        resources.ApplyResources(Me.LabelYearColumnName, "LabelYearColumnName")
        Me.LabelYearColumnName.Name = "LabelYearColumnName"
        '
        'CheckSplitColumnYearWise
        '
        resources.ApplyResources(Me.CheckSplitColumnYearWise, "CheckSplitColumnYearWise")
        Me.CheckSplitColumnYearWise.Name = "CheckSplitColumnYearWise"
        Me.CheckSplitColumnYearWise.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        resources.ApplyResources(Me.btnHelp, "btnHelp")
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.Btn_Cancel, "Btn_Cancel")
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'OkayButton
        '
        resources.ApplyResources(Me.OkayButton, "OkayButton")
        Me.OkayButton.Name = "OkayButton"
        Me.OkayButton.UseVisualStyleBackColor = True
        '
        'tabCtrlSystematicSampling
        '
        Me.tabCtrlSystematicSampling.Controls.Add(Me.Input)
        Me.tabCtrlSystematicSampling.Controls.Add(Me.TabPage1)
        Me.tabCtrlSystematicSampling.DisplayStyle = System.Windows.Forms.TabStyle.OneNote
        '
        '
        '
        Me.tabCtrlSystematicSampling.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlSystematicSampling.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlSystematicSampling.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.tabCtrlSystematicSampling.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.tabCtrlSystematicSampling.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.tabCtrlSystematicSampling.DisplayStyleProvider.FocusTrack = False
        Me.tabCtrlSystematicSampling.DisplayStyleProvider.HotTrack = True
        Me.tabCtrlSystematicSampling.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tabCtrlSystematicSampling.DisplayStyleProvider.Opacity = 1.0!
        Me.tabCtrlSystematicSampling.DisplayStyleProvider.Overlap = 16
        Me.tabCtrlSystematicSampling.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.tabCtrlSystematicSampling.DisplayStyleProvider.Radius = 16
        Me.tabCtrlSystematicSampling.DisplayStyleProvider.ShowTabCloser = False
        Me.tabCtrlSystematicSampling.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.tabCtrlSystematicSampling.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlSystematicSampling.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.tabCtrlSystematicSampling, "tabCtrlSystematicSampling")
        Me.tabCtrlSystematicSampling.HotTrack = True
        Me.tabCtrlSystematicSampling.Name = "tabCtrlSystematicSampling"
        Me.tabCtrlSystematicSampling.SelectedIndex = 0
        '
        'Input
        '
        resources.ApplyResources(Me.Input, "Input")
        Me.Input.BackColor = System.Drawing.SystemColors.Control
        Me.Input.Controls.Add(Me.Label4)
        Me.Input.Controls.Add(Me.Label1)
        Me.Input.Controls.Add(Me.GroupBox2)
        Me.Input.Controls.Add(Me.GroupBox1)
        Me.Input.Controls.Add(Me.SplitDateGroup)
        Me.Input.Controls.Add(Me.SplitTextGroup)
        Me.Input.Name = "Input"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Name = "Label4"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Name = "Label1"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Rb_ExcelSheet)
        Me.GroupBox2.Controls.Add(Me.Rb_ResultForm)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'Rb_ExcelSheet
        '
        resources.ApplyResources(Me.Rb_ExcelSheet, "Rb_ExcelSheet")
        Me.Rb_ExcelSheet.Name = "Rb_ExcelSheet"
        Me.Rb_ExcelSheet.TabStop = True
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
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Chk_LstSelFldSelAll)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Lst_SelInputFld)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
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
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.tabCtrlSystematicSampling, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_QuickTip, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_Cancel, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnHelp, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.OkayButton, 2, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'Btn_QuickTip
        '
        resources.ApplyResources(Me.Btn_QuickTip, "Btn_QuickTip")
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'FrmSplitColumn
        '
        Me.AcceptButton = Me.OkayButton
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmSplitColumn"
        Me.GroupBox1.ResumeLayout(False)
        Me.SplitTextGroup.ResumeLayout(False)
        Me.SplitTextGroup.PerformLayout()
        Me.SplitDateGroup.ResumeLayout(False)
        Me.SplitDateGroup.PerformLayout()
        Me.tabCtrlSystematicSampling.ResumeLayout(False)
        Me.Input.ResumeLayout(False)
        Me.Input.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents SplitTextGroup As System.Windows.Forms.GroupBox
    Friend WithEvents SplitDateGroup As System.Windows.Forms.GroupBox
    Friend WithEvents LabelLeftColumnValue As System.Windows.Forms.Label
    Friend WithEvents LabelLeftColumnName As System.Windows.Forms.Label
    Friend WithEvents CheckSplitFLHSide As System.Windows.Forms.CheckBox
    Friend WithEvents TextLeftColumnValue As System.Windows.Forms.TextBox
    Friend WithEvents TextLeftColumnName As System.Windows.Forms.TextBox
    Friend WithEvents CBRemainderLeftCol As System.Windows.Forms.CheckBox
    Friend WithEvents CBRemainderRightCol As System.Windows.Forms.CheckBox
    Friend WithEvents TextRightColumnValue As System.Windows.Forms.TextBox
    Friend WithEvents TextRightColumnName As System.Windows.Forms.TextBox
    Friend WithEvents LabelRightColumnValue As System.Windows.Forms.Label
    Friend WithEvents LabelRightColumnName As System.Windows.Forms.Label
    Friend WithEvents CheckSplitFRHSide As System.Windows.Forms.CheckBox
    Friend WithEvents TextMiddleCStartingValue As System.Windows.Forms.TextBox
    Friend WithEvents TextMiddleColumnName As System.Windows.Forms.TextBox
    Friend WithEvents LabelMiddleStChar As System.Windows.Forms.Label
    Friend WithEvents LabelMiddleColumnName As System.Windows.Forms.Label
    Friend WithEvents CheckSplitMiddle As System.Windows.Forms.CheckBox
    Friend WithEvents LabelMiddleNoChar As System.Windows.Forms.Label
    Friend WithEvents TextMIddleCNoValue As System.Windows.Forms.TextBox
    Friend WithEvents TextSplitDayOfWeek As System.Windows.Forms.TextBox
    Friend WithEvents LabelDOWColumnName As System.Windows.Forms.Label
    Friend WithEvents CheckSplitDOWColumn As System.Windows.Forms.CheckBox
    Friend WithEvents TextSplitDay As System.Windows.Forms.TextBox
    Friend WithEvents LabelDayColumnName As System.Windows.Forms.Label
    Friend WithEvents CheckSplitDayColumn As System.Windows.Forms.CheckBox
    Friend WithEvents TextSplitMonth As System.Windows.Forms.TextBox
    Friend WithEvents LabelMonthColumnName As System.Windows.Forms.Label
    Friend WithEvents CheckSplitMonthColumn As System.Windows.Forms.CheckBox
    Friend WithEvents TextSplitYear As System.Windows.Forms.TextBox
    Friend WithEvents LabelYearColumnName As System.Windows.Forms.Label
    Friend WithEvents CheckSplitColumnYearWise As System.Windows.Forms.CheckBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents OkayButton As System.Windows.Forms.Button
    Friend WithEvents SplitCheckedListBox As System.Windows.Forms.ListBox
    Friend WithEvents tabCtrlSystematicSampling As System.Windows.Forms.CustomTabControl
    Friend WithEvents Input As System.Windows.Forms.TabPage
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Chk_LstSelFldSelAll As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Lst_SelInputFld As System.Windows.Forms.CheckedListBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_ExcelSheet As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_ResultForm As System.Windows.Forms.RadioButton
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As Button
End Class
