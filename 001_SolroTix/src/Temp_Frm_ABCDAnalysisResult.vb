' Defines a fixed-size dialog, centred on screen, that shows results on four tabs, each holding a
' read-only grid in virtual mode. A label sits above the tabs, and below them are a row of
' Extract, View in Excel and Close buttons and a status strip. The constructor builds every
' control through InitializeComponent. The public fields start as Nothing or 0, and nothing in
' this file reads them or handles any control event.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Temp_Frm_ABCDAnalysisResult
    Inherits System.Windows.Forms.Form

    Public Rule1 As Integer
    Public Rule2 As Integer
    Public AnalysisFld As String = Nothing
    Public SummaryField As String = Nothing
    Public ChkFlag As Integer = 0
    Public DisplayType As String = Nothing

    Private QryStr As String = Nothing
    Public ColumnIndex As Integer

    ''' <summary>
    ''' InitializeComponent must stay the first call here. Every WithEvents control field below is
    ''' Nothing until it runs, so any setup that touches the grids or labels belongs after it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit Dispose. On the finalizer path disposing
            ' is False and they must not be touched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Kept in Finally so the base form still frees its window handle even if disposing the
            ' components throws.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Temp_Frm_ABCDAnalysisResult))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TabControl1 = New System.Windows.Forms.CustomTabControl()
        Me.TabPage_Rule1 = New System.Windows.Forms.TabPage()
        Me.DataGridView1 = New SolroTix.MyDataGridView.MyDataGridView()
        Me.TabPage_Rule2 = New System.Windows.Forms.TabPage()
        Me.DataGridView2 = New SolroTix.MyDataGridView.MyDataGridView()
        Me.TabPage_Rule3 = New System.Windows.Forms.TabPage()
        Me.DataGridView3 = New SolroTix.MyDataGridView.MyDataGridView()
        Me.TabPage_Rule4 = New System.Windows.Forms.TabPage()
        Me.DataGridView4 = New SolroTix.MyDataGridView.MyDataGridView()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Btn_Export = New System.Windows.Forms.Button()
        Me.Btn_Extract = New System.Windows.Forms.Button()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.lblRecords = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblStat = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Lbl_Parato1 = New System.Windows.Forms.Label()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage_Rule1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage_Rule2.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage_Rule3.SuspendLayout()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage_Rule4.SuspendLayout()
        CType(Me.DataGridView4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TabControl1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.StatusStrip1, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 49.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(876, 516)
        Me.TableLayoutPanel1.TabIndex = 4
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage_Rule1)
        Me.TabControl1.Controls.Add(Me.TabPage_Rule2)
        Me.TabControl1.Controls.Add(Me.TabPage_Rule3)
        Me.TabControl1.Controls.Add(Me.TabPage_Rule4)
        Me.TabControl1.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
        '
        '
        '
        Me.TabControl1.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.TabControl1.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.TabControl1.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.TabControl1.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.TabControl1.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.TabControl1.DisplayStyleProvider.FocusTrack = False
        Me.TabControl1.DisplayStyleProvider.HotTrack = True
        Me.TabControl1.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.TabControl1.DisplayStyleProvider.Opacity = 1.0!
        Me.TabControl1.DisplayStyleProvider.Overlap = 16
        Me.TabControl1.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.TabControl1.DisplayStyleProvider.Radius = 35
        Me.TabControl1.DisplayStyleProvider.ShowTabCloser = False
        Me.TabControl1.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.TabControl1.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.TabControl1.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.HotTrack = True
        Me.TabControl1.Location = New System.Drawing.Point(3, 36)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(870, 401)
        Me.TabControl1.TabIndex = 6
        '
        'TabPage_Rule1
        '
        Me.TabPage_Rule1.AccessibleName = ""
        Me.TabPage_Rule1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage_Rule1.Controls.Add(Me.DataGridView1)
        Me.TabPage_Rule1.Location = New System.Drawing.Point(4, 27)
        Me.TabPage_Rule1.Name = "TabPage_Rule1"
        Me.TabPage_Rule1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Rule1.Size = New System.Drawing.Size(862, 370)
        Me.TabPage_Rule1.TabIndex = 0
        Me.TabPage_Rule1.Text = "ParetoRule1"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(3, 3)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.Size = New System.Drawing.Size(856, 364)
        Me.DataGridView1.TabIndex = 1
        Me.DataGridView1.VirtualMode = True
        '
        'TabPage_Rule2
        '
        Me.TabPage_Rule2.Controls.Add(Me.DataGridView2)
        Me.TabPage_Rule2.Location = New System.Drawing.Point(4, 27)
        Me.TabPage_Rule2.Name = "TabPage_Rule2"
        Me.TabPage_Rule2.Size = New System.Drawing.Size(862, 370)
        Me.TabPage_Rule2.TabIndex = 1
        Me.TabPage_Rule2.Text = "ParetoRule2"
        Me.TabPage_Rule2.UseVisualStyleBackColor = True
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        Me.DataGridView2.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView2.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.ReadOnly = True
        Me.DataGridView2.Size = New System.Drawing.Size(862, 370)
        Me.DataGridView2.TabIndex = 0
        Me.DataGridView2.VirtualMode = True
        '
        'TabPage_Rule3
        '
        Me.TabPage_Rule3.Controls.Add(Me.DataGridView3)
        Me.TabPage_Rule3.Location = New System.Drawing.Point(4, 27)
        Me.TabPage_Rule3.Name = "TabPage_Rule3"
        Me.TabPage_Rule3.Size = New System.Drawing.Size(862, 370)
        Me.TabPage_Rule3.TabIndex = 2
        Me.TabPage_Rule3.Text = "TabPage1"
        Me.TabPage_Rule3.UseVisualStyleBackColor = True
        '
        'DataGridView3
        '
        Me.DataGridView3.AllowUserToAddRows = False
        Me.DataGridView3.AllowUserToDeleteRows = False
        Me.DataGridView3.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView3.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView3.Name = "DataGridView3"
        Me.DataGridView3.ReadOnly = True
        Me.DataGridView3.Size = New System.Drawing.Size(862, 370)
        Me.DataGridView3.TabIndex = 2
        Me.DataGridView3.VirtualMode = True
        '
        'TabPage_Rule4
        '
        Me.TabPage_Rule4.Controls.Add(Me.DataGridView4)
        Me.TabPage_Rule4.Location = New System.Drawing.Point(4, 27)
        Me.TabPage_Rule4.Name = "TabPage_Rule4"
        Me.TabPage_Rule4.Size = New System.Drawing.Size(862, 370)
        Me.TabPage_Rule4.TabIndex = 3
        Me.TabPage_Rule4.Text = "TabPage2"
        Me.TabPage_Rule4.UseVisualStyleBackColor = True
        '
        'DataGridView4
        '
        Me.DataGridView4.AllowUserToAddRows = False
        Me.DataGridView4.AllowUserToDeleteRows = False
        Me.DataGridView4.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView4.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView4.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView4.Name = "DataGridView4"
        Me.DataGridView4.ReadOnly = True
        Me.DataGridView4.Size = New System.Drawing.Size(862, 370)
        Me.DataGridView4.TabIndex = 3
        Me.DataGridView4.VirtualMode = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 128.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 106.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_Cancel, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_Export, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_Extract, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 443)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(870, 43)
        Me.TableLayoutPanel2.TabIndex = 2
        '
        'Btn_Export
        '
        Me.Btn_Export.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_Export.Location = New System.Drawing.Point(639, 3)
        Me.Btn_Export.Name = "Btn_Export"
        Me.Btn_Export.Size = New System.Drawing.Size(122, 37)
        Me.Btn_Export.TabIndex = 1
        Me.Btn_Export.Text = "View in Excel"
        Me.Btn_Export.UseVisualStyleBackColor = True
        '
        'Btn_Extract
        '
        Me.Btn_Extract.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Btn_Extract.Location = New System.Drawing.Point(3, 3)
        Me.Btn_Extract.Name = "Btn_Extract"
        Me.Btn_Extract.Size = New System.Drawing.Size(74, 37)
        Me.Btn_Extract.TabIndex = 2
        Me.Btn_Extract.Text = "Extract"
        Me.Btn_Extract.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblRecords, Me.lblStat})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 494)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(876, 22)
        Me.StatusStrip1.TabIndex = 7
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'lblRecords
        '
        Me.lblRecords.Name = "lblRecords"
        Me.lblRecords.Size = New System.Drawing.Size(0, 17)
        '
        'lblStat
        '
        Me.lblStat.Name = "lblStat"
        Me.lblStat.Size = New System.Drawing.Size(0, 17)
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.Lbl_Parato1, 0, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(870, 27)
        Me.TableLayoutPanel3.TabIndex = 8
        '
        'Lbl_Parato1
        '
        Me.Lbl_Parato1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Lbl_Parato1.AutoSize = True
        Me.Lbl_Parato1.Location = New System.Drawing.Point(3, 7)
        Me.Lbl_Parato1.Name = "Lbl_Parato1"
        Me.Lbl_Parato1.Size = New System.Drawing.Size(91, 13)
        Me.Lbl_Parato1.TabIndex = 1
        Me.Lbl_Parato1.Text = "Pattern Analysis - "
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_Cancel.Location = New System.Drawing.Point(767, 3)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(100, 37)
        Me.Btn_Cancel.TabIndex = 0
        Me.Btn_Cancel.Text = "Close"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Temp_Frm_ABCDAnalysisResult
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(876, 516)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Temp_Frm_ABCDAnalysisResult"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ABCD Analysis Result"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage_Rule1.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_Rule2.ResumeLayout(False)
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_Rule3.ResumeLayout(False)
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_Rule4.ResumeLayout(False)
        CType(Me.DataGridView4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    ''' <summary>
    ''' Each WithEvents field is assigned once in InitializeComponent, and being WithEvents lets
    ''' Handles clauses anywhere in this partial class attach to its events.
    ''' </summary>
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents TabControl1 As CustomTabControl
    Friend WithEvents TabPage_Rule1 As TabPage
    ''' <summary>
    ''' With VirtualMode on and no data source, a grid does not store cell values. It asks for each
    ''' one through its CellValueNeeded event, so whatever fills these four grids must answer that
    ''' event.
    ''' </summary>
    Friend WithEvents DataGridView1 As MyDataGridView.MyDataGridView
    Friend WithEvents TabPage_Rule2 As TabPage
    Friend WithEvents DataGridView2 As MyDataGridView.MyDataGridView
    Friend WithEvents TabPage_Rule3 As TabPage
    Friend WithEvents DataGridView3 As MyDataGridView.MyDataGridView
    Friend WithEvents TabPage_Rule4 As TabPage
    Friend WithEvents DataGridView4 As MyDataGridView.MyDataGridView
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents Btn_Export As Button
    Friend WithEvents Btn_Extract As Button
    Friend WithEvents StatusStrip1 As StatusStrip
    ''' <summary>
    ''' Both status labels start with no text and zero width.
    ''' </summary>
    Friend WithEvents lblRecords As ToolStripStatusLabel
    Friend WithEvents lblStat As ToolStripStatusLabel
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents Lbl_Parato1 As Label
    Friend WithEvents Btn_Cancel As Button
End Class
