' Builds and shows count-and-sum breakdowns of a table's primary numeric field over a set of value
' ranges when the form loads. Range bounds come from the shared Perc_Ary_StartVal and
' Perc_Ary_EndVal lists, and field, table and filter names come from shared variables. In
' Summary_FreeInterval mode one UNION ALL query fills DataGridView1 with an Upperbound, a
' Lowerbound and an OutOfRange row, then one row per range. In Details mode each range gets its
' own query, DataSet and grid, up to nine, and Summary mode hands the loading to AllSummary.
' Queries run through OLE DB against an Excel workbook or an Access database chosen from GFName
' and gREeCAATDemo. Tab pages of empty grids are then removed from the highest index down, columns
' are aligned and formatted by value type, and Option Compare Text makes every string = test here
' case-insensitive.
Option Compare Text
Imports System.Data.OleDb
Imports System.Text.RegularExpressions
Partial Public Class Frm_Pattern_Result
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs on the form's Load event, so every grid is filled before the form is first shown.
    ''' gCFClusterOptions picks the path: "Summary_FreeInterval" takes the first block and any other
    ''' value takes the second. In the second block only "Details" and "Summary" load data before
    ''' the shared tab cleanup and column styling.
    ''' </summary>
    Public Sub Frm_Pattern_Result_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Btn_Sampling is shown only while Sampling_Status is True and hidden on every other load.
        If Sampling_Status = True Then
            Me.Btn_Sampling.Visible = True
       Else
            Me.Btn_Sampling.Visible = False
        End If

        ' Removes the page at index 10 when the control has at least eleven pages; with fewer,
        ' RemoveAt throws and the empty Catch ignores it. Any page that followed it moves down to
        ' index 10, which is the page the second branch later captures as StatsPage.
        Try
            TabControl1.TabPages.RemoveAt(10)
        Catch ex As Exception
        End Try
        ' In Details mode the last remaining page is also dropped, whatever its index; with no
        ' pages left the index is -1, RemoveAt throws and the failure is ignored.
        If gCFClusterOptions = "Details" Then
            Try
                TabControl1.TabPages.RemoveAt(TabControl1.TabPages.Count - 1)
            Catch ex As Exception
            End Try
        End If

        ' Free-interval summary: one combined query whose result is bound only to DataGridView1.
        If gCFClusterOptions = "Summary_FreeInterval" Then

            Dim AllCon As String = Nothing
            Dim Ds5 As New DataSet
            Dim dt5 As New DataTable
            Dim t As Integer
            Dim ex1 As Exception
            Try
                ' Builds a bracketed, comma-separated field list, e.g. Amt and Qty give
                ' "[Amt],[Qty]"; the & operator treats the starting Nothing as empty. When
                ' gRESelFld_ToDis is empty the loop never runs, TrimEnd is called on Nothing, and
                ' the swallowed exception leaves AllCon as Nothing.
                For t = 0 To gRESelFld_ToDis.Count - 1
                    AllCon = AllCon & "[" + gRESelFld_ToDis.Item(t).ToString() + "],"
                Next
                AllCon = AllCon.TrimEnd(","c)
            Catch ex1
            End Try
            ' new code added on 05-06-2020 for Restating Ranges
            P_Re1 = 0
            ' These resets, with the P_Re1 line above, start all eighteen bounds at 0, so a slot
            ' with no matching range holds 0 and not a value left from an earlier load.
            P_Re2 = 0
            P_Re3 = 0
            P_Re4 = 0
            P_Re5 = 0
            P_Re6 = 0
            P_Re7 = 0
            P_Re8 = 0
            P_Re9 = 0
            P_Re10 = 0
            P_Re11 = 0
            P_Re12 = 0
            P_Re13 = 0
            P_Re14 = 0
            P_Re15 = 0
            P_Re16 = 0
            P_Re17 = 0
            P_Re18 = 0

            Try
                ' Each pair copies one range: P_Re(2k+1) takes Perc_Ary_StartVal(k) and P_Re(2k+2)
                ' takes Perc_Ary_EndVal(k), for k = 0 to 8, so at most nine ranges reach the
                ' OutOfRange query. An index past the end of either list throws, the empty Catch
                ' swallows it and that bound stays 0. With three ranges, for example, P_Re7 to
                ' P_Re18 all stay 0.
                P_Re1 = Perc_Ary_StartVal(0)
            Catch ex As Exception
            End Try

            Try
                P_Re2 = Perc_Ary_EndVal(0)
            Catch ex As Exception
            End Try

            Try
                P_Re3 = Perc_Ary_StartVal(1)
            Catch ex As Exception
            End Try

            Try
                P_Re4 = Perc_Ary_EndVal(1)
            Catch ex As Exception
            End Try

            Try
                P_Re5 = Perc_Ary_StartVal(2)
            Catch ex As Exception
            End Try

            Try
                P_Re6 = Perc_Ary_EndVal(2)
            Catch ex As Exception
            End Try

            Try
                P_Re7 = Perc_Ary_StartVal(3)
            Catch ex As Exception
            End Try

            Try
                P_Re8 = Perc_Ary_EndVal(3)
            Catch ex As Exception
            End Try

            Try
                P_Re9 = Perc_Ary_StartVal(4)
            Catch ex As Exception
            End Try

            Try
                P_Re10 = Perc_Ary_EndVal(4)
            Catch ex As Exception
            End Try

            Try
                P_Re11 = Perc_Ary_StartVal(5)
            Catch ex As Exception
            End Try

            Try
                P_Re12 = Perc_Ary_EndVal(5)
            Catch ex As Exception
            End Try

            Try
                P_Re13 = Perc_Ary_StartVal(6)
            Catch ex As Exception
            End Try

            Try
                P_Re14 = Perc_Ary_EndVal(6)
            Catch ex As Exception
            End Try

            Try
                P_Re15 = Perc_Ary_StartVal(7)
            Catch ex As Exception
            End Try

            Try
                P_Re16 = Perc_Ary_EndVal(7)
            Catch ex As Exception
            End Try

            Try
                P_Re17 = Perc_Ary_StartVal(8)
            Catch ex As Exception
            End Try

            Try
                P_Re18 = Perc_Ary_EndVal(8)
            Catch ex As Exception
            End Try


            Dim Sql1 As String = Nothing
            Dim oParams As OleDbParameter() = Nothing
            Dim Sql2 As String = Nothing
            Dim Sql4 As String = Nothing
            Dim Sql6 As String = Nothing
            Dim Sql7 As String = Nothing
            Dim Sql8 As String = Nothing

            ' Ary_Min and Ary_Min1 become the smallest values in Perc_Ary_MinVal and
            ' Perc_Ary_MinVal1 and serve as the thresholds for the Upperbound and Lowerbound rows;
            ' e.g. {40, 15, 70} gives 15. An empty list leaves min at Integer.MaxValue, and that
            ' becomes the threshold.
            Ary_Min = 0
            Ary_Min1 = 0
            Dim max As Integer = Integer.MinValue
            Dim min As Integer = Integer.MaxValue
            For Each x As Integer In Perc_Ary_MinVal
                max = Math.Max(max, x)
                min = Math.Min(min, x)
            Next
            Ary_Min = min

            Dim max1 As Integer = Integer.MinValue
            Dim min1 As Integer = Integer.MaxValue
            For Each x As Integer In Perc_Ary_MinVal1
                max1 = Math.Max(max1, x)
                min1 = Math.Min(min1, x)
            Next
            Ary_Min1 = min1

            ' SQL text is built only when Svr_sCAAT_Active is False; otherwise Sql6, Sql7 and Sql2
            ' stay Nothing and the query block below is skipped.
            If Svr_sCAAT_Active = False Then
                ' Replace swaps the first "WHERE" in the user condition for " and ", matching
                ' case-insensitively, so the filter joins this query's own WHERE clause. Count of
                ' a field counts only non-NULL values. The bounds are strict, so records equal to
                ' Ary_Min or Ary_Min1 fall in neither Upperbound nor Lowerbound.
                Sql6 = "select 'Upperbound' as C_Identifier, Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld from [" & tabname & "] Where (" & gReFirstFld & " > " & Ary_Min & ") and (" & gReSecFld & " > " & Ary_Min1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Union All "
                ' Same shape as the Upperbound query, but a record counts only when both fields
                ' are strictly below their thresholds. A record above on one field and below on
                ' the other lands in neither row.
                Sql7 = "Select 'Lowerbound' as C_Identifier, Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld from [" & tabname & "] Where (" & gReFirstFld & " < " & Ary_Min & ") and (" & gReSecFld & " < " & Ary_Min1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Union All "
                ' BETWEEN is inclusive at both ends, so a record is OutOfRange only when its
                ' primary field lies outside every pair from [P_Re1, P_Re2] to [P_Re17, P_Re18].
                ' Unfilled pairs read 0 AND 0, so with fewer than nine ranges a primary value of
                ' exactly 0 is also kept out of this row.
                Sql2 = "Select 'OutOfRange' as C_Identifier, Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld from [" & tabname & "] WHERE (" & gReFirstFld & " not between " & P_Re1 & " AND " & P_Re2 & ") and (" & gReFirstFld & " not between " & P_Re3 & " AND " & P_Re4 & ") And (" & gReFirstFld & " not between " & P_Re5 & " AND " & P_Re6 & ") and (" & gReFirstFld & " not between " & P_Re7 & " AND " & P_Re8 & ") And (" & gReFirstFld & " not between " & P_Re9 & " AND " & P_Re10 & ") and (" & gReFirstFld & " not between " & P_Re11 & " AND " & P_Re12 & ") And (" & gReFirstFld & " not between " & P_Re13 & " AND " & P_Re14 & ") and (" & gReFirstFld & " not between " & P_Re15 & " AND " & P_Re16 & ") And (" & gReFirstFld & " not between " & P_Re17 & " AND " & P_Re18 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Union All "
            End If


            ' One UNION ALL branch per range, with no limit of nine here. The label carries the
            ' bounds, e.g. start 100 and end 500 give the row "C 100 - 500". Overlapping ranges
            ' can count the same record in two rows, since each test is inclusive. Perc_Ary_EndVal
            ' needs at least as many items as Perc_Ary_StartVal, because these reads have no Try.
            For t = 0 To Perc_Ary_StartVal.Count - 1

                ' P_Re1 and P_Re2 are reused here as the current range's bounds; Sql2 was already
                ' built from the earlier values, so overwriting them no longer affects it.
                P_Re1 = 0
                P_Re2 = 0

                P_Re1 = Perc_Ary_StartVal.Item(t)
                P_Re2 = Perc_Ary_EndVal.Item(t)
                If Svr_sCAAT_Active = False Then
                    Sql8 = "Select 'C " & P_Re1 & " - " & P_Re2 & "' as C_Identifier, Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re1 & " AND " & P_Re2 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Union All "
                End If
                ' Concatenation treats Nothing as empty, so Sql4 becomes a string after the first
                ' pass even when Sql8 was never built. With no ranges the loop does not run, Sql4
                ' stays Nothing and the first TrimEnd below throws, with no handler in this
                ' method.
                Sql4 = Sql4 & Sql8
            Next
            ' Strips the final "  Union All " one character at a time, and TrimEnd removes every
            ' trailing copy of its character. The steps give "...Union All", then "...Union A"
            ' (both l's go at once, so the second "l" call changes nothing), "...Union ",
            ' "...Union", "...Unio", "...Uni", "...Un", "...U", "... ". The last step leaves the
            ' text ending at the final condition or closing parenthesis.
            Sql4 = Sql4.TrimEnd(" "c)
            Sql4 = Sql4.TrimEnd("l"c)
            Sql4 = Sql4.TrimEnd("l"c)
            Sql4 = Sql4.TrimEnd("A"c)
            Sql4 = Sql4.TrimEnd(" "c)
            Sql4 = Sql4.TrimEnd("n"c)
            Sql4 = Sql4.TrimEnd("o"c)
            Sql4 = Sql4.TrimEnd("i"c)
            Sql4 = Sql4.TrimEnd("n"c)
            Sql4 = Sql4.TrimEnd("U"c)
            Sql4 = Sql4.TrimEnd(" "c)
            ' Row order follows the concatenation: Upperbound, Lowerbound, OutOfRange, then the
            ' range rows. The first three pieces keep their trailing Union All, so the statement
            ' is complete only when Sql4 holds at least one branch.
            Dim Sql3 As String = Sql6 & Sql7 & Sql2 & Sql4

            ' A fresh DataSet on every load, so Tables(0) holds only this query's result.
            Ds = New DataSet
            If Svr_sCAAT_Active = False Then
                Dim oCommand5 As OleDbCommand = Nothing
                Dim oDa15 As OleDbDataAdapter = Nothing
                Dim oConnection60 As OleDbConnection
                ' The four GFName values tested here always read the Excel workbook at path s, in
                ' Excel 12.0 format with HDR=YES, so the first sheet row supplies column names.
                ' Otherwise the fixed Access database file is used when gREeCAATDemo is True or
                ' GFName is one of the seven in the inner test. Every remaining case reads the
                ' workbook at s.
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    oConnection60 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Else
                    If gREeCAATDemo Then
                        oConnection60 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            oConnection60 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            oConnection60 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                    End If
                End If
                ' Open sits outside the Try, so a failure to open propagates without reaching the
                ' Finally; once the connection is open, the Finally closes it even when the query
                ' fails.
                oConnection60.Open()
                Try
                    Dim oCmd5 As New OleDbCommand()
                    oCmd5.Connection = oConnection60
                    oCmd5.CommandText = Sql3
                    Dim dataReader5 As OleDbDataReader
                    ' ExecuteReader runs the statement once and the reader is closed unread; the
                    ' adapter then runs the same SQL again to fill Ds. The connection is already
                    ' open, so Fill leaves it open and the Finally closes it.
                    dataReader5 = oCmd5.ExecuteReader()
                    dataReader5.Close()
                    oDa15 = New OleDbDataAdapter(Sql3, oConnection60)
                    oDa15.Fill(Ds)
                    ' DataGridView1 shows the first table, which is the whole UNION result.
                    DataGridView1.DataSource = Ds.Tables(0)
                    oCmd5.Cancel()
                Finally
                    oConnection60.Close()
                End Try
            End If

            ' Empty grids lose their pages. The checks go from index 9 down to 0, so removing a
            ' page never shifts the index of a page still to be checked. The code pairs
            ' DataGridViewN with page index N-1, and an index that no longer exists throws and is
            ' ignored. In this mode only DataGridView1 was bound during this load.
            Try
                If DataGridView10.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(9)
                End If
            Catch ex6 As Exception
            End Try
            Try
                If DataGridView9.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(8)
                End If
            Catch ex6 As Exception
            End Try
            Try
                If DataGridView8.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(7)
                End If
            Catch ex6 As Exception
            End Try
            Try
                If DataGridView7.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(6)
                End If
            Catch ex6 As Exception
            End Try
            Try
                If DataGridView6.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(5)
                End If
            Catch ex6 As Exception
            End Try
            Try
                If DataGridView5.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(4)
                End If
            Catch ex6 As Exception
            End Try
            Try
                If DataGridView4.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(3)
                End If
            Catch ex6 As Exception
            End Try
            Try
                If DataGridView3.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(2)
                End If
            Catch ex6 As Exception
            End Try
            Try
                If DataGridView2.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(1)
                End If
            Catch ex6 As Exception
            End Try
            Try
                If DataGridView1.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(0)
                End If
            Catch ex6 As Exception
            End Try

            ' Classifies each column by its value type name and stores the class in Tag: "S" (left
            ' aligned) for text-like types, "c" (right aligned) for numeric types and "D" (right
            ' aligned) for date and time types; other types keep their defaults. For Each casts
            ' every column to DataGridViewTextBoxColumn, so a column of another kind throws
            ' InvalidCastException.
            For Each Datagridviewcolumn As DataGridViewTextBoxColumn In DataGridView1.Columns
                Dim ddl1 As String = Datagridviewcolumn.ValueType.FullName
                If ddl1 = "S" Or ddl1 = "System.String" Or ddl1 = "System.Boolean" Or ddl1 = "System.Byte" Or ddl1 = "System.Char" Then
                    Datagridviewcolumn.tag = "S"
                    Datagridviewcolumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                ElseIf ddl1 = "N" Or ddl1 = "c" Or ddl1 = "System.Decimal" Or ddl1 = "System.Double" Or ddl1 = "System.Int16" Or ddl1 = "System.Int32" Or ddl1 = "System.Int64" Or ddl1 = "System.SByte" Or ddl1 = "System.Single" Or ddl1 = "System.UInt16" Or ddl1 = "System.UInt32" Or ddl1 = "System.UInt64" Then
                    Datagridviewcolumn.tag = "c"
                    Datagridviewcolumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim strt As String = Nothing
                    strt = Datagridviewcolumn.ToString()
                    ' The column's ToString text includes its Name, and Contains is an ordinal,
                    ' case-sensitive test that Option Compare Text does not affect. Count_PS
                    ' therefore keeps plain display, while Sum_Pri_Fld and Sum_Sec_Fld get N2,
                    ' e.g. 1234.5 shows as 1,234.50 under a culture with comma grouping.
                    If strt.Contains("Count") Then
                    Else
                        Datagridviewcolumn.DefaultCellStyle.Format = "N2"
                    End If

                ElseIf ddl1 = "D" Or ddl1 = "System.DateTime" Or ddl1 = "System.TimeSpan" Then
                    Datagridviewcolumn.tag = "D"
                    Datagridviewcolumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End If
            Next

            GlobalVariable1.EndProgressBar()

            ' Any DisplayType other than Nothing gives the Hand cursor; this branch has no
            ' "Details" case, unlike the other branch.
            If DisplayType Is Nothing Then
                DataGridView1.Cursor = Cursors.Default
            Else
                DataGridView1.Cursor = Cursors.Hand
            End If
            Me.BringToFront()

        Else

            ' Builds the same bracketed field list as AllCon above, e.g. "[Amt],[Qty]", held in
            ' Sql4 here; any failure is swallowed.
            Dim Sql4 As String = Nothing
            Dim Ds5 As New DataSet
            Dim dt5 As New DataTable
            Dim t As Integer
            Dim ex1 As Exception
            Try
                For t = 0 To gRESelFld_ToDis.Count - 1
                    Sql4 = Sql4 & "[" + gRESelFld_ToDis.Item(t).ToString() + "],"
                Next
                Sql4 = Sql4.TrimEnd(","c)
            Catch ex1
            End Try
            ' Details mode runs one query per range into its own DataSet; the loop covers every
            ' range, but only the first nine reach a grid.
            If gCFClusterOptions = "Details" Then
                For t = 0 To Perc_Ary_StartVal.Count - 1

                    P_Re1 = 0
                    P_Re2 = 0

                    ' A missing start or end value throws here and is swallowed, so that bound
                    ' keeps 0 from the reset above. A missing end, for example, makes the query
                    ' ask for values >= start and <= 0.
                    Try
                        P_Re1 = Perc_Ary_StartVal.Item(t)
                    Catch ex As Exception
                    End Try

                    Try
                        P_Re2 = Perc_Ary_EndVal.Item(t)
                    Catch ex As Exception
                    End Try
                    Try
                        ' Single quotes are removed from the stored tabname itself; repeating the
                        ' removal on later passes changes nothing.
                        tabname = tabname.Replace("'", "")
                    Catch ex As Exception
                    End Try

                    Dim Sql6 As String = Nothing
                    Dim Sql5 As String = Nothing
                    Dim dr4 As OleDbParameter()
                    dr4 = Nothing
                    If Svr_sCAAT_Active = False Then

                        ' gReGroupBy = Nothing is True for both Nothing and an empty string, since
                        ' VB compares Nothing with a String as "". Without grouping the query
                        ' returns one row labelled "C n.1", where n = t + 1, so the third range
                        ' gives "C 3.1". With grouping it adds gReMinVal as a column and returns
                        ' one row per distinct value of it, all with the same label.
                        If gReGroupBy = Nothing Then

                            ' Both bounds are inclusive, so a value equal to P_Re1 or P_Re2 is
                            ' counted; unlike the free-interval rows, no secondary-field sum is
                            ' returned.
                            Sql6 = "Select 'C " & t + 1 & ".1' As C_Identifier, Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                            ' Sql5 is declared with = Nothing inside the loop, so it holds only
                            ' this range's query.
                            Sql5 = Sql5 & Sql6

                        Else

                            Sql6 = "Select 'C " & t + 1 & ".1' As C_Identifier," & gReMinVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Group By " & gReMinVal & ""
                            Sql5 = Sql5 & Sql6

                        End If

                    End If

                    ' A new DataSet per range, so each grid gets its own table rather than rows
                    ' from the previous range.
                    Ds = New DataSet

                    ' Connection choice, open-before-Try and the run-then-Fill sequence match the
                    ' free-interval block above.
                    If Svr_sCAAT_Active = False Then
                        Dim oCommand5 As OleDbCommand = Nothing
                        Dim oDa15 As OleDbDataAdapter = Nothing
                        Dim oConnection60 As OleDbConnection
                        If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                            oConnection60 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        Else
                            If gREeCAATDemo Then
                                oConnection60 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                            Else
                                If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                                    oConnection60 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                                Else
                                    oConnection60 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                End If
                            End If
                        End If
                        oConnection60.Open()
                        Try
                            Dim oCmd5 As New OleDbCommand()
                            oCmd5.Connection = oConnection60
                            oCmd5.CommandText = Sql5
                            Dim dataReader5 As OleDbDataReader
                            dataReader5 = oCmd5.ExecuteReader()
                            dataReader5.Close()
                            oDa15 = New OleDbDataAdapter(Sql5, oConnection60)
                            oDa15.Fill(Ds)

                            oCmd5.Cancel()
                        Finally
                            oConnection60.Close()
                        End Try
                    End If

                    ' The sort is set on GlobalVariable1.Ds.Tables(0).DefaultView. Only the
                    ' Ascending/Descending and Count/"Sum - Primary" pairings set a sort; any
                    ' other combination leaves the existing one. Any error, such as a missing
                    ' table, is ignored.
                    Try
                        If Pattern_Result = "Ascending" Then
                            If Pattern_Result_Sort = "Count" Then
                                GlobalVariable1.Ds.Tables(0).DefaultView.Sort = "Count_PS Asc"
                            ElseIf Pattern_Result_Sort = "Sum - Primary" Then
                                GlobalVariable1.Ds.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Asc"
                            End If


                        ElseIf Pattern_Result = "Descending" Then
                            If Pattern_Result_Sort = "Count" Then
                                GlobalVariable1.Ds.Tables(0).DefaultView.Sort = "Count_PS Desc"
                            ElseIf Pattern_Result_Sort = "Sum - Primary" Then
                                GlobalVariable1.Ds.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Desc"
                            End If
                        End If
                    Catch ex As Exception

                    End Try

                    ' The loop index picks the target: t = 0 fills DataGridView1 and DT1, up to t
                    ' = 8 for DataGridView9 and DT9. From the tenth range on nothing is bound, and
                    ' DataGridView10 is never filled here, so its page is removed below unless it
                    ' already holds rows.
                    If t = 0 Then
                        DataGridView1.DataSource = Ds.Tables(0)
                        DT1 = Ds.Tables(0)
                    ElseIf t = 1 Then
                        DataGridView2.DataSource = Ds.Tables(0)
                        DT2 = Ds.Tables(0)
                    ElseIf t = 2 Then
                        DataGridView3.DataSource = Ds.Tables(0)
                        DT3 = Ds.Tables(0)
                    ElseIf t = 3 Then
                        DataGridView4.DataSource = Ds.Tables(0)
                        DT4 = Ds.Tables(0)
                    ElseIf t = 4 Then
                        DataGridView5.DataSource = Ds.Tables(0)
                        DT5 = Ds.Tables(0)
                    ElseIf t = 5 Then
                        DataGridView6.DataSource = Ds.Tables(0)
                        DT6 = Ds.Tables(0)
                    ElseIf t = 6 Then
                        DataGridView7.DataSource = Ds.Tables(0)
                        DT7 = Ds.Tables(0)
                    ElseIf t = 7 Then
                        DataGridView8.DataSource = Ds.Tables(0)
                        DT8 = Ds.Tables(0)
                    ElseIf t = 8 Then
                        DataGridView9.DataSource = Ds.Tables(0)
                        DT9 = Ds.Tables(0)
                    ElseIf t = 9 Then
                    End If

                Next
            ElseIf gCFClusterOptions = "Summary" Then
                ' Summary mode loads its data through AllSummary; any other option value loads
                ' nothing but still runs the cleanup below.
                Call AllSummary()
            End If

            ' Captures the page now at index 10 before empty pages are removed, so it can be
            ' removed by reference later, after the indexes have shifted. With ten or fewer pages
            ' StatsPage stays Nothing.
            Dim StatsPage As TabPage = Nothing
            If TabControl1.TabPages.Count > 10 Then
                StatsPage = TabControl1.TabPages(10)
            End If
            ' Same top-down removal of empty-grid pages as in the free-interval branch, with the
            ' same DataGridViewN to index N-1 pairing.
            Try
                If DataGridView10.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(9)
                End If
            Catch ex6 As Exception
            End Try
            Try
                If DataGridView9.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(8)
                End If
            Catch ex6 As Exception
            End Try
            Try
                If DataGridView8.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(7)
                End If
            Catch ex6 As Exception
            End Try
            Try
                If DataGridView7.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(6)
                End If
            Catch ex6 As Exception
            End Try
            Try
                If DataGridView6.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(5)
                End If
            Catch ex6 As Exception
            End Try
            Try
                If DataGridView5.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(4)
                End If
            Catch ex6 As Exception
            End Try
            Try
                If DataGridView4.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(3)
                End If
            Catch ex6 As Exception
            End Try
            Try
                If DataGridView3.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(2)
                End If
            Catch ex6 As Exception
            End Try
            Try
                If DataGridView2.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(1)
                End If
            Catch ex6 As Exception
            End Try
            Try
                If DataGridView1.Rows.Count = 0 Then
                    TabControl1.TabPages.RemoveAt(0)
                End If
            Catch ex6 As Exception
            End Try
            UpDateMyStatus()

            ' Column styling is repeated for each of the ten grids with the same type rules and
            ' the same Count exception; a grid with no columns is left unchanged.
            For Each Datagridviewcolumn As DataGridViewTextBoxColumn In DataGridView1.Columns
                Dim ddl1 As String = Datagridviewcolumn.ValueType.FullName
                If ddl1 = "S" Or ddl1 = "System.String" Or ddl1 = "System.Boolean" Or ddl1 = "System.Byte" Or ddl1 = "System.Char" Then
                    Datagridviewcolumn.tag = "S"
                    Datagridviewcolumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                ElseIf ddl1 = "N" Or ddl1 = "c" Or ddl1 = "System.Decimal" Or ddl1 = "System.Double" Or ddl1 = "System.Int16" Or ddl1 = "System.Int32" Or ddl1 = "System.Int64" Or ddl1 = "System.SByte" Or ddl1 = "System.Single" Or ddl1 = "System.UInt16" Or ddl1 = "System.UInt32" Or ddl1 = "System.UInt64" Then
                    Datagridviewcolumn.tag = "c"
                    Datagridviewcolumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim strt As String = Nothing
                    strt = Datagridviewcolumn.ToString()
                    If strt.Contains("Count") Then
                    Else
                        Datagridviewcolumn.DefaultCellStyle.Format = "N2"
                    End If
                ElseIf ddl1 = "D" Or ddl1 = "System.DateTime" Or ddl1 = "System.TimeSpan" Then
                    Datagridviewcolumn.tag = "D"
                    Datagridviewcolumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End If
            Next


            For Each Datagridviewcolumn As DataGridViewTextBoxColumn In DataGridView2.Columns
                Dim ddl1 As String = Datagridviewcolumn.ValueType.FullName
                If ddl1 = "S" Or ddl1 = "System.String" Or ddl1 = "System.Boolean" Or ddl1 = "System.Byte" Or ddl1 = "System.Char" Then
                    Datagridviewcolumn.tag = "S"
                    Datagridviewcolumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                ElseIf ddl1 = "N" Or ddl1 = "c" Or ddl1 = "System.Decimal" Or ddl1 = "System.Double" Or ddl1 = "System.Int16" Or ddl1 = "System.Int32" Or ddl1 = "System.Int64" Or ddl1 = "System.SByte" Or ddl1 = "System.Single" Or ddl1 = "System.UInt16" Or ddl1 = "System.UInt32" Or ddl1 = "System.UInt64" Then
                    Datagridviewcolumn.tag = "c"
                    Datagridviewcolumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim strt As String = Nothing
                    strt = Datagridviewcolumn.ToString()
                    If strt.Contains("Count") Then
                    Else
                        Datagridviewcolumn.DefaultCellStyle.Format = "N2"
                    End If

                ElseIf ddl1 = "D" Or ddl1 = "System.DateTime" Or ddl1 = "System.TimeSpan" Then
                    Datagridviewcolumn.tag = "D"
                    Datagridviewcolumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End If
            Next
            For Each Datagridviewcolumn As DataGridViewTextBoxColumn In DataGridView3.Columns
                Dim ddl1 As String = Datagridviewcolumn.ValueType.FullName
                If ddl1 = "S" Or ddl1 = "System.String" Or ddl1 = "System.Boolean" Or ddl1 = "System.Byte" Or ddl1 = "System.Char" Then
                    Datagridviewcolumn.tag = "S"
                    Datagridviewcolumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                ElseIf ddl1 = "N" Or ddl1 = "c" Or ddl1 = "System.Decimal" Or ddl1 = "System.Double" Or ddl1 = "System.Int16" Or ddl1 = "System.Int32" Or ddl1 = "System.Int64" Or ddl1 = "System.SByte" Or ddl1 = "System.Single" Or ddl1 = "System.UInt16" Or ddl1 = "System.UInt32" Or ddl1 = "System.UInt64" Then
                    Datagridviewcolumn.tag = "c"
                    Datagridviewcolumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim strt As String = Nothing
                    strt = Datagridviewcolumn.ToString()
                    If strt.Contains("Count") Then
                    Else
                        Datagridviewcolumn.DefaultCellStyle.Format = "N2"
                    End If

                ElseIf ddl1 = "D" Or ddl1 = "System.DateTime" Or ddl1 = "System.TimeSpan" Then
                    Datagridviewcolumn.tag = "D"
                    Datagridviewcolumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End If
            Next
            For Each Datagridviewcolumn As DataGridViewTextBoxColumn In DataGridView4.Columns
                Dim ddl1 As String = Datagridviewcolumn.ValueType.FullName
                If ddl1 = "S" Or ddl1 = "System.String" Or ddl1 = "System.Boolean" Or ddl1 = "System.Byte" Or ddl1 = "System.Char" Then
                    Datagridviewcolumn.tag = "S"
                    Datagridviewcolumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                ElseIf ddl1 = "N" Or ddl1 = "c" Or ddl1 = "System.Decimal" Or ddl1 = "System.Double" Or ddl1 = "System.Int16" Or ddl1 = "System.Int32" Or ddl1 = "System.Int64" Or ddl1 = "System.SByte" Or ddl1 = "System.Single" Or ddl1 = "System.UInt16" Or ddl1 = "System.UInt32" Or ddl1 = "System.UInt64" Then
                    Datagridviewcolumn.tag = "c"
                    Datagridviewcolumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim strt As String = Nothing
                    strt = Datagridviewcolumn.ToString()
                    If strt.Contains("Count") Then
                    Else
                        Datagridviewcolumn.DefaultCellStyle.Format = "N2"
                    End If

                ElseIf ddl1 = "D" Or ddl1 = "System.DateTime" Or ddl1 = "System.TimeSpan" Then
                    Datagridviewcolumn.tag = "D"
                    Datagridviewcolumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End If
            Next
            For Each Datagridviewcolumn As DataGridViewTextBoxColumn In DataGridView5.Columns
                Dim ddl1 As String = Datagridviewcolumn.ValueType.FullName
                If ddl1 = "S" Or ddl1 = "System.String" Or ddl1 = "System.Boolean" Or ddl1 = "System.Byte" Or ddl1 = "System.Char" Then
                    Datagridviewcolumn.tag = "S"
                    Datagridviewcolumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                ElseIf ddl1 = "N" Or ddl1 = "c" Or ddl1 = "System.Decimal" Or ddl1 = "System.Double" Or ddl1 = "System.Int16" Or ddl1 = "System.Int32" Or ddl1 = "System.Int64" Or ddl1 = "System.SByte" Or ddl1 = "System.Single" Or ddl1 = "System.UInt16" Or ddl1 = "System.UInt32" Or ddl1 = "System.UInt64" Then
                    Datagridviewcolumn.tag = "c"
                    Datagridviewcolumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim strt As String = Nothing
                    strt = Datagridviewcolumn.ToString()
                    If strt.Contains("Count") Then
                    Else
                        Datagridviewcolumn.DefaultCellStyle.Format = "N2"
                    End If

                ElseIf ddl1 = "D" Or ddl1 = "System.DateTime" Or ddl1 = "System.TimeSpan" Then
                    Datagridviewcolumn.tag = "D"
                    Datagridviewcolumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End If
            Next
            For Each Datagridviewcolumn As DataGridViewTextBoxColumn In DataGridView6.Columns
                Dim ddl1 As String = Datagridviewcolumn.ValueType.FullName
                If ddl1 = "S" Or ddl1 = "System.String" Or ddl1 = "System.Boolean" Or ddl1 = "System.Byte" Or ddl1 = "System.Char" Then
                    Datagridviewcolumn.tag = "S"
                    Datagridviewcolumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                ElseIf ddl1 = "N" Or ddl1 = "c" Or ddl1 = "System.Decimal" Or ddl1 = "System.Double" Or ddl1 = "System.Int16" Or ddl1 = "System.Int32" Or ddl1 = "System.Int64" Or ddl1 = "System.SByte" Or ddl1 = "System.Single" Or ddl1 = "System.UInt16" Or ddl1 = "System.UInt32" Or ddl1 = "System.UInt64" Then
                    Datagridviewcolumn.tag = "c"
                    Datagridviewcolumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim strt As String = Nothing
                    strt = Datagridviewcolumn.ToString()
                    If strt.Contains("Count") Then
                    Else
                        Datagridviewcolumn.DefaultCellStyle.Format = "N2"
                    End If

                ElseIf ddl1 = "D" Or ddl1 = "System.DateTime" Or ddl1 = "System.TimeSpan" Then
                    Datagridviewcolumn.tag = "D"
                    Datagridviewcolumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End If
            Next
            For Each Datagridviewcolumn As DataGridViewTextBoxColumn In DataGridView7.Columns
                Dim ddl1 As String = Datagridviewcolumn.ValueType.FullName
                If ddl1 = "S" Or ddl1 = "System.String" Or ddl1 = "System.Boolean" Or ddl1 = "System.Byte" Or ddl1 = "System.Char" Then
                    Datagridviewcolumn.tag = "S"
                    Datagridviewcolumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                ElseIf ddl1 = "N" Or ddl1 = "c" Or ddl1 = "System.Decimal" Or ddl1 = "System.Double" Or ddl1 = "System.Int16" Or ddl1 = "System.Int32" Or ddl1 = "System.Int64" Or ddl1 = "System.SByte" Or ddl1 = "System.Single" Or ddl1 = "System.UInt16" Or ddl1 = "System.UInt32" Or ddl1 = "System.UInt64" Then
                    Datagridviewcolumn.tag = "c"
                    Datagridviewcolumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim strt As String = Nothing
                    strt = Datagridviewcolumn.ToString()
                    If strt.Contains("Count") Then
                    Else
                        Datagridviewcolumn.DefaultCellStyle.Format = "N2"
                    End If

                ElseIf ddl1 = "D" Or ddl1 = "System.DateTime" Or ddl1 = "System.TimeSpan" Then
                    Datagridviewcolumn.tag = "D"
                    Datagridviewcolumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End If
            Next
            For Each Datagridviewcolumn As DataGridViewTextBoxColumn In DataGridView8.Columns
                Dim ddl1 As String = Datagridviewcolumn.ValueType.FullName
                If ddl1 = "S" Or ddl1 = "System.String" Or ddl1 = "System.Boolean" Or ddl1 = "System.Byte" Or ddl1 = "System.Char" Then
                    Datagridviewcolumn.tag = "S"
                    Datagridviewcolumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                ElseIf ddl1 = "N" Or ddl1 = "c" Or ddl1 = "System.Decimal" Or ddl1 = "System.Double" Or ddl1 = "System.Int16" Or ddl1 = "System.Int32" Or ddl1 = "System.Int64" Or ddl1 = "System.SByte" Or ddl1 = "System.Single" Or ddl1 = "System.UInt16" Or ddl1 = "System.UInt32" Or ddl1 = "System.UInt64" Then
                    Datagridviewcolumn.tag = "c"
                    Datagridviewcolumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim strt As String = Nothing
                    strt = Datagridviewcolumn.ToString()
                    If strt.Contains("Count") Then
                    Else
                        Datagridviewcolumn.DefaultCellStyle.Format = "N2"
                    End If

                ElseIf ddl1 = "D" Or ddl1 = "System.DateTime" Or ddl1 = "System.TimeSpan" Then
                    Datagridviewcolumn.tag = "D"
                    Datagridviewcolumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End If
            Next
            For Each Datagridviewcolumn As DataGridViewTextBoxColumn In DataGridView9.Columns
                Dim ddl1 As String = Datagridviewcolumn.ValueType.FullName
                If ddl1 = "S" Or ddl1 = "System.String" Or ddl1 = "System.Boolean" Or ddl1 = "System.Byte" Or ddl1 = "System.Char" Then
                    Datagridviewcolumn.tag = "S"
                    Datagridviewcolumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                ElseIf ddl1 = "N" Or ddl1 = "c" Or ddl1 = "System.Decimal" Or ddl1 = "System.Double" Or ddl1 = "System.Int16" Or ddl1 = "System.Int32" Or ddl1 = "System.Int64" Or ddl1 = "System.SByte" Or ddl1 = "System.Single" Or ddl1 = "System.UInt16" Or ddl1 = "System.UInt32" Or ddl1 = "System.UInt64" Then
                    Datagridviewcolumn.tag = "c"
                    Datagridviewcolumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim strt As String = Nothing
                    strt = Datagridviewcolumn.ToString()
                    If strt.Contains("Count") Then
                    Else
                        Datagridviewcolumn.DefaultCellStyle.Format = "N2"
                    End If

                ElseIf ddl1 = "D" Or ddl1 = "System.DateTime" Or ddl1 = "System.TimeSpan" Then
                    Datagridviewcolumn.tag = "D"
                    Datagridviewcolumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End If
            Next
            ' DataGridView10 is styled as well, though no path of this method binds data to it.
            For Each Datagridviewcolumn As DataGridViewTextBoxColumn In DataGridView10.Columns
                Dim ddl1 As String = Datagridviewcolumn.ValueType.FullName
                If ddl1 = "S" Or ddl1 = "System.String" Or ddl1 = "System.Boolean" Or ddl1 = "System.Byte" Or ddl1 = "System.Char" Then
                    Datagridviewcolumn.tag = "S"
                    Datagridviewcolumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                ElseIf ddl1 = "N" Or ddl1 = "c" Or ddl1 = "System.Decimal" Or ddl1 = "System.Double" Or ddl1 = "System.Int16" Or ddl1 = "System.Int32" Or ddl1 = "System.Int64" Or ddl1 = "System.SByte" Or ddl1 = "System.Single" Or ddl1 = "System.UInt16" Or ddl1 = "System.UInt32" Or ddl1 = "System.UInt64" Then
                    Datagridviewcolumn.tag = "c"
                    Datagridviewcolumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim strt As String = Nothing
                    strt = Datagridviewcolumn.ToString()
                    If strt.Contains("Count") Then
                    Else
                        Datagridviewcolumn.DefaultCellStyle.Format = "N2"
                    End If

                ElseIf ddl1 = "D" Or ddl1 = "System.DateTime" Or ddl1 = "System.TimeSpan" Then
                    Datagridviewcolumn.tag = "D"
                    Datagridviewcolumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End If
            Next

            ' The progress bar is ended only after every grid has been bound and styled.
            GlobalVariable1.EndProgressBar()

            ' Nothing and "Details" (matched case-insensitively under Option Compare Text) both
            ' give the Default cursor on all ten grids; any other DisplayType gives Hand.
            If DisplayType Is Nothing Then
                DataGridView1.Cursor = Cursors.Default
                DataGridView2.Cursor = Cursors.Default
                DataGridView3.Cursor = Cursors.Default
                DataGridView4.Cursor = Cursors.Default
                DataGridView5.Cursor = Cursors.Default
                DataGridView6.Cursor = Cursors.Default
                DataGridView7.Cursor = Cursors.Default
                DataGridView8.Cursor = Cursors.Default
                DataGridView9.Cursor = Cursors.Default
                DataGridView10.Cursor = Cursors.Default
            ElseIf DisplayType = "Details" Then
                DataGridView1.Cursor = Cursors.Default
                DataGridView2.Cursor = Cursors.Default
                DataGridView3.Cursor = Cursors.Default
                DataGridView4.Cursor = Cursors.Default
                DataGridView5.Cursor = Cursors.Default
                DataGridView6.Cursor = Cursors.Default
                DataGridView7.Cursor = Cursors.Default
                DataGridView8.Cursor = Cursors.Default
                DataGridView9.Cursor = Cursors.Default
                DataGridView10.Cursor = Cursors.Default
            Else
                DataGridView1.Cursor = Cursors.Hand
                DataGridView2.Cursor = Cursors.Hand
                DataGridView3.Cursor = Cursors.Hand
                DataGridView4.Cursor = Cursors.Hand
                DataGridView5.Cursor = Cursors.Hand
                DataGridView6.Cursor = Cursors.Hand
                DataGridView7.Cursor = Cursors.Hand
                DataGridView8.Cursor = Cursors.Hand
                DataGridView9.Cursor = Cursors.Hand
                DataGridView10.Cursor = Cursors.Hand
            End If
            Me.BringToFront()
            ' Both flags are strings compared with "False", case-insensitively. The page removed
            ' here is the one that stood at index 10 before the empty pages were removed.
            If PatternStatistics = "False" And D_PatternStatistics = "False" Then
                ' StatsPage is Nothing when the control had ten or fewer pages at capture time,
                ' and then nothing is removed.
                If StatsPage IsNot Nothing Then
                    TabControl1.TabPages.Remove(StatsPage)
                End If
            End If
        End If

    End Sub
End Class
