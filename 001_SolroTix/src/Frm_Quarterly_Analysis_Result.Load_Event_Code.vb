' Fills the quarterly analysis form from choices held in shared globals. A summary query groups
' the source table by calendar quarter and is bound to DataGridView6. QuarterRow then finds the Q1
' to Q4 rows there, and each quarter block uses that row's label and year to build its own detail
' query, binding the result to DataGridView1 to 4 and keeping copies in Ds1 to Ds4 and t1 to t4.
' An unfiltered query fills DataGridView5, the tables are copied into the Qty*_cDs sets, empty
' tabs are dropped, and column alignment and cursors are set last. The summary must load first,
' because the quarter blocks read it through DataGridView6. Option Compare Text makes every =
' comparison of strings here ignore case, including the GFName checks and QuarterRow's label
' match.
Option Compare Text
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Partial Public Class Frm_Quarterly_Analysis_Result
    Inherits Form

    ''' <summary>
    ''' Runs as one long sequence of independent Try blocks. A failure in one step leaves its grid
    ''' or combo entry out, and the following steps still run.
    ''' </summary>
    Public Sub Load_Event_Code()
        Try

            ' "--None--" is added first, so the SelectedIndex = 0 at the end selects it. Later
            ' entries are added only for steps that bind successfully.
            Cbo_LoadTab.Items.Add("--None--")
        Catch ex As Exception

        End Try
        ' This removes the last tab page before the index-based removals further down run. Those
        ' later indexes therefore refer to a collection that is already one page shorter.
        If GlobalVariable1.gReGroupBy = Nothing Then
            Btn_Extract.Visible = False
            TabControl1.TabPages.RemoveAt(TabControl1.TabPages.Count - 1)
        Else
            Btn_Extract.Visible = True
        End If
        Dim SqlStr1, SqlStr8 As String
        Dim t1 As New DataTable
        Dim t2 As New DataTable
        Dim t3 As New DataTable
        Dim t4 As New DataTable
        Dim t5 As New DataTable
        Dim t6 As New DataTable
        Dim t7 As New DataTable
        Dim t8 As New DataTable
        Dim t9 As New DataTable
        SqlStr1 = Nothing
        MergeDataSet = New DataSet
        MergeDataTable = New DataTable
        Try
            ' Builds the bracketed select list from the chosen display fields. For example, Amount
            ' and Date give "[Amount],[Date]," and TrimEnd drops the trailing comma. If the list
            ' is Nothing, the throw leaves SqlStr1 as Nothing, which concatenates as an empty
            ' string in the detail queries.
            For zzz = 0 To GlobalVariable1.gRESelFld_ToDis.Count - 1
                SqlStr1 = SqlStr1 & "[" & GlobalVariable1.gRESelFld_ToDis(zzz).ToString & "]" & ","
            Next
            SqlStr1 = SqlStr1.TrimEnd(",")
        Catch ex As Exception

        End Try


        Try
            Dim SQuery As String = Nothing
            Dim sqlstr As String = Nothing
            Dim selectcommand11 As OleDbParameter() = Nothing
            ' Only the local file path builds a query. When Svr_sCAAT_Active is True, SQuery stays
            ' Nothing and nothing below fills Ds.
            If Server_Connection.Svr_sCAAT_Active = False Then
                ' datediff('q', 0, date) counts quarters from the zero date. Grouping on that
                ' offset gives one row per calendar quarter, and per group value if one is set.
                ' dateadd('q', offset, 0) turns the offset back into a date, so format 'q' yields
                ' its quarter digit (a May date gives "Q2") and datepart gives its year. A null
                ' date gives a null offset, so both columns become empty strings.
                SQuery = "SELECT iif(x.MonthOffset is null,"""",'Q'+format(dateadd('q', x.MonthOffset,0),'q')) as [Quarter], " & _
                        " iif(x.MonthOffset is null,"""",datepart('yyyy',dateadd('q', x.MonthOffset,0))) as [Year]," & _
                        """"" as [Quarter Name]," & gRePeriodType & gReComma & gReGroupByQry & " FROM " & _
                        " ( " & _
                        " SELECT datediff('q',0, " & gReFirstFld & ") as MonthOffset, " & gReSecFld & " " & gReComma & gReGroupBy & _
                        "  FROM [" & tabname & "] " & gReActualcond & ") x " & _
                        " GROUP BY MonthOffset " & gReComma & gReGroupBy & " " & _
                        " ORDER BY MonthOffset"
            End If
            ' A fresh DataSet is used here. If nothing fills it, Tables(0) throws in the lines
            ' below, the catch runs, and DataGridView6 stays unbound.
            Ds = New DataSet
            If Server_Connection.Svr_sCAAT_Active = False Then
                Dim Cmd As OleDbCommand = Nothing
                Dim adp As OleDbDataAdapter = Nothing
                Dim Cn As OleDbConnection
                ' Chooses the data source by feature name and demo flag. Some features read the
                ' Excel workbook at path s, while the demo flag and the gap, date and compare
                ' features read a fixed local Access database file. Every other feature also uses
                ' the workbook at s.
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    ' HDR=YES makes the provider treat the sheet's first row as column names, so
                    ' the bracketed field names in the queries match that header text.
                    Cn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Else
                    If gREeCAATDemo = True Then
                        Cn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            Cn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            Cn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                    End If
                End If
                Cn.Open()
                Cmd = New OleDbCommand
                Cmd.Connection = Cn
                Cmd.CommandText = SQuery
                Dim rd1 As OleDbDataReader = Cmd.ExecuteReader()
                Dim da1 As New OleDbDataAdapter(SQuery, Cn)
                da1.Fill(Ds)
                ' The command is ended and its connection closed before the next block opens a
                ' connection of its own.
                Cmd.Cancel()
                Cn.Close()
            End If
            ' The sort is on the text label, then the year. The summary grid is bound through this
            ' view, and each quarter block below takes the first row with its own label, so the
            ' earliest year is used. A row with a null date has an empty label and is never taken.
            Ds.Tables(0).DefaultView.Sort = "Quarter Asc, Year Asc"
            ' Binding the table binds its DefaultView, so the sort set just above decides the row
            ' order that QuarterRow walks.
            DataGridView6.DataSource = Ds.Tables(0)
        Catch ex As Exception
        End Try

        Try
            Dim SqlStr, SqlStr7 As String
            Dim selectcommand22 As OleDbParameter() = Nothing
            SqlStr = Nothing
            SqlStr7 = Nothing
            selectcommand22 = Nothing
            ' Reads the quarter label and year from the first summary row labelled Q1. If no row
            ' has that label, the lookup gives Nothing and the read throws. The catch then skips the whole
            ' quarter: its grid stays unbound and its combo entry is never added.
            CelValue = QuarterRow("Q1").Cells(0).Value
            Dim YearValue As Object = QuarterRow("Q1").Cells(1).Value
            If Server_Connection.Svr_sCAAT_Active = False Then
                If gReGroupBy = Nothing Then
                    ' Selects the detail rows whose quarter label and year match the summary row.
                    ' dateadd with 0 leaves the date unchanged, so only format(..., 'q') matters
                    ' here. Replace turns the first "WHERE" in the stored filter into " and ", matched
                    ' case-insensitively, so that the filter extends this WHERE clause instead of
                    ' opening a second one.
                    SqlStr = "Select " & sqlstr1 & " from [" & tabname & "] WHERE ('Q'+format(dateadd('q', 0," & gReFirstFld & "),'q'))='" & CelValue & "'  and datepart('yyyy',dateadd('q',0," & gReFirstFld & ")) = '" & YearValue & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                Else
                    ' In grouped mode the filter is only the literal label 'Q1', with no year
                    ' test. Q1 rows from every year are therefore aggregated together, one row per
                    ' group value and distinct date. Brackets are stripped from gReSecFld for the
                    ' aliases, so "[Amount]" gives [Count_Amount] and [Sum_Amount] rather than
                    ' nested brackets.
                    SqlStr = "Select " & gReGroupBy & " ," & gReFirstFld & ",Count(" & gReSecFld & ") as [Count_" & gReSecFld.Replace("[", "").Replace("]", "") & "],Sum(" & gReSecFld & ") as [Sum_" & gReSecFld.Replace("[", "").Replace("]", "") & "],('Q'+format(dateadd('q', 0," & gReFirstFld & "),'q')) as [Quarter] from [" & tabname & "] WHERE ('Q'+format(dateadd('q', 0," & gReFirstFld & "),'q'))='Q1' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " Group by " & gReGroupBy & " ," & gReFirstFld & " "
                End If
            End If
            ' Ds is replaced in every block, so t1 below keeps the only reference to this block's
            ' table after the next block runs.
            Ds = New DataSet
            Ds1 = New DataSet
            If Server_Connection.Svr_sCAAT_Active = False Then
                Dim Cmd1 As OleDbCommand = Nothing
                Dim adp1 As OleDbDataAdapter = Nothing
                Dim Cn1 As OleDbConnection
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    Cn1 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Else
                    If gREeCAATDemo = True Then
                        Cn1 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            Cn1 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            Cn1 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                    End If
                End If
                Cn1.Open()
                Cmd1 = New OleDbCommand
                Cmd1.Connection = Cn1
                Cmd1.CommandText = SqlStr
                Dim rd2 As OleDbDataReader = Cmd1.ExecuteReader()
                Dim da2 As New OleDbDataAdapter(SqlStr, Cn1)
                ' The same query fills two sets. Ds drives the grid and t1, while Ds1 holds a
                ' separate class-level copy of the Q1 result.
                da2.Fill(Ds)
                da2.Fill(Ds1)
                Cmd1.Cancel()
                Cn1.Close()
            End If
            DataGridView1.DataSource = Ds.Tables(0)
            t1 = Ds.Tables(0)
            ' The combo entry is added only after the grid is bound. A quarter whose lookup or
            ' query threw therefore never appears in Cbo_LoadTab.
            Cbo_LoadTab.Items.Add("Quarter-1")
        Catch ex As Exception
        End Try

        Try
            Dim sqlstr2, Sqlstr21 As String
            Dim selectcommand33 As OleDbParameter() = Nothing
            sqlstr2 = Nothing
            Sqlstr21 = Nothing
            selectcommand33 = Nothing
            ' Repeats the Q1 steps for label Q2. Results go to DataGridView2, t2 and Ds2, and the
            ' grouped variant filters on 'Q2' across all years.
            CelValue = QuarterRow("Q2").Cells(0).Value
            Dim YearValue As Object = QuarterRow("Q2").Cells(1).Value
            If Server_Connection.Svr_sCAAT_Active = False Then
                If gReGroupBy = Nothing Then
                    sqlstr2 = "Select " & sqlstr1 & " from [" & tabname & "] WHERE ('Q'+format(dateadd('q', 0," & gReFirstFld & "),'q'))='" & CelValue & "'  and datepart('yyyy',dateadd('q',0," & gReFirstFld & ")) = '" & YearValue & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                Else
                    sqlstr2 = "Select " & gReGroupBy & " ," & gReFirstFld & ",Count(" & gReSecFld & ") as [Count_" & gReSecFld.Replace("[", "").Replace("]", "") & "],Sum(" & gReSecFld & ") as [Sum_" & gReSecFld.Replace("[", "").Replace("]", "") & "],('Q'+format(dateadd('q', 0," & gReFirstFld & "),'q')) as [Quarter] from [" & tabname & "] WHERE ('Q'+format(dateadd('q', 0," & gReFirstFld & "),'q'))='Q2'   " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " Group by " & gReGroupBy & " ," & gReFirstFld & " "
                End If
            End If

            Ds = New DataSet
            Ds2 = New DataSet
            If Server_Connection.Svr_sCAAT_Active = False Then
                Dim Cmd2 As OleDbCommand = Nothing
                Dim adp2 As OleDbDataAdapter = Nothing
                Dim Cn2 As OleDbConnection
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    Cn2 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Else
                    If gREeCAATDemo = True Then
                        Cn2 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            Cn2 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            Cn2 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                    End If
                End If


                Cn2.Open()
                Cmd2 = New OleDbCommand
                Cmd2.Connection = Cn2
                Cmd2.CommandText = sqlstr2
                Dim rd3 As OleDbDataReader = Cmd2.ExecuteReader()
                Dim da3 As New OleDbDataAdapter(sqlstr2, Cn2)
                da3.Fill(Ds)
                ' Ds2 keeps its own filled copy of the Q2 rows, separate from the Ds that is
                ' replaced in the next block.
                da3.Fill(Ds2)
                Cmd2.Cancel()
                Cn2.Close()
            End If
            DataGridView2.DataSource = Ds.Tables(0)
            t2 = Ds.Tables(0)
            Cbo_LoadTab.Items.Add("Quarter-2")
        Catch ex As Exception
        End Try

        Try
            Dim sqlstr3, sqlstr31 As String
            Dim selectcommand44 As OleDbParameter() = Nothing
            sqlstr3 = Nothing
            sqlstr31 = Nothing
            selectcommand44 = Nothing
            ' Repeats the Q1 steps for label Q3. Results go to DataGridView3, t3 and Ds3.
            CelValue = QuarterRow("Q3").Cells(0).Value
            Dim YearValue As Object = QuarterRow("Q3").Cells(1).Value
            If Server_Connection.Svr_sCAAT_Active = False Then
                If gReGroupBy = Nothing Then
                    sqlstr3 = "Select " & sqlstr1 & " from [" & tabname & "] WHERE ('Q'+format(dateadd('q', 0," & gReFirstFld & "),'q'))='" & CelValue & "'  and datepart('yyyy',dateadd('q',0," & gReFirstFld & ")) = '" & YearValue & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                Else
                    sqlstr3 = "Select " & gReGroupBy & " ," & gReFirstFld & ",Count(" & gReSecFld & ") as [Count_" & gReSecFld.Replace("[", "").Replace("]", "") & "],Sum(" & gReSecFld & ") as [Sum_" & gReSecFld.Replace("[", "").Replace("]", "") & "],('Q'+format(dateadd('q', 0," & gReFirstFld & "),'q')) as [Quarter] from [" & tabname & "] WHERE ('Q'+format(dateadd('q', 0," & gReFirstFld & "),'q'))='Q3' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " Group by " & gReGroupBy & " ," & gReFirstFld & " "
                End If
            End If
            Ds = New DataSet
            Ds3 = New DataSet
            If Server_Connection.Svr_sCAAT_Active = False Then
                Dim Cmd3 As OleDbCommand = Nothing
                Dim adp3 As OleDbDataAdapter = Nothing
                Dim Cn3 As OleDbConnection
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    Cn3 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Else
                    If gREeCAATDemo = True Then
                        Cn3 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            Cn3 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            Cn3 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                    End If
                End If


                Cn3.Open()
                Cmd3 = New OleDbCommand
                Cmd3.Connection = Cn3
                Cmd3.CommandText = sqlstr3
                Dim rd4 As OleDbDataReader = Cmd3.ExecuteReader()
                Dim da4 As New OleDbDataAdapter(sqlstr3, Cn3)
                da4.Fill(Ds)
                da4.Fill(Ds3)
                Cmd3.Cancel()
                Cn3.Close()
            End If
            DataGridView3.DataSource = Ds.Tables(0)
            t3 = Ds.Tables(0)
            Cbo_LoadTab.Items.Add("Quarter-3")
        Catch ex As Exception
        End Try

        Try
            Dim sqlstr4, sqlstr41 As String
            Dim selectcommand55 As OleDbParameter() = Nothing
            sqlstr4 = Nothing
            sqlstr41 = Nothing
            selectcommand55 = Nothing
            ' Repeats the Q1 steps for label Q4. Results go to DataGridView4, t4 and Ds4.
            CelValue = QuarterRow("Q4").Cells(0).Value
            Dim YearValue As Object = QuarterRow("Q4").Cells(1).Value
            If Server_Connection.Svr_sCAAT_Active = False Then
                If gReGroupBy = Nothing Then
                    sqlstr4 = "Select " & sqlstr1 & " from [" & tabname & "] WHERE ('Q'+format(dateadd('q', 0," & gReFirstFld & "),'q'))='" & CelValue & "'  and datepart('yyyy',dateadd('q',0," & gReFirstFld & ")) = '" & YearValue & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                Else
                    sqlstr4 = "Select " & gReGroupBy & " ," & gReFirstFld & ",Count(" & gReSecFld & ") as [Count_" & gReSecFld.Replace("[", "").Replace("]", "") & "],Sum(" & gReSecFld & ") as [Sum_" & gReSecFld.Replace("[", "").Replace("]", "") & "],('Q'+format(dateadd('q', 0," & gReFirstFld & "),'q')) as [Quarter] from [" & tabname & "] WHERE ('Q'+format(dateadd('q', 0," & gReFirstFld & "),'q'))='Q4'   " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " Group by " & gReGroupBy & " ," & gReFirstFld & " "
                End If
            End If
            Ds = New DataSet
            Ds4 = New DataSet
            If Server_Connection.Svr_sCAAT_Active = False Then
                Dim Cmd4 As OleDbCommand = Nothing
                Dim adp4 As OleDbDataAdapter = Nothing
                Dim Cn4 As OleDbConnection
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    Cn4 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Else
                    If gREeCAATDemo = True Then
                        Cn4 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            Cn4 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            Cn4 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                    End If
                End If


                Cn4.Open()
                Cmd4 = New OleDbCommand
                Cmd4.Connection = Cn4
                Cmd4.CommandText = sqlstr4
                Dim rd5 As OleDbDataReader = Cmd4.ExecuteReader()
                Dim da5 As New OleDbDataAdapter(sqlstr4, Cn4)
                da5.Fill(Ds)
                da5.Fill(Ds4)
                Cmd4.Cancel()
                Cn4.Close()
            End If
            DataGridView4.DataSource = Ds.Tables(0)
            t4 = Ds.Tables(0)
            Cbo_LoadTab.Items.Add("Quarter-4")
        Catch ex As Exception
        End Try

        Try
            Dim sqlstr5, sqlstr51 As String
            Dim selectcommand66 As OleDbParameter() = Nothing
            sqlstr5 = Nothing
            sqlstr51 = Nothing
            selectcommand66 = Nothing

            ' The All block needs no summary row, so it runs even when none of the four quarter
            ' labels was found.
            If Server_Connection.Svr_sCAAT_Active = False Then
                If gReGroupBy = Nothing Then
                    ' No WHERE precedes the stored filter here, so gReActualcond is appended
                    ' unchanged, keeping its own WHERE keyword.
                    sqlstr5 = "Select " & sqlstr1 & " From [" & tabname & "] " & gReActualcond & " "
                Else

                    ' Same aggregation as the quarter blocks but over every quarter. The computed
                    ' [Quarter] column labels each row with its own quarter.
                    sqlstr5 = "Select " & gReGroupBy & " ," & gReFirstFld & ",Count(" & gReSecFld & ") as [Count_" & gReSecFld.Replace("[", "").Replace("]", "") & "],Sum(" & gReSecFld & ") as [Sum_" & gReSecFld.Replace("[", "").Replace("]", "") & "],('Q'+format(dateadd('q', 0," & gReFirstFld & "),'q')) as [Quarter] From [" & tabname & "] " & gReActualcond & " Group by " & gReGroupBy & " ," & gReFirstFld & " "
                End If
            End If
            Ds = New DataSet
            Ds5 = New DataSet
            If Server_Connection.Svr_sCAAT_Active = False Then
                Dim Cmd5 As OleDbCommand = Nothing
                Dim adp5 As OleDbDataAdapter = Nothing
                Dim Cn5 As OleDbConnection
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    Cn5 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Else
                    If gREeCAATDemo = True Then
                        Cn5 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            Cn5 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            Cn5 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                    End If
                End If


                Cn5.Open()
                Cmd5 = New OleDbCommand
                Cmd5.Connection = Cn5
                Cmd5.CommandText = sqlstr5
                Dim rd6 As OleDbDataReader = Cmd5.ExecuteReader()
                Dim da6 As New OleDbDataAdapter(sqlstr5, Cn5)
                da6.Fill(Ds)
                da6.Fill(Ds5)
                Cmd5.Cancel()
                Cn5.Close()
            End If

            ' This has its own Try because neither select list is sure to contain a Year column.
            ' When the column is absent, the Sort setter throws, and the inner catch lets the grid
            ' still be bound below.
            Try
                Ds.Tables(0).DefaultView.Sort = "Year Asc"
            Catch ex As Exception

            End Try
            DataGridView5.DataSource = Ds.Tables(0)
            t5 = Ds.Tables(0)
            Cbo_LoadTab.Items.Add("All")
        Catch ex As Exception
        End Try
        ' DataTable.Copy gives each Qty set its own table with the same schema and rows. A quarter
        ' that failed leaves its t as the empty table created at the start, so its set receives an
        ' empty table. A throw on one Add skips the ones after it.
        Try
            Qty1_cDs.Tables.Add(t1.Copy)
            Qty2_cDs.Tables.Add(t2.Copy)
            Qty3_cDs.Tables.Add(t3.Copy)
            Qty4_cDs.Tables.Add(t4.Copy)
            Qty5_cDs.Tables.Add(t5.Copy)
        Catch ex As Exception

        End Try

        ' QuarterStatistics is a string flag. Under Option Compare Text, "true" in any case also
        ' builds the statistics tab and adds its combo entry after the quarter entries.
        If QuarterStatistics = "True" Then
            StatisticsTab()
            Cbo_LoadTab.Items.Add("Statistics")
        End If

        ' Pages are removed from the highest index down, so each removal leaves the lower indexes
        ' pointing at the same pages. For example, removing 4 and then 3 takes the pages that
        ' started at 4 and 3. Each removal sits in its own Try, so an index already out of range
        ' skips only that one.
        Try
            If QuarterStatistics = "False" Then
                TabControl1.TabPages.RemoveAt(6)
            End If
        Catch ex As Exception

        End Try

        Try
            ' Page 5 is removed in every case, and page 6 only when statistics are off.
            TabControl1.TabPages.RemoveAt(5)
        Catch ex As Exception

        End Try
        Try
            ' A result grid left with no rows loses its tab page. The checks run from
            ' DataGridView5 down to DataGridView1 to match the descending index order.
            If (DataGridView5.Rows.Count = 0) Then
                TabControl1.TabPages.RemoveAt(4)
            End If
        Catch ex As Exception

        End Try

        Try
            If (DataGridView4.Rows.Count = 0) Then
                TabControl1.TabPages.RemoveAt(3)
            End If
        Catch ex As Exception

        End Try

        Try
            If (DataGridView3.Rows.Count = 0) Then
                TabControl1.TabPages.RemoveAt(2)
            End If
        Catch ex As Exception

        End Try

        Try
            If (DataGridView2.Rows.Count = 0) Then
                TabControl1.TabPages.RemoveAt(1)
            End If
        Catch ex As Exception

        End Try

        Try
            If (DataGridView1.Rows.Count = 0) Then
                TabControl1.TabPages.RemoveAt(0)
            End If
        Catch ex As Exception

        End Try



        UpDateMyStatus()
        ' Selects the "--None--" entry added first.
        Cbo_LoadTab.SelectedIndex = 0

        'DataGridView1
        For Each col As DataGridViewColumn In DataGridView1.Columns
            ' Classifies each column by its CLR type. Text-like types are tagged "S" and
            ' left-aligned, numeric types "c" and right-aligned, and date or time types "D" and
            ' right-aligned. Any other type, such as Guid or Object, keeps its existing tag and
            ' alignment.
            Dim T As String = col.ValueType.FullName
            If T = "S" Or T = "System.String" Or T = "System.Boolean" Or T = "System.Byte" Or T = "System.Char" Then
                col.tag = "S"
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ElseIf T = "N" Or T = "c" Or T = "System.Decimal" Or T = "System.Double" Or T = "System.Int16" Or T = "System.Int32" Or T = "System.Int64" Or T = "System.SByte" Or T = "System.Single" Or T = "System.UInt16" Or T = "System.UInt32" Or T = "System.UInt64" Then
                col.tag = "c"
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                Dim Val1 As String = Nothing
                Val1 = col.ToString

                If Val1.Contains("Count") Then
                Else

                End If

            ElseIf T = "D" Or T = "System.DateTime" Or T = "System.TimeSpan" Then
                col.tag = "D"
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End If
        Next
        'DataGridView2
        For Each col As DataGridViewColumn In DataGridView2.Columns
            ' Same type classification for the Q2 grid.
            Dim T As String = col.ValueType.FullName
            If T = "S" Or T = "System.String" Or T = "System.Boolean" Or T = "System.Byte" Or T = "System.Char" Then
                col.tag = "S"
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ElseIf T = "N" Or T = "c" Or T = "System.Decimal" Or T = "System.Double" Or T = "System.Int16" Or T = "System.Int32" Or T = "System.Int64" Or T = "System.SByte" Or T = "System.Single" Or T = "System.UInt16" Or T = "System.UInt32" Or T = "System.UInt64" Then
                col.tag = "c"
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                Dim Val1 As String = Nothing
                Val1 = col.ToString

                If Val1.Contains("Count") Then
                Else

                End If

            ElseIf T = "D" Or T = "System.DateTime" Or T = "System.TimeSpan" Then
                col.tag = "D"
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End If
        Next
        'DataGridView3
        For Each col As DataGridViewColumn In DataGridView3.Columns
            ' Same type classification for the Q3 grid.
            Dim T As String = col.ValueType.FullName
            If T = "S" Or T = "System.String" Or T = "System.Boolean" Or T = "System.Byte" Or T = "System.Char" Then
                col.tag = "S"
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ElseIf T = "N" Or T = "c" Or T = "System.Decimal" Or T = "System.Double" Or T = "System.Int16" Or T = "System.Int32" Or T = "System.Int64" Or T = "System.SByte" Or T = "System.Single" Or T = "System.UInt16" Or T = "System.UInt32" Or T = "System.UInt64" Then
                col.tag = "c"
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                Dim Val1 As String = Nothing
                Val1 = col.ToString

                If Val1.Contains("Count") Then
                Else

                End If

            ElseIf T = "D" Or T = "System.DateTime" Or T = "System.TimeSpan" Then
                col.tag = "D"
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End If
        Next
        'DataGridView4
        For Each col As DataGridViewColumn In DataGridView4.Columns
            ' Same type classification for the Q4 grid.
            Dim T As String = col.ValueType.FullName
            If T = "S" Or T = "System.String" Or T = "System.Boolean" Or T = "System.Byte" Or T = "System.Char" Then
                col.tag = "S"
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ElseIf T = "N" Or T = "c" Or T = "System.Decimal" Or T = "System.Double" Or T = "System.Int16" Or T = "System.Int32" Or T = "System.Int64" Or T = "System.SByte" Or T = "System.Single" Or T = "System.UInt16" Or T = "System.UInt32" Or T = "System.UInt64" Then
                col.tag = "c"
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                Dim Val1 As String = Nothing
                Val1 = col.ToString

                If Val1.Contains("Count") Then
                Else

                End If

            ElseIf T = "D" Or T = "System.DateTime" Or T = "System.TimeSpan" Then
                col.tag = "D"
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End If
        Next
        'DataGridView5
        For Each col As DataGridViewColumn In DataGridView5.Columns
            ' Same type classification for the All grid.
            Dim T As String = col.ValueType.FullName
            If T = "S" Or T = "System.String" Or T = "System.Boolean" Or T = "System.Byte" Or T = "System.Char" Then
                col.tag = "S"
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ElseIf T = "N" Or T = "c" Or T = "System.Decimal" Or T = "System.Double" Or T = "System.Int16" Or T = "System.Int32" Or T = "System.Int64" Or T = "System.SByte" Or T = "System.Single" Or T = "System.UInt16" Or T = "System.UInt32" Or T = "System.UInt64" Then
                col.tag = "c"
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                Dim Val1 As String = Nothing
                Val1 = col.ToString

                If Val1.Contains("Count") Then
                Else

                End If

            ElseIf T = "D" Or T = "System.DateTime" Or T = "System.TimeSpan" Then
                col.tag = "D"
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End If
        Next

        Try
            ' The first two columns of every grid are forced to right alignment, overriding the
            ' type-based alignment above. This is one Try, so a grid with fewer than two columns
            ' stops the rest. For example, if DataGridView1 has one column, the throw happens at
            ' its Columns(1), and Columns(1) of the other four grids is left as the loops set it.
            DataGridView1.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            DataGridView2.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            DataGridView3.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            DataGridView4.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            DataGridView5.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            DataGridView1.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            DataGridView2.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            DataGridView3.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            DataGridView4.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            DataGridView5.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
        Catch ex As Exception

        End Try

        ' DisplayType Nothing or "Details" (any case) gives the default cursor. Any other value
        ' gives all five grids a hand cursor.
        If DisplayType Is Nothing Then
            DataGridView1.Cursor = Cursors.Default
            DataGridView2.Cursor = Cursors.Default
            DataGridView3.Cursor = Cursors.Default
            DataGridView4.Cursor = Cursors.Default
            DataGridView5.Cursor = Cursors.Default
        ElseIf DisplayType = "Details" Then
            DataGridView1.Cursor = Cursors.Default
            DataGridView2.Cursor = Cursors.Default
            DataGridView3.Cursor = Cursors.Default
            DataGridView4.Cursor = Cursors.Default
            DataGridView5.Cursor = Cursors.Default
        Else
            DataGridView1.Cursor = Cursors.Hand
            DataGridView2.Cursor = Cursors.Hand
            DataGridView3.Cursor = Cursors.Hand
            DataGridView4.Cursor = Cursors.Hand
            DataGridView5.Cursor = Cursors.Hand
        End If
        Me.BringToFront()
    End Sub

    ''' <summary>
    ''' Returns the first summary row whose quarter label matches, or Nothing if none does.
    ''' </summary>
    Private Function QuarterRow(ByVal Label As String) As DataGridViewRow
        ' Rows are walked in display order, which follows the sort set on the summary view.
        ' Convert.ToString turns a null or DBNull cell into an empty string, so rows with an empty
        ' label never match a "Qn" label. The comparison ignores case, so "q1" also matches "Q1".
        For Each r As DataGridViewRow In DataGridView6.Rows
            If Convert.ToString(r.Cells(0).Value) = Label Then Return r
        Next
        ' Returning Nothing makes the caller's .Cells access throw, which is how a missing quarter
        ' ends its block.
        Return Nothing
    End Function
End Class
