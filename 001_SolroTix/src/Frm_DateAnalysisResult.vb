' Holds the state of a Windows Forms window: public settings a caller can assign before showing
' it, a data set and ten data tables, eleven chart controls with one chart title, and
' rotation-related integers. The constructor builds the designer layout, and disposal releases the
' designer's component container before the base form.
Imports System.Net.Mail
Imports System.Net.Mime
Imports System.Data.OleDb
Imports WinForms = System.Windows.Forms
Imports System.ComponentModel
Imports System.Data.SqlTypes
Imports System.Runtime.InteropServices
Imports WINCER_GRD
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.DataVisualization.Charting

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_DateAnalysisResult
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Public fields, so the opening code can assign them directly on the form instance.
    ''' </summary>
    Public Rule1 As Integer
    Public Rule2 As Integer
    Public AnalysisFld As String = Nothing
    Public SummaryField As String = Nothing
    ''' <summary>
    ''' Starts at zero for each new form unless a caller changes it.
    ''' </summary>
    Public ChkFlag As Integer = 0
    Public DisplayType As String = Nothing
    Dim QryStr As String = Nothing
    Public ColumnIndex As Integer
    Private P_Re1, P_Re2
    ''' <summary>
    ''' These are created with the form, so code can use them without first checking for Nothing.
    ''' </summary>
    Private MergeDataSet As New DataSet
    Private MergeDataTable As New DataTable
    Private DT1 As New DataTable
    Private DT2 As New DataTable
    Private DT3 As New DataTable
    Private DT4 As New DataTable
    Private DT5 As New DataTable
    Private DT6 As New DataTable
    Private DT7 As New DataTable
    Private DT8 As New DataTable
    Private DT9 As New DataTable
    ''' <summary>
    ''' Field initializers run before the constructor body, so every chart object already exists
    ''' when InitializeComponent runs.
    ''' </summary>
    Private Chart1 As New System.Windows.Forms.DataVisualization.Charting.Chart()
    Private Chart2 As New System.Windows.Forms.DataVisualization.Charting.Chart()
    Private Chart3 As New System.Windows.Forms.DataVisualization.Charting.Chart()
    Private Chart4 As New System.Windows.Forms.DataVisualization.Charting.Chart()
    Private Chart5 As New System.Windows.Forms.DataVisualization.Charting.Chart()
    Private Chart6 As New System.Windows.Forms.DataVisualization.Charting.Chart()
    Private Chart7 As New System.Windows.Forms.DataVisualization.Charting.Chart()
    Private Chart8 As New System.Windows.Forms.DataVisualization.Charting.Chart()
    Private Chart9 As New System.Windows.Forms.DataVisualization.Charting.Chart()
    Private Chart10 As New System.Windows.Forms.DataVisualization.Charting.Chart()
    Private Chart11 As New System.Windows.Forms.DataVisualization.Charting.Chart()
    Private title1 As New System.Windows.Forms.DataVisualization.Charting.Title
    Public Incl As Integer
    Public Rot As Integer
    ''' <summary>
    ''' Private and starts at zero, unlike the public Incl and Rot, which callers can set.
    ''' </summary>
    Dim angle As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block lets the base form dispose even if releasing the components throws.
        Try
            ' Components are released only on an explicit Dispose call, and only if the container
            ' was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
