' Defines a Windows Forms form class that releases its component container on disposal and builds
' its controls in the constructor through InitializeComponent. It also holds form-wide state:
' comma-separated lists of filter operator names for numeric, currency, date and string values,
' and nine numbered groups each made of a SQL string, an OleDb connection, a data adapter and a
' DataSet. Condition and remark text lists, address strings and a row counter sit alongside these
' groups.
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports WINCER_PF

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_Add_Remarks
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure MyBase.Dispose still runs if disposing the components
        ' throws.
        Try
            ' Managed components are released only when disposing is True, and only if the
            ' container was ever created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Dim pAnalyticalFilterLvl As Integer
    ''' <summary>
    ''' Each operator name is separated by a comma, and the numeric and currency lists hold the same
    ''' six comparison operators.
    ''' </summary>
    Dim pNumFilterArray As String = "equals,does not equals,less than,less than or equals,greater than,greater than or equals"
    Dim pCurFilterArray As String = "equals,does not equals,less than,less than or equals,greater than,greater than or equals"
    ''' <summary>
    ''' Keeps the six comparison operators and adds relative periods, quarters, month names, days 1
    ''' to 31 and weekdays.
    ''' </summary>
    Dim pDateValFilterArray As String = "equals,does not equals,less than,less than or equals,greater than,greater than or equals,tomorrow,today,yesterday,next week,this week,last week,next month,this month,last month,next quarter,this quarter,last quarter,next year,this year,last year,quarter 1,quarter 2,quarter 3,quarter 4,january,february,march,april,may,june,july,august,september,october,november,december,on day 1,on day 2,on day 3,on day 4,on day 5,on day 6,on day 7,on day 8,on day 9,on day 10,on day 11,on day 12,on day 13,on day 14,on day 15,on day 16,on day 17,on day 18,on day 19,on day 20,on day 21,on day 22,on day 23,on day 24,on day 25,on day 26,on day 27,on day 28,on day 29,on day 30,on day 31,on sunday,on monday,on tuesday,on wednesday,on thursday,on friday,on saturday"
    ''' <summary>
    ''' Holds only the six comparison operators, without any of the relative date entries.
    ''' </summary>
    Dim sCAAT_pDateValFilterArray As String = "equals,does not equals,less than,less than or equals,greater than,greater than or equals"
    ''' <summary>
    ''' Pairs each of four match kinds with its negation, giving eight entries.
    ''' </summary>
    Dim pStringFilterArray As String = "equals,does not equals,contains,does not contains,begins with,does not begins with,ends with,does not ends with"

    Dim pzStrSQL As String
    ''' <summary>
    ''' Connections and DataSets are created with the form, while adapters stay Nothing until
    ''' something assigns them.
    ''' </summary>
    Dim pzconn As New OleDbConnection
    Dim pzda As OleDbDataAdapter
    Dim pzdt As New DataSet

    Dim pNumList As Array
    Dim pCurList As Array
    Dim pDateList As Array
    Dim pDateFil As Array
    Dim pStrList As Array
    Dim sCAAT_pDateList As Array

    Dim pzStrSQL1 As String
    Dim pzconn1 As New OleDbConnection
    Dim pzda1 As OleDbDataAdapter
    Dim pzdt1 As New DataSet

    Dim pzStrSQL2 As String
    Dim pzconn2 As New OleDbConnection
    Dim pzda2 As OleDbDataAdapter
    Dim pzdt2 As New DataSet


    Dim pzStrSQL3 As String
    Dim pzconn3 As New OleDbConnection
    Dim pzda3 As OleDbDataAdapter
    Dim pzdt3 As New DataSet

    Dim pzStrSQL4 As String
    Dim pzconn4 As New OleDbConnection
    Dim pzda4 As OleDbDataAdapter
    Dim pzdt4 As New DataSet


    Dim pzStrSQL5 As String
    Dim pzconn5 As New OleDbConnection
    Dim pzda5 As OleDbDataAdapter
    Dim pzdt5 As New DataSet


    Dim pzStrSQL6 As String
    Dim pzconn6 As New OleDbConnection
    Dim pzda6 As OleDbDataAdapter
    Dim pzdt6 As New DataSet


    Dim pzStrSQL7 As String
    Dim pzconn7 As New OleDbConnection
    Dim pzda7 As OleDbDataAdapter
    Dim pzdt7 As New DataSet

    Dim pzStrSQL8 As String
    Dim pzconn8 As New OleDbConnection
    Dim pzda8 As OleDbDataAdapter
    Dim pzdt8 As New DataSet

    Dim SheetFileName As String = Nothing
    Dim FldName As Integer
    Dim Cp As String = Nothing
    ''' <summary>
    ''' These lists start empty rather than Nothing, so Add can be called on them straight away.
    ''' </summary>
    Dim Condition_multiple As New List(Of String)
    Dim Condition_Single As New List(Of String)
    Dim Condition_Single1 As New List(Of String)
    Dim conditiontext As New List(Of String)
    Dim Remarkstext As New List(Of String)
    Dim mulcond As String = Nothing
    Dim Cond As String = Nothing
    Dim RowCount As Integer = 0
    Dim Addr As String = Nothing
    Dim Addr1 As String = Nothing
    Dim Addr2 As String = Nothing
    Dim Addr3 As String = Nothing

    ''' <summary>
    ''' InitializeComponent has to run before any control on the form is touched.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
