' Declares and builds a sampling-extract dialog: a top row of sampling options, a DataGridView in
' the middle, a bottom row of action buttons with an output choice, and a status strip.
' InitializeComponent creates every control and pulls text, size and position from the form's
' resource file through ApplyResources. It nests the panels and suspends layout until all controls
' are added, so layout runs once at the end. The fields after the controls hold query and sampling
' state that the designer code never sets.
Imports System.Data.OleDb
Imports System.Threading

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmExtractSamplingSize
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Bottom button row: Btn_Help in column 0, GroupBox2 in column 2, Btn_Save_To_Template in 3,
    ''' ExtractButton in 4 and Btn_Cancel in 5.
    ''' </summary>
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' ExtractButton is the form's AcceptButton, so pressing Enter runs it.
    ''' </summary>
    Friend WithEvents ExtractButton As System.Windows.Forms.Button
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    ''' <summary>
    ''' Outer grid that stacks the option row (row 0), the data grid (row 1) and the button row (row
    ''' 2).
    ''' </summary>
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' Users cannot add or delete rows here, and row headers use a wrapping, left-aligned style.
    ''' </summary>
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' Option row, filled from column 1 to 8: GroupBox1, column list, select-all box, size check
    ''' box, size text box, its OK button, then the size and percentage radios.
    ''' </summary>
    Friend WithEvents TabLayoutPanelRadio As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents RadioPercentage As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' RadioSize and RadioPercentage sit directly in TabLayoutPanelRadio with no other radio
    ''' buttons, so they form one group, with RadioSize checked at start.
    ''' </summary>
    Friend WithEvents RadioSize As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' DialogResult is Cancel, so when the form is shown with ShowDialog, a click closes it with
    ''' that result and needs no handler.
    ''' </summary>
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_Save_To_Template As System.Windows.Forms.Button
    Friend WithEvents Chk_SamplingSize As CheckBox
    Friend WithEvents Txt_SamplingSize As TextBox
    Friend WithEvents Btn_SamplingSize_Ok As Button
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents lblRecords As ToolStripStatusLabel
    Friend WithEvents lblStat As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Chk_Sampling_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Chk_Top and Chk_Random are radio buttons that share GroupBox1, so only one is ever checked,
    ''' with Chk_Top checked by default.
    ''' </summary>
    Friend WithEvents Chk_Top As System.Windows.Forms.RadioButton
    Friend WithEvents Chk_Random As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' The DropDownList style lets the user only pick listed columns, not type a name.
    ''' </summary>
    Friend WithEvents cbo_ColumnList As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Rb_ResultForm and Rb_ExcelSheet share GroupBox2, and Rb_ResultForm starts checked.
    ''' </summary>
    Friend WithEvents Rb_ResultForm As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_ExcelSheet As System.Windows.Forms.RadioButton

    Dim QryStr As String
    Dim Chart1 As Microsoft.Office.Tools.Excel.Chart
    Dim TotalRec As Integer
    Dim m_ChildFormNumber As Integer
    Private QryString As String
    ''' <summary>
    ''' One Random per form instance, so repeated draws continue one sequence rather than reseeding
    ''' from the clock on each call.
    ''' </summary>
    Private m_Rnd As New Random()
    Public ESSTag As String
    Public ColumnIndex As Integer
    ''' <summary>
    ''' SampleVal starts at 0 and OrderByValue at Nothing.
    ''' </summary>
    Public SampleVal As Integer = 0
    Public OrderByValue As String = Nothing
#Region "Form DesignWork"
#End Region
#Region "MenuStrip"
#End Region
#Region "Toolbar"
#End Region

#Region "StatusStrip"
#End Region

#Region "Miscellaneous"
    Private ExtractLength As New ArrayList
    Private CellClick As Boolean = False
#End Region

    ''' <summary>
    ''' Every control stays Nothing until InitializeComponent returns, so code that touches controls
    ''' must come after it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The components container owns Timer1 and Timer2, so disposing it also frees both
            ' timers.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The Finally makes the base Dispose run even if disposing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmExtractSamplingSize))
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.ExtractButton = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_Save_To_Template = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Rb_ResultForm = New System.Windows.Forms.RadioButton()
        Me.Rb_ExcelSheet = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.TabLayoutPanelRadio = New System.Windows.Forms.TableLayoutPanel()
        Me.RadioPercentage = New System.Windows.Forms.RadioButton()
        Me.Chk_SamplingSize = New System.Windows.Forms.CheckBox()
        Me.Txt_SamplingSize = New System.Windows.Forms.TextBox()
        Me.Btn_SamplingSize_Ok = New System.Windows.Forms.Button()
        Me.RadioSize = New System.Windows.Forms.RadioButton()
        Me.Chk_Sampling_SelectAll = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Chk_Top = New System.Windows.Forms.RadioButton()
        Me.Chk_Random = New System.Windows.Forms.RadioButton()
        Me.cbo_ColumnList = New System.Windows.Forms.ComboBox()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.lblRecords = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblStat = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabLayoutPanelRadio.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.Btn_Help, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ExtractButton, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Btn_Cancel, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Btn_Save_To_Template, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox2, 2, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'Btn_Help
        '
        resources.ApplyResources(Me.Btn_Help, "Btn_Help")
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'ExtractButton
        '
        resources.ApplyResources(Me.ExtractButton, "ExtractButton")
        Me.ExtractButton.Name = "ExtractButton"
        Me.ExtractButton.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.Btn_Cancel, "Btn_Cancel")
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_Save_To_Template
        '
        resources.ApplyResources(Me.Btn_Save_To_Template, "Btn_Save_To_Template")
        Me.Btn_Save_To_Template.Name = "Btn_Save_To_Template"
        Me.Btn_Save_To_Template.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Rb_ResultForm)
        Me.GroupBox2.Controls.Add(Me.Rb_ExcelSheet)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'Rb_ResultForm
        '
        resources.ApplyResources(Me.Rb_ResultForm, "Rb_ResultForm")
        Me.Rb_ResultForm.Checked = True
        Me.Rb_ResultForm.Name = "Rb_ResultForm"
        Me.Rb_ResultForm.TabStop = True
        Me.Rb_ResultForm.UseVisualStyleBackColor = True
        '
        'Rb_ExcelSheet
        '
        resources.ApplyResources(Me.Rb_ExcelSheet, "Rb_ExcelSheet")
        Me.Rb_ExcelSheet.Name = "Rb_ExcelSheet"
        Me.Rb_ExcelSheet.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel1, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.DataGridView1, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.TabLayoutPanelRadio, 0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(Me.DataGridView1, "DataGridView1")
        Me.DataGridView1.Name = "DataGridView1"
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.RowHeadersDefaultCellStyle = DataGridViewCellStyle15
        '
        'TabLayoutPanelRadio
        '
        resources.ApplyResources(Me.TabLayoutPanelRadio, "TabLayoutPanelRadio")
        Me.TabLayoutPanelRadio.Controls.Add(Me.RadioPercentage, 8, 0)
        Me.TabLayoutPanelRadio.Controls.Add(Me.Chk_SamplingSize, 4, 0)
        Me.TabLayoutPanelRadio.Controls.Add(Me.Txt_SamplingSize, 5, 0)
        Me.TabLayoutPanelRadio.Controls.Add(Me.Btn_SamplingSize_Ok, 6, 0)
        Me.TabLayoutPanelRadio.Controls.Add(Me.RadioSize, 7, 0)
        Me.TabLayoutPanelRadio.Controls.Add(Me.Chk_Sampling_SelectAll, 3, 0)
        Me.TabLayoutPanelRadio.Controls.Add(Me.GroupBox1, 1, 0)
        Me.TabLayoutPanelRadio.Controls.Add(Me.cbo_ColumnList, 2, 0)
        Me.TabLayoutPanelRadio.Name = "TabLayoutPanelRadio"
        '
        'RadioPercentage
        '
        resources.ApplyResources(Me.RadioPercentage, "RadioPercentage")
        Me.RadioPercentage.Name = "RadioPercentage"
        Me.RadioPercentage.UseVisualStyleBackColor = True
        '
        'Chk_SamplingSize
        '
        resources.ApplyResources(Me.Chk_SamplingSize, "Chk_SamplingSize")
        Me.Chk_SamplingSize.Name = "Chk_SamplingSize"
        Me.Chk_SamplingSize.UseVisualStyleBackColor = True
        '
        'Txt_SamplingSize
        '
        resources.ApplyResources(Me.Txt_SamplingSize, "Txt_SamplingSize")
        Me.Txt_SamplingSize.Name = "Txt_SamplingSize"
        '
        'Btn_SamplingSize_Ok
        '
        resources.ApplyResources(Me.Btn_SamplingSize_Ok, "Btn_SamplingSize_Ok")
        Me.Btn_SamplingSize_Ok.Name = "Btn_SamplingSize_Ok"
        Me.Btn_SamplingSize_Ok.UseVisualStyleBackColor = True
        '
        'RadioSize
        '
        resources.ApplyResources(Me.RadioSize, "RadioSize")
        Me.RadioSize.Checked = True
        Me.RadioSize.Name = "RadioSize"
        Me.RadioSize.TabStop = True
        Me.RadioSize.UseVisualStyleBackColor = True
        '
        'Chk_Sampling_SelectAll
        '
        resources.ApplyResources(Me.Chk_Sampling_SelectAll, "Chk_Sampling_SelectAll")
        Me.Chk_Sampling_SelectAll.Name = "Chk_Sampling_SelectAll"
        Me.Chk_Sampling_SelectAll.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.Chk_Top)
        Me.GroupBox1.Controls.Add(Me.Chk_Random)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'Chk_Top
        '
        resources.ApplyResources(Me.Chk_Top, "Chk_Top")
        Me.Chk_Top.Checked = True
        Me.Chk_Top.Name = "Chk_Top"
        Me.Chk_Top.TabStop = True
        Me.Chk_Top.UseVisualStyleBackColor = True
        '
        'Chk_Random
        '
        resources.ApplyResources(Me.Chk_Random, "Chk_Random")
        Me.Chk_Random.Name = "Chk_Random"
        Me.Chk_Random.TabStop = True
        Me.Chk_Random.UseVisualStyleBackColor = True
        '
        'cbo_ColumnList
        '
        resources.ApplyResources(Me.cbo_ColumnList, "cbo_ColumnList")
        Me.cbo_ColumnList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_ColumnList.FormattingEnabled = True
        Me.cbo_ColumnList.Name = "cbo_ColumnList"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblRecords, Me.lblStat})
        resources.ApplyResources(Me.StatusStrip1, "StatusStrip1")
        Me.StatusStrip1.Name = "StatusStrip1"
        '
        'lblRecords
        '
        Me.lblRecords.Name = "lblRecords"
        resources.ApplyResources(Me.lblRecords, "lblRecords")
        '
        'lblStat
        '
        Me.lblStat.Name = "lblStat"
        resources.ApplyResources(Me.lblStat, "lblStat")
        '
        'FrmExtractSamplingSize
        '
        Me.AcceptButton = Me.ExtractButton
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmExtractSamplingSize"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabLayoutPanelRadio.ResumeLayout(False)
        Me.TabLayoutPanelRadio.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
