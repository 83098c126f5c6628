' Designer half of a statistics dialog with three tabs: numeric, date and character fields. Each
' tab holds a read-only results grid with auto-filter on. Below the tabs sit a sampling group,
' with a column picker and a button, and the Help, OK and Cancel buttons. Callers pass the
' drilled-down variable, the current grid value and the full drill query through public fields
' before showing the form.
Imports System.Data
Imports System.Data.DataView
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports SolroTix.ModDBFunctions
Imports SolroTix.ModEnumerations
Imports SolroTix.ModAnalysisFunctions
Imports SolroTix.zModGlobalVars
Imports SolroTix.ModGlobalFunctions


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmAnalysisStatistics
    Inherits System.Windows.Forms.Form

    Private intResult As Long
    Private R, G, B As Long

    ''' <summary>
    ''' Field initializers run before the constructor body, so these tables exist even before
    ''' InitializeComponent.
    ''' </summary>
    Private NumDataTable As New DataTable
    Private DateDataTable As New DataTable
    Private CharDatatable As New DataTable

    ' These variables are used to pass the current Drilled Down variable
    ' and value from the parent grid - CPL02 SC24 14/10/08
    Public gDrilledDownVar As String = Nothing
    ''' <summary>
    ''' Both drill-down fields start as Nothing, so any reader must handle the case where the caller
    ''' never sets them.
    ''' </summary>
    Public gDGVcurrentValue As String = Nothing
    ' End SC24 14/10/08

    ' SC34 We need to pass the full qry to Selection on in case the qry generating the selection
    ' has a Virtual field in the Predicate. (Issue UI-04-028)
    Public DrillQry As String = Nothing
    ' End SC34

