' Declares the state of a Windows Forms form class that is split across partial files: ten string
' slots, public settings that other code can assign, a dataset, nine data tables, and eleven chart
' controls, along with construction and disposal. The constructor must run InitializeComponent
' before any designer control is touched. Dispose releases the designer's component container
' before it hands off to the base form.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Runtime.InteropServices.Marshal
Imports System.Web
Imports System.Windows.Forms.DataVisualization.Charting
Imports iTextSharp.text
Imports iTextSharp.text.pdf

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Frm_AgingAnalysisResult
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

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

    ''' <summary>
    ''' Both names share one As clause, so Rule1 and Rule2 are each Integer and start at zero.
    ''' </summary>
    Public Rule1, Rule2 As Integer
    Public AnalysisFld As String = Nothing
    Public SummaryField As String = Nothing
    Public ChkFlag As Integer = 0
    Dim QryStr As String = Nothing
    Public DisplayType As String = Nothing
    Public ColumnIndex As Integer
    Dim P_Re1 As Object
    Dim P_Re2 As Object

    ''' <summary>
    ''' The dataset, tables and charts below are created along with each form instance, so none of
    ''' them is Nothing even before other code fills them.
    ''' </summary>
    Dim MergeDataSet As New DataSet
    Dim MergeDataTable As New DataTable
    Dim DT1 As New DataTable, DT2 As New DataTable, DT3 As New DataTable, DT4 As New DataTable, DT5 As New DataTable
    Dim DT6 As New DataTable, DT7 As New DataTable, DT8 As New DataTable, DT9 As New DataTable
    Private Chart1 As New DataVisualization.Charting.Chart
    Private Chart2 As New DataVisualization.Charting.Chart
    Private Chart3 As New DataVisualization.Charting.Chart
    Private Chart4 As New DataVisualization.Charting.Chart
    Private Chart5 As New DataVisualization.Charting.Chart
    Private Chart6 As New DataVisualization.Charting.Chart
    Private Chart7 As New DataVisualization.Charting.Chart
    Private Chart8 As New DataVisualization.Charting.Chart
    Private Chart9 As New DataVisualization.Charting.Chart
    Private Chart10 As New DataVisualization.Charting.Chart
    Private Chart11 As New DataVisualization.Charting.Chart
    Private title1 As New DataVisualization.Charting.Title
    Public Incl As Integer
    Public Rot As Integer
    Private angle As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' On a finalizer call, disposing is False and managed objects must be left alone; the
            ' Nothing check covers a form whose designer created no container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Because this sits in the Finally block, the base form is still disposed even if
            ' components.Dispose throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
