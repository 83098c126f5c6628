' Declares the designer half of a Windows Forms analysis form: its tab pages, its grid controls, a
' typed DataSet and five text columns, plus working fields. The working fields are string
' counters, public rule, field and display settings, merge containers and fourteen chart objects.
' The constructor builds the designer controls, and Dispose releases the component container
' before handing off to the base form.
Imports WincerAAE
Imports System.Math
Imports System.Data.SqlClient
Imports SolroTix.GlobalClass
Imports SolroTix.Validation
Imports System.Windows.Forms.DataVisualization.Charting
Imports WINCER_GRD
Imports Microsoft.VisualBasic.ApplicationServices
Imports UnitDropDown


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_Monthly_Analysis_Result
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TabPage_Rule12 As TabPage
    Friend WithEvents TabPage_Rule13 As TabPage
    Friend WithEvents DataGridView6 As MyDataGridView.MyDataGridView
    Friend WithEvents DataGridView7 As MyDataGridView.MyDataGridView
    Friend WithEvents DataGridView8 As MyDataGridView.MyDataGridView
    Friend WithEvents DataGridView9 As MyDataGridView.MyDataGridView
    Friend WithEvents DataGridView10 As MyDataGridView.MyDataGridView
    Friend WithEvents DataGridView11 As MyDataGridView.MyDataGridView
    Friend WithEvents DataGridView12 As MyDataGridView.MyDataGridView
    Friend WithEvents DataGridView13 As MyDataGridView.MyDataGridView
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents MyDataGridView1 As MyDataGridView.MyDataGridView
    Friend WithEvents DataSet11 As DataSet1
    Friend WithEvents TabPage_Rule14 As TabPage
    ''' <summary>
    ''' Unlike the MyDataGridView grids above, this grid is the standard DataGridView type.
    ''' </summary>
    Friend WithEvents DataGridView14 As DataGridView
    Friend WithEvents Column1 As DataGridViewTextBoxColumn
    Friend WithEvents Column2 As DataGridViewTextBoxColumn
    Friend WithEvents Column3 As DataGridViewTextBoxColumn
    Friend WithEvents Column4 As DataGridViewTextBoxColumn
    Friend WithEvents Column5 As DataGridViewTextBoxColumn

    ''' <summary>
    ''' The counters are held as strings and start as Nothing, so code that reads them must handle
    ''' Nothing before parsing; declaring Count5 before Count4 has no effect.
    ''' </summary>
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
    Dim Count11 As String = Nothing
    Dim Count12 As String = Nothing
    Dim Count13 As String = Nothing
    ''' <summary>
    ''' Public fields can be set by any code holding the form instance; Incl and Rot on the later
    ''' line are both Integer from one declaration.
    ''' </summary>
    Public Rule1 As Integer
    Public Rule2 As Integer
    Public AnalysisFld As String = Nothing
    Public SummaryField As String = Nothing
    Public ChkFlag As Integer = 0
    Public DisplayType As String = Nothing
    Dim QryStr As String = Nothing
    Public ColumnIndex As Integer
    ''' <summary>
    ''' The set and the table start out empty and separate; nothing here adds the table to the set.
    ''' </summary>
    Dim MergeDataSet As New DataSet
    Dim MergeDataTable As New DataTable
    ''' <summary>
    ''' Each chart is created by a field initializer, which runs before InitializeComponent, and is
    ''' not added to the form's controls here; the parentheses on Chart2 make no difference.
    ''' </summary>
    Dim Chart1 As New DataVisualization.Charting.Chart
    Dim Chart2 As New DataVisualization.Charting.Chart()
    Dim Chart3 As New DataVisualization.Charting.Chart
    Dim Chart4 As New DataVisualization.Charting.Chart
    Dim Chart5 As New DataVisualization.Charting.Chart
    Dim Chart6 As New DataVisualization.Charting.Chart
    Dim Chart7 As New DataVisualization.Charting.Chart
    Dim Chart8 As New DataVisualization.Charting.Chart
    Dim Chart9 As New DataVisualization.Charting.Chart
    Dim Chart10 As New DataVisualization.Charting.Chart
    Dim Chart11 As New DataVisualization.Charting.Chart
    Dim Chart12 As New DataVisualization.Charting.Chart
    Dim Chart13 As New DataVisualization.Charting.Chart
    Dim Chart14 As New DataVisualization.Charting.Chart
    Dim title1 As New DataVisualization.Charting.Title
    Public Incl, Rot As Integer
    Private angle As Integer = 0

    ''' <summary>
    ''' Field initializers run first, then InitializeComponent builds the designer controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' This runs only when disposing is True, not from a finalizer, and components is
            ' Nothing when the designer registered no components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The Finally block makes sure the base form is disposed even if components.Dispose
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
