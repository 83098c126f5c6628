<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSatisfiedRandomSampling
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
Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmSatisfiedRandomSampling))
Me.Label3 = New System.Windows.Forms.Label()
Me.tabCtrlStratifiedRandomSampling = New System.Windows.Forms.CustomTabControl()
Me.StratificationTypes = New System.Windows.Forms.TabPage()
Me.radioCharacter = New System.Windows.Forms.RadioButton()
Me.radioDate = New System.Windows.Forms.RadioButton()
Me.radioNumeric = New System.Windows.Forms.RadioButton()
Me.Label2 = New System.Windows.Forms.Label()
Me.Label1 = New System.Windows.Forms.Label()
Me.buttonOK = New System.Windows.Forms.Button()
Me.buttonHelp = New System.Windows.Forms.Button()
Me.buttonCancel = New System.Windows.Forms.Button()
Me.tabCtrlStratifiedRandomSampling.SuspendLayout()
Me.StratificationTypes.SuspendLayout()
Me.SuspendLayout()
'
'Label3
'
resources.ApplyResources(Me.Label3, "Label3")
Me.Label3.Name = "Label3"
'
'tabCtrlStratifiedRandomSampling
'
Me.tabCtrlStratifiedRandomSampling.Controls.Add(Me.StratificationTypes)
Me.tabCtrlStratifiedRandomSampling.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
Me.tabCtrlStratifiedRandomSampling.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
Me.tabCtrlStratifiedRandomSampling.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
Me.tabCtrlStratifiedRandomSampling.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
Me.tabCtrlStratifiedRandomSampling.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
Me.tabCtrlStratifiedRandomSampling.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
Me.tabCtrlStratifiedRandomSampling.DisplayStyleProvider.FocusTrack = False
Me.tabCtrlStratifiedRandomSampling.DisplayStyleProvider.HotTrack = True
Me.tabCtrlStratifiedRandomSampling.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
Me.tabCtrlStratifiedRandomSampling.DisplayStyleProvider.Opacity = 1.0!
Me.tabCtrlStratifiedRandomSampling.DisplayStyleProvider.Overlap = 16
Me.tabCtrlStratifiedRandomSampling.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
Me.tabCtrlStratifiedRandomSampling.DisplayStyleProvider.Radius = 16
Me.tabCtrlStratifiedRandomSampling.DisplayStyleProvider.ShowTabCloser = False
Me.tabCtrlStratifiedRandomSampling.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
Me.tabCtrlStratifiedRandomSampling.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
Me.tabCtrlStratifiedRandomSampling.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
Me.tabCtrlStratifiedRandomSampling.HotTrack = True
resources.ApplyResources(Me.tabCtrlStratifiedRandomSampling, "tabCtrlStratifiedRandomSampling")
Me.tabCtrlStratifiedRandomSampling.Name = "tabCtrlStratifiedRandomSampling"
Me.tabCtrlStratifiedRandomSampling.SelectedIndex = 0
'
'StratificationTypes
'
resources.ApplyResources(Me.StratificationTypes, "StratificationTypes")
Me.StratificationTypes.BackColor = System.Drawing.SystemColors.Control
Me.StratificationTypes.Controls.Add(Me.Label3)
Me.StratificationTypes.Controls.Add(Me.radioCharacter)
Me.StratificationTypes.Controls.Add(Me.radioDate)
Me.StratificationTypes.Controls.Add(Me.radioNumeric)
Me.StratificationTypes.Controls.Add(Me.Label2)
Me.StratificationTypes.Controls.Add(Me.Label1)
Me.StratificationTypes.Name = "StratificationTypes"
'
'radioCharacter
'
resources.ApplyResources(Me.radioCharacter, "radioCharacter")
Me.radioCharacter.Name = "radioCharacter"
Me.radioCharacter.UseVisualStyleBackColor = True
'
'radioDate
'
resources.ApplyResources(Me.radioDate, "radioDate")
Me.radioDate.Name = "radioDate"
Me.radioDate.UseVisualStyleBackColor = True
'
'radioNumeric
'
resources.ApplyResources(Me.radioNumeric, "radioNumeric")
Me.radioNumeric.Name = "radioNumeric"
Me.radioNumeric.UseVisualStyleBackColor = True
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
'buttonOK
'
resources.ApplyResources(Me.buttonOK, "buttonOK")
Me.buttonOK.Name = "buttonOK"
Me.buttonOK.UseVisualStyleBackColor = True
'
'buttonHelp
'
resources.ApplyResources(Me.buttonHelp, "buttonHelp")
Me.buttonHelp.Name = "buttonHelp"
Me.buttonHelp.UseVisualStyleBackColor = True
'
'buttonCancel
'
Me.buttonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
resources.ApplyResources(Me.buttonCancel, "buttonCancel")
Me.buttonCancel.Name = "buttonCancel"
Me.buttonCancel.UseVisualStyleBackColor = True
'
'FrmSatisfiedRandomSampling
'
Me.AcceptButton = Me.buttonOK
resources.ApplyResources(Me, "$this")
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.BackColor = System.Drawing.SystemColors.Control
Me.CancelButton = Me.buttonCancel
Me.Controls.Add(Me.tabCtrlStratifiedRandomSampling)
Me.Controls.Add(Me.buttonOK)
Me.Controls.Add(Me.buttonHelp)
Me.Controls.Add(Me.buttonCancel)
Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
Me.MaximizeBox = False
Me.MinimizeBox = False
Me.Name = "FrmSatisfiedRandomSampling"
Me.tabCtrlStratifiedRandomSampling.ResumeLayout(False)
Me.StratificationTypes.ResumeLayout(False)
Me.StratificationTypes.PerformLayout()
Me.ResumeLayout(False)

End Sub
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tabCtrlStratifiedRandomSampling As System.Windows.Forms.CustomTabControl
    Friend WithEvents StratificationTypes As System.Windows.Forms.TabPage
    Friend WithEvents radioCharacter As System.Windows.Forms.RadioButton
    Friend WithEvents radioDate As System.Windows.Forms.RadioButton
    Friend WithEvents radioNumeric As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents buttonOK As System.Windows.Forms.Button
    Friend WithEvents buttonHelp As System.Windows.Forms.Button
    Friend WithEvents buttonCancel As System.Windows.Forms.Button
End Class
