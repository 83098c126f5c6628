Option Compare Text
Imports System.Data.OleDb
Partial Public Class Frm_Monthly_Analysis_Result
    Inherits System.Windows.Forms.Form

    Public Sub Code2ReadMonthAndYear()
        Try
            If gReGroupBy <> Nothing Then
                gReGroupBy = gReGroupBy.TrimEnd(","c)
            End If
            Dim Query1 As String

            Query1 = "SELECT  iif(x.MonthOffset is null,"""",(format(dateadd('m', x.MonthOffset,0),'mmm'))) as [Month], iif(x.MonthOffset is null,"""",(datepart('yyyy',dateadd('m', x.MonthOffset,0)))) as [Year] " & gReComma & gReGroupByQry & ", " & gRePeriodType & " FROM (SELECT datediff('m',0, " & gReFirstFld & ") as MonthOffset " & gReComma & gReGroupBy & ", " & gReSecFld & " FROM [" & tabname & "] " & gReActualcond & ") x  GROUP BY  MonthOffset " & gReComma & gReGroupBy & "  ORDER BY MonthOffset"
            Dim DS As New DataSet
            Dim cmdcondition As OleDbCommand = Nothing
            Dim da As OleDbDataAdapter = Nothing
            Dim my_conn As OleDbConnection
            If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                my_conn = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            Else
                If gREeCAATDemo = True Then
                    my_conn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                Else
                    If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then

                        my_conn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")

                    Else
                        my_conn = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                    End If
                End If
            End If
            my_conn.Open()
            Try

            ' This holds the cmd value 
            Dim cmd As New System.Data.OleDb.OleDbCommand
            cmd.Connection = my_conn
            cmd.CommandText = Query1
            Dim DR3 As OleDb.OleDbDataReader = cmd.ExecuteReader

            ' This holds the adapter
            Dim SDA_d As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(Query1, my_conn)
            SDA_d.Fill(DS)

            cmd.Cancel()
            Finally
                my_conn.Close()
            End Try

            MyDataGridView1.DataSource = DS.Tables(0)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub Frm_Monthly_Analysis_Result_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Load_Event_Code()
    End Sub

    ''' <summary>
    ''' Fills the result tabs: DataGridView1 to DataGridView12 get the rows of January to December
    ''' (with a group-by field, the count and sum of gReSecFld per group and date), DataGridView13
    ''' all rows, DataGridView14 the statistics when they were asked for, and MyDataGridView1 the
    ''' month-and-year summary. Each month with rows is offered in Cbo_LoadTab ("Jan" ... "Dec",
    ''' "All", "Statistics") for the chart and kept in Month1_cDs ... MonthA_cDs; the tabs of empty
    ''' months are removed. The result form runs this on Load; the analysis calls it directly
    ''' when the result goes straight to a sheet.
    ''' </summary>
    Public Sub Load_Event_Code()
        Cbo_LoadTab.Items.Clear()
        Cbo_LoadTab.Items.Add("--None--")
        If gReGroupBy = Nothing Then
            Btn_Extract.Visible = False
        Else
            Btn_Extract.Visible = True
            gReGroupBy = gReGroupBy.TrimEnd(","c)
        End If
        Dim MySelect As String = Nothing
        For Each SelFld As Object In gRESelFld_ToDis
            MySelect = MySelect & "[" & SelFld.ToString & "],"
        Next
        MySelect = If(MySelect = Nothing, "*", MySelect.TrimEnd(","c))
        Dim SumFld As String = (gReSecFld & "").Replace("[", "").Replace("]", "")
        Dim MonthNames() As String = {"Jan", "Feb", "Mar", "Apr", "May", "Jun", "Jul", "Aug", "Sep", "Oct", "Nov", "Dec"}
        Dim Grids() As DataGridView = {DataGridView1, DataGridView2, DataGridView3, DataGridView4, DataGridView5, DataGridView6,
                                       DataGridView7, DataGridView8, DataGridView9, DataGridView10, DataGridView11, DataGridView12, DataGridView13}
        Dim Pages() As TabPage = {TabPage_Rule1, TabPage_Rule2, TabPage_Rule3, TabPage_Rule4, TabPage_Rule5, TabPage_Rule6,
                                  TabPage_Rule7, TabPage_Rule8, TabPage_Rule9, TabPage_Rule10, TabPage_Rule11, TabPage_Rule12, TabPage_Rule13}
        Dim MonthSets() As DataSet = {Month1_cDs, Month2_cDs, Month3_cDs, Month4_cDs, Month5_cDs, Month6_cDs,
                                      Month7_cDs, Month8_cDs, Month9_cDs, Month10_cDs, Month11_cDs, Month12_cDs, MonthA_cDs}
        For m As Integer = 0 To 12
            Dim Result As New DataTable
            Try
                ' Months 0 to 11 keep the rows whose date field falls in that month of any year;
                ' index 12 is "All".
                Dim Condition As String
                If m < 12 Then
                    Condition = " WHERE format(" & gReFirstFld & ",'mmm') = ? " & Replace(gReActualcond, "WHERE", " and ", 1, 1)
                Else
                    Condition = " " & gReActualcond
                End If
                Dim Sql As String
                If gReGroupBy = Nothing Then
                    Sql = "Select " & MySelect & " from [" & tabname & "]" & Condition
                Else
                    Sql = "Select " & gReGroupBy & " ," & gReFirstFld & ",Count(" & gReSecFld & ") as [Count_" & SumFld & "],Sum(" & gReSecFld &
                          ") as [Sum_" & SumFld & "] from [" & tabname & "]" & Condition & " Group by " & gReGroupBy & " ," & gReFirstFld
                End If
                Using Cnn As OleDbConnection = ResultConnection()
                    Cnn.Open()
                    Dim Cmd As New OleDbCommand(Sql, Cnn)
                    If m < 12 Then Cmd.Parameters.AddWithValue("@Month", MonthNames(m))
                    Dim Adapter As New OleDbDataAdapter(Cmd)
                    Adapter.Fill(Result)
                End Using
            Catch ex As Exception
            End Try
            Grids(m).DataSource = Result
            MonthSets(m).Tables.Clear()
            MonthSets(m).Tables.Add(Result.Copy)
            If Result.Rows.Count > 0 Then
                Cbo_LoadTab.Items.Add(If(m < 12, MonthNames(m), "All"))
            Else
                TabControl1.TabPages.Remove(Pages(m))
            End If
        Next
        If MonthlyStatistics = "True" Then
            Try
                MonthS_cDs.Tables.Clear()
                StatisticsTab()
                Cbo_LoadTab.Items.Add("Statistics")
            Catch ex As Exception
            End Try
        Else
            TabControl1.TabPages.Remove(TabPage_Rule14)
        End If
        Code2ReadMonthAndYear()
        Try
            UpDateMyStatus()
            Cbo_LoadTab.SelectedIndex = 0
        Catch ex As Exception
        End Try
        EndProgressBar()
    End Sub

    ''' <summary>
    ''' The connection the result queries run on: the workbook itself, or the add-in's database
    ''' for the demo and for the analyses that stage their data there.
    ''' </summary>
    Private Function ResultConnection() As OleDbConnection
        If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
            Return New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        End If
        If gREeCAATDemo = True Or GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or
           GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
            Return New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        End If
        Return New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
    End Function
End Class
