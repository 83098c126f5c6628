Partial Class FrmAnaliticalFilter
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmAnaliticalFilter))
        Me.FlowLayoutPanel8 = New System.Windows.Forms.FlowLayoutPanel()
        Me.CboField8 = New System.Windows.Forms.ComboBox()
        Me.CboFilter8 = New System.Windows.Forms.ComboBox()
        Me.CboValue8 = New System.Windows.Forms.ComboBox()
        Me.DTPicker8 = New System.Windows.Forms.DateTimePicker()
        Me.OptAnd8 = New System.Windows.Forms.RadioButton()
        Me.OptOr8 = New System.Windows.Forms.RadioButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.buttonHelp = New System.Windows.Forms.Button()
        Me.CmdAdd = New System.Windows.Forms.Button()
        Me.Cmdremove = New System.Windows.Forms.Button()
        Me.buttonCancel = New System.Windows.Forms.Button()
        Me.buttonOK = New System.Windows.Forms.Button()
        Me.CboField4 = New System.Windows.Forms.ComboBox()
        Me.FlowLayoutPanel4 = New System.Windows.Forms.FlowLayoutPanel()
        Me.CboFilter4 = New System.Windows.Forms.ComboBox()
        Me.CboValue4 = New System.Windows.Forms.ComboBox()
        Me.DTPicker4 = New System.Windows.Forms.DateTimePicker()
        Me.OptAnd4 = New System.Windows.Forms.RadioButton()
        Me.OptOr4 = New System.Windows.Forms.RadioButton()
        Me.OptOr9 = New System.Windows.Forms.RadioButton()
        Me.OptAnd9 = New System.Windows.Forms.RadioButton()
        Me.FlowLayoutPanel9 = New System.Windows.Forms.FlowLayoutPanel()
        Me.CboField9 = New System.Windows.Forms.ComboBox()
        Me.CboFilter9 = New System.Windows.Forms.ComboBox()
        Me.CboValue9 = New System.Windows.Forms.ComboBox()
        Me.DTPicker9 = New System.Windows.Forms.DateTimePicker()
        Me.CboFilter3 = New System.Windows.Forms.ComboBox()
        Me.FlowLayoutPanel6 = New System.Windows.Forms.FlowLayoutPanel()
        Me.CboField6 = New System.Windows.Forms.ComboBox()
        Me.CboFilter6 = New System.Windows.Forms.ComboBox()
        Me.CboValue6 = New System.Windows.Forms.ComboBox()
        Me.DTPicker6 = New System.Windows.Forms.DateTimePicker()
        Me.OptAnd6 = New System.Windows.Forms.RadioButton()
        Me.OptOr6 = New System.Windows.Forms.RadioButton()
        Me.CboFilter7 = New System.Windows.Forms.ComboBox()
        Me.CboField7 = New System.Windows.Forms.ComboBox()
        Me.CboField5 = New System.Windows.Forms.ComboBox()
        Me.CboValue5 = New System.Windows.Forms.ComboBox()
        Me.CboFilter5 = New System.Windows.Forms.ComboBox()
        Me.FlowLayoutPanel7 = New System.Windows.Forms.FlowLayoutPanel()
        Me.CboValue7 = New System.Windows.Forms.ComboBox()
        Me.DTPicker7 = New System.Windows.Forms.DateTimePicker()
        Me.OptAnd7 = New System.Windows.Forms.RadioButton()
        Me.OptOr7 = New System.Windows.Forms.RadioButton()
        Me.FlowLayoutPanel5 = New System.Windows.Forms.FlowLayoutPanel()
        Me.DTPicker5 = New System.Windows.Forms.DateTimePicker()
        Me.OptAnd5 = New System.Windows.Forms.RadioButton()
        Me.OptOr5 = New System.Windows.Forms.RadioButton()
        Me.CboField3 = New System.Windows.Forms.ComboBox()
        Me.CboField1 = New System.Windows.Forms.ComboBox()
        Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel()
        Me.CboValue3 = New System.Windows.Forms.ComboBox()
        Me.DTPicker3 = New System.Windows.Forms.DateTimePicker()
        Me.OptAnd3 = New System.Windows.Forms.RadioButton()
        Me.OptOr3 = New System.Windows.Forms.RadioButton()
        Me.CboFilter1 = New System.Windows.Forms.ComboBox()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.CboValue1 = New System.Windows.Forms.ComboBox()
        Me.DTPicker1 = New System.Windows.Forms.DateTimePicker()
        Me.OptAnd1 = New System.Windows.Forms.RadioButton()
        Me.OptOr1 = New System.Windows.Forms.RadioButton()
        Me.FlowLayoutPanel11 = New System.Windows.Forms.FlowLayoutPanel()
        Me.CboField11 = New System.Windows.Forms.ComboBox()
        Me.CboFilter11 = New System.Windows.Forms.ComboBox()
        Me.CboValue11 = New System.Windows.Forms.ComboBox()
        Me.DTPicker11 = New System.Windows.Forms.DateTimePicker()
        Me.OptAnd11 = New System.Windows.Forms.RadioButton()
        Me.OptOr11 = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.CboField2 = New System.Windows.Forms.ComboBox()
        Me.CboFilter2 = New System.Windows.Forms.ComboBox()
        Me.CboValue2 = New System.Windows.Forms.ComboBox()
        Me.DTPicker2 = New System.Windows.Forms.DateTimePicker()
        Me.OptAnd2 = New System.Windows.Forms.RadioButton()
        Me.OptOr2 = New System.Windows.Forms.RadioButton()
        Me.FlowLayoutPanel10 = New System.Windows.Forms.FlowLayoutPanel()
        Me.CboField10 = New System.Windows.Forms.ComboBox()
        Me.CboFilter10 = New System.Windows.Forms.ComboBox()
        Me.CboValue10 = New System.Windows.Forms.ComboBox()
        Me.DTPicker10 = New System.Windows.Forms.DateTimePicker()
        Me.OptAnd10 = New System.Windows.Forms.RadioButton()
        Me.OptOr10 = New System.Windows.Forms.RadioButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel8.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.FlowLayoutPanel4.SuspendLayout()
        Me.FlowLayoutPanel9.SuspendLayout()
        Me.FlowLayoutPanel6.SuspendLayout()
        Me.FlowLayoutPanel7.SuspendLayout()
        Me.FlowLayoutPanel5.SuspendLayout()
        Me.FlowLayoutPanel3.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel11.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.FlowLayoutPanel10.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'FlowLayoutPanel8
        '
        Me.FlowLayoutPanel8.Controls.Add(Me.CboField8)
        Me.FlowLayoutPanel8.Controls.Add(Me.CboFilter8)
        Me.FlowLayoutPanel8.Controls.Add(Me.CboValue8)
        Me.FlowLayoutPanel8.Controls.Add(Me.DTPicker8)
        Me.FlowLayoutPanel8.Controls.Add(Me.OptAnd8)
        Me.FlowLayoutPanel8.Controls.Add(Me.OptOr8)
        resources.ApplyResources(Me.FlowLayoutPanel8, "FlowLayoutPanel8")
        Me.FlowLayoutPanel8.Name = "FlowLayoutPanel8"
        '
        'CboField8
        '
        resources.ApplyResources(Me.CboField8, "CboField8")
        Me.CboField8.FormattingEnabled = True
        Me.CboField8.Name = "CboField8"
        '
        'CboFilter8
        '
        resources.ApplyResources(Me.CboFilter8, "CboFilter8")
        Me.CboFilter8.FormattingEnabled = True
        Me.CboFilter8.Name = "CboFilter8"
        '
        'CboValue8
        '
        resources.ApplyResources(Me.CboValue8, "CboValue8")
        Me.CboValue8.FormattingEnabled = True
        Me.CboValue8.Name = "CboValue8"
        '
        'DTPicker8
        '
        resources.ApplyResources(Me.DTPicker8, "DTPicker8")
        Me.DTPicker8.Name = "DTPicker8"
        '
        'OptAnd8
        '
        resources.ApplyResources(Me.OptAnd8, "OptAnd8")
        Me.OptAnd8.Checked = True
        Me.OptAnd8.Name = "OptAnd8"
        Me.OptAnd8.TabStop = True
        Me.OptAnd8.UseVisualStyleBackColor = True
        '
        'OptOr8
        '
        resources.ApplyResources(Me.OptOr8, "OptOr8")
        Me.OptOr8.Name = "OptOr8"
        Me.OptOr8.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.TableLayoutPanel3)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'TableLayoutPanel3
        '
        resources.ApplyResources(Me.TableLayoutPanel3, "TableLayoutPanel3")
        Me.TableLayoutPanel3.Controls.Add(Me.buttonHelp, 6, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.CmdAdd, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Cmdremove, 3, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.buttonCancel, 5, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.buttonOK, 4, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        '
        'buttonHelp
        '
        resources.ApplyResources(Me.buttonHelp, "buttonHelp")
        Me.buttonHelp.Name = "buttonHelp"
        Me.buttonHelp.UseVisualStyleBackColor = True
        '
        'CmdAdd
        '
        resources.ApplyResources(Me.CmdAdd, "CmdAdd")
        Me.CmdAdd.Name = "CmdAdd"
        Me.CmdAdd.UseVisualStyleBackColor = True
        '
        'Cmdremove
        '
        resources.ApplyResources(Me.Cmdremove, "Cmdremove")
        Me.Cmdremove.Name = "Cmdremove"
        Me.Cmdremove.UseVisualStyleBackColor = True
        '
        'buttonCancel
        '
        resources.ApplyResources(Me.buttonCancel, "buttonCancel")
        Me.buttonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.UseVisualStyleBackColor = True
        '
        'buttonOK
        '
        resources.ApplyResources(Me.buttonOK, "buttonOK")
        Me.buttonOK.Name = "buttonOK"
        Me.buttonOK.UseVisualStyleBackColor = True
        '
        'CboField4
        '
        resources.ApplyResources(Me.CboField4, "CboField4")
        Me.CboField4.FormattingEnabled = True
        Me.CboField4.Name = "CboField4"
        '
        'FlowLayoutPanel4
        '
        Me.FlowLayoutPanel4.Controls.Add(Me.CboField4)
        Me.FlowLayoutPanel4.Controls.Add(Me.CboFilter4)
        Me.FlowLayoutPanel4.Controls.Add(Me.CboValue4)
        Me.FlowLayoutPanel4.Controls.Add(Me.DTPicker4)
        Me.FlowLayoutPanel4.Controls.Add(Me.OptAnd4)
        Me.FlowLayoutPanel4.Controls.Add(Me.OptOr4)
        resources.ApplyResources(Me.FlowLayoutPanel4, "FlowLayoutPanel4")
        Me.FlowLayoutPanel4.Name = "FlowLayoutPanel4"
        '
        'CboFilter4
        '
        resources.ApplyResources(Me.CboFilter4, "CboFilter4")
        Me.CboFilter4.FormattingEnabled = True
        Me.CboFilter4.Name = "CboFilter4"
        '
        'CboValue4
        '
        resources.ApplyResources(Me.CboValue4, "CboValue4")
        Me.CboValue4.FormattingEnabled = True
        Me.CboValue4.Name = "CboValue4"
        '
        'DTPicker4
        '
        resources.ApplyResources(Me.DTPicker4, "DTPicker4")
        Me.DTPicker4.Name = "DTPicker4"
        '
        'OptAnd4
        '
        resources.ApplyResources(Me.OptAnd4, "OptAnd4")
        Me.OptAnd4.Checked = True
        Me.OptAnd4.Name = "OptAnd4"
        Me.OptAnd4.TabStop = True
        Me.OptAnd4.UseVisualStyleBackColor = True
        '
        'OptOr4
        '
        resources.ApplyResources(Me.OptOr4, "OptOr4")
        Me.OptOr4.Name = "OptOr4"
        Me.OptOr4.UseVisualStyleBackColor = True
        '
        'OptOr9
        '
        resources.ApplyResources(Me.OptOr9, "OptOr9")
        Me.OptOr9.Name = "OptOr9"
        Me.OptOr9.UseVisualStyleBackColor = True
        '
        'OptAnd9
        '
        resources.ApplyResources(Me.OptAnd9, "OptAnd9")
        Me.OptAnd9.Checked = True
        Me.OptAnd9.Name = "OptAnd9"
        Me.OptAnd9.TabStop = True
        Me.OptAnd9.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel9
        '
        Me.FlowLayoutPanel9.Controls.Add(Me.CboField9)
        Me.FlowLayoutPanel9.Controls.Add(Me.CboFilter9)
        Me.FlowLayoutPanel9.Controls.Add(Me.CboValue9)
        Me.FlowLayoutPanel9.Controls.Add(Me.DTPicker9)
        Me.FlowLayoutPanel9.Controls.Add(Me.OptAnd9)
        Me.FlowLayoutPanel9.Controls.Add(Me.OptOr9)
        resources.ApplyResources(Me.FlowLayoutPanel9, "FlowLayoutPanel9")
        Me.FlowLayoutPanel9.Name = "FlowLayoutPanel9"
        '
        'CboField9
        '
        resources.ApplyResources(Me.CboField9, "CboField9")
        Me.CboField9.FormattingEnabled = True
        Me.CboField9.Name = "CboField9"
        '
        'CboFilter9
        '
        resources.ApplyResources(Me.CboFilter9, "CboFilter9")
        Me.CboFilter9.FormattingEnabled = True
        Me.CboFilter9.Name = "CboFilter9"
        '
        'CboValue9
        '
        resources.ApplyResources(Me.CboValue9, "CboValue9")
        Me.CboValue9.FormattingEnabled = True
        Me.CboValue9.Name = "CboValue9"
        '
        'DTPicker9
        '
        resources.ApplyResources(Me.DTPicker9, "DTPicker9")
        Me.DTPicker9.Name = "DTPicker9"
        '
        'CboFilter3
        '
        resources.ApplyResources(Me.CboFilter3, "CboFilter3")
        Me.CboFilter3.FormattingEnabled = True
        Me.CboFilter3.Name = "CboFilter3"
        '
        'FlowLayoutPanel6
        '
        Me.FlowLayoutPanel6.Controls.Add(Me.CboField6)
        Me.FlowLayoutPanel6.Controls.Add(Me.CboFilter6)
        Me.FlowLayoutPanel6.Controls.Add(Me.CboValue6)
        Me.FlowLayoutPanel6.Controls.Add(Me.DTPicker6)
        Me.FlowLayoutPanel6.Controls.Add(Me.OptAnd6)
        Me.FlowLayoutPanel6.Controls.Add(Me.OptOr6)
        resources.ApplyResources(Me.FlowLayoutPanel6, "FlowLayoutPanel6")
        Me.FlowLayoutPanel6.Name = "FlowLayoutPanel6"
        '
        'CboField6
        '
        resources.ApplyResources(Me.CboField6, "CboField6")
        Me.CboField6.FormattingEnabled = True
        Me.CboField6.Name = "CboField6"
        '
        'CboFilter6
        '
        resources.ApplyResources(Me.CboFilter6, "CboFilter6")
        Me.CboFilter6.FormattingEnabled = True
        Me.CboFilter6.Name = "CboFilter6"
        '
        'CboValue6
        '
        resources.ApplyResources(Me.CboValue6, "CboValue6")
        Me.CboValue6.FormattingEnabled = True
        Me.CboValue6.Name = "CboValue6"
        '
        'DTPicker6
        '
        resources.ApplyResources(Me.DTPicker6, "DTPicker6")
        Me.DTPicker6.Name = "DTPicker6"
        '
        'OptAnd6
        '
        resources.ApplyResources(Me.OptAnd6, "OptAnd6")
        Me.OptAnd6.Checked = True
        Me.OptAnd6.Name = "OptAnd6"
        Me.OptAnd6.TabStop = True
        Me.OptAnd6.UseVisualStyleBackColor = True
        '
        'OptOr6
        '
        resources.ApplyResources(Me.OptOr6, "OptOr6")
        Me.OptOr6.Name = "OptOr6"
        Me.OptOr6.UseVisualStyleBackColor = True
        '
        'CboFilter7
        '
        resources.ApplyResources(Me.CboFilter7, "CboFilter7")
        Me.CboFilter7.FormattingEnabled = True
        Me.CboFilter7.Name = "CboFilter7"
        '
        'CboField7
        '
        resources.ApplyResources(Me.CboField7, "CboField7")
        Me.CboField7.FormattingEnabled = True
        Me.CboField7.Name = "CboField7"
        '
        'CboField5
        '
        resources.ApplyResources(Me.CboField5, "CboField5")
        Me.CboField5.FormattingEnabled = True
        Me.CboField5.Name = "CboField5"
        '
        'CboValue5
        '
        resources.ApplyResources(Me.CboValue5, "CboValue5")
        Me.CboValue5.FormattingEnabled = True
        Me.CboValue5.Name = "CboValue5"
        '
        'CboFilter5
        '
        resources.ApplyResources(Me.CboFilter5, "CboFilter5")
        Me.CboFilter5.FormattingEnabled = True
        Me.CboFilter5.Name = "CboFilter5"
        '
        'FlowLayoutPanel7
        '
        Me.FlowLayoutPanel7.Controls.Add(Me.CboField7)
        Me.FlowLayoutPanel7.Controls.Add(Me.CboFilter7)
        Me.FlowLayoutPanel7.Controls.Add(Me.CboValue7)
        Me.FlowLayoutPanel7.Controls.Add(Me.DTPicker7)
        Me.FlowLayoutPanel7.Controls.Add(Me.OptAnd7)
        Me.FlowLayoutPanel7.Controls.Add(Me.OptOr7)
        resources.ApplyResources(Me.FlowLayoutPanel7, "FlowLayoutPanel7")
        Me.FlowLayoutPanel7.Name = "FlowLayoutPanel7"
        '
        'CboValue7
        '
        resources.ApplyResources(Me.CboValue7, "CboValue7")
        Me.CboValue7.FormattingEnabled = True
        Me.CboValue7.Name = "CboValue7"
        '
        'DTPicker7
        '
        resources.ApplyResources(Me.DTPicker7, "DTPicker7")
        Me.DTPicker7.Name = "DTPicker7"
        '
        'OptAnd7
        '
        resources.ApplyResources(Me.OptAnd7, "OptAnd7")
        Me.OptAnd7.Checked = True
        Me.OptAnd7.Name = "OptAnd7"
        Me.OptAnd7.TabStop = True
        Me.OptAnd7.UseVisualStyleBackColor = True
        '
        'OptOr7
        '
        resources.ApplyResources(Me.OptOr7, "OptOr7")
        Me.OptOr7.Name = "OptOr7"
        Me.OptOr7.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel5
        '
        Me.FlowLayoutPanel5.Controls.Add(Me.CboField5)
        Me.FlowLayoutPanel5.Controls.Add(Me.CboFilter5)
        Me.FlowLayoutPanel5.Controls.Add(Me.CboValue5)
        Me.FlowLayoutPanel5.Controls.Add(Me.DTPicker5)
        Me.FlowLayoutPanel5.Controls.Add(Me.OptAnd5)
        Me.FlowLayoutPanel5.Controls.Add(Me.OptOr5)
        resources.ApplyResources(Me.FlowLayoutPanel5, "FlowLayoutPanel5")
        Me.FlowLayoutPanel5.Name = "FlowLayoutPanel5"
        '
        'DTPicker5
        '
        resources.ApplyResources(Me.DTPicker5, "DTPicker5")
        Me.DTPicker5.Name = "DTPicker5"
        '
        'OptAnd5
        '
        resources.ApplyResources(Me.OptAnd5, "OptAnd5")
        Me.OptAnd5.Checked = True
        Me.OptAnd5.Name = "OptAnd5"
        Me.OptAnd5.TabStop = True
        Me.OptAnd5.UseVisualStyleBackColor = True
        '
        'OptOr5
        '
        resources.ApplyResources(Me.OptOr5, "OptOr5")
        Me.OptOr5.Name = "OptOr5"
        Me.OptOr5.UseVisualStyleBackColor = True
        '
        'CboField3
        '
        resources.ApplyResources(Me.CboField3, "CboField3")
        Me.CboField3.FormattingEnabled = True
        Me.CboField3.Name = "CboField3"
        '
        'CboField1
        '
        resources.ApplyResources(Me.CboField1, "CboField1")
        Me.CboField1.FormattingEnabled = True
        Me.CboField1.Name = "CboField1"
        '
        'FlowLayoutPanel3
        '
        Me.FlowLayoutPanel3.Controls.Add(Me.CboField3)
        Me.FlowLayoutPanel3.Controls.Add(Me.CboFilter3)
        Me.FlowLayoutPanel3.Controls.Add(Me.CboValue3)
        Me.FlowLayoutPanel3.Controls.Add(Me.DTPicker3)
        Me.FlowLayoutPanel3.Controls.Add(Me.OptAnd3)
        Me.FlowLayoutPanel3.Controls.Add(Me.OptOr3)
        resources.ApplyResources(Me.FlowLayoutPanel3, "FlowLayoutPanel3")
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        '
        'CboValue3
        '
        resources.ApplyResources(Me.CboValue3, "CboValue3")
        Me.CboValue3.FormattingEnabled = True
        Me.CboValue3.Name = "CboValue3"
        '
        'DTPicker3
        '
        resources.ApplyResources(Me.DTPicker3, "DTPicker3")
        Me.DTPicker3.Name = "DTPicker3"
        '
        'OptAnd3
        '
        resources.ApplyResources(Me.OptAnd3, "OptAnd3")
        Me.OptAnd3.Checked = True
        Me.OptAnd3.Name = "OptAnd3"
        Me.OptAnd3.TabStop = True
        Me.OptAnd3.UseVisualStyleBackColor = True
        '
        'OptOr3
        '
        resources.ApplyResources(Me.OptOr3, "OptOr3")
        Me.OptOr3.Name = "OptOr3"
        Me.OptOr3.UseVisualStyleBackColor = True
        '
        'CboFilter1
        '
        resources.ApplyResources(Me.CboFilter1, "CboFilter1")
        Me.CboFilter1.FormattingEnabled = True
        Me.CboFilter1.Name = "CboFilter1"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.CboField1)
        Me.FlowLayoutPanel1.Controls.Add(Me.CboFilter1)
        Me.FlowLayoutPanel1.Controls.Add(Me.CboValue1)
        Me.FlowLayoutPanel1.Controls.Add(Me.DTPicker1)
        Me.FlowLayoutPanel1.Controls.Add(Me.OptAnd1)
        Me.FlowLayoutPanel1.Controls.Add(Me.OptOr1)
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'CboValue1
        '
        Me.CboValue1.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.CboValue1.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        resources.ApplyResources(Me.CboValue1, "CboValue1")
        Me.CboValue1.FormattingEnabled = True
        Me.CboValue1.Name = "CboValue1"
        '
        'DTPicker1
        '
        resources.ApplyResources(Me.DTPicker1, "DTPicker1")
        Me.DTPicker1.Name = "DTPicker1"
        '
        'OptAnd1
        '
        resources.ApplyResources(Me.OptAnd1, "OptAnd1")
        Me.OptAnd1.Checked = True
        Me.OptAnd1.Name = "OptAnd1"
        Me.OptAnd1.TabStop = True
        Me.OptAnd1.UseVisualStyleBackColor = True
        '
        'OptOr1
        '
        resources.ApplyResources(Me.OptOr1, "OptOr1")
        Me.OptOr1.Name = "OptOr1"
        Me.OptOr1.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel11
        '
        Me.FlowLayoutPanel11.Controls.Add(Me.CboField11)
        Me.FlowLayoutPanel11.Controls.Add(Me.CboFilter11)
        Me.FlowLayoutPanel11.Controls.Add(Me.CboValue11)
        Me.FlowLayoutPanel11.Controls.Add(Me.DTPicker11)
        Me.FlowLayoutPanel11.Controls.Add(Me.OptAnd11)
        Me.FlowLayoutPanel11.Controls.Add(Me.OptOr11)
        resources.ApplyResources(Me.FlowLayoutPanel11, "FlowLayoutPanel11")
        Me.FlowLayoutPanel11.Name = "FlowLayoutPanel11"
        '
        'CboField11
        '
        resources.ApplyResources(Me.CboField11, "CboField11")
        Me.CboField11.FormattingEnabled = True
        Me.CboField11.Name = "CboField11"
        '
        'CboFilter11
        '
        resources.ApplyResources(Me.CboFilter11, "CboFilter11")
        Me.CboFilter11.FormattingEnabled = True
        Me.CboFilter11.Name = "CboFilter11"
        '
        'CboValue11
        '
        resources.ApplyResources(Me.CboValue11, "CboValue11")
        Me.CboValue11.FormattingEnabled = True
        Me.CboValue11.Name = "CboValue11"
        '
        'DTPicker11
        '
        resources.ApplyResources(Me.DTPicker11, "DTPicker11")
        Me.DTPicker11.Name = "DTPicker11"
        '
        'OptAnd11
        '
        resources.ApplyResources(Me.OptAnd11, "OptAnd11")
        Me.OptAnd11.Checked = True
        Me.OptAnd11.Name = "OptAnd11"
        Me.OptAnd11.TabStop = True
        Me.OptAnd11.UseVisualStyleBackColor = True
        '
        'OptOr11
        '
        resources.ApplyResources(Me.OptOr11, "OptOr11")
        Me.OptOr11.Name = "OptOr11"
        Me.OptOr11.UseVisualStyleBackColor = True
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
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
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.FlowLayoutPanel1, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.FlowLayoutPanel11, 0, 11)
        Me.TableLayoutPanel2.Controls.Add(Me.FlowLayoutPanel2, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.FlowLayoutPanel10, 0, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.FlowLayoutPanel3, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.FlowLayoutPanel9, 0, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.FlowLayoutPanel4, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.FlowLayoutPanel8, 0, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.FlowLayoutPanel5, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.FlowLayoutPanel7, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.FlowLayoutPanel6, 0, 6)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.Controls.Add(Me.CboField2)
        Me.FlowLayoutPanel2.Controls.Add(Me.CboFilter2)
        Me.FlowLayoutPanel2.Controls.Add(Me.CboValue2)
        Me.FlowLayoutPanel2.Controls.Add(Me.DTPicker2)
        Me.FlowLayoutPanel2.Controls.Add(Me.OptAnd2)
        Me.FlowLayoutPanel2.Controls.Add(Me.OptOr2)
        resources.ApplyResources(Me.FlowLayoutPanel2, "FlowLayoutPanel2")
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        '
        'CboField2
        '
        resources.ApplyResources(Me.CboField2, "CboField2")
        Me.CboField2.FormattingEnabled = True
        Me.CboField2.Name = "CboField2"
        '
        'CboFilter2
        '
        resources.ApplyResources(Me.CboFilter2, "CboFilter2")
        Me.CboFilter2.FormattingEnabled = True
        Me.CboFilter2.Name = "CboFilter2"
        '
        'CboValue2
        '
        resources.ApplyResources(Me.CboValue2, "CboValue2")
        Me.CboValue2.FormattingEnabled = True
        Me.CboValue2.Name = "CboValue2"
        '
        'DTPicker2
        '
        resources.ApplyResources(Me.DTPicker2, "DTPicker2")
        Me.DTPicker2.Name = "DTPicker2"
        '
        'OptAnd2
        '
        resources.ApplyResources(Me.OptAnd2, "OptAnd2")
        Me.OptAnd2.Checked = True
        Me.OptAnd2.Name = "OptAnd2"
        Me.OptAnd2.TabStop = True
        Me.OptAnd2.UseVisualStyleBackColor = True
        '
        'OptOr2
        '
        resources.ApplyResources(Me.OptOr2, "OptOr2")
        Me.OptOr2.Name = "OptOr2"
        Me.OptOr2.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel10
        '
        Me.FlowLayoutPanel10.Controls.Add(Me.CboField10)
        Me.FlowLayoutPanel10.Controls.Add(Me.CboFilter10)
        Me.FlowLayoutPanel10.Controls.Add(Me.CboValue10)
        Me.FlowLayoutPanel10.Controls.Add(Me.DTPicker10)
        Me.FlowLayoutPanel10.Controls.Add(Me.OptAnd10)
        Me.FlowLayoutPanel10.Controls.Add(Me.OptOr10)
        resources.ApplyResources(Me.FlowLayoutPanel10, "FlowLayoutPanel10")
        Me.FlowLayoutPanel10.Name = "FlowLayoutPanel10"
        '
        'CboField10
        '
        resources.ApplyResources(Me.CboField10, "CboField10")
        Me.CboField10.FormattingEnabled = True
        Me.CboField10.Name = "CboField10"
        '
        'CboFilter10
        '
        resources.ApplyResources(Me.CboFilter10, "CboFilter10")
        Me.CboFilter10.FormattingEnabled = True
        Me.CboFilter10.Name = "CboFilter10"
        '
        'CboValue10
        '
        resources.ApplyResources(Me.CboValue10, "CboValue10")
        Me.CboValue10.FormattingEnabled = True
        Me.CboValue10.Name = "CboValue10"
        '
        'DTPicker10
        '
        resources.ApplyResources(Me.DTPicker10, "DTPicker10")
        Me.DTPicker10.Name = "DTPicker10"
        '
        'OptAnd10
        '
        resources.ApplyResources(Me.OptAnd10, "OptAnd10")
        Me.OptAnd10.Checked = True
        Me.OptAnd10.Name = "OptAnd10"
        Me.OptAnd10.TabStop = True
        Me.OptAnd10.UseVisualStyleBackColor = True
        '
        'OptOr10
        '
        resources.ApplyResources(Me.OptOr10, "OptOr10")
        Me.OptOr10.Name = "OptOr10"
        Me.OptOr10.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Panel3)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'Panel3
        '
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Controls.Add(Me.TableLayoutPanel2)
        Me.Panel3.Name = "Panel3"
        '
        'FrmAnaliticalFilter
        '
        Me.AcceptButton = Me.buttonOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.buttonCancel
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmAnaliticalFilter"
        Me.FlowLayoutPanel8.ResumeLayout(False)
        Me.FlowLayoutPanel8.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.FlowLayoutPanel4.ResumeLayout(False)
        Me.FlowLayoutPanel4.PerformLayout()
        Me.FlowLayoutPanel9.ResumeLayout(False)
        Me.FlowLayoutPanel9.PerformLayout()
        Me.FlowLayoutPanel6.ResumeLayout(False)
        Me.FlowLayoutPanel6.PerformLayout()
        Me.FlowLayoutPanel7.ResumeLayout(False)
        Me.FlowLayoutPanel7.PerformLayout()
        Me.FlowLayoutPanel5.ResumeLayout(False)
        Me.FlowLayoutPanel5.PerformLayout()
        Me.FlowLayoutPanel3.ResumeLayout(False)
        Me.FlowLayoutPanel3.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.FlowLayoutPanel11.ResumeLayout(False)
        Me.FlowLayoutPanel11.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        Me.FlowLayoutPanel10.ResumeLayout(False)
        Me.FlowLayoutPanel10.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
