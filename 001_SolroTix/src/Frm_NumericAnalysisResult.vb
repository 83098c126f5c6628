' A Windows Forms result window: the constructor builds its controls through InitializeComponent,
' and Dispose releases the component container before the base form. The fields hold axis and
' chart-type combo boxes, two timers, an export button, and a grid on a tab page, along with
' counters, rule values, field names, data tables and twelve charts.
Imports System.Data.OleDb
Imports System.Windows.Forms.DataVisualization
Imports System.Windows.Forms.DataVisualization.Charting

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Frm_NumericAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Field initializers, including every DataTable and Chart below, run before this body, so
    ''' those objects already exist when InitializeComponent runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is still disposed if releasing the container
        ' throws.
        Try
            ' The container is skipped when called from finalization (disposing is False) or when
            ' no container was ever assigned.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers bind to these controls' events with Handles clauses.
    ''' </summary>
    Friend WithEvents CboYAxis As System.Windows.Forms.ComboBox
    Friend WithEvents CboXAxis As System.Windows.Forms.ComboBox
    Friend WithEvents lstChartType As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Btn_Excel_Chart As System.Windows.Forms.Button
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents DataGridView11 As System.Windows.Forms.DataGridView
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label6 As Label
    Friend WithEvents Cbo_LoadTab As ComboBox

    Dim Count1 As String = Nothing
    Dim Count2 As String = Nothing
    Dim Count3 As String = Nothing
    Dim Count5 As String = Nothing
    Dim Count4 As String = Nothing
    Dim Count6 As String = Nothing
    Dim Count7 As String = Nothing
    Dim Count8 As String = Nothing
    Dim Count9 As String = Nothing
    Dim Count10 As String = Nothing
    Public Rule1 As Integer
    Public Rule2 As Integer
    Public AnalysisFld As String = Nothing
    Public SummaryField As String = Nothing
    Public ChkFlag As Integer = 0
    Public DisplayType As String = Nothing
    Dim QryStr As String = Nothing
    Public ColumnIndex As Integer
    Private P_Re1 As Integer = 0, P_Re2 As Integer = 0
    Private MergeDataSet As New DataSet
    Private MergeDataTable As New DataTable
    ''' <summary>
    ''' Each form instance gets its own empty tables, so two open result windows never share data.
    ''' </summary>
    Private DT1 As New DataTable, DT2 As New DataTable, DT3 As New DataTable, DT4 As New DataTable, DT5 As New DataTable, DT6 As New DataTable, DT7 As New DataTable
    Private DT8 As New DataTable, DT9 As New DataTable
    ''' <summary>
    ''' These charts are plain fields rather than WithEvents, so Handles clauses cannot bind to
    ''' their events.
    ''' </summary>
    Private Chart1 As New Chart
    Private Chart2 As New Chart
    Private Chart3 As New Chart
    Private Chart4 As New Chart
    Private Chart5 As New Chart
    Private Chart6 As New Chart
    Private Chart7 As New Chart
    Private Chart8 As New Chart
    Private Chart9 As New Chart
    Private Chart10 As New Chart
    Private Chart11 As New Chart
    Private Chart12 As New Chart
    Private title1 As New Title
    ''' <summary>
    ''' In VB.NET, both Incl and Rot take the Integer type and start at 0.
    ''' </summary>
    Public Incl, Rot As Integer
    Private angle As Integer = 0
End Class
