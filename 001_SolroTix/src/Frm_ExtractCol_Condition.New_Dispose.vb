' Holds the condition form's default size, its comma-separated lists of filter operator names for
' numeric, currency, date and text columns, and twelve empty OleDb connection and DataSet pairs.
' The constructor builds the designer controls, and Dispose releases the component container
' before the base form.
Imports System.Data
Imports System.Data.OleDb
Imports System.ComponentModel
Imports System.Windows.Forms


Partial Public Class Frm_ExtractCol_Condition
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Private pFormWidth As Integer = 805
    Private pFormHeight As Integer = 375
    ''' <summary>
    ''' Each operator list is a single comma-separated string, and the numeric and currency lists
    ''' hold the same six comparisons.
    ''' </summary>
    Private pNumFilterArray As String = "equals,does not equals,less than,less than or equals,greater than,greater than or equals"
    Private pCurFilterArray As String = "equals,does not equals,less than,less than or equals,greater than,greater than or equals"
    ''' <summary>
    ''' Dates get only one range operator, unlike the comparison lists.
    ''' </summary>
    Private pDateValFilterArray As String = "In between"


    ''' <summary>
    ''' Text columns get four match operators, each paired with its negated form.
    ''' </summary>
    Private pStringFilterArray As String = "equals,does not equals,contains,does not contains,begins with,does not begins with,ends with,does not ends with"

    ''' <summary>
    ''' Each connection and DataSet is created empty with the form, and none is opened here.
    ''' </summary>
    Dim pzconn As New OleDbConnection
    Dim pzdt As New DataSet

    Dim pzconn1 As New OleDbConnection
    Dim pzdt1 As New DataSet

    Dim pzconn2 As New OleDbConnection
    Dim pzdt2 As New DataSet

    Dim pzconn3 As New OleDbConnection
    Dim pzdt3 As New DataSet

    Dim pzconn4 As New OleDbConnection
    Dim pzdt4 As New DataSet

    Dim pzconn5 As New OleDbConnection
    Dim pzdt5 As New DataSet

    Dim pzconn6 As New OleDbConnection
    Dim pzdt6 As New DataSet

    Dim pzconn7 As New OleDbConnection
    Dim pzdt7 As New DataSet

    Dim pzconn8 As New OleDbConnection
    Dim pzdt8 As New DataSet

    Dim pzconn9 As New OleDbConnection
    Dim pzdt9 As New DataSet

    Dim pzconn10 As New OleDbConnection
    Dim pzdt10 As New DataSet

    Dim pzconn11 As New OleDbConnection
    Dim pzdt11 As New DataSet

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The component container is released only on explicit disposal, not during
            ' finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This runs in Finally, so the base form is disposed even if releasing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
