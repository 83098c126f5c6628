' Holds the fields and designer controls of a Windows Forms form. These cover query text, a chart,
' a result list shared across instances, and ArrayLists and Double totals named for x/y sums,
' slope, intercept and forecasts. The controls include a grid, a second chart, labels and a status
' strip. Dispose releases the designer component container before the base form.
Imports System.Data.SqlClient

Imports System.Windows.Forms.DataVisualization.Charting

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmResultNew1
    Inherits Form
    Dim QryStr As String
    Dim Chart1 As Chart
    ''' <summary>
    ''' Shared, so every instance of this form reads and writes the same list, and its contents
    ''' outlive any single form.
    ''' </summary>
    Public Shared ResultList As New Collections.ArrayList

    Dim TotalRec As Integer

    Private m_ChildFormNumber As Integer

    Private QryString As String
    ''' <summary>
    ''' Created once per form instance and reused, rather than building a new Random for each draw.
    ''' </summary>
    Dim m_Rnd As New Random

    Public RNTag As String
    Public ColumnIndex As Integer
    ''' <summary>
    ''' Starts as True until other code changes it.
    ''' </summary>
    Dim ValidateQry As Boolean = True

    Public x As New ArrayList
    Public y As New ArrayList
    Public Ref As New ArrayList
    Public xylist As New ArrayList
    Public xxList As New ArrayList
    ''' <summary>
    ''' These Double totals start at 0 until assigned.
    ''' </summary>
    Public xAxsisSum As Double
    Public yAxsisSum As Double
    Public xxSum As Double
    Public xySum As Double
    Public SlopeVal As Double
    Public Intercept As Double
    Public TrendList As New ArrayList
    Public GrpList As New ArrayList
    Public ForeCastXaxsis As New ArrayList
    Public ForeCastYaxsis As New ArrayList
    Dim DateFormat As String
    Public Serieslist As New ArrayList

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only when disposing is True; the check against Nothing
            ' covers a form with no designer components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The Finally block makes the base form's Dispose run even if components.Dispose
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls, and assigning a new control to the
    ''' field moves those handlers to it.
    ''' </summary>
    Friend WithEvents chkLabels As CheckBox
    Friend WithEvents btnCharttwoSave As Button
    Friend WithEvents cbogrpBy As ComboBox
    Friend WithEvents LblGrpBy As Label
    Friend WithEvents grpTrendLabels As GroupBox
    Friend WithEvents lblMapVal As Label
    Friend WithEvents lblMape As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents lblRefField As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents lblTrendModel As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents lblTrendFiles As Label
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents lblRecords As ToolStripStatusLabel
    Friend WithEvents lblCondition As ToolStripStatusLabel
    Friend WithEvents lblStat As ToolStripStatusLabel
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents Chart2 As DataVisualization.Charting.Chart

End Class
