<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmRowView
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmRowView))
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.NameFiels = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ValueField = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FormulaField = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TypeField = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FirstRow = New System.Windows.Forms.Button()
        Me.NextRow = New System.Windows.Forms.Button()
        Me.PrevisiousRow = New System.Windows.Forms.Button()
        Me.LastRow = New System.Windows.Forms.Button()
        Me.Button_Goto = New System.Windows.Forms.Button()
        Me.TextGoto = New System.Windows.Forms.TextBox()
        Me.Label_TotRecords = New System.Windows.Forms.Label()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.btn_Help = New System.Windows.Forms.Button()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.Btn_ExcelView = New System.Windows.Forms.Button()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        Me.DataGridView2.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
        Me.DataGridView2.BackgroundColor = System.Drawing.SystemColors.Control
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NameFiels, Me.ValueField, Me.FormulaField, Me.TypeField})
        resources.ApplyResources(Me.DataGridView2, "DataGridView2")
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.ReadOnly = True
        '
        'NameFiels
        '
        resources.ApplyResources(Me.NameFiels, "NameFiels")
        Me.NameFiels.Name = "NameFiels"
        Me.NameFiels.ReadOnly = True
        '
        'ValueField
        '
        resources.ApplyResources(Me.ValueField, "ValueField")
        Me.ValueField.Name = "ValueField"
        Me.ValueField.ReadOnly = True
        '
        'FormulaField
        '
        resources.ApplyResources(Me.FormulaField, "FormulaField")
        Me.FormulaField.Name = "FormulaField"
        Me.FormulaField.ReadOnly = True
        '
        'TypeField
        '
        resources.ApplyResources(Me.TypeField, "TypeField")
        Me.TypeField.Name = "TypeField"
        Me.TypeField.ReadOnly = True
        '
        'FirstRow
        '
        resources.ApplyResources(Me.FirstRow, "FirstRow")
        Me.FirstRow.Name = "FirstRow"
        Me.FirstRow.UseVisualStyleBackColor = True
        '
        'NextRow
        '
        resources.ApplyResources(Me.NextRow, "NextRow")
        Me.NextRow.Name = "NextRow"
        Me.NextRow.UseVisualStyleBackColor = True
        '
        'PrevisiousRow
        '
        resources.ApplyResources(Me.PrevisiousRow, "PrevisiousRow")
        Me.PrevisiousRow.Name = "PrevisiousRow"
        Me.PrevisiousRow.UseVisualStyleBackColor = True
        '
        'LastRow
        '
        resources.ApplyResources(Me.LastRow, "LastRow")
        Me.LastRow.Name = "LastRow"
        Me.LastRow.UseVisualStyleBackColor = True
        '
        'Button_Goto
        '
        resources.ApplyResources(Me.Button_Goto, "Button_Goto")
        Me.Button_Goto.Name = "Button_Goto"
        Me.Button_Goto.UseVisualStyleBackColor = True
        '
        'TextGoto
        '
        resources.ApplyResources(Me.TextGoto, "TextGoto")
        Me.TextGoto.Name = "TextGoto"
        '
        'Label_TotRecords
        '
        resources.ApplyResources(Me.Label_TotRecords, "Label_TotRecords")
        Me.Label_TotRecords.Name = "Label_TotRecords"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.Btn_Cancel, "Btn_Cancel")
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'btn_Help
        '
        resources.ApplyResources(Me.btn_Help, "btn_Help")
        Me.btn_Help.Name = "btn_Help"
        Me.btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_QuickTip
        '
        resources.ApplyResources(Me.Btn_QuickTip, "Btn_QuickTip")
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Btn_ExcelView
        '
        resources.ApplyResources(Me.Btn_ExcelView, "Btn_ExcelView")
        Me.Btn_ExcelView.Name = "Btn_ExcelView"
        Me.Btn_ExcelView.UseVisualStyleBackColor = True
        '
        'FrmRowView
        '
        Me.AcceptButton = Me.FirstRow
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.Btn_Cancel
        Me.Controls.Add(Me.Btn_ExcelView)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.btn_Help)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Label_TotRecords)
        Me.Controls.Add(Me.TextGoto)
        Me.Controls.Add(Me.Button_Goto)
        Me.Controls.Add(Me.LastRow)
        Me.Controls.Add(Me.PrevisiousRow)
        Me.Controls.Add(Me.NextRow)
        Me.Controls.Add(Me.FirstRow)
        Me.Controls.Add(Me.DataGridView2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmRowView"
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents FirstRow As System.Windows.Forms.Button
    Friend WithEvents NextRow As System.Windows.Forms.Button
    Friend WithEvents PrevisiousRow As System.Windows.Forms.Button
    Friend WithEvents LastRow As System.Windows.Forms.Button
    Friend WithEvents Button_Goto As System.Windows.Forms.Button
    Friend WithEvents NameFiels As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ValueField As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FormulaField As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TypeField As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TextGoto As System.Windows.Forms.TextBox
    Friend WithEvents Label_TotRecords As System.Windows.Forms.Label
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents btn_Help As System.Windows.Forms.Button
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents Btn_ExcelView As System.Windows.Forms.Button
End Class
