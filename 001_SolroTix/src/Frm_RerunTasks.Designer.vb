<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_RerunTasks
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
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_RerunTasks))
        Me.DGVResults = New CustomGrid()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_ClearRecords = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.FileName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FunctionName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Result = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AT = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gReFirstFld_Hdr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gReSecFld_Hdr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gReMinVal_Hdr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gReMaxVal_Hdr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gReIncrVal_Hdr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gRePeriodType_Hdr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gReCondtoDisp_Hdr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gReActualConditionCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gReRngFrom_Hdr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gReRngTo_Hdr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gReGroupBy_Hdr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gretblnocol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colGreIntField = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colgTopSummaryChk = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FilePath = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FldToDisp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ALgLowerBound = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ALgUpperBound = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.DGVResults, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'DGVResults
        '
        Me.DGVResults.AllowUserToAddRows = False
        Me.DGVResults.AllowUserToDeleteRows = False
        Me.DGVResults.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.DGVResults.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.DGVResults.BackgroundColor = System.Drawing.Color.White
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVResults.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.DGVResults.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVResults.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.FileName, Me.FunctionName, Me.Result, Me.AT, Me.gReFirstFld_Hdr, Me.gReSecFld_Hdr, Me.gReMinVal_Hdr, Me.gReMaxVal_Hdr, Me.gReIncrVal_Hdr, Me.gRePeriodType_Hdr, Me.gReCondtoDisp_Hdr, Me.gReActualConditionCol, Me.gReRngFrom_Hdr, Me.gReRngTo_Hdr, Me.gReGroupBy_Hdr, Me.gretblnocol, Me.colGreIntField, Me.colgTopSummaryChk, Me.FilePath, Me.FldToDisp, Me.ALgLowerBound, Me.ALgUpperBound})
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVResults.DefaultCellStyle = DataGridViewCellStyle8
        Me.DGVResults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGVResults.Location = New System.Drawing.Point(3, 33)
        Me.DGVResults.Name = "DGVResults"
        Me.DGVResults.ReadOnly = True
        Me.DGVResults.RowHeadersWidth = 25
        Me.DGVResults.Size = New System.Drawing.Size(858, 404)
        Me.DGVResults.TabIndex = 0
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_Cancel.Location = New System.Drawing.Point(778, 3)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(77, 28)
        Me.Btn_Cancel.TabIndex = 1
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_Help
        '
        Me.Btn_Help.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_Help.Location = New System.Drawing.Point(3, 3)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(77, 28)
        Me.Btn_Help.TabIndex = 2
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_ClearRecords
        '
        Me.Btn_ClearRecords.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_ClearRecords.Location = New System.Drawing.Point(682, 3)
        Me.Btn_ClearRecords.Name = "Btn_ClearRecords"
        Me.Btn_ClearRecords.Size = New System.Drawing.Size(90, 28)
        Me.Btn_ClearRecords.TabIndex = 3
        Me.Btn_ClearRecords.Text = "Clear Records"
        Me.Btn_ClearRecords.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.DGVResults, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(864, 480)
        Me.TableLayoutPanel1.TabIndex = 4
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 83.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 96.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 83.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_Cancel, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_Help, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_ClearRecords, 2, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 443)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(858, 34)
        Me.TableLayoutPanel2.TabIndex = 2
        '
        'FileName
        '
        Me.FileName.HeaderText = "File Name"
        Me.FileName.Name = "FileName"
        Me.FileName.ReadOnly = True
        Me.FileName.Width = 79
        '
        'FunctionName
        '
        Me.FunctionName.HeaderText = "Function"
        Me.FunctionName.Name = "FunctionName"
        Me.FunctionName.ReadOnly = True
        Me.FunctionName.Width = 73
        '
        'Result
        '
        Me.Result.HeaderText = "Result"
        Me.Result.Name = "Result"
        Me.Result.ReadOnly = True
        Me.Result.Width = 62
        '
        'AT
        '
        Me.AT.HeaderText = "Performed At"
        Me.AT.Name = "AT"
        Me.AT.ReadOnly = True
        Me.AT.Width = 93
        '
        'gReFirstFld_Hdr
        '
        Me.gReFirstFld_Hdr.HeaderText = "gReFirstFld"
        Me.gReFirstFld_Hdr.Name = "gReFirstFld_Hdr"
        Me.gReFirstFld_Hdr.ReadOnly = True
        Me.gReFirstFld_Hdr.Width = 85
        '
        'gReSecFld_Hdr
        '
        Me.gReSecFld_Hdr.HeaderText = "gReSecFld"
        Me.gReSecFld_Hdr.Name = "gReSecFld_Hdr"
        Me.gReSecFld_Hdr.ReadOnly = True
        Me.gReSecFld_Hdr.Width = 85
        '
        'gReMinVal_Hdr
        '
        Me.gReMinVal_Hdr.HeaderText = "gReMinVal"
        Me.gReMinVal_Hdr.Name = "gReMinVal_Hdr"
        Me.gReMinVal_Hdr.ReadOnly = True
        Me.gReMinVal_Hdr.Width = 84
        '
        'gReMaxVal_Hdr
        '
        Me.gReMaxVal_Hdr.HeaderText = "gReMaxVal"
        Me.gReMaxVal_Hdr.Name = "gReMaxVal_Hdr"
        Me.gReMaxVal_Hdr.ReadOnly = True
        Me.gReMaxVal_Hdr.Width = 87
        '
        'gReIncrVal_Hdr
        '
        Me.gReIncrVal_Hdr.HeaderText = "gReIncrVal"
        Me.gReIncrVal_Hdr.Name = "gReIncrVal_Hdr"
        Me.gReIncrVal_Hdr.ReadOnly = True
        Me.gReIncrVal_Hdr.Width = 85
        '
        'gRePeriodType_Hdr
        '
        Me.gRePeriodType_Hdr.HeaderText = "gRePeriodType"
        Me.gRePeriodType_Hdr.Name = "gRePeriodType_Hdr"
        Me.gRePeriodType_Hdr.ReadOnly = True
        Me.gRePeriodType_Hdr.Width = 106
        '
        'gReCondtoDisp_Hdr
        '
        Me.gReCondtoDisp_Hdr.HeaderText = "gReCondtoDisp"
        Me.gReCondtoDisp_Hdr.Name = "gReCondtoDisp_Hdr"
        Me.gReCondtoDisp_Hdr.ReadOnly = True
        Me.gReCondtoDisp_Hdr.Width = 107
        '
        'gReActualConditionCol
        '
        Me.gReActualConditionCol.HeaderText = "gReActualCondition"
        Me.gReActualConditionCol.Name = "gReActualConditionCol"
        Me.gReActualConditionCol.ReadOnly = True
        Me.gReActualConditionCol.Width = 126
        '
        'gReRngFrom_Hdr
        '
        Me.gReRngFrom_Hdr.HeaderText = "gReRngFrom"
        Me.gReRngFrom_Hdr.Name = "gReRngFrom_Hdr"
        Me.gReRngFrom_Hdr.ReadOnly = True
        Me.gReRngFrom_Hdr.Width = 95
        '
        'gReRngTo_Hdr
        '
        Me.gReRngTo_Hdr.HeaderText = "gReRngTo"
        Me.gReRngTo_Hdr.Name = "gReRngTo_Hdr"
        Me.gReRngTo_Hdr.ReadOnly = True
        Me.gReRngTo_Hdr.Width = 85
        '
        'gReGroupBy_Hdr
        '
        Me.gReGroupBy_Hdr.HeaderText = "gReGroupBy"
        Me.gReGroupBy_Hdr.Name = "gReGroupBy_Hdr"
        Me.gReGroupBy_Hdr.ReadOnly = True
        Me.gReGroupBy_Hdr.Width = 93
        '
        'gretblnocol
        '
        Me.gretblnocol.HeaderText = "gretblnocol"
        Me.gretblnocol.Name = "gretblnocol"
        Me.gretblnocol.ReadOnly = True
        Me.gretblnocol.Width = 84
        '
        'colGreIntField
        '
        Me.colGreIntField.HeaderText = "colGreIntField"
        Me.colGreIntField.Name = "colGreIntField"
        Me.colGreIntField.ReadOnly = True
        Me.colGreIntField.Width = 97
        '
        'colgTopSummaryChk
        '
        Me.colgTopSummaryChk.HeaderText = "colgTopSummaryChk"
        Me.colgTopSummaryChk.Name = "colgTopSummaryChk"
        Me.colgTopSummaryChk.ReadOnly = True
        Me.colgTopSummaryChk.Width = 133
        '
        'FilePath
        '
        Me.FilePath.HeaderText = "File Path"
        Me.FilePath.Name = "FilePath"
        Me.FilePath.ReadOnly = True
        Me.FilePath.Width = 73
        '
        'FldToDisp
        '
        Me.FldToDisp.HeaderText = "gRESelFld_ToDis"
        Me.FldToDisp.Name = "FldToDisp"
        Me.FldToDisp.ReadOnly = True
        Me.FldToDisp.Width = 116
        '
        'ALgLowerBound
        '
        Me.ALgLowerBound.HeaderText = "gLowerBound"
        Me.ALgLowerBound.Name = "gLowerBound"
        Me.ALgLowerBound.ReadOnly = True
        Me.ALgLowerBound.Width = 98
        '
        'ALgUpperBound
        '
        Me.ALgUpperBound.HeaderText = "gUpperBound"
        Me.ALgUpperBound.Name = "gUpperBound"
        Me.ALgUpperBound.ReadOnly = True
        Me.ALgUpperBound.Width = 98
        '
        'Frm_RerunTasks
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(864, 480)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "Frm_RerunTasks"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Rerun Tasks"
        CType(Me.DGVResults, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DGVResults As CustomGrid
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents Btn_ClearRecords As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FileName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FunctionName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Result As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AT As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents gReFirstFld_Hdr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents gReSecFld_Hdr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents gReMinVal_Hdr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents gReMaxVal_Hdr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents gReIncrVal_Hdr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents gRePeriodType_Hdr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents gReCondtoDisp_Hdr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents gReActualConditionCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents gReRngFrom_Hdr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents gReRngTo_Hdr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents gReGroupBy_Hdr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents gretblnocol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colGreIntField As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colgTopSummaryChk As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FilePath As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FldToDisp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ALgLowerBound As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ALgUpperBound As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
