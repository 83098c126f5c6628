' Holds the state of a Windows Forms window: ten private string counters, public settings and
' flags that other code can read or set, a query string, and twelve chart controls plus one chart
' title. VB runs field initializers before the rest of a constructor, so every chart and the title
' already exist when the constructor calls InitializeComponent. Dispose frees the component
' container only on an explicit dispose, then always passes control to the base form.
Imports SolroTix.CSVLIBRARY.ClsCsvLib

Imports Microsoft.Office
Imports Microsoft.Office.Interop
Imports System.Net.WebRequestMethods
Imports System.Windows.Forms.DataVisualization
Imports System.Windows.Forms.DataVisualization.Charting
Imports ExpandableGridView
Imports System.Data.OleDb
Imports System.ComponentModel
Imports SolroTix.MyDataGridView.MyDataGridView
Imports Microsoft.Office.Interop.Excel
Imports System.Security.Cryptography
Imports WINCER_GRD
Imports WINCER_PF


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_PercAnalysisResult
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared with Dim, so all ten counters are private and start as Nothing.
    ''' </summary>
    Dim Count1, Count2, Count3, Count5, Count4, Count6, Count7, Count8, Count9, Count10 As String
    Public Rule1, Rule2 As Integer
    ''' <summary>
    ''' These public members start as Nothing or 0, so code reading them must allow for an unset
    ''' value.
    ''' </summary>
    Public AnalysisFld As String = Nothing
    Public SummaryField As String = Nothing
    Public ChkFlag As Integer = 0
    Public DisplayType As String = Nothing
    Dim QryStr As String = Nothing
    Dim TabIndexText As Integer = 0
    ''' <summary>
    ''' Each chart is built once per form instance and starts with default settings.
    ''' </summary>
    Private Chart1 As System.Windows.Forms.DataVisualization.Charting.Chart = New System.Windows.Forms.DataVisualization.Charting.Chart()
    Private Chart2 As System.Windows.Forms.DataVisualization.Charting.Chart = New System.Windows.Forms.DataVisualization.Charting.Chart()
    Private Chart3 As System.Windows.Forms.DataVisualization.Charting.Chart = New System.Windows.Forms.DataVisualization.Charting.Chart()
    Private Chart4 As System.Windows.Forms.DataVisualization.Charting.Chart = New System.Windows.Forms.DataVisualization.Charting.Chart()
    Private Chart5 As System.Windows.Forms.DataVisualization.Charting.Chart = New System.Windows.Forms.DataVisualization.Charting.Chart()
    Private Chart6 As System.Windows.Forms.DataVisualization.Charting.Chart = New System.Windows.Forms.DataVisualization.Charting.Chart()
    Private Chart7 As System.Windows.Forms.DataVisualization.Charting.Chart = New System.Windows.Forms.DataVisualization.Charting.Chart()
    Private Chart8 As System.Windows.Forms.DataVisualization.Charting.Chart = New System.Windows.Forms.DataVisualization.Charting.Chart()
    Private Chart9 As System.Windows.Forms.DataVisualization.Charting.Chart = New System.Windows.Forms.DataVisualization.Charting.Chart()
    Private Chart10 As System.Windows.Forms.DataVisualization.Charting.Chart = New System.Windows.Forms.DataVisualization.Charting.Chart()
    Private Chart11 As System.Windows.Forms.DataVisualization.Charting.Chart = New System.Windows.Forms.DataVisualization.Charting.Chart()
    Private Chart12 As System.Windows.Forms.DataVisualization.Charting.Chart = New System.Windows.Forms.DataVisualization.Charting.Chart()
    Private title1 As New System.Windows.Forms.DataVisualization.Charting.Title()
    ''' <summary>
    ''' All three values start at 0 until assigned.
    ''' </summary>
    Public Incl, Rot, ColumnIndex As Integer
    Dim angle As Integer = 0

    ''' <summary>
    ''' Field initializers have already run by this point, so InitializeComponent can use the
    ''' charts.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base cleanup run even if releasing components throws.
        Try
            ' The check skips a null container and leaves the container untouched when disposing
            ' is False.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
