' The designer-side part of a chart and grid form. Its constructor builds the controls, and its
' Dispose override releases the component container. It declares control fields with WithEvents,
' public fields that other code can set or read, and eleven Chart objects plus a Title, all
' created together with the form instance.
Imports System.Windows.Forms.DataVisualization.Charting
Imports WINCER_GRD.MyDataGridView
Imports WINCER_GRD.clsDGV
Imports Wincer_HtmlTextEditor
Imports System.Collections.Generic
Imports System.ComponentModel
Imports ExpandableGridView
Imports System.Drawing.Printing
Imports System.Threading
Imports clsDataGridViewCol
Imports clsDataGridViewFrz
Imports clsDGVColHide
Imports WINCER_PF.Progress_Form
Imports System.Data.OleDb
Imports System.Windows.Forms.DataVisualization.Charting.Chart
Imports SolroTix.mod_Reasoning_GroupByExecution
Imports SolroTix.clsDirectoryFiles


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_CharacterAnalysisResult
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Dispose run even if disposing the container throws.
        Try
            ' disposing is False when the call comes from finalization, where managed objects must
            ' not be touched. components stays Nothing when nothing was placed in it.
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
    ''' WithEvents fields declared without New stay Nothing until assigned, and any Handles clauses
    ''' attach only once a control is assigned.
    ''' </summary>
    Friend WithEvents CboYAxis As System.Windows.Forms.ComboBox
    Friend WithEvents CboXAxis As System.Windows.Forms.ComboBox
    Friend WithEvents lstChartType As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Btn_Excel_Chart As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents DataGridView11 As System.Windows.Forms.DataGridView
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Cbo_LoadTab As Windows.Forms.ComboBox

    ''' <summary>
    ''' These public integers start at zero and the strings start as Nothing, so readers must expect
    ''' unset values.
    ''' </summary>
    Public Rule1 As Integer
    Public Rule2 As Integer
    Public AnalysisFld As String = Nothing
    Public SummaryField As String = Nothing
    Public ChkFlag As Integer = 0
    Public DisplayType As String = Nothing
    Dim QryStr As String = Nothing
    Public ColumnIndex As Integer
    Private MergeDataSet As New DataSet
    Private MergeDataTable As New DataTable
    ''' <summary>
    ''' Each Chart is created by a field initializer, which runs before the constructor body.
    ''' Nothing in this file adds them to the form's Controls.
    ''' </summary>
    Dim Chart1 As New Chart
    Dim Chart2 As New Chart
    Dim Chart3 As New Chart
    Dim Chart4 As New Chart
    Dim Chart5 As New Chart
    Dim Chart6 As New Chart
    Dim Chart7 As New Chart
    Dim Chart8 As New Chart
    Dim Chart9 As New Chart
    Dim Chart10 As New Chart
    Dim Chart11 As New Chart
    Private title1 As New Title
    Public Incl As Integer
    Public Rot As Integer
    ''' <summary>
    ''' Unlike the public Incl and Rot, angle is private and explicitly starts at zero.
    ''' </summary>
    Dim angle As Integer = 0

End Class
