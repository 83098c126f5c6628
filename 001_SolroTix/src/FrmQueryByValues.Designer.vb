<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmQueryByValues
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmQueryByValues))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Chk_3DReports = New System.Windows.Forms.CheckBox()
        Me.CBKOr = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CBKAnd = New System.Windows.Forms.CheckBox()
        Me.CheckedListColumn = New System.Windows.Forms.ListBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupCOndition = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ColBlanks = New System.Windows.Forms.RadioButton()
        Me.CheckColumnContain = New System.Windows.Forms.RadioButton()
        Me.ColGreaterThan = New System.Windows.Forms.RadioButton()
        Me.ColLessthan = New System.Windows.Forms.RadioButton()
        Me.ColEquals = New System.Windows.Forms.RadioButton()
        Me.TxtColGreaterThan = New System.Windows.Forms.TextBox()
        Me.TxtColLessthan = New System.Windows.Forms.TextBox()
        Me.ColConListB = New System.Windows.Forms.Button()
        Me.TxtColEquals = New System.Windows.Forms.TextBox()
        Me.ColConList = New System.Windows.Forms.ListBox()
        Me.DateField_Grp = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.RadioBlankDate = New System.Windows.Forms.RadioButton()
        Me.RadioDateBetw = New System.Windows.Forms.RadioButton()
        Me.RadioDateSmall = New System.Windows.Forms.RadioButton()
        Me.RadioDateBig = New System.Windows.Forms.RadioButton()
        Me.CheckBlankDate = New System.Windows.Forms.CheckBox()
        Me.DateDiffEnding = New System.Windows.Forms.DateTimePicker()
        Me.DateDiffStarting = New System.Windows.Forms.DateTimePicker()
        Me.CheckDateBetw = New System.Windows.Forms.CheckBox()
        Me.DateTimeSmall = New System.Windows.Forms.DateTimePicker()
        Me.CheckDateSmall = New System.Windows.Forms.CheckBox()
        Me.DateTimeBig = New System.Windows.Forms.DateTimePicker()
        Me.CheckDateBig = New System.Windows.Forms.CheckBox()
        Me.RTB = New System.Windows.Forms.RichTextBox()
        Me.LoadQuery = New System.Windows.Forms.Button()
        Me.Clear = New System.Windows.Forms.Button()
        Me.ButtonClose = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupCOndition.SuspendLayout()
        Me.DateField_Grp.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Chk_3DReports)
        Me.GroupBox1.Controls.Add(Me.CBKOr)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.CBKAnd)
        Me.GroupBox1.Controls.Add(Me.CheckedListColumn)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'Chk_3DReports
        '
        resources.ApplyResources(Me.Chk_3DReports, "Chk_3DReports")
        Me.Chk_3DReports.Name = "Chk_3DReports"
        Me.Chk_3DReports.UseVisualStyleBackColor = True
        '
        'CBKOr
        '
        resources.ApplyResources(Me.CBKOr, "CBKOr")
        Me.CBKOr.Name = "CBKOr"
        Me.CBKOr.UseVisualStyleBackColor = True
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Name = "Label3"
        '
        'CBKAnd
        '
        resources.ApplyResources(Me.CBKAnd, "CBKAnd")
        Me.CBKAnd.Checked = True
        Me.CBKAnd.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CBKAnd.Name = "CBKAnd"
        Me.CBKAnd.UseVisualStyleBackColor = True
        '
        'CheckedListColumn
        '
        Me.CheckedListColumn.FormattingEnabled = True
        resources.ApplyResources(Me.CheckedListColumn, "CheckedListColumn")
        Me.CheckedListColumn.Name = "CheckedListColumn"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.GroupCOndition)
        Me.GroupBox2.Controls.Add(Me.DateField_Grp)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'GroupCOndition
        '
        Me.GroupCOndition.Controls.Add(Me.Label5)
        Me.GroupCOndition.Controls.Add(Me.ColBlanks)
        Me.GroupCOndition.Controls.Add(Me.CheckColumnContain)
        Me.GroupCOndition.Controls.Add(Me.ColGreaterThan)
        Me.GroupCOndition.Controls.Add(Me.ColLessthan)
        Me.GroupCOndition.Controls.Add(Me.ColEquals)
        Me.GroupCOndition.Controls.Add(Me.TxtColGreaterThan)
        Me.GroupCOndition.Controls.Add(Me.TxtColLessthan)
        Me.GroupCOndition.Controls.Add(Me.ColConListB)
        Me.GroupCOndition.Controls.Add(Me.TxtColEquals)
        Me.GroupCOndition.Controls.Add(Me.ColConList)
        resources.ApplyResources(Me.GroupCOndition, "GroupCOndition")
        Me.GroupCOndition.Name = "GroupCOndition"
        Me.GroupCOndition.TabStop = False
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Name = "Label5"
        '
        'ColBlanks
        '
        resources.ApplyResources(Me.ColBlanks, "ColBlanks")
        Me.ColBlanks.Name = "ColBlanks"
        Me.ColBlanks.TabStop = True
        Me.ColBlanks.UseVisualStyleBackColor = True
        '
        'CheckColumnContain
        '
        resources.ApplyResources(Me.CheckColumnContain, "CheckColumnContain")
        Me.CheckColumnContain.Name = "CheckColumnContain"
        Me.CheckColumnContain.TabStop = True
        Me.CheckColumnContain.UseVisualStyleBackColor = True
        '
        'ColGreaterThan
        '
        resources.ApplyResources(Me.ColGreaterThan, "ColGreaterThan")
        Me.ColGreaterThan.Name = "ColGreaterThan"
        Me.ColGreaterThan.TabStop = True
        Me.ColGreaterThan.UseVisualStyleBackColor = True
        '
        'ColLessthan
        '
        resources.ApplyResources(Me.ColLessthan, "ColLessthan")
        Me.ColLessthan.Name = "ColLessthan"
        Me.ColLessthan.TabStop = True
        Me.ColLessthan.UseVisualStyleBackColor = True
        '
        'ColEquals
        '
        resources.ApplyResources(Me.ColEquals, "ColEquals")
        Me.ColEquals.Name = "ColEquals"
        Me.ColEquals.TabStop = True
        Me.ColEquals.UseVisualStyleBackColor = True
        '
        'TxtColGreaterThan
        '
        resources.ApplyResources(Me.TxtColGreaterThan, "TxtColGreaterThan")
        Me.TxtColGreaterThan.Name = "TxtColGreaterThan"
        '
        'TxtColLessthan
        '
        resources.ApplyResources(Me.TxtColLessthan, "TxtColLessthan")
        Me.TxtColLessthan.Name = "TxtColLessthan"
        '
        'ColConListB
        '
        resources.ApplyResources(Me.ColConListB, "ColConListB")
        Me.ColConListB.Name = "ColConListB"
        Me.ColConListB.UseVisualStyleBackColor = True
        '
        'TxtColEquals
        '
        resources.ApplyResources(Me.TxtColEquals, "TxtColEquals")
        Me.TxtColEquals.Name = "TxtColEquals"
        '
        'ColConList
        '
        Me.ColConList.FormattingEnabled = True
        resources.ApplyResources(Me.ColConList, "ColConList")
        Me.ColConList.Name = "ColConList"
        Me.ColConList.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        '
        'DateField_Grp
        '
        Me.DateField_Grp.Controls.Add(Me.Label2)
        Me.DateField_Grp.Controls.Add(Me.Label1)
        Me.DateField_Grp.Controls.Add(Me.RadioBlankDate)
        Me.DateField_Grp.Controls.Add(Me.RadioDateBetw)
        Me.DateField_Grp.Controls.Add(Me.RadioDateSmall)
        Me.DateField_Grp.Controls.Add(Me.RadioDateBig)
        Me.DateField_Grp.Controls.Add(Me.CheckBlankDate)
        Me.DateField_Grp.Controls.Add(Me.DateDiffEnding)
        Me.DateField_Grp.Controls.Add(Me.DateDiffStarting)
        Me.DateField_Grp.Controls.Add(Me.CheckDateBetw)
        Me.DateField_Grp.Controls.Add(Me.DateTimeSmall)
        Me.DateField_Grp.Controls.Add(Me.CheckDateSmall)
        Me.DateField_Grp.Controls.Add(Me.DateTimeBig)
        Me.DateField_Grp.Controls.Add(Me.CheckDateBig)
        resources.ApplyResources(Me.DateField_Grp, "DateField_Grp")
        Me.DateField_Grp.Name = "DateField_Grp"
        Me.DateField_Grp.TabStop = False
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'RadioBlankDate
        '
        resources.ApplyResources(Me.RadioBlankDate, "RadioBlankDate")
        Me.RadioBlankDate.Name = "RadioBlankDate"
        Me.RadioBlankDate.TabStop = True
        Me.RadioBlankDate.UseVisualStyleBackColor = True
        '
        'RadioDateBetw
        '
        resources.ApplyResources(Me.RadioDateBetw, "RadioDateBetw")
        Me.RadioDateBetw.Name = "RadioDateBetw"
        Me.RadioDateBetw.TabStop = True
        Me.RadioDateBetw.UseVisualStyleBackColor = True
        '
        'RadioDateSmall
        '
        resources.ApplyResources(Me.RadioDateSmall, "RadioDateSmall")
        Me.RadioDateSmall.Name = "RadioDateSmall"
        Me.RadioDateSmall.TabStop = True
        Me.RadioDateSmall.UseVisualStyleBackColor = True
        '
        'RadioDateBig
        '
        resources.ApplyResources(Me.RadioDateBig, "RadioDateBig")
        Me.RadioDateBig.Name = "RadioDateBig"
        Me.RadioDateBig.TabStop = True
        Me.RadioDateBig.UseVisualStyleBackColor = True
        '
        'CheckBlankDate
        '
        resources.ApplyResources(Me.CheckBlankDate, "CheckBlankDate")
        Me.CheckBlankDate.Name = "CheckBlankDate"
        Me.CheckBlankDate.UseVisualStyleBackColor = True
        '
        'DateDiffEnding
        '
        Me.DateDiffEnding.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.DateDiffEnding, "DateDiffEnding")
        Me.DateDiffEnding.Name = "DateDiffEnding"
        '
        'DateDiffStarting
        '
        Me.DateDiffStarting.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.DateDiffStarting, "DateDiffStarting")
        Me.DateDiffStarting.Name = "DateDiffStarting"
        '
        'CheckDateBetw
        '
        resources.ApplyResources(Me.CheckDateBetw, "CheckDateBetw")
        Me.CheckDateBetw.Name = "CheckDateBetw"
        Me.CheckDateBetw.UseVisualStyleBackColor = True
        '
        'DateTimeSmall
        '
        Me.DateTimeSmall.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.DateTimeSmall, "DateTimeSmall")
        Me.DateTimeSmall.Name = "DateTimeSmall"
        '
        'CheckDateSmall
        '
        resources.ApplyResources(Me.CheckDateSmall, "CheckDateSmall")
        Me.CheckDateSmall.Name = "CheckDateSmall"
        Me.CheckDateSmall.UseVisualStyleBackColor = True
        '
        'DateTimeBig
        '
        Me.DateTimeBig.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.DateTimeBig, "DateTimeBig")
        Me.DateTimeBig.Name = "DateTimeBig"
        '
        'CheckDateBig
        '
        resources.ApplyResources(Me.CheckDateBig, "CheckDateBig")
        Me.CheckDateBig.Name = "CheckDateBig"
        Me.CheckDateBig.UseVisualStyleBackColor = True
        '
        'RTB
        '
        resources.ApplyResources(Me.RTB, "RTB")
        Me.RTB.Name = "RTB"
        '
        'LoadQuery
        '
        resources.ApplyResources(Me.LoadQuery, "LoadQuery")
        Me.LoadQuery.Name = "LoadQuery"
        Me.LoadQuery.UseVisualStyleBackColor = True
        '
        'Clear
        '
        resources.ApplyResources(Me.Clear, "Clear")
        Me.Clear.Name = "Clear"
        Me.Clear.UseVisualStyleBackColor = True
        '
        'ButtonClose
        '
        Me.ButtonClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.ButtonClose, "ButtonClose")
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        resources.ApplyResources(Me.btnHelp, "btnHelp")
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Name = "Label4"
        '
        'Btn_QuickTip
        '
        resources.ApplyResources(Me.Btn_QuickTip, "Btn_QuickTip")
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'FrmQueryByValues
        '
        Me.AcceptButton = Me.LoadQuery
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.ButtonClose
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.ButtonClose)
        Me.Controls.Add(Me.Clear)
        Me.Controls.Add(Me.LoadQuery)
        Me.Controls.Add(Me.RTB)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmQueryByValues"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupCOndition.ResumeLayout(False)
        Me.GroupCOndition.PerformLayout()
        Me.DateField_Grp.ResumeLayout(False)
        Me.DateField_Grp.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ColConList As System.Windows.Forms.ListBox
    Friend WithEvents ColConListB As System.Windows.Forms.Button
    Friend WithEvents RTB As System.Windows.Forms.RichTextBox
    Friend WithEvents LoadQuery As System.Windows.Forms.Button
    Friend WithEvents CheckedListColumn As System.Windows.Forms.ListBox
    Friend WithEvents Clear As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents DateField_Grp As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBlankDate As System.Windows.Forms.CheckBox
    Friend WithEvents DateDiffEnding As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateDiffStarting As System.Windows.Forms.DateTimePicker
    Friend WithEvents CheckDateBetw As System.Windows.Forms.CheckBox
    Friend WithEvents DateTimeSmall As System.Windows.Forms.DateTimePicker
    Friend WithEvents CheckDateSmall As System.Windows.Forms.CheckBox
    Friend WithEvents DateTimeBig As System.Windows.Forms.DateTimePicker
    Friend WithEvents CheckDateBig As System.Windows.Forms.CheckBox
    Friend WithEvents RadioBlankDate As System.Windows.Forms.RadioButton
    Friend WithEvents RadioDateBetw As System.Windows.Forms.RadioButton
    Friend WithEvents RadioDateSmall As System.Windows.Forms.RadioButton
    Friend WithEvents RadioDateBig As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupCOndition As System.Windows.Forms.GroupBox
    Friend WithEvents TxtColEquals As System.Windows.Forms.TextBox
    Friend WithEvents TxtColGreaterThan As System.Windows.Forms.TextBox
    Friend WithEvents TxtColLessthan As System.Windows.Forms.TextBox
    Friend WithEvents CBKAnd As System.Windows.Forms.CheckBox
    Friend WithEvents CBKOr As System.Windows.Forms.CheckBox
    Friend WithEvents ColEquals As System.Windows.Forms.RadioButton
    Friend WithEvents CheckColumnContain As System.Windows.Forms.RadioButton
    Friend WithEvents ColGreaterThan As System.Windows.Forms.RadioButton
    Friend WithEvents ColLessthan As System.Windows.Forms.RadioButton
    Friend WithEvents ColBlanks As System.Windows.Forms.RadioButton
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents Chk_3DReports As System.Windows.Forms.CheckBox
End Class
