' Declares the state of a Windows Forms window: public analysis and display settings, private
' string counters, a DataSet and DataTable for merged data, several chart objects, and disposal
' that releases designer components before the base form.
Imports System.Data.OleDb
Imports WINCER_GRD
Imports System.Windows.Forms.DataVisualization.Charting
Imports Microsoft.Office.Tools.Excel
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop.Excel
Imports ExpandableGridView.ExpandableGridView
Imports Newtonsoft.Json.Linq
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_Quarterly_Analysis_Result
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form disposal run even if disposing the component
        ' container throws.
        Try
            ' components stays Nothing when no designer components were added, and it is released
            ' only on explicit disposal.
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
    ''' Public fields can be assigned by any code holding the form, before or after it is shown.
    ''' </summary>
    Public Rule1 As Integer
    Public Rule2 As Integer
    Public AnalysisFld As String = Nothing
    Public SummaryField As String = Nothing
    Public ChkFlag As Integer = 0
    Public DisplayType As String = Nothing
    Private QryStr As String = Nothing
    Public ColumnIndex As Integer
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
    Dim MergeDataSet As New DataSet()
    Dim MergeDataTable As New DataTable()

    ''' <summary>
    ''' With As New in a multi-name declaration, each of the eleven names gets its own Chart
    ''' instance when the form is constructed.
    ''' </summary>
    Private Chart1, Chart2, Chart3, Chart4, Chart5, Chart6, Chart7, Chart8, Chart9, Chart10, Chart11 As New System.Windows.Forms.DataVisualization.Charting.Chart
    Private title1 As New System.Windows.Forms.DataVisualization.Charting.Title
    Public Incl As Integer
    Public Rot As Integer
    Private angle As Integer = 0

    ''' <summary>
    ''' Field initializers above, including the new DataSet, DataTable and charts, run before this
    ''' body, so they already exist when InitializeComponent executes.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
