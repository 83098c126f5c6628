' Declares the pattern-analysis result form's state: string counts, paired sets of four Double
' values, five empty DataTables, six Chart objects, integer settings, and a designer constructor
' with the standard disposal of its component container.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Windows.Forms.DataVisualization.Charting
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_ResultForm_PatternAnalysis
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Dim Count1 As String = Nothing
    Dim Count2 As String = Nothing
    Dim Count3 As String = Nothing
    Dim Count4 As String = Nothing
    Public DisplayType As String = Nothing
    Dim QryStr As String = Nothing
    Dim Pri_Q1_Value As Double
    Dim Pri_Q2_Value As Double
    Dim Pri_Q3_Value As Double
    Dim Pri_Q4_Value As Double

    Dim Sec_Q1_Value As Double
    Dim Sec_Q2_Value As Double
    Dim Sec_Q3_Value As Double
    Dim Sec_Q4_Value As Double

    ''' <summary>
    ''' Each DataTable and Chart is created along with the form instance, so none of these fields is
    ''' Nothing when first read.
    ''' </summary>
    Dim Q1_DT As New DataTable
    Dim Q2_DT As New DataTable
    Dim Q3_DT As New DataTable
    Dim Q4_DT As New DataTable
    Dim QA_DT As New DataTable
    Dim Chart1 As New Chart
    Dim Chart2 As New Chart
    Dim Chart3 As New Chart
    Dim Chart4 As New Chart
    Dim Chart5 As New Chart
    Dim Chart6 As New Chart
    Dim title1 As New Title
    Public Incl As Integer
    Public Rot As Integer
    Private Pri_MidRangeValue As Integer = 0
    Private Sec_MidRangeValue As Integer = 0
    Public ColumnIndex As Integer
    Private angle As Integer = 0

    ''' <summary>
    ''' InitializeComponent builds the designer controls, so it must run before any of them are
    ''' used.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base disposal run even if disposing the container throws.
        Try
            ' The container is released only on an explicit Dispose, and only when the designer
            ' created one.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
