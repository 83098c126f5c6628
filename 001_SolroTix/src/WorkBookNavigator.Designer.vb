<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WorkBookNavigator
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(WorkBookNavigator))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.WBListBox = New System.Windows.Forms.ListBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.UnHide = New System.Windows.Forms.Button
        Me.WBDelete = New System.Windows.Forms.Button
        Me.WBRename = New System.Windows.Forms.Button
        Me.WBCopy = New System.Windows.Forms.Button
        Me.WBHU = New System.Windows.Forms.Button
        Me.WBNew = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.WBCloseAll = New System.Windows.Forms.Button
        Me.WBCloseButton = New System.Windows.Forms.Button
        Me.WBSaveAsButton = New System.Windows.Forms.Button
        Me.WBSaveButton = New System.Windows.Forms.Button
        Me.WBOpenButton = New System.Windows.Forms.Button
        Me.WBNewButton = New System.Windows.Forms.Button
        Me.WBHelp = New System.Windows.Forms.Button
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.Btn_QuickTip = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.WBListBox)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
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
        'WBListBox
        '
        Me.WBListBox.FormattingEnabled = True
        resources.ApplyResources(Me.WBListBox, "WBListBox")
        Me.WBListBox.Name = "WBListBox"
        Me.WBListBox.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.UnHide)
        Me.GroupBox2.Controls.Add(Me.WBDelete)
        Me.GroupBox2.Controls.Add(Me.WBRename)
        Me.GroupBox2.Controls.Add(Me.WBCopy)
        Me.GroupBox2.Controls.Add(Me.WBHU)
        Me.GroupBox2.Controls.Add(Me.WBNew)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'UnHide
        '
        resources.ApplyResources(Me.UnHide, "UnHide")
        Me.UnHide.Name = "UnHide"
        Me.UnHide.UseVisualStyleBackColor = True
        '
        'WBDelete
        '
        resources.ApplyResources(Me.WBDelete, "WBDelete")
        Me.WBDelete.Name = "WBDelete"
        Me.WBDelete.UseVisualStyleBackColor = True
        '
        'WBRename
        '
        resources.ApplyResources(Me.WBRename, "WBRename")
        Me.WBRename.Name = "WBRename"
        Me.WBRename.UseVisualStyleBackColor = True
        '
        'WBCopy
        '
        resources.ApplyResources(Me.WBCopy, "WBCopy")
        Me.WBCopy.Name = "WBCopy"
        Me.WBCopy.UseVisualStyleBackColor = True
        '
        'WBHU
        '
        resources.ApplyResources(Me.WBHU, "WBHU")
        Me.WBHU.Name = "WBHU"
        Me.WBHU.UseVisualStyleBackColor = True
        '
        'WBNew
        '
        resources.ApplyResources(Me.WBNew, "WBNew")
        Me.WBNew.Name = "WBNew"
        Me.WBNew.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.WBCloseAll)
        Me.GroupBox3.Controls.Add(Me.WBCloseButton)
        Me.GroupBox3.Controls.Add(Me.WBSaveAsButton)
        Me.GroupBox3.Controls.Add(Me.WBSaveButton)
        Me.GroupBox3.Controls.Add(Me.WBOpenButton)
        Me.GroupBox3.Controls.Add(Me.WBNewButton)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'WBCloseAll
        '
        resources.ApplyResources(Me.WBCloseAll, "WBCloseAll")
        Me.WBCloseAll.Name = "WBCloseAll"
        Me.WBCloseAll.UseVisualStyleBackColor = True
        '
        'WBCloseButton
        '
        Me.WBCloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.WBCloseButton, "WBCloseButton")
        Me.WBCloseButton.Name = "WBCloseButton"
        Me.WBCloseButton.UseVisualStyleBackColor = True
        '
        'WBSaveAsButton
        '
        resources.ApplyResources(Me.WBSaveAsButton, "WBSaveAsButton")
        Me.WBSaveAsButton.Name = "WBSaveAsButton"
        Me.WBSaveAsButton.UseVisualStyleBackColor = True
        '
        'WBSaveButton
        '
        resources.ApplyResources(Me.WBSaveButton, "WBSaveButton")
        Me.WBSaveButton.Name = "WBSaveButton"
        Me.WBSaveButton.UseVisualStyleBackColor = True
        '
        'WBOpenButton
        '
        resources.ApplyResources(Me.WBOpenButton, "WBOpenButton")
        Me.WBOpenButton.Name = "WBOpenButton"
        Me.WBOpenButton.UseVisualStyleBackColor = True
        '
        'WBNewButton
        '
        resources.ApplyResources(Me.WBNewButton, "WBNewButton")
        Me.WBNewButton.Name = "WBNewButton"
        Me.WBNewButton.UseVisualStyleBackColor = True
        '
        'WBHelp
        '
        resources.ApplyResources(Me.WBHelp, "WBHelp")
        Me.WBHelp.Name = "WBHelp"
        Me.WBHelp.UseVisualStyleBackColor = True
        '
        'Btn_QuickTip
        '
        resources.ApplyResources(Me.Btn_QuickTip, "Btn_QuickTip")
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'WorkBookNavigator
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.WBCloseButton
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.WBHelp)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "WorkBookNavigator"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents WBListBox As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents WBHU As System.Windows.Forms.Button
    Friend WithEvents WBNew As System.Windows.Forms.Button
    Friend WithEvents WBCopy As System.Windows.Forms.Button
    Friend WithEvents WBDelete As System.Windows.Forms.Button
    Friend WithEvents WBRename As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents UnHide As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents WBCloseAll As System.Windows.Forms.Button
    Friend WithEvents WBCloseButton As System.Windows.Forms.Button
    Friend WithEvents WBSaveAsButton As System.Windows.Forms.Button
    Friend WithEvents WBSaveButton As System.Windows.Forms.Button
    Friend WithEvents WBOpenButton As System.Windows.Forms.Button
    Friend WithEvents WBNewButton As System.Windows.Forms.Button
    Friend WithEvents WBHelp As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
End Class