#Region "Constructors"

    ''' <summary>
    ''' InitializeComponent must run first, because every WithEvents control field stays Nothing
    ''' until it does.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

#End Region

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' InitializeComponent never assigns components, so it can be Nothing here; when
            ' disposing is False the call comes from the finalizer and managed objects must not be
            ' touched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sits in Finally so the base form is disposed even if disposing the components
            ' throws.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmAnalysisStatistics))
        Me.TabStatistics = New System.Windows.Forms.CustomTabControl()
        Me.NumericField = New System.Windows.Forms.TabPage()
        Me.DataGridViewNumStat = New SolroTix.MyDataGridViewResults.MyDataGridViewResults()
        Me.DateField = New System.Windows.Forms.TabPage()
        Me.DataGridViewDateStat = New SolroTix.MyDataGridViewResults.MyDataGridViewResults()
        Me.CharacterField = New System.Windows.Forms.TabPage()
        Me.DataGridViewCharStat = New SolroTix.MyDataGridViewResults.MyDataGridViewResults()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.grp_Sampling = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cb_SelectSamplingCol = New System.Windows.Forms.ComboBox()
        Me.btn_Sampling = New System.Windows.Forms.Button()
        Me.TabStatistics.SuspendLayout()
        Me.NumericField.SuspendLayout()
        CType(Me.DataGridViewNumStat, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DateField.SuspendLayout()
        CType(Me.DataGridViewDateStat, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CharacterField.SuspendLayout()
        CType(Me.DataGridViewCharStat, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.grp_Sampling.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabStatistics
        '
        Me.TabStatistics.Controls.Add(Me.NumericField)
        Me.TabStatistics.Controls.Add(Me.DateField)
        Me.TabStatistics.Controls.Add(Me.CharacterField)
        Me.TabStatistics.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
        Me.TabStatistics.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.TabStatistics.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.TabStatistics.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.TabStatistics.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.TabStatistics.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.TabStatistics.DisplayStyleProvider.FocusTrack = False
        Me.TabStatistics.DisplayStyleProvider.HotTrack = True
        Me.TabStatistics.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.TabStatistics.DisplayStyleProvider.Opacity = 1.0!
        Me.TabStatistics.DisplayStyleProvider.Overlap = 16
        Me.TabStatistics.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.TabStatistics.DisplayStyleProvider.Radius = 20
        Me.TabStatistics.DisplayStyleProvider.ShowTabCloser = False
        Me.TabStatistics.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.TabStatistics.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.TabStatistics.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.TabStatistics, "TabStatistics")
        Me.TabStatistics.HotTrack = True
        Me.TabStatistics.Name = "TabStatistics"
        Me.TabStatistics.SelectedIndex = 0
        '
        'NumericField
        '
        resources.ApplyResources(Me.NumericField, "NumericField")
        Me.NumericField.BackColor = System.Drawing.SystemColors.Control
        Me.NumericField.Controls.Add(Me.DataGridViewNumStat)
        Me.NumericField.Name = "NumericField"
        '
        'DataGridViewNumStat
        '
        Me.DataGridViewNumStat.AllowUserToAddRows = False
        Me.DataGridViewNumStat.AllowUserToDeleteRows = False
        Me.DataGridViewNumStat.AutoFilter = True
        Me.DataGridViewNumStat.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.DataGridViewNumStat.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.DataGridViewNumStat.BackgroundColor = System.Drawing.Color.White
        Me.DataGridViewNumStat.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(Me.DataGridViewNumStat, "DataGridViewNumStat")
        Me.DataGridViewNumStat.Name = "DataGridViewNumStat"
        Me.DataGridViewNumStat.ReadOnly = True
        '
        'DateField
        '
        resources.ApplyResources(Me.DateField, "DateField")
        Me.DateField.BackColor = System.Drawing.SystemColors.Control
        Me.DateField.Controls.Add(Me.DataGridViewDateStat)
        Me.DateField.Name = "DateField"
        '
        'DataGridViewDateStat
        '
        Me.DataGridViewDateStat.AllowUserToAddRows = False
        Me.DataGridViewDateStat.AllowUserToDeleteRows = False
        Me.DataGridViewDateStat.AutoFilter = True
        Me.DataGridViewDateStat.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.DataGridViewDateStat.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.DataGridViewDateStat.BackgroundColor = System.Drawing.Color.White
        Me.DataGridViewDateStat.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(Me.DataGridViewDateStat, "DataGridViewDateStat")
        Me.DataGridViewDateStat.Name = "DataGridViewDateStat"
        Me.DataGridViewDateStat.ReadOnly = True
        '
        'CharacterField
        '
        Me.CharacterField.Controls.Add(Me.DataGridViewCharStat)
        resources.ApplyResources(Me.CharacterField, "CharacterField")
        Me.CharacterField.Name = "CharacterField"
        Me.CharacterField.UseVisualStyleBackColor = True
        '
        'DataGridViewCharStat
        '
        Me.DataGridViewCharStat.AllowUserToAddRows = False
        Me.DataGridViewCharStat.AllowUserToDeleteRows = False
        Me.DataGridViewCharStat.AutoFilter = True
        Me.DataGridViewCharStat.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.DataGridViewCharStat.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.DataGridViewCharStat.BackgroundColor = System.Drawing.Color.White
        Me.DataGridViewCharStat.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(Me.DataGridViewCharStat, "DataGridViewCharStat")
        Me.DataGridViewCharStat.Name = "DataGridViewCharStat"
        Me.DataGridViewCharStat.ReadOnly = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.Btn_Cancel, "Btn_Cancel")
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'OK_Button
        '
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.UseVisualStyleBackColor = True
        '
        'Btn_Help
        '
        resources.ApplyResources(Me.Btn_Help, "Btn_Help")
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.TabStatistics, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_Help, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_Cancel, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.grp_Sampling, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.OK_Button, 3, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'grp_Sampling
        '
        Me.grp_Sampling.Controls.Add(Me.Label1)
        Me.grp_Sampling.Controls.Add(Me.cb_SelectSamplingCol)
        Me.grp_Sampling.Controls.Add(Me.btn_Sampling)
        resources.ApplyResources(Me.grp_Sampling, "grp_Sampling")
        Me.grp_Sampling.Name = "grp_Sampling"
        Me.grp_Sampling.TabStop = False
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'cb_SelectSamplingCol
        '
        Me.cb_SelectSamplingCol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_SelectSamplingCol.FormattingEnabled = True
        resources.ApplyResources(Me.cb_SelectSamplingCol, "cb_SelectSamplingCol")
        Me.cb_SelectSamplingCol.Name = "cb_SelectSamplingCol"
        '
        'btn_Sampling
        '
        resources.ApplyResources(Me.btn_Sampling, "btn_Sampling")
        Me.btn_Sampling.Name = "btn_Sampling"
        Me.btn_Sampling.UseVisualStyleBackColor = True
        '
        'FrmAnalysisStatistics
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MinimizeBox = False
        Me.Name = "FrmAnalysisStatistics"
        Me.TabStatistics.ResumeLayout(False)
        Me.NumericField.ResumeLayout(False)
        CType(Me.DataGridViewNumStat, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DateField.ResumeLayout(False)
        CType(Me.DataGridViewDateStat, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CharacterField.ResumeLayout(False)
        CType(Me.DataGridViewCharStat, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.grp_Sampling.ResumeLayout(False)
        Me.grp_Sampling.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    ''' <summary>
    ''' Assigning a new object to a WithEvents field moves its Handles-bound event handlers to that
    ''' object.
    ''' </summary>
    Friend WithEvents TabStatistics As System.Windows.Forms.CustomTabControl
    ''' <summary>
    ''' Pages are added in this order, and SelectedIndex 0 makes the numeric page the one shown on
    ''' open.
    ''' </summary>
    Friend WithEvents NumericField As System.Windows.Forms.TabPage
    Friend WithEvents DateField As System.Windows.Forms.TabPage
    Friend WithEvents CharacterField As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Only Cancel has a DialogResult, so it closes a modal dialog on its own; OK has none, so
    ''' closing on OK needs code.
    ''' </summary>
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' Help is in column 0, sampling in 1, OK in 3 and Cancel in 4, leaving column 2 empty as a
    ''' spacer.
    ''' </summary>
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' All three grids are read-only and block adding or deleting rows, so users can only view and
    ''' filter.
    ''' </summary>
    Friend WithEvents DataGridViewNumStat As SolroTix.MyDataGridViewResults.MyDataGridViewResults
    Friend WithEvents DataGridViewDateStat As SolroTix.MyDataGridViewResults.MyDataGridViewResults
    Friend WithEvents DataGridViewCharStat As SolroTix.MyDataGridViewResults.MyDataGridViewResults
    Friend WithEvents btn_Sampling As System.Windows.Forms.Button
    Friend WithEvents grp_Sampling As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' Uses DropDownList style, so the sampling column can only be picked from the list, never
    ''' typed.
    ''' </summary>
    Friend WithEvents cb_SelectSamplingCol As System.Windows.Forms.ComboBox
End Class
