<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_PanelSettingOptions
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_PanelSettingOptions))
        Me.Ch_Curate = New System.Windows.Forms.CheckBox()
        Me.Ch_Profile = New System.Windows.Forms.CheckBox()
        Me.Ch_Analyse = New System.Windows.Forms.CheckBox()
        Me.Ch_Investigate = New System.Windows.Forms.CheckBox()
        Me.Ch_Documents = New System.Windows.Forms.CheckBox()
        Me.Ch_Utilities = New System.Windows.Forms.CheckBox()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Group_NormalMenu = New System.Windows.Forms.GroupBox()
        Me.Rb_NormalMenu = New System.Windows.Forms.RadioButton()
        Me.Rb_FavouriteMenu = New System.Windows.Forms.RadioButton()
        Me.Btn_UnZip = New System.Windows.Forms.Button()
        Me.Group_FavouriteMenu = New System.Windows.Forms.GroupBox()
        Me.StateImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.IconsImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.Group_NormalMenu.SuspendLayout
        Me.SuspendLayout
        '
        'Ch_Curate
        '
        Me.Ch_Curate.AutoSize = true
        Me.Ch_Curate.Checked = true
        Me.Ch_Curate.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Ch_Curate.Location = New System.Drawing.Point(43, 30)
        Me.Ch_Curate.Name = "Ch_Curate"
        Me.Ch_Curate.Size = New System.Drawing.Size(57, 17)
        Me.Ch_Curate.TabIndex = 0
        Me.Ch_Curate.Text = "Curate"
        Me.Ch_Curate.UseVisualStyleBackColor = true
        '
        'Ch_Profile
        '
        Me.Ch_Profile.AutoSize = true
        Me.Ch_Profile.Checked = true
        Me.Ch_Profile.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Ch_Profile.Location = New System.Drawing.Point(43, 57)
        Me.Ch_Profile.Name = "Ch_Profile"
        Me.Ch_Profile.Size = New System.Drawing.Size(55, 17)
        Me.Ch_Profile.TabIndex = 1
        Me.Ch_Profile.Text = "Profile"
        Me.Ch_Profile.UseVisualStyleBackColor = true
        '
        'Ch_Analyse
        '
        Me.Ch_Analyse.AutoSize = true
        Me.Ch_Analyse.Checked = true
        Me.Ch_Analyse.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Ch_Analyse.Location = New System.Drawing.Point(43, 84)
        Me.Ch_Analyse.Name = "Ch_Analyse"
        Me.Ch_Analyse.Size = New System.Drawing.Size(63, 17)
        Me.Ch_Analyse.TabIndex = 2
        Me.Ch_Analyse.Text = "Analyse"
        Me.Ch_Analyse.UseVisualStyleBackColor = true
        '
        'Ch_Investigate
        '
        Me.Ch_Investigate.AutoSize = true
        Me.Ch_Investigate.Checked = true
        Me.Ch_Investigate.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Ch_Investigate.Location = New System.Drawing.Point(43, 111)
        Me.Ch_Investigate.Name = "Ch_Investigate"
        Me.Ch_Investigate.Size = New System.Drawing.Size(78, 17)
        Me.Ch_Investigate.TabIndex = 3
        Me.Ch_Investigate.Text = "Investigate"
        Me.Ch_Investigate.UseVisualStyleBackColor = true
        '
        'Ch_Documents
        '
        Me.Ch_Documents.AutoSize = true
        Me.Ch_Documents.Checked = true
        Me.Ch_Documents.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Ch_Documents.Location = New System.Drawing.Point(43, 138)
        Me.Ch_Documents.Name = "Ch_Documents"
        Me.Ch_Documents.Size = New System.Drawing.Size(80, 17)
        Me.Ch_Documents.TabIndex = 4
        Me.Ch_Documents.Text = "Documents"
        Me.Ch_Documents.UseVisualStyleBackColor = true
        '
        'Ch_Utilities
        '
        Me.Ch_Utilities.AutoSize = true
        Me.Ch_Utilities.Checked = true
        Me.Ch_Utilities.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Ch_Utilities.Location = New System.Drawing.Point(43, 165)
        Me.Ch_Utilities.Name = "Ch_Utilities"
        Me.Ch_Utilities.Size = New System.Drawing.Size(59, 17)
        Me.Ch_Utilities.TabIndex = 5
        Me.Ch_Utilities.Text = "Utilities"
        Me.Ch_Utilities.UseVisualStyleBackColor = true
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(18, 303)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(75, 34)
        Me.Btn_Help.TabIndex = 7
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = true
        '
        'Btn_OK
        '
        Me.Btn_OK.Location = New System.Drawing.Point(270, 303)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(75, 34)
        Me.Btn_OK.TabIndex = 8
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = true
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(351, 303)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 34)
        Me.Btn_Cancel.TabIndex = 9
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = true
        '
        'Label2
        '
        Me.Label2.AutoSize = true
        Me.Label2.Location = New System.Drawing.Point(15, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Menu Options:"
        '
        'Group_NormalMenu
        '
        Me.Group_NormalMenu.Controls.Add(Me.Ch_Analyse)
        Me.Group_NormalMenu.Controls.Add(Me.Ch_Curate)
        Me.Group_NormalMenu.Controls.Add(Me.Ch_Profile)
        Me.Group_NormalMenu.Controls.Add(Me.Ch_Investigate)
        Me.Group_NormalMenu.Controls.Add(Me.Ch_Documents)
        Me.Group_NormalMenu.Controls.Add(Me.Ch_Utilities)
        Me.Group_NormalMenu.Location = New System.Drawing.Point(18, 74)
        Me.Group_NormalMenu.Name = "Group_NormalMenu"
        Me.Group_NormalMenu.Size = New System.Drawing.Size(408, 223)
        Me.Group_NormalMenu.TabIndex = 11
        Me.Group_NormalMenu.TabStop = false
        Me.Group_NormalMenu.Text = "Select Menus To Display:"
        '
        'Rb_NormalMenu
        '
        Me.Rb_NormalMenu.AutoSize = true
        Me.Rb_NormalMenu.Checked = true
        Me.Rb_NormalMenu.Location = New System.Drawing.Point(61, 42)
        Me.Rb_NormalMenu.Name = "Rb_NormalMenu"
        Me.Rb_NormalMenu.Size = New System.Drawing.Size(88, 17)
        Me.Rb_NormalMenu.TabIndex = 12
        Me.Rb_NormalMenu.TabStop = true
        Me.Rb_NormalMenu.Text = "Normal Menu"
        Me.Rb_NormalMenu.UseVisualStyleBackColor = true
        '
        'Rb_FavouriteMenu
        '
        Me.Rb_FavouriteMenu.AutoSize = true
        Me.Rb_FavouriteMenu.Location = New System.Drawing.Point(198, 42)
        Me.Rb_FavouriteMenu.Name = "Rb_FavouriteMenu"
        Me.Rb_FavouriteMenu.Size = New System.Drawing.Size(99, 17)
        Me.Rb_FavouriteMenu.TabIndex = 13
        Me.Rb_FavouriteMenu.Text = "Favourite Menu"
        Me.Rb_FavouriteMenu.UseVisualStyleBackColor = true
        Me.Rb_FavouriteMenu.Visible = false
        '
        'Btn_UnZip
        '
        Me.Btn_UnZip.Location = New System.Drawing.Point(189, 303)
        Me.Btn_UnZip.Name = "Btn_UnZip"
        Me.Btn_UnZip.Size = New System.Drawing.Size(75, 34)
        Me.Btn_UnZip.TabIndex = 14
        Me.Btn_UnZip.Text = "UnZip"
        Me.Btn_UnZip.UseVisualStyleBackColor = true
        Me.Btn_UnZip.Visible = false
        '
        'Group_FavouriteMenu
        '
        Me.Group_FavouriteMenu.Location = New System.Drawing.Point(18, 74)
        Me.Group_FavouriteMenu.Name = "Group_FavouriteMenu"
        Me.Group_FavouriteMenu.Size = New System.Drawing.Size(408, 223)
        Me.Group_FavouriteMenu.TabIndex = 6
        Me.Group_FavouriteMenu.TabStop = false
        Me.Group_FavouriteMenu.Text = "Select Favourite Menu"
        '
        'StateImageList
        '
        Me.StateImageList.ImageStream = CType(resources.GetObject("StateImageList.ImageStream"),System.Windows.Forms.ImageListStreamer)
        Me.StateImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.StateImageList.Images.SetKeyName(0, "")
        Me.StateImageList.Images.SetKeyName(1, "")
        Me.StateImageList.Images.SetKeyName(2, "")
        Me.StateImageList.Images.SetKeyName(3, "")
        '
        'IconsImageList
        '
        Me.IconsImageList.ImageStream = CType(resources.GetObject("IconsImageList.ImageStream"),System.Windows.Forms.ImageListStreamer)
        Me.IconsImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.IconsImageList.Images.SetKeyName(0, "")
        Me.IconsImageList.Images.SetKeyName(1, "")
        Me.IconsImageList.Images.SetKeyName(2, "")
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(99, 303)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 34)
        Me.Btn_QuickTip.TabIndex = 21
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = true
        '
        'Frm_PanelSettingOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(438, 344)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Btn_UnZip)
        Me.Controls.Add(Me.Rb_FavouriteMenu)
        Me.Controls.Add(Me.Rb_NormalMenu)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.Group_NormalMenu)
        Me.Controls.Add(Me.Group_FavouriteMenu)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "Frm_PanelSettingOptions"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "eCAAT - Customise Panel"
        Me.Group_NormalMenu.ResumeLayout(false)
        Me.Group_NormalMenu.PerformLayout
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents Ch_Curate As System.Windows.Forms.CheckBox
    Friend WithEvents Ch_Profile As System.Windows.Forms.CheckBox
    Friend WithEvents Ch_Analyse As System.Windows.Forms.CheckBox
    Friend WithEvents Ch_Investigate As System.Windows.Forms.CheckBox
    Friend WithEvents Ch_Documents As System.Windows.Forms.CheckBox
    Friend WithEvents Ch_Utilities As System.Windows.Forms.CheckBox
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Group_NormalMenu As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_NormalMenu As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_FavouriteMenu As System.Windows.Forms.RadioButton
    Friend WithEvents Btn_UnZip As System.Windows.Forms.Button
    Friend WithEvents Group_FavouriteMenu As System.Windows.Forms.GroupBox
    Friend WithEvents StateImageList As System.Windows.Forms.ImageList
    Friend WithEvents IconsImageList As System.Windows.Forms.ImageList
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
End Class
