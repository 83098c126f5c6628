' Holds the designer half of a results form: chart state (a primary and a secondary set of four
' numbered Q values, five data tables, six chart controls and a title) plus the form's
' construction and disposal. The constructor builds the designer layout, and Dispose releases
' designer components before the base form is torn down.
Imports System.Windows.Forms.DataVisualization

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_ResultForm_PatternAnalysis_Data
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#Region "Chart"
    Public Incl As Integer
    Public Rot As Integer

    Private Pri_MidRangeValue As Integer = 0
    Private Sec_MidRangeValue As Integer = 0

    Private angle As Integer = 0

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

    Dim Q1_DT As New DataTable
    Dim Q2_DT As New DataTable
    Dim Q3_DT As New DataTable
    Dim Q4_DT As New DataTable
    Dim QA_DT As New DataTable

    Public ColumnIndex As Integer

    ''' <summary>
    ''' These charts and the title are created when the form instance is constructed, before
    ''' InitializeComponent runs, because field initializers execute first.
    ''' </summary>
    Dim Chart1 As New DataVisualization.Charting.Chart
    Dim Chart2 As New DataVisualization.Charting.Chart
    Dim Chart3 As New DataVisualization.Charting.Chart
    Dim Chart4 As New DataVisualization.Charting.Chart
    Dim Chart5 As New DataVisualization.Charting.Chart
    Dim Chart6 As New DataVisualization.Charting.Chart
    Dim title1 As New Charting.Title

#End Region

    ''' <summary>
    ''' InitializeComponent builds the designer-generated controls, so it has to run before other
    ''' code uses them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base form is disposed even if releasing the components throws.
        Try
            ' Components are released only when disposing is True; on a finalizer call, managed
            ' objects are left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
