' Holds the form's construction and disposal, plus state its other partial parts share: lists of
' filter operator names for numeric, currency, date and text fields, and twelve OleDb connection
' and DataSet pairs created with the form. The constructor builds the designer controls, and
' disposal releases the designer component container before base cleanup.
Imports System.Data.OleDb

Partial Public Class FrmAnaliticalFilter
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Private pFormWidth As Integer = 805
    Private pFormHeight As Integer = 375

    ''' <summary>
    ''' Names are separated by commas with no spaces after them, and the numeric and currency lists
    ''' hold the same six comparisons.
    ''' </summary>
    Private pNumFilterArray As String = "equals,does not equals,less than,less than or equals,greater than,greater than or equals"
    Private pCurFilterArray As String = "equals,does not equals,less than,less than or equals,greater than,greater than or equals"
    ''' <summary>
    ''' Adds relative periods, quarters, months, days of the month 1 to 31 and weekdays to the six
    ''' comparisons.
    ''' </summary>
    Private pDateValFilterArray As String = "equals,does not equals,less than,less than or equals,greater than,greater than or equals,tomorrow,today,yesterday,next week,this week,last week,next month,this month,last month,next quarter,this quarter,last quarter,next year,this year,last year,quarter 1,quarter 2,quarter 3,quarter 4,january,february,march,april,may,june,july,august,september,october,november,december,on day 1,on day 2,on day 3,on day 4,on day 5,on day 6,on day 7,on day 8,on day 9,on day 10,on day 11,on day 12,on day 13,on day 14,on day 15,on day 16,on day 17,on day 18,on day 19,on day 20,on day 21,on day 22,on day 23,on day 24,on day 25,on day 26,on day 27,on day 28,on day 29,on day 30,on day 31,on sunday,on monday,on tuesday,on wednesday,on thursday,on friday,on saturday"
    Private pStringFilterArray As String = "equals,does not equals,contains,does not contains,begins with,does not begins with,ends with,does not ends with"

    ''' <summary>
    ''' Each connection is created without a connection string and is not opened here.
    ''' </summary>
    Private pzconn As New OleDbConnection
    Private pzdt As New DataSet

    Private pzconn1 As New OleDbConnection
    Private pzdt1 As New DataSet
    Private pzconn2 As New OleDbConnection
    Private pzdt2 As New DataSet
    Private pzconn3 As New OleDbConnection
    Private pzdt3 As New DataSet
    Private pzconn4 As New OleDbConnection
    Private pzdt4 As New DataSet
    Private pzconn5 As New OleDbConnection
    Private pzdt5 As New DataSet
    Private pzconn6 As New OleDbConnection
    Private pzdt6 As New DataSet
    Private pzconn7 As New OleDbConnection
    Private pzdt7 As New DataSet
    Private pzconn8 As New OleDbConnection
    Private pzdt8 As New DataSet
    Private pzconn9 As New OleDbConnection
    Private pzdt9 As New DataSet
    Private pzconn10 As New OleDbConnection
    Private pzdt10 As New DataSet
    Private pzconn11 As New OleDbConnection
    Private pzdt11 As New DataSet

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is Nothing when the designer added no components, and it is released
            ' only when disposing is True, not during finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs in Finally so base cleanup still happens if releasing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
