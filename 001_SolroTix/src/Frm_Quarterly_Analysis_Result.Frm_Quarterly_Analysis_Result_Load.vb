' Fills a quarterly-analysis form when it loads. A summary query labels each date in the chosen
' date field with its quarter and year and is bound to DataGridView6. Four per-quarter queries and
' one unfiltered query then fill five more grids. The steps must run in order: the summary grid is
' bound before the quarter blocks read label rows from it, and each quarter block passes its label
' and year to AddQuarterParameters, which binds them to the detail query's positional ? markers.
' Query text, table name, connection source and display options come from shared values such as
' gReGroupBy, gReFirstFld, gReActualcond, tabname and GFName. Each block that succeeds adds its
' name to Cbo_LoadTab and keeps its table in Ds1 to Ds5 and the Qty1_cDs to Qty5_cDs copies; tabs
' whose grids stay empty are removed, and the remaining grids get type tags, alignment and
' cursors.
Option Compare Text

Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports WinCerControls
Imports WINCER_Tab
Imports WINCER_GRD

Partial Public Class Frm_Quarterly_Analysis_Result
    Inherits Form


    ''' <summary>
    ''' Runs on form Load. Each query block sits in its own Try with an empty Catch. A failing query
    ''' or a missing quarter row therefore only leaves that block's grid, table variable and combo
    ''' entry unset, and the later blocks still run.
    ''' </summary>
    Public Sub Frm_Quarterly_Analysis_Result_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try


            ' Added first, so that index 0, which is selected near the end of Load, is this entry
            ' when the list starts empty.
            Cbo_LoadTab.Items.Add("--None--")


        Catch ex As Exception

        End Try


        ' On a String, = Nothing is true for both Nothing and an empty string. With Option Compare
        ' Text in force, this test and the other string tests in this file ignore case: GFName,
        ' column type names, DisplayType and QuarterStatistics.
        If gReGroupBy = Nothing Then

            Btn_Extract.Visible = False
            ' Removing the last page leaves the indices of the remaining pages unchanged, so the
            ' fixed-index removals near the end of Load still refer to the same pages.
            TabControl1.TabPages.RemoveAt(TabControl1.TabPages.Count() - 1)
        Else

            Btn_Extract.Visible = True

        End If

        ' Stays Nothing when no display fields are selected. The ungrouped detail queries then
        ' begin "Select  from", which is not valid SQL, so those blocks end in their Catch.
        Dim myselect As String = Nothing

        MergeDataSet = New DataSet
        MergeDataTable = New DataTable

        ' Each result table starts empty, so the copies into Qty1_cDs to Qty5_cDs still have a
        ' table to copy when the matching block fails before assigning it.
        Dim dt1 As New DataTable
        Dim dt2 As New DataTable
        Dim dt3 As New DataTable
        Dim dt4 As New DataTable
        Dim dt5 As New DataTable
        Dim dt6 As New DataTable
        Dim dt7 As New DataTable
        Dim dt8 As New DataTable
        Dim dt9 As New DataTable
        Dim dt10 As New DataTable
        Dim dt As New DataTable


        Try
            ' Nothing converts to 0 when compared with an Integer, so this test means the list has
            ' at least one entry.
            If gRESelFld_ToDis.Count <> Nothing Then
                For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                    ' Example: entries Date and Amount build "[Date],[Amount],", and TrimEnd then
                    ' strips the final comma to give "[Date],[Amount]".
                    myselect = myselect & "[" & gRESelFld_ToDis(i).ToString & "],"

                Next
                myselect = myselect.TrimEnd(",")
            End If
        Catch ex As Exception

        End Try
        Try
            Dim Svr_OldSql As String = Nothing
            Svr_OldSql = Nothing
            Dim Svr_OldSqlCmd As OleDbCommand = Nothing
            Dim Svr_OldSqlAdapter As OleDbDataAdapter = Nothing
            Dim Svr_OldSqlParam As OleDbParameter() = Nothing

            ' When Server_Connection.Svr_sCAAT_Active is True, no query is built or run. Ds is
            ' then an empty DataSet, Tables(0) throws, and DataGridView6 is left unbound.
            If Server_Connection.Svr_sCAAT_Active = False Then
                ' The inner query turns each date into MonthOffset, the count of quarter
                ' boundaries between date zero and that date, so all dates in one calendar quarter
                ' share one value. The outer query groups on that value plus any group-by fields.
                ' It rebuilds a date with dateadd and reads from it the label Q1 to Q4 and the
                ' four-digit year. Example: 15 May 2021 gives Quarter Q2, Year 2021. A Null date
                ' gives a Null offset, so Quarter and Year are empty strings. [Quarter Name] is
                ' always an empty string.
                Svr_OldSql = "SELECT iif(x.MonthOffset is null,"""",'Q'+format(dateadd('q', x.MonthOffset,0),'q')) as [Quarter], " _
                            & " iif(x.MonthOffset is null,"""",datepart('yyyy',dateadd('q', x.MonthOffset,0))) as [Year],"""" as [Quarter Name]," & gRePeriodType & gReComma & gReGroupByQry _
                            & " FROM " _
                            & " ( " _
                            & " SELECT datediff('q',0, " & gReFirstFld & ") as MonthOffset, " & gReSecFld & " " & gReComma & gReGroupBy _
                             & " FROM [" & tabname & "] " & gReActualcond & ") x " _
                            & " GROUP BY MonthOffset " & gReComma & gReGroupBy & " " _
                             & " ORDER BY MonthOffset"
            End If

            Ds = New DataSet
            If Server_Connection.Svr_sCAAT_Active = False Then
                Dim OldCmd As OleDbCommand = Nothing
                Dim OldDa As OleDbDataAdapter = Nothing
                Dim oscon As OleDbConnection
                ' Four GFName values always read the Excel workbook at path s. For any other name,
                ' the demo flag or one of seven further GFName values selects the fixed Access
                ' database, and every remaining case also uses the workbook at s. HDR=YES makes
                ' the first row of the sheet the column names. Each block below repeats the same
                ' choice.
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    oscon = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Else
                    If gREeCAATDemo = True Then
                        oscon = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            oscon = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            oscon = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                    End If
                End If

                oscon.Open()
                OldCmd = New OleDbCommand
                OldCmd.Connection = oscon
                OldCmd.CommandText = Svr_OldSql
                Dim oldreader As OleDbDataReader = OldCmd.ExecuteReader
                ' The adapter builds its own command from the same text on the open connection.
                ' Fill puts the result into Ds at table index 0, which the sort and binding below
                ' read.
                OldDa = New OleDbDataAdapter(Svr_OldSql, oscon)
                OldDa.Fill(Ds)
                OldCmd.Cancel()
                oscon.Close()
            End If

            ' A text sort on Quarter, then on Year. Each quarter block below takes the first row with
            ' its own label (QuarterRow), so the earliest year; a row with no date has an empty label
            ' and is never taken.
            Ds.Tables(0).DefaultView.Sort = "Quarter Asc, Year Asc"

            ' The quarter blocks below read the rows of this grid through its sorted view.
            ' Binding must therefore happen before those blocks run.
            DataGridView6.DataSource = Ds.Tables(0)

        Catch ex As Exception

        End Try

        Try
            Dim ExceptionSql1 As String = Nothing
            Dim ExceptionSql2 As String = Nothing
            ExceptionSql1 = Nothing
            ExceptionSql2 = Nothing
            Dim ExceptionSqlParam As OleDbParameter() = Nothing
            ' Quarter-1 takes its quarter and year from the first summary row labelled "Q1". With
            ' no such row the read throws. That block is then skipped, and its grid stays empty.
            CelValue = QuarterRow("Q1").Cells(0).Value
            ' Cells(1) is the Year column of the summary row. Together with Cells(0), the quarter
            ' label, it sets which quarter of which year the ungrouped query returns.
            Dim celvalue1 As Object = QuarterRow("Q1").Cells(1).Value
            If Server_Connection.Svr_sCAAT_Active = False Then
                ' Ungrouped mode returns the selected display fields of rows whose quarter label
                ' and year equal the two ? markers. dateadd('q', 0, field) is the field's own
                ' date, so these values match the ones the summary query built. gReActualcond is
                ' expected to begin with WHERE: Replace turns only its first WHERE into " and " so
                ' that it can follow the quarter test, and an empty condition adds nothing.
                If gReGroupBy = Nothing Then
                    ExceptionSql1 = "Select " & myselect & " from [" & tabname & "] WHERE " _
                       & "('Q'+format(dateadd('q', 0," & gReFirstFld & "),'q'))=?  and datepart('yyyy',dateadd('q',0," _
                       & gReFirstFld & ")) = ? " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                Else
                    ' Grouped mode returns one row per group-by value and date, with Count_ and
                    ' Sum_ columns named after gReSecFld without brackets; for example, [Amount]
                    ' gives Count_Amount and Sum_Amount. The quarter is a literal 'Q1' with no
                    ' year test, so Q1 rows of every year are included. The query has no ?
                    ' markers, which is why AddQuarterParameters adds nothing in this mode.
                    ExceptionSql1 = "Select " & gReGroupBy & " ," & gReFirstFld _
                                & ",Count(" & gReSecFld & ") as [Count_" & gReSecFld.Replace("[", "").Replace("]", "") & "],Sum(" & gReSecFld _
                                & ") as [Sum_" & gReSecFld.Replace("[", "").Replace("]", "") & "],('Q'+format(dateadd('q', 0," _
                                & gReFirstFld & "),'q')) as [Quarter] from [" & tabname & "] WHERE " _
                                & "('Q'+format(dateadd('q', 0," & gReFirstFld & "),'q'))='Q1' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " _
                                & "Group by " & gReGroupBy & " ," & gReFirstFld & " "
                End If
            End If

            ' Ds is replaced, not cleared, so DataGridView6 keeps the summary table it was bound
            ' to. Ds1 receives a second fill of the same query, separate from the grid's table.
            Ds = New DataSet
            Ds1 = New DataSet
            If Server_Connection.Svr_sCAAT_Active = False Then
                Dim OldCmd As OleDbCommand = Nothing
                Dim OldDa As OleDbDataAdapter = Nothing
                Dim oscon As OleDbConnection
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    oscon = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Else
                    If gREeCAATDemo = True Then
                        oscon = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            oscon = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            oscon = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                    End If
                End If

                oscon.Open()
                OldCmd = New OleDbCommand
                OldCmd.Connection = oscon
                OldCmd.CommandText = ExceptionSql1
                ' Parameters go onto OldCmd and again onto the adapter's SelectCommand, because
                ' the adapter built a separate command from the same text. OleDb matches ? markers
                ' by position, so the order of the two values matters.
                AddQuarterParameters(OldCmd, CelValue, celvalue1)
                Dim oldreader As OleDbDataReader = OldCmd.ExecuteReader
                OldDa = New OleDbDataAdapter(ExceptionSql1, oscon)
                AddQuarterParameters(OldDa.SelectCommand, CelValue, celvalue1)
                ' The two Fill calls run the query twice. Ds feeds the grid and dt1, while Ds1
                ' keeps a copy that is not tied to the grid.
                OldDa.Fill(Ds)
                OldDa.Fill(Ds1)
                OldCmd.Cancel()
                oscon.Close()
            End If
            ' Reached only if every step above succeeded, so Quarter-1 appears in the combo only
            ' when its query ran. With the server flag set, Ds is empty and Tables(0) throws here.
            DataGridView1.DataSource = Ds.Tables(0)
            dt1 = Ds.Tables(0)
            Cbo_LoadTab.Items.Add("Quarter-1")
        Catch ex As Exception

        End Try


        Try
            Dim ExceptionSql1 As String = Nothing
            Dim ExceptionSql2 As String = Nothing
            ExceptionSql1 = Nothing
            ExceptionSql2 = Nothing
            Dim ExceptionSqlParam As OleDbParameter() = Nothing
            ' Same steps as Quarter-1, using the row labelled "Q2" and Ds2.
            CelValue = QuarterRow("Q2").Cells(0).Value
            Dim celvalue1 As Object = QuarterRow("Q2").Cells(1).Value
            If Server_Connection.Svr_sCAAT_Active = False Then
                If gReGroupBy = Nothing Then
                    ExceptionSql1 = "Select " & myselect & " from [" & tabname & "] WHERE " _
                       & "('Q'+format(dateadd('q', 0," & gReFirstFld & "),'q'))=?  and datepart('yyyy',dateadd('q',0," _
                       & gReFirstFld & ")) = ? " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                Else
                    ' Same grouped query as Quarter-1, filtered on the literal 'Q2' across all
                    ' years.
                    ExceptionSql1 = "Select " & gReGroupBy & " ," & gReFirstFld _
                                & ",Count(" & gReSecFld & ") as [Count_" & gReSecFld.Replace("[", "").Replace("]", "") & "],Sum(" & gReSecFld _
                                & ") as [Sum_" & gReSecFld.Replace("[", "").Replace("]", "") & "],('Q'+format(dateadd('q', 0," _
                                & gReFirstFld & "),'q')) as [Quarter] from [" & tabname & "] WHERE " _
                                & "('Q'+format(dateadd('q', 0," & gReFirstFld & "),'q'))='Q2'  " _
                                & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " _
                                & "Group by " & gReGroupBy & " ," & gReFirstFld & " "
                End If
            End If


            Ds = New DataSet
            Ds2 = New DataSet
            If Server_Connection.Svr_sCAAT_Active = False Then
                Dim OldCmd As OleDbCommand = Nothing
                Dim OldDa As OleDbDataAdapter = Nothing
                Dim oscon As OleDbConnection
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    oscon = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Else
                    If gREeCAATDemo = True Then
                        oscon = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            oscon = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            oscon = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                    End If
                End If

                oscon.Open()
                OldCmd = New OleDbCommand
                OldCmd.Connection = oscon
                OldCmd.CommandText = ExceptionSql1
                AddQuarterParameters(OldCmd, CelValue, celvalue1)
                Dim oldreader As OleDbDataReader = OldCmd.ExecuteReader
                OldDa = New OleDbDataAdapter(ExceptionSql1, oscon)
                AddQuarterParameters(OldDa.SelectCommand, CelValue, celvalue1)
                OldDa.Fill(Ds)
                OldDa.Fill(Ds2)
                OldCmd.Cancel()
                oscon.Close()
            End If
            DataGridView2.DataSource = Ds.Tables(0)
            dt2 = Ds.Tables(0)
            Cbo_LoadTab.Items.Add("Quarter-2")
        Catch ex As Exception

        End Try

        Try
            Dim ExceptionSql1 As String = Nothing
            Dim ExceptionSql2 As String = Nothing
            ExceptionSql1 = Nothing
            ExceptionSql2 = Nothing
            Dim ExceptionSqlParam As OleDbParameter() = Nothing
            ' Quarter-3 repeats the Quarter-1 steps using the row labelled "Q3", with Ds3 taking
            ' the second fill.
            CelValue = QuarterRow("Q3").Cells(0).Value
            Dim celvalue1 As Object = QuarterRow("Q3").Cells(1).Value
            If Server_Connection.Svr_sCAAT_Active = False Then
                If gReGroupBy = Nothing Then
                    ExceptionSql1 = "Select " & myselect & " from [" & tabname & "] WHERE " _
                          & "('Q'+format(dateadd('q', 0," & gReFirstFld & "),'q'))=?  and datepart('yyyy',dateadd('q',0," _
                          & gReFirstFld & ")) = ? " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                Else
                    ExceptionSql1 = "Select " & gReGroupBy & " ," & gReFirstFld _
                            & ",Count(" & gReSecFld & ") as [Count_" & gReSecFld.Replace("[", "").Replace("]", "") & "],Sum(" & gReSecFld _
                            & ") as [Sum_" & gReSecFld.Replace("[", "").Replace("]", "") & "],('Q'+format(dateadd('q', 0," _
                            & gReFirstFld & "),'q')) as [Quarter] from [" & tabname & "] WHERE " _
                            & "('Q'+format(dateadd('q', 0," & gReFirstFld & "),'q'))='Q3' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " _
                            & "Group by " & gReGroupBy & " ," & gReFirstFld & " "
                End If
            End If


            Ds = New DataSet
            Ds3 = New DataSet
            If Server_Connection.Svr_sCAAT_Active = False Then
                Dim OldCmd As OleDbCommand = Nothing
                Dim OldDa As OleDbDataAdapter = Nothing
                Dim oscon As OleDbConnection
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    oscon = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Else
                    If gREeCAATDemo = True Then
                        oscon = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            oscon = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            oscon = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                    End If
                End If

                oscon.Open()
                OldCmd = New OleDbCommand
                OldCmd.Connection = oscon
                OldCmd.CommandText = ExceptionSql1
                AddQuarterParameters(OldCmd, CelValue, celvalue1)
                Dim oldreader As OleDbDataReader = OldCmd.ExecuteReader
                OldDa = New OleDbDataAdapter(ExceptionSql1, oscon)
                AddQuarterParameters(OldDa.SelectCommand, CelValue, celvalue1)
                OldDa.Fill(Ds)
                OldDa.Fill(Ds3)
                OldCmd.Cancel()
                oscon.Close()
            End If
            DataGridView3.DataSource = Ds.Tables(0)
            dt3 = Ds.Tables(0)
            Cbo_LoadTab.Items.Add("Quarter-3")

        Catch ex As Exception

        End Try


        Try
            Dim ExceptionSql1 As String = Nothing
            Dim ExceptionSql2 As String = Nothing
            ExceptionSql1 = Nothing
            ExceptionSql2 = Nothing
            Dim ExceptionSqlParam As OleDbParameter() = Nothing
            ' Quarter-4 repeats the Quarter-1 steps using the row labelled "Q4", with Ds4 taking
            ' the second fill.
            CelValue = QuarterRow("Q4").Cells(0).Value
            Dim celvalue1 As Object = QuarterRow("Q4").Cells(1).Value
            If Server_Connection.Svr_sCAAT_Active = False Then
                If gReGroupBy = Nothing Then
                    ExceptionSql1 = "Select " & myselect & " from [" & tabname & "] WHERE " _
                          & "('Q'+format(dateadd('q', 0," & gReFirstFld & "),'q'))=?  and datepart('yyyy',dateadd('q',0," _
                          & gReFirstFld & ")) = ? " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                Else
                    ExceptionSql1 = "Select " & gReGroupBy & " ," & gReFirstFld _
                            & ",Count(" & gReSecFld & ") as [Count_" & gReSecFld.Replace("[", "").Replace("]", "") & "],Sum(" & gReSecFld _
                            & ") as [Sum_" & gReSecFld.Replace("[", "").Replace("]", "") & "],('Q'+format(dateadd('q', 0," _
                            & gReFirstFld & "),'q')) as [Quarter] from [" & tabname & "] WHERE " _
                            & "('Q'+format(dateadd('q', 0," & gReFirstFld & "),'q'))='Q4' " _
                            & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " _
                            & "Group by " & gReGroupBy & " ," & gReFirstFld & " "
                End If

            End If

            Ds = New DataSet
            Ds4 = New DataSet

            If Server_Connection.Svr_sCAAT_Active = False Then
                Dim OldCmd As OleDbCommand = Nothing
                Dim OldDa As OleDbDataAdapter = Nothing
                Dim oscon As OleDbConnection
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    oscon = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Else
                    If gREeCAATDemo = True Then
                        oscon = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            oscon = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            oscon = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                    End If
                End If

                oscon.Open()
                OldCmd = New OleDbCommand
                OldCmd.Connection = oscon
                OldCmd.CommandText = ExceptionSql1
                AddQuarterParameters(OldCmd, CelValue, celvalue1)
                Dim oldreader As OleDbDataReader = OldCmd.ExecuteReader
                OldDa = New OleDbDataAdapter(ExceptionSql1, oscon)
                AddQuarterParameters(OldDa.SelectCommand, CelValue, celvalue1)
                OldDa.Fill(Ds)
                OldDa.Fill(Ds4)
                OldCmd.Cancel()
                oscon.Close()
            End If
            DataGridView4.DataSource = Ds.Tables(0)
            dt4 = Ds.Tables(0)
            Cbo_LoadTab.Items.Add("Quarter-4")
        Catch ex As Exception

        End Try



        Try

            Dim ExceptionSql1 As String = Nothing
            Dim ExceptionSql2 As String = Nothing
            ExceptionSql1 = Nothing
            ExceptionSql2 = Nothing
            Dim ExceptionSqlParam As OleDbParameter() = Nothing
            If Server_Connection.Svr_sCAAT_Active = False Then
                If gReGroupBy = Nothing Then
                    ' All applies no quarter filter, so gReActualcond is appended as written,
                    ' WHERE included. Ungrouped, it lists every selected field. Grouped, it adds a
                    ' Quarter column so that rows from the four quarters can be told apart.
                    ExceptionSql1 = "Select " & myselect & " From [" & tabname & "] " & gReActualcond & " "
                Else
                    ExceptionSql1 = "Select " & gReGroupBy & " ," & gReFirstFld _
                          & ",Count(" & gReSecFld & ") as [Count_" & gReSecFld.Replace("[", "").Replace("]", "") & "],Sum(" & gReSecFld _
                          & ") as [Sum_" & gReSecFld.Replace("[", "").Replace("]", "") & "],('Q'+format(dateadd('q', 0," & gReFirstFld _
                          & "),'q')) as [Quarter] " _
                          & "From [" & tabname & "] " & gReActualcond & " " _
                          & "Group by " & gReGroupBy & " ," & gReFirstFld & " "
                End If
            End If
            Ds = New DataSet

            Ds5 = New DataSet
            If Server_Connection.Svr_sCAAT_Active = False Then
                Dim OldCmd As OleDbCommand = Nothing
                Dim OldDa As OleDbDataAdapter = Nothing
                Dim oscon As OleDbConnection
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    oscon = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Else
                    If gREeCAATDemo = True Then
                        oscon = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            oscon = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            oscon = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                    End If
                End If

                oscon.Open()
                OldCmd = New OleDbCommand
                OldCmd.Connection = oscon
                OldCmd.CommandText = ExceptionSql1
                ' No parameters are bound, because neither All query has ? markers.
                Dim oldreader As OleDbDataReader = OldCmd.ExecuteReader
                OldDa = New OleDbDataAdapter(ExceptionSql1, oscon)
                OldDa.Fill(Ds)
                OldDa.Fill(Ds5)
                OldCmd.Cancel()
                oscon.Close()
            End If
            Try

                ' This only works when the result has a column named Year, which happens only if a
                ' display or group-by field has that name. Otherwise the setter throws into this
                ' inner Catch, and the grid is still bound below.
                Ds.Tables(0).DefaultView.Sort = "Year Asc"
            Catch ex As Exception

            End Try
            DataGridView5.DataSource = Ds.Tables(0)
            dt5 = Ds.Tables(0)
            Cbo_LoadTab.Items.Add("All")
        Catch ex As Exception

        End Try

        Try
            ' Copy gives each Qty*_cDs its own detached table. All five Adds share one Try, so the
            ' first one that throws skips the rest. A failed quarter block contributes the empty
            ' table created at the top of Load.
            Qty1_cDs.Tables.Add(dt1.Copy())
            Qty2_cDs.Tables.Add(dt2.Copy)
            Qty3_cDs.Tables.Add(dt3.Copy)
            Qty4_cDs.Tables.Add(dt4.Copy)
            Qty5_cDs.Tables.Add(dt5.Copy)
        Catch ex As Exception

        End Try

        ' QuarterStatistics is text, so only "True" (in any case) builds the Statistics tab and
        ' its combo entry.
        If QuarterStatistics = "True" Then
            StatisticsTab()
            Cbo_LoadTab.Items.Add("Statistics")
        End If

        Try
            ' Removals run from the highest index down, so each RemoveAt still finds the page it
            ' was written for: removing page 6 first leaves pages 0 to 5 in place, whereas
            ' ascending order would shift every later page left by one. A QuarterStatistics value
            ' that is neither True nor False keeps page 6 without calling StatisticsTab.
            If QuarterStatistics = "False" Then
                TabControl1.TabPages.RemoveAt(6)
            End If
        Catch ex As Exception

        End Try
        Try
            ' Page 5 is removed on every load.
            TabControl1.TabPages.RemoveAt(5)
        Catch ex As Exception

        End Try
        Try
            ' An empty All grid drops page 4. Each block below does the same for one quarter grid
            ' and its page, working down to index 0.
            If DataGridView5.Rows.Count = 0 Then
                TabControl1.TabPages.RemoveAt(4)
            End If
        Catch ex As Exception

        End Try

        Try
            If DataGridView4.Rows.Count = 0 Then
                TabControl1.TabPages.RemoveAt(3)
            End If
        Catch ex As Exception

        End Try

        Try
            If DataGridView3.Rows.Count = 0 Then
                TabControl1.TabPages.RemoveAt(2)
            End If
        Catch ex As Exception

        End Try

        Try
            If DataGridView2.Rows.Count = 0 Then
                TabControl1.TabPages.RemoveAt(1)
            End If
        Catch ex As Exception

        End Try
        Try
            If DataGridView1.Rows.Count = 0 Then
                TabControl1.TabPages.RemoveAt(0)
            End If
        Catch ex As Exception

        End Try

        UpDateMyStatus()

        ' Selects the first combo entry, which is --None-- when the list was empty at load.
        Cbo_LoadTab.SelectedIndex = 0

        Dim column As Object
        Dim colType As String
        ' Tags each column by its value type. "S" covers String, Boolean, Byte and Char,
        ' left-aligned; "c" covers the other numeric types, right-aligned; "D" covers DateTime and
        ' TimeSpan, right-aligned. Any other type gets no tag and keeps its default alignment.
        ' Because column is declared as Object, .tag, .ValueType and .DefaultCellStyle are
        ' resolved at run time.
        For Each column In DataGridView1.Columns

            colType = column.ValueType.FullName
            If (colType = "S" Or colType = "System.String" Or colType = "System.Boolean" Or colType = "System.Byte" Or colType = "System.Char") Then
                column.tag = "S"
                column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ElseIf (colType = "N" Or colType = "c" Or colType = "System.Decimal" Or colType = "System.Double" Or colType = "System.Int16" Or colType = "System.Int32" Or colType = "System.Int64" Or colType = "System.SByte" Or colType = "System.Single" Or colType = "System.UInt16" Or colType = "System.UInt32" Or colType = "System.UInt64") Then
                column.tag = "c"
                column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                Dim columnname As String = Nothing
                ' The column's ToString text includes its name, which the Count test below checks.
                columnname = column.ToString

                If columnname.Contains("Count") = True Then


                Else


                End If

            ElseIf (colType = "D" Or colType = "System.DateTime" Or colType = "System.TimeSpan") Then
                column.tag = "D"
                column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End If
        Next


        Dim column2 As Object
        Dim colType2 As String
        ' Same type tagging for the Quarter-2 grid.
        For Each column2 In DataGridView2.Columns
            colType2 = column2.ValueType.FullName
            If (colType2 = "S" Or colType2 = "System.String" Or colType2 = "System.Boolean" Or colType2 = "System.Byte" Or colType2 = "System.Char") Then
                column2.tag = "S"
                column2.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ElseIf (colType2 = "N" Or colType2 = "c" Or colType2 = "System.Decimal" Or colType2 = "System.Double" Or colType2 = "System.Int16" Or colType2 = "System.Int32" Or colType2 = "System.Int64" Or colType2 = "System.SByte" Or colType2 = "System.Single" Or colType2 = "System.UInt16" Or colType2 = "System.UInt32" Or colType2 = "System.UInt64") Then
                column2.tag = "c"
                column2.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                Dim columnname As String = Nothing
                columnname = column2.ToString

                If columnname.Contains("Count") = True Then
                Else


                End If

            ElseIf (colType2 = "D" Or colType2 = "System.DateTime" Or colType2 = "System.TimeSpan") Then
                column2.tag = "D"
                column2.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End If

        Next

        Dim column3 As Object
        Dim colType3 As String
        ' Same type tagging for the Quarter-3 grid.
        For Each column3 In DataGridView3.Columns
            colType3 = column3.ValueType.FullName
            If (colType3 = "S" Or colType3 = "System.String" Or colType3 = "System.Boolean" Or colType3 = "System.Byte" Or colType3 = "System.Char") Then
                column3.tag = "S"
                column3.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ElseIf (colType3 = "N" Or colType3 = "c" Or colType3 = "System.Decimal" Or colType3 = "System.Double" Or colType3 = "System.Int16" Or colType3 = "System.Int32" Or colType3 = "System.Int64" Or colType3 = "System.SByte" Or colType3 = "System.Single" Or colType3 = "System.UInt16" Or colType3 = "System.UInt32" Or colType3 = "System.UInt64") Then
                column3.tag = "c"
                column3.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                Dim columnname As String = Nothing
                columnname = column3.ToString

                If columnname.Contains("Count") = True Then

                Else


                End If

            ElseIf (colType3 = "D" Or colType3 = "System.DateTime" Or colType3 = "System.TimeSpan") Then
                column3.tag = "D"
                column3.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End If

        Next

        Dim column4 As Object
        Dim colType4 As String
        ' Same type tagging for the Quarter-4 grid.
        For Each column4 In DataGridView4.Columns
            colType4 = column4.ValueType.FullName
            If (colType4 = "S" Or colType4 = "System.String" Or colType4 = "System.Boolean" Or colType4 = "System.Byte" Or colType4 = "System.Char") Then
                column4.tag = "S"
                column4.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ElseIf (colType4 = "N" Or colType4 = "c" Or colType4 = "System.Decimal" Or colType4 = "System.Double" Or colType4 = "System.Int16" Or colType4 = "System.Int32" Or colType4 = "System.Int64" Or colType4 = "System.SByte" Or colType4 = "System.Single" Or colType4 = "System.UInt16" Or colType4 = "System.UInt32" Or colType4 = "System.UInt64") Then
                column4.tag = "c"
                column4.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                Dim columnname As String = Nothing
                columnname = column4.ToString

                If columnname.Contains("Count") = True Then


                Else


                End If

            ElseIf (colType4 = "D" Or colType4 = "System.DateTime" Or colType4 = "System.TimeSpan") Then
                column4.tag = "D"
                column4.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End If

        Next

        Dim column5 As Object
        Dim colType5 As String
        ' Same type tagging for the All grid.
        For Each column5 In DataGridView5.Columns
            colType5 = column5.ValueType.FullName
            If (colType5 = "S" Or colType5 = "System.String" Or colType5 = "System.Boolean" Or colType5 = "System.Byte" Or colType5 = "System.Char") Then
                column5.tag = "S"
                column5.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ElseIf (colType5 = "N" Or colType5 = "c" Or colType5 = "System.Decimal" Or colType5 = "System.Double" Or colType5 = "System.Int16" Or colType5 = "System.Int32" Or colType5 = "System.Int64" Or colType5 = "System.SByte" Or colType5 = "System.Single" Or colType5 = "System.UInt16" Or colType5 = "System.UInt32" Or colType5 = "System.UInt64") Then
                column5.tag = "c"
                column5.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                Dim columnname As String = Nothing
                columnname = column5.ToString

                If columnname.Contains("Count") = True Then


                Else


                End If

            ElseIf (colType5 = "D" Or colType5 = "System.DateTime" Or colType5 = "System.TimeSpan") Then
                column5.tag = "D"
                column5.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End If

        Next


        Try
            ' Runs after the tagging loops, so the first two columns of every grid end up
            ' right-aligned whatever their type. All ten assignments share one Try, so a grid with
            ' fewer than two columns, such as one never bound, stops every later assignment.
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


        EndProgressBar()

        ' Is Nothing tests only for a null reference. Nothing and "Details" give the default
        ' cursor; any other value, including an empty string, gives the arrow cursor.
        If DisplayType Is Nothing Then

            DataGridView1.Cursor = Cursors.Default
            DataGridView2.Cursor = Cursors.Default
            DataGridView3.Cursor = Cursors.Default
            DataGridView4.Cursor = Cursors.Default
            DataGridView5.Cursor = Cursors.Default

        Else

            If DisplayType = "Details" Then

                DataGridView1.Cursor = Cursors.Default
                DataGridView2.Cursor = Cursors.Default
                DataGridView3.Cursor = Cursors.Default
                DataGridView4.Cursor = Cursors.Default
                DataGridView5.Cursor = Cursors.Default

            Else

                DataGridView1.Cursor = Cursors.Arrow
                DataGridView2.Cursor = Cursors.Arrow
                DataGridView3.Cursor = Cursors.Arrow
                DataGridView4.Cursor = Cursors.Arrow
                DataGridView5.Cursor = Cursors.Arrow
            End If

        End If

        ' Raises the form above other windows once loading and formatting are complete.
        BringToFront()

    End Sub

    Private Sub AddQuarterParameters(cmd As OleDbCommand, quarter As Object, year As Object)
        If gReGroupBy = Nothing Then
            cmd.Parameters.Add("@Quarter", OleDbType.VarWChar).Value = Convert.ToString(quarter)
            cmd.Parameters.Add("@Year", OleDbType.VarWChar).Value = Convert.ToString(year)
        End If
    End Sub

End Class
