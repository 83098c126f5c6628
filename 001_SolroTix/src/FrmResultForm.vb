' A results window: a data grid with a filter extender sits under a ribbon whose tabs group
' buttons for export, copying, sampling, number and date formats, help, online links and closing,
' above a status strip with two labels and a tab control. Its controls are declared as WithEvents
' fields, the constructor builds them through InitializeComponent, and Dispose releases the
' designer's component container before handing off to the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmResultForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents lets any handler in the assembly attach to these controls with a Handles
    ''' clause, and each field stays Nothing until InitializeComponent assigns it.
    ''' </summary>
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridFilterExtender1 As GridViewExtensions.DataGridFilterExtender
    Friend WithEvents RibbonTabFile As System.Windows.Forms.RibbonTab
    Friend WithEvents RibbonPanelFile As System.Windows.Forms.RibbonPanel
    Friend WithEvents MenuExcel As System.Windows.Forms.RibbonButton
    Friend WithEvents RibbonPanelEdit As System.Windows.Forms.RibbonPanel
    Friend WithEvents MenuCopy As System.Windows.Forms.RibbonButton
    Friend WithEvents MenuSelectAll As System.Windows.Forms.RibbonButton
    Friend WithEvents RibbonPanelSampling As System.Windows.Forms.RibbonPanel
    Friend WithEvents MenuSampling As System.Windows.Forms.RibbonButton
    Friend WithEvents RibbonTabHelp As System.Windows.Forms.RibbonTab
    Friend WithEvents RibbonPanelHelp As System.Windows.Forms.RibbonPanel
    Friend WithEvents MenuHelpContents As System.Windows.Forms.RibbonButton
    Friend WithEvents MenuHelpIndex As System.Windows.Forms.RibbonButton
    Friend WithEvents MenuHelpSearch As System.Windows.Forms.RibbonButton
    Friend WithEvents RibbonPanelOnline As System.Windows.Forms.RibbonPanel
    Friend WithEvents MenuFAQ As System.Windows.Forms.RibbonButton
    Friend WithEvents MenuSupport As System.Windows.Forms.RibbonButton
    Friend WithEvents MenuFeedback As System.Windows.Forms.RibbonButton
    Friend WithEvents MenuContactUs As System.Windows.Forms.RibbonButton
    Friend WithEvents RibbonPanelAboutUs As System.Windows.Forms.RibbonPanel
    Friend WithEvents MenuAboutUs As System.Windows.Forms.RibbonButton
    Friend WithEvents RibbonPanelClose As System.Windows.Forms.RibbonPanel
    Friend WithEvents MenuClose As System.Windows.Forms.RibbonButton
    Friend WithEvents RibbonSeparator1 As System.Windows.Forms.RibbonSeparator
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents TabControl1 As System.Windows.Forms.CustomTabControl
    Friend WithEvents Input As System.Windows.Forms.TabPage
    Friend WithEvents lblRecords As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblStat As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents RibbonPanelSetting As System.Windows.Forms.RibbonPanel
    Friend WithEvents Menu_NumberSetting As System.Windows.Forms.RibbonButton
    Friend WithEvents MenuDecimal2 As System.Windows.Forms.RibbonButton
    Friend WithEvents MenuDecimal2Comma As System.Windows.Forms.RibbonButton
    Friend WithEvents MenuDecimal3 As System.Windows.Forms.RibbonButton
    Friend WithEvents MenuDecimal3Comma As System.Windows.Forms.RibbonButton
    Friend WithEvents MenuDecimal0 As System.Windows.Forms.RibbonButton
    Friend WithEvents MenuDecimal0Comma As System.Windows.Forms.RibbonButton
    Friend WithEvents MenuDateSetting As System.Windows.Forms.RibbonButton
    Friend WithEvents MenuDate1 As System.Windows.Forms.RibbonButton
    Friend WithEvents MenuDate2 As System.Windows.Forms.RibbonButton
    Friend WithEvents MenuDate3 As System.Windows.Forms.RibbonButton
    Friend WithEvents MenuDate4 As System.Windows.Forms.RibbonButton
    Friend WithEvents MenuSaveAs As System.Windows.Forms.RibbonButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents RibbonTab1 As System.Windows.Forms.RibbonTab

#Region "Internal Use"
    ''' <summary>
    ''' These fields hold the form's own state, not designer-built controls.
    ''' </summary>
    Private QryStr As String
    Dim Chart1 As Microsoft.Office.Tools.Excel.Chart
    Private TotalRec As Integer
    Private m_ChildFormNumber As Integer
    Private QryString As String
    ''' <summary>
    ''' One Random per form instance, so repeated draws on the same form come from a single sequence
    ''' instead of fresh generators.
    ''' </summary>
    Dim m_Rnd As New Random
    Public RFTag As String
    Public ColumnIndex As Integer
    ''' <summary>
    ''' Starts as True, so the form's initial state has this flag set until code clears it.
    ''' </summary>
    Private ValidateQry As Boolean = True
    ''' <summary>
    ''' Shared, so there is one value for every FrmResultForm at once; a row number stored by one
    ''' open form is what every other instance reads.
    ''' </summary>
    Public Shared selRowNum As Integer
    Private DateFormat As String

#End Region

    ''' <summary>
    ''' InitializeComponent must run first, since every WithEvents control field is Nothing until it
    ''' does.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally ensures the base form is disposed even if releasing the components throws.
        Try
            ' Components are released only on an explicit dispose (disposing True), and only if
            ' the container was ever created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs on both paths, so the base Form always gets the same disposing flag this
            ' override received.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
