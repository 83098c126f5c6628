' Holds the state for a Windows Forms result window. The window is built on the designer's partial
' class: its constructor runs the designer setup, and its Dispose override releases the designer's
' component container. Its fields declare counter strings, two groups of integer tallies, empty
' data tables, a merge data set and twelve chart controls, and all of them are created with each
' form instance. The public fields can be set by other code on that instance.
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Tab
Imports System.Windows.Forms.DataVisualization
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Windows.Forms
Imports WINTADS

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_ClusterAnalysisResult
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes the base form's Dispose run even when disposing the container throws,
        ' so the window handle and child controls are still released.
        Try
            ' The container is disposed only on an explicit Dispose call (disposing True), not
            ' during finalization. It is skipped when it is Nothing, which happens when no
            ' designer component needed a container.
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
    ''' The ten count strings start as Nothing rather than an empty string, so reading one before it
    ''' is assigned yields Nothing.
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
    Public Rule1 As Integer
    Public Rule2 As Integer
    Public AnalysisFld As String = Nothing
    Public SummaryField As String = Nothing
    Public ChkFlag As Integer = 0
    Public DisplayType As String = Nothing
    Dim QryStr As String = Nothing
    ''' <summary>
    ''' The P_Re and S_Re groups each hold eighteen integer slots, and every slot starts at zero.
    ''' </summary>
    Dim P_Re1 As Integer = 0
    Dim P_Re2 As Integer = 0
    Dim P_Re3 As Integer = 0
    Dim P_Re4 As Integer = 0
    Dim P_Re5 As Integer = 0
    Dim P_Re6 As Integer = 0
    Dim P_Re7 As Integer = 0
    Dim P_Re8 As Integer = 0
    Dim P_Re9 As Integer = 0
    Dim P_Re10 As Integer = 0
    Dim P_Re11 As Integer = 0
    Dim P_Re12 As Integer = 0
    Dim P_Re13 As Integer = 0
    Dim P_Re14 As Integer = 0
    Dim P_Re15 As Integer = 0
    Dim P_Re16 As Integer = 0
    Dim P_Re17 As Integer = 0
    Dim P_Re18 As Integer = 0

    Dim S_Re1 As Integer = 0
    Dim S_Re2 As Integer = 0
    Dim S_Re3 As Integer = 0
    Dim S_Re4 As Integer = 0
    Dim S_Re5 As Integer = 0
    Dim S_Re6 As Integer = 0
    Dim S_Re7 As Integer = 0
    Dim S_Re8 As Integer = 0
    Dim S_Re9 As Integer = 0
    Dim S_Re10 As Integer = 0
    Dim S_Re11 As Integer = 0
    Dim S_Re12 As Integer = 0
    Dim S_Re13 As Integer = 0
    Dim S_Re14 As Integer = 0
    Dim S_Re15 As Integer = 0
    Dim S_Re16 As Integer = 0
    Dim S_Re17 As Integer = 0
    Dim S_Re18 As Integer = 0

    Dim Ary_Min As Integer = 0
    Dim Ary_Min1 As Integer = 0
    ''' <summary>
    ''' The data set and each data table are created empty with the form, so they are never Nothing
    ''' and rows can be added without a null check.
    ''' </summary>
    Dim MergeDataSet As New DataSet
    Dim MergeDataTable As New DataTable
    Dim DT1 As New DataTable
    Dim DT2 As New DataTable
    Dim DT3 As New DataTable
    Dim DT4 As New DataTable
    Dim DT5 As New DataTable
    Dim DT6 As New DataTable
    Dim DT7 As New DataTable
    Dim DT8 As New DataTable
    Dim DT9 As New DataTable
    Dim DT10 As New DataTable

    ''' <summary>
    ''' Each chart is constructed once per form instance. Its series, areas and placement are not
    ''' set here.
    ''' </summary>
    Private Chart1 As New DataVisualization.Charting.Chart()
    Private Chart2 As New DataVisualization.Charting.Chart()
    Private Chart3 As New DataVisualization.Charting.Chart()
    Private Chart4 As New DataVisualization.Charting.Chart()
    Private Chart5 As New DataVisualization.Charting.Chart()
    Private Chart6 As New DataVisualization.Charting.Chart()
    Private Chart7 As New DataVisualization.Charting.Chart()
    Private Chart8 As New DataVisualization.Charting.Chart()
    Private Chart9 As New DataVisualization.Charting.Chart()
    Private Chart10 As New DataVisualization.Charting.Chart()
    Private Chart11 As New DataVisualization.Charting.Chart()
    Private Chart12 As New DataVisualization.Charting.Chart()
    Private title1 As New DataVisualization.Charting.Title()
    Public Incl As Integer
    Public Rot As Integer
    Public ColumnIndex As Integer
    Dim angle As Integer = 0


    ''' <summary>
    ''' The field initializers above run before this body, so all charts and tables already exist
    ''' when InitializeComponent executes.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
