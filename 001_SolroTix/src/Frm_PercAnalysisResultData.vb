' Windows Forms window for showing analysis results, with charting support imported. The
' constructor builds the designer layout, and the Dispose override releases the designer's
' component container before base cleanup. The fields hold per-instance state: string slots and
' counts that start as Nothing, public integer settings a caller can set before showing the form,
' and twelve chart objects plus one title.
Imports WINCER_GRD.Print
Imports System.Windows.Forms.DataVisualization.Charting

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_PercAnalysisResultData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Field initializers, including the Chart and Title instances, run before this body in VB, so
    ''' they already exist when InitializeComponent runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally ensures MyBase.Dispose still runs if disposing the container throws.
        Try
            ' When disposing is False (finalizer path), managed components are left alone;
            ' components stays Nothing if the designer added none.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer 
    Private components As System.ComponentModel.IContainer

    Dim Org_Cond1 As String = Nothing
    Dim Org_Cond2 As String = Nothing
    Dim Org_Cond3 As String = Nothing
    Dim Org_Cond4 As String = Nothing
    Dim Org_Cond5 As String = Nothing
    Dim Org_Cond6 As String = Nothing
    Dim Org_Cond7 As String = Nothing
    Dim Org_Cond8 As String = Nothing
    Dim Org_Cond9 As String = Nothing
    Dim Org_Cond10 As String = Nothing
    Dim Org_Cond11 As String = Nothing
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
    ''' <summary>
    ''' Assigning Nothing to an Integer gives 0, so ChkFlag and TabIndexText start at 0, like the
    ''' unassigned integers below.
    ''' </summary>
    Public ChkFlag As Integer = Nothing
    Public DisplayType As String = Nothing
    Dim QryStr As String = Nothing
    Dim TabIndexText As Integer = Nothing
    ''' <summary>
    ''' Each form instance gets its own twelve charts, created at construction.
    ''' </summary>
    Dim Chart1 As New System.Windows.Forms.DataVisualization.Charting.Chart()
    Dim Chart2 As New System.Windows.Forms.DataVisualization.Charting.Chart()
    Dim Chart3 As New System.Windows.Forms.DataVisualization.Charting.Chart()
    Dim Chart4 As New System.Windows.Forms.DataVisualization.Charting.Chart()
    Dim Chart5 As New System.Windows.Forms.DataVisualization.Charting.Chart()
    Dim Chart6 As New System.Windows.Forms.DataVisualization.Charting.Chart()
    Dim Chart7 As New System.Windows.Forms.DataVisualization.Charting.Chart()
    Dim Chart8 As New System.Windows.Forms.DataVisualization.Charting.Chart()
    Dim Chart9 As New System.Windows.Forms.DataVisualization.Charting.Chart()
    Dim Chart10 As New System.Windows.Forms.DataVisualization.Charting.Chart()
    Dim Chart11 As New System.Windows.Forms.DataVisualization.Charting.Chart()
    Dim Chart12 As New System.Windows.Forms.DataVisualization.Charting.Chart()
    Dim title1 As New Title()
    Public Incl As Integer
    Public Rot As Integer
    Public ColumnIndex As Integer
    ''' <summary>
    ''' Starts at 0 per instance.
    ''' </summary>
    Dim angle As Integer = 0
End Class
