' Declares a Windows Forms result form's shared state: counters, rule and display settings, query
' text, integer slots, empty data tables and chart objects, plus the constructor and disposal
' path. Construction runs the field initializers and then the designer's control setup; disposal
' releases designer-owned components before the base form.
Imports System.ComponentModel
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports System.Runtime.InteropServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_Pattern_Result
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These ten string slots start as Nothing, so any reader must allow for a null value.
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
    ''' Public fields with no initializer start at 0 and can be set by callers on the instance.
    ''' </summary>
    Public Rule1 As Integer
    Public Rule2 As Integer
    Public AnalysisFld As String = Nothing
    Public SummaryField As String = Nothing

    Public ChkFlag As Integer = 0
    Public DisplayType As String = Nothing
    Private QryStr As String = Nothing
    ''' <summary>
    ''' Assigning Nothing to an Integer in Visual Basic yields 0, so each of these starts at 0, not
    ''' at a null marker.
    ''' </summary>
    Private P_Re1 As Integer = Nothing
    Private P_Re2 As Integer = Nothing
    Private P_Re3 As Integer = Nothing
    Private P_Re4 As Integer = Nothing
    Private P_Re5 As Integer = Nothing
    Private P_Re6 As Integer = Nothing
    Private P_Re7 As Integer = Nothing
    Private P_Re8 As Integer = Nothing
    Private P_Re9 As Integer = Nothing
    Private P_Re10 As Integer = Nothing
    Private P_Re11 As Integer = Nothing
    Private P_Re12 As Integer = Nothing
    Private P_Re13 As Integer = Nothing
    Private P_Re14 As Integer = Nothing
    Private P_Re15 As Integer = Nothing
    Private P_Re16 As Integer = Nothing
    Private P_Re17 As Integer = Nothing
    Private P_Re18 As Integer = Nothing
    Private Ary_Min As Integer = Nothing
    Private Ary_Min1 As Integer = Nothing
    ''' <summary>
    ''' Each table is created with the form and stays empty, with no columns, until filled.
    ''' </summary>
    Dim DT1 As New DataTable
    Dim DT2 As New DataTable
    Dim DT3 As New DataTable
    Dim DT4 As New DataTable
    Dim DT5 As New DataTable
    Dim DT6 As New DataTable
    Dim DT7 As New DataTable
    Dim DT8 As New DataTable
    Dim DT9 As New DataTable
    ''' <summary>
    ''' Chart1 is Nothing until assigned, while title1 already exists.
    ''' </summary>
    Dim Chart1 As System.Windows.Forms.DataVisualization.Charting.Chart
    Dim title1 As New System.Windows.Forms.DataVisualization.Charting.Title

    Dim angle As Integer = 0

    Public Incl As Integer
    Public Rot As Integer
    Public ColumnIndex As Integer

    ''' <summary>
    ''' Field initializers run before this body, so all fields are set when InitializeComponent
    ''' builds the controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit dispose, not from finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Running in Finally ensures the base form is disposed even if releasing components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
