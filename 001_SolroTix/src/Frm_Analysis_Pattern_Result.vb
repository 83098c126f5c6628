Imports System.Windows.Forms.DataVisualization.Charting

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_Analysis_Pattern_Result
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The Finally block makes sure the base Form still releases its own resources even if
            ' disposing the component container throws; components is only disposed on an explicit
            ' Dispose call (disposing True), and the null check covers forms with no designer
            ' components.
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
    ''' WithEvents lets methods bind to these controls' events through Handles clauses, and
    ''' assigning a new object to one of these fields moves those handlers to it.
    ''' </summary>
    Friend WithEvents Btn_Excel_Chart As Button
    Friend WithEvents Timer1 As Timer
    Friend WithEvents Timer2 As Timer
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents DataGridView11 As DataGridView
    Friend WithEvents Column1 As DataGridViewTextBoxColumn
    Friend WithEvents Column2 As DataGridViewTextBoxColumn
    Friend WithEvents Column3 As DataGridViewTextBoxColumn
    Friend WithEvents Column4 As DataGridViewTextBoxColumn
    Friend WithEvents Column5 As DataGridViewTextBoxColumn
    Friend WithEvents Btn_Sampling As Button

    ''' <summary>
    ''' Count5 is declared ahead of Count4, which changes nothing; all ten strings start as Nothing.
    ''' </summary>
    Private Count1 As String = Nothing
    Private Count2 As String = Nothing
    Private Count3 As String = Nothing
    Private Count5 As String = Nothing
    Private Count4 As String = Nothing
    Private Count6 As String = Nothing
    Private Count7 As String = Nothing
    Private Count8 As String = Nothing
    Private Count9 As String = Nothing
    Private Count10 As String = Nothing
    ''' <summary>
    ''' Being Public, these fields can be read or assigned by other code directly, with no
    ''' validation.
    ''' </summary>
    Public Rule1 As Integer
    Public Rule2 As Integer
    Public AnalysisFld As String = Nothing
    Public SummaryField As String = Nothing
    ''' <summary>
    ''' Assigning Nothing to an Integer in Visual Basic gives its default, so ChkFlag starts at 0,
    ''' not a null value.
    ''' </summary>
    Public ChkFlag As Integer = Nothing
    Public DisplayType As String = Nothing
    Private QryStr As String = Nothing
    ''' <summary>
    ''' P_Re1 to P_Re18 and S_Re1 to S_Re18 form two matching sets of 18 integers, all starting at
    ''' 0.
    ''' </summary>
    Private P_Re1 As Integer = 0
    Private P_Re2 As Integer = 0
    Private P_Re3 As Integer = 0
    Private P_Re4 As Integer = 0
    Private P_Re5 As Integer = 0
    Private P_Re6 As Integer = 0
    Private P_Re7 As Integer = 0
    Private P_Re8 As Integer = 0
    Private P_Re9 As Integer = 0
    Private P_Re10 As Integer = 0
    Private P_Re11 As Integer = 0
    Private P_Re12 As Integer = 0
    Private P_Re13 As Integer = 0
    Private P_Re14 As Integer = 0
    Private P_Re15 As Integer = 0
    Private P_Re16 As Integer = 0
    Private P_Re17 As Integer = 0
    Private P_Re18 As Integer = 0

    Private S_Re1 As Integer = 0
    Private S_Re2 As Integer = 0
    Private S_Re3 As Integer = 0
    Private S_Re4 As Integer = 0
    Private S_Re5 As Integer = 0
    Private S_Re6 As Integer = 0
    Private S_Re7 As Integer = 0
    Private S_Re8 As Integer = 0
    Private S_Re9 As Integer = 0
    Private S_Re10 As Integer = 0
    Private S_Re11 As Integer = 0
    Private S_Re12 As Integer = 0
    Private S_Re13 As Integer = 0
    Private S_Re14 As Integer = 0
    Private S_Re15 As Integer = 0
    Private S_Re16 As Integer = 0
    Private S_Re17 As Integer = 0
    Private S_Re18 As Integer = 0
    Private Ary_Min As Integer = 0
    Private Ary_Min1 As Integer = 0

    ''' <summary>
    ''' These objects are created per form instance when the constructor runs, before
    ''' InitializeComponent, so they are never Nothing.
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
    Private DT10 As New DataTable
    ''' <summary>
    ''' Chart1 has no initializer and stays Nothing until assigned, unlike title1; it is not
    ''' WithEvents, so Handles clauses cannot bind to it.
    ''' </summary>
    Private Chart1 As Chart
    Private title1 As New Title

    Public Incl As Integer
    Public Rot As Integer
    Public ColumnIndex As Integer
    Private angle As Integer = 0

    ''' <summary>
    ''' InitializeComponent must run first, since the WithEvents controls hold Nothing until it
    ''' assigns them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
