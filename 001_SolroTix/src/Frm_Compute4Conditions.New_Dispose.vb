' Holds the shared state of a partial form class, along with its constructor and its disposal. The
' state includes comma-separated lists of filter operator names for each kind of data, nine OleDb
' connection and DataSet pairs, string lists for condition and remark text, and integer counters.
' The constructor only builds the designer controls. Dispose releases the designer component
' container and then passes disposal on to the base form.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Data.OleDb
Imports System.ComponentModel
Partial Public Class Frm_Compute4Conditions
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Dim FldPos As Integer = 0
    Dim TotUsed_Rows As Integer = 0
    Dim LastCol_Position As Integer = 0

    ''' <summary>
    ''' Each operator set is one comma-separated string, so splitting on commas gives one operator
    ''' name per entry; this numeric list and the currency list below are identical, with seven
    ''' entries each.
    ''' </summary>
    Dim pNumFilterArray As String = "equals,does not equals,less than,less than or equals,greater than,greater than or equals,between"
    Dim pCurFilterArray As String = "equals,does not equals,less than,less than or equals,greater than,greater than or equals,between"
    ''' <summary>
    ''' The date list starts with the six comparison operators, adds relative periods, quarters,
    ''' months, days of the month and weekdays, and ends with "between".
    ''' </summary>
    Dim pDateValFilterArray As String = "equals,does not equals,less than,less than or equals,greater than,greater than or equals,tomorrow,today,yesterday,next week,this week,last week,next month,this month,last month,next quarter,this quarter,last quarter,next year,this year,last year,quarter 1,quarter 2,quarter 3,quarter 4,january,february,march,april,may,june,july,august,september,october,november,december,on day 1,on day 2,on day 3,on day 4,on day 5,on day 6,on day 7,on day 8,on day 9,on day 10,on day 11,on day 12,on day 13,on day 14,on day 15,on day 16,on day 17,on day 18,on day 19,on day 20,on day 21,on day 22,on day 23,on day 24,on day 25,on day 26,on day 27,on day 28,on day 29,on day 30,on day 31,on sunday,on monday,on tuesday,on wednesday,on thursday,on friday,on saturday,between"
    ''' <summary>
    ''' Unlike the full date list, this variant has only the seven operators of the numeric list.
    ''' </summary>
    Dim sCAAT_pDateValFilterArray As String = "equals,does not equals,less than,less than or equals,greater than,greater than or equals,between"
    ''' <summary>
    ''' Text filters have eight operators, each paired with its negation, and no "between".
    ''' </summary>
    Dim pStringFilterArray As String = "equals,does not equals,contains,does not contains,begins with,does not begins with,ends with,does not ends with"
    ''' <summary>
    ''' Each connection is created closed and unconfigured and is numbered to match the DataSet
    ''' declared after it.
    ''' </summary>
    Dim pzconn As New OleDb.OleDbConnection
    Dim pzdt As New DataSet
    Dim pzconn1 As New OleDb.OleDbConnection
    Dim pzdt1 As New DataSet
    Dim pzconn2 As New OleDb.OleDbConnection
    Dim pzdt2 As New DataSet
    Dim pzconn3 As New OleDb.OleDbConnection
    Dim pzdt3 As New DataSet
    Dim pzconn4 As New OleDb.OleDbConnection
    Dim pzdt4 As New DataSet
    Dim pzconn5 As New OleDb.OleDbConnection
    Dim pzdt5 As New DataSet
    Dim pzconn6 As New OleDb.OleDbConnection
    Dim pzdt6 As New DataSet
    Dim pzconn7 As New OleDb.OleDbConnection
    Dim pzdt7 As New DataSet
    Dim pzconn8 As New OleDb.OleDbConnection
    Dim pzdt8 As New DataSet

    Dim Condition_multiple As New List(Of String)
    Dim Condition_Single As New List(Of String)
    Dim Condition_Single1 As New List(Of String)
    Dim conditiontext As New List(Of String)
    Dim Remarkstext As New List(Of String)
    Dim RowCount As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Managed components are released only when disposing is true; the Finally block still
            ' disposes the base form if that call throws.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
