' Builds the result screen for a date-strata analysis. For each pair of dates in gLowerBound and
' gUpperBound, it queries one table, either for the chosen fields or, when gReGroupBy is set, for
' a count and a sum of gReSecFld per group value and date. Each of the first nine strata fills its
' own grid, shared DataTable field and combo entry, and the non-empty ones are merged into a tenth
' grid that shows all strata. Copies go into the D1_cDs to DA_cDs data sets, tabs with no rows are
' removed, and every grid's columns are aligned and formatted by value type. Option Compare Text
' makes every string comparison and Select Case in this file ignore letter case.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Globalization.CultureInfo
Imports System.Math
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports WINCER_GRD
Imports WINCER_PF


Partial Public Class Frm_DateAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and reads all its input from shared state: gUpperBound and gLowerBound
    ''' hold the strata dates, tabname the table, gReFirstFld the date field, gRESelFld_ToDis the
    ''' fields to list, gReActualcond an extra filter, and gReGroupBy with gReSecFld the optional
    ''' grouping. Errors while opening the connection or running a query are not caught here and
    ''' reach the caller, but most later steps swallow their own errors so the form still finishes
    ''' loading.
    ''' </summary>
    Public Sub Load_Event_Code()

        Try
            ' "--None--" is added first so it sits at index 0, which is the entry selected near
            ' the end; the stratum names follow in the order their queries run.
            Cbo_LoadTab.Items.Add("--None--")
        Catch ex As Exception

        End Try

        ' Comparing a String with = Nothing treats Nothing as an empty string, so both Nothing and
        ' "" take this branch. Without grouping, the extract button is hidden and the last tab
        ' page is removed.
        If gReGroupBy = Nothing Then
            Btn_Extract.Visible = False
            TabControl1.TabPages.RemoveAt(TabControl1.TabPages.Count - 1)
        Else
            Btn_Extract.Visible = True
        End If

        Dim tabsel As String = Nothing
        ' Fresh tables are created on each call, so tables from an earlier load are not merged
        ' again, and a stratum with no bound keeps an empty DT that the merge skips because it has
        ' 0 rows.
        MergeDataSet = New DataSet
        MergeDataTable = New DataTable
        DT1 = New DataTable
        DT2 = New DataTable
        DT3 = New DataTable
        DT4 = New DataTable
        DT5 = New DataTable
        DT6 = New DataTable
        DT7 = New DataTable
        DT8 = New DataTable
        DT9 = New DataTable
        Try
            ' Concatenating onto Nothing acts like concatenating onto "", so for fields Amt and
            ' VDate the loop builds "[Amt],[VDate]," and TrimEnd then strips the trailing comma to
            ' give "[Amt],[VDate]".
            For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                tabsel = tabsel & "[" & gRESelFld_ToDis(i).ToString & "],"
            Next i
            tabsel = tabsel.TrimEnd(",")
        Catch ex As Exception
        End Try

        ' Each pass handles one stratum, pairing gLowerBound(j) with gUpperBound(j). The count
        ' comes from the upper list, so a lower list with fewer entries throws inside its Try and
        ' leaves P_Re1 at 0.
        For j As Integer = 0 To gUpperBound.Count - 1

            ' Both bounds are reset before each read so that a failed read does not carry the
            ' previous stratum's date into this query.
            P_Re1 = 0
            P_Re2 = 0
            Try
                P_Re1 = gLowerBound(j)
            Catch ex As Exception

            End Try
            Try
                P_Re2 = gUpperBound(j)
            Catch ex As Exception

            End Try


            Dim sSQL As String = Nothing
            Dim sSQL1 As String = Nothing
            Dim p As OleDb.OleDbParameter() = Nothing

            ' When Svr_sCAAT_Active is True, no SQL is built here and the query block below is
            ' skipped as well.
            If Svr_sCAAT_Active = False Then
                If gReGroupBy = Nothing Then
                    ' Replace turns the first WHERE in the saved condition into " and ", matching
                    ' any letter case, so it extends the date filter. For example, "WHERE [Amt] > 0"
                    ' becomes " and  [Amt] > 0". Both range ends are inclusive.
                    sSQL = "Select " & tabsel & " from [" & tabname & "] WHERE " & gReFirstFld & " >= CDate('" & P_Re1 & "') and " _
                            & gReFirstFld & " <= CDate('" & P_Re2 & "') " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "

                Else
                    ' The grouped form returns one row per distinct pair of group value and date,
                    ' holding the count and sum of gReSecFld. Brackets are stripped from the alias
                    ' base, so "[Amount]" gives the columns [Count_Amount] and [Sum_Amount]; the
                    ' "Count" in the first name later keeps that column out of the two-decimal
                    ' format. The extra condition is spliced in before Group By, the same way as
                    ' in the plain query.
                    sSQL = "Select " & gReGroupBy & "," & gReFirstFld & ", Count(" & gReSecFld & ") as [Count_" & gReSecFld.Replace("[", "").Replace("]", "") & "],Sum(" & gReSecFld & ") as [Sum_" & gReSecFld.Replace("[", "").Replace("]", "") & "] from [" & tabname & "] WHERE " & gReFirstFld & " >= CDate('" & P_Re1 & "') and " _
                                & gReFirstFld & " <= CDate('" & P_Re2 & "')" & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " Group By " & gReGroupBy & "," & gReFirstFld & " "

                End If
            End If
            ' Only Ds receives the query result. It is recreated on every pass so that Tables(0)
            ' holds this stratum's rows and not an earlier one's; Ds1 to Ds10 are only reset.
            Ds = New DataSet
            Ds1 = New DataSet
            Ds2 = New DataSet
            Ds3 = New DataSet
            Ds4 = New DataSet
            Ds5 = New DataSet
            Ds6 = New DataSet
            Ds7 = New DataSet
            Ds8 = New DataSet
            Ds9 = New DataSet
            Ds10 = New DataSet

            If Svr_sCAAT_Active = False Then

                Dim cn As OleDb.OleDbConnection
                Dim cm As OleDb.OleDbCommand = Nothing
                Dim da As OleDb.OleDbDataAdapter = Nothing


                ' The data source depends on GFName and the demo flag, tested in this order. The
                ' four functions named first read the Excel workbook at path s, with its first row
                ' taken as headers, even in demo mode. Otherwise demo mode reads the local Access
                ' database, the gap, periodicity, date-difference, comparison and consolidation
                ' functions read that same database, and everything else reads the workbook.
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    cn = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                ElseIf gREeCAATDemo = True Then
                    cn = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                ElseIf GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                    cn = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                Else
                    cn = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                End If

                ' The connection is opened before the Try, so a failure to open propagates without
                ' reaching the Finally. Once it is open, the Finally closes the reader and the
                ' connection whether or not the query throws.
                cn.Open()
                Dim dr As OleDb.OleDbDataReader = Nothing
                Try
                    cm = New OleDb.OleDbCommand()
                    cm.Connection = cn
                    cm.CommandText = sSQL

                    ' The SQL runs through the command's reader and then again through the
                    ' adapter, and only the adapter's Fill puts rows into Ds, as a single table at
                    ' index 0 whose columns are named as in the select list.
                    dr = cm.ExecuteReader
                    da = New OleDb.OleDbDataAdapter(sSQL, cn)
                    da.Fill(Ds)

                    cm.Cancel()
                Finally
                    If dr IsNot Nothing Then dr.Close()
                    cn.Close()
                End Try

            End If

            ' Stratum j goes to DataGridView(j+1) and DT(j+1) and adds "DateStrata-(j+1)" to the
            ' combo. A tenth or later bound is still queried, but its result is neither shown nor
            ' kept.
            If j = 0 Then

                ' The grid binds to the same DataTable object that DT1 refers to, so edits made in
                ' the grid change DT1 as well, up to the point where the copies below are taken.
                DataGridView1.DataSource = Ds.Tables(0)
                DT1 = Ds.Tables(0)
                Cbo_LoadTab.Items.Add("DateStrata-1")


            ElseIf j = 1 Then

                ' Grids 2 to 9 follow the same pattern; DT2 to DT9 are what the merge and the
                ' copies below read.
                DataGridView2.DataSource = Ds.Tables(0)
                DT2 = Ds.Tables(0)
                Cbo_LoadTab.Items.Add("DateStrata-2")

            ElseIf j = 2 Then

                DataGridView3.DataSource = Ds.Tables(0)
                DT3 = Ds.Tables(0)
                Cbo_LoadTab.Items.Add("DateStrata-3")

            ElseIf j = 3 Then
                DataGridView4.DataSource = Ds.Tables(0)
                DT4 = Ds.Tables(0)
                Cbo_LoadTab.Items.Add("DateStrata-4")

            ElseIf j = 4 Then
                DataGridView5.DataSource = Ds.Tables(0)
                DT5 = Ds.Tables(0)
                Cbo_LoadTab.Items.Add("DateStrata-5")

            ElseIf j = 5 Then
                DataGridView6.DataSource = Ds.Tables(0)
                DT6 = Ds.Tables(0)
                Cbo_LoadTab.Items.Add("DateStrata-6")

            ElseIf j = 6 Then
                DataGridView7.DataSource = Ds.Tables(0)
                DT7 = Ds.Tables(0)
                Cbo_LoadTab.Items.Add("DateStrata-7")

            ElseIf j = 7 Then
                DataGridView8.DataSource = Ds.Tables(0)
                DT8 = Ds.Tables(0)
                Cbo_LoadTab.Items.Add("DateStrata-8")

            ElseIf j = 8 Then
                DataGridView9.DataSource = Ds.Tables(0)
                DT9 = Ds.Tables(0)
                Cbo_LoadTab.Items.Add("DateStrata-9")

            ElseIf j = 9 Then

            End If


        Next

        Try

            ' Merging into an empty table adopts the first merged table's columns. Later tables
            ' with the same column names append their rows, and any new column is added. For
            ' strata with 3, 0 and 5 rows, the merged table holds 8 rows in stratum order.
            MergeDataTable.Clear()
            If DT1.Rows.Count > 0 Then
                MergeDataTable.Merge(DT1)
            End If

            If DT2.Rows.Count > 0 Then
                MergeDataTable.Merge(DT2)
            End If

            If DT3.Rows.Count > 0 Then
                MergeDataTable.Merge(DT3)
            End If

            If DT4.Rows.Count > 0 Then
                MergeDataTable.Merge(DT4)
            End If

            If DT5.Rows.Count > 0 Then
                MergeDataTable.Merge(DT5)
            End If

            If DT6.Rows.Count > 0 Then
                MergeDataTable.Merge(DT6)
            End If

            If DT7.Rows.Count > 0 Then
                MergeDataTable.Merge(DT7)
            End If

            If DT8.Rows.Count > 0 Then
                MergeDataTable.Merge(DT8)
            End If

            If DT9.Rows.Count > 0 Then
                MergeDataTable.Merge(DT9)
            End If

            ' "DateStrata-All" is added only if every merge succeeds, because any error jumps to
            ' the empty Catch and skips these two lines.
            DataGridView10.DataSource = MergeDataTable
            Cbo_LoadTab.Items.Add("DateStrata-All")


        Catch ex As Exception

        End Try

        Try
            ' Copy is needed because each DT still belongs to its Ds, and a DataTable already in
            ' one DataSet cannot be added to another. The copies also keep these snapshots apart
            ' from later edits in the grids. If one Add throws, the remaining ones are skipped.
            D1_cDs.Tables.Add(DT1.Copy)
            D2_cDs.Tables.Add(DT2.Copy)
            D3_cDs.Tables.Add(DT3.Copy)
            D4_cDs.Tables.Add(DT4.Copy)
            D5_cDs.Tables.Add(DT5.Copy)
            D6_cDs.Tables.Add(DT6.Copy)
            D7_cDs.Tables.Add(DT7.Copy)
            D8_cDs.Tables.Add(DT8.Copy)
            D9_cDs.Tables.Add(DT9.Copy)
            DA_cDs.Tables.Add(MergeDataTable.Copy)
        Catch ex As Exception

        End Try

        ' "true" or "TRUE" also matches here. StatisticsTab builds the statistics view, and its
        ' combo entry follows the strata entries.
        If DateStatistics = "True" Then
            StatisticsTab()
            Cbo_LoadTab.Items.Add("Statistics")
        End If

        ' Tabs are removed from the highest index down, so each removal does not shift the pages
        ' that are still to be checked. The code takes index 10 as the statistics page, index 9 as
        ' the merged grid and index k as DataGridView(k+1). Each removal has its own Try, so a
        ' missing index skips only that page.
        Try
            If DateStatistics = "False" Then
                TabControl1.TabPages.RemoveAt(10)
            End If
        Catch ex As Exception

        End Try

        Try
            ' A grid that ends up with no rows loses its tab, whether its stratum matched nothing
            ' or the merge produced nothing.
            If DataGridView10.Rows.Count = 0 Then
                TabControl1.TabPages.RemoveAt(9)
            End If
        Catch ex As Exception

        End Try

        Try
            If DataGridView9.Rows.Count = 0 Then
                TabControl1.TabPages.RemoveAt(8)
            End If
        Catch ex As Exception

        End Try

        Try
            If DataGridView8.Rows.Count = 0 Then
                TabControl1.TabPages.RemoveAt(7)
            End If
        Catch ex As Exception

        End Try

        Try
            If DataGridView7.Rows.Count = 0 Then
                TabControl1.TabPages.RemoveAt(6)
            End If
        Catch ex As Exception

        End Try

        Try
            If DataGridView6.Rows.Count = 0 Then
                TabControl1.TabPages.RemoveAt(5)
            End If
        Catch ex As Exception

        End Try

        Try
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

        ' UpDateMyStatus runs after the tabs are settled. Selecting index 0 then picks "--None--",
        ' the entry added first.
        UpDateMyStatus()
        Cbo_LoadTab.SelectedIndex = 0

        ' Columns are classified by the .NET type of their values. String, Boolean, Byte and Char
        ' columns are tagged "S" and left-aligned. The listed numeric types are tagged "c",
        ' right-aligned and shown with two decimals unless the column's text contains "Count".
        ' Dates and time spans are tagged "D" and right-aligned. Columns of any other type are
        ' left untouched.
        For Each dgvc As DataGridViewColumn In DataGridView1.Columns
            Select Case dgvc.ValueType.FullName
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    dgvc.tag = "S"
                    dgvc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", _
                     "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    dgvc.tag = "c"
                    dgvc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim sb As String = Nothing
                    sb = dgvc.ToString

                    ' DataGridViewColumn.ToString includes the column name, so a column such as
                    ' Count_Amount keeps whole numbers, while Sum_Amount with 1234.5 is shown as
                    ' 1,234.50 under an English culture.
                    If (sb.Contains("Count")) Then
                    Else
                        dgvc.DefaultCellStyle.Format = "N2"
                    End If

                Case "D", "System.DateTime", "System.TimeSpan"
                    dgvc.tag = "D"
                    dgvc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

            End Select
        Next

        ' The rules are the same as for DataGridView1, applied to the second stratum's grid. The
        ' loops for grids 3 to 10 repeat them unchanged, so any change to the rules has to be made
        ' in all ten loops.
        For Each dgvc As DataGridViewColumn In DataGridView2.Columns
            Select Case dgvc.ValueType.FullName
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    dgvc.tag = "S"
                    dgvc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", _
                     "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    dgvc.tag = "c"
                    dgvc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim sb1 As String = Nothing
                    sb1 = dgvc.ToString

                    If (sb1.Contains("Count")) Then
                    Else
                        dgvc.DefaultCellStyle.Format = "N2"
                    End If

                Case "D", "System.DateTime", "System.TimeSpan"
                    dgvc.tag = "D"
                    dgvc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

            End Select
        Next

        For Each dgvc As DataGridViewColumn In DataGridView3.Columns
            Select Case dgvc.ValueType.FullName
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    dgvc.tag = "S"
                    dgvc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", _
                     "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    dgvc.tag = "c"
                    dgvc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim sb2 As String = Nothing
                    sb2 = dgvc.ToString

                    If (sb2.Contains("Count")) Then
                    Else
                        dgvc.DefaultCellStyle.Format = "N2"
                    End If

                Case "D", "System.DateTime", "System.TimeSpan"
                    dgvc.tag = "D"
                    dgvc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

            End Select
        Next

        For Each dgvc As DataGridViewColumn In DataGridView4.Columns
            Select Case dgvc.ValueType.FullName
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    dgvc.tag = "S"
                    dgvc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", _
                     "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    dgvc.tag = "c"
                    dgvc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim sb3 As String = Nothing
                    sb3 = dgvc.ToString

                    If (sb3.Contains("Count")) Then
                    Else
                        dgvc.DefaultCellStyle.Format = "N2"
                    End If

                Case "D", "System.DateTime", "System.TimeSpan"
                    dgvc.tag = "D"
                    dgvc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

            End Select
        Next

        For Each dgvc As DataGridViewColumn In DataGridView5.Columns
            Select Case dgvc.ValueType.FullName
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    dgvc.tag = "S"
                    dgvc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", _
                     "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    dgvc.tag = "c"
                    dgvc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim sb4 As String = Nothing
                    sb4 = dgvc.ToString

                    If (sb4.Contains("Count")) Then
                    Else
                        dgvc.DefaultCellStyle.Format = "N2"
                    End If

                Case "D", "System.DateTime", "System.TimeSpan"
                    dgvc.tag = "D"
                    dgvc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

            End Select
        Next

        For Each dgvc As DataGridViewColumn In DataGridView6.Columns
            Select Case dgvc.ValueType.FullName
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    dgvc.tag = "S"
                    dgvc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", _
                     "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    dgvc.tag = "c"
                    dgvc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim sb5 As String = Nothing
                    sb5 = dgvc.ToString

                    If (sb5.Contains("Count")) Then
                    Else
                        dgvc.DefaultCellStyle.Format = "N2"
                    End If

                Case "D", "System.DateTime", "System.TimeSpan"
                    dgvc.tag = "D"
                    dgvc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

            End Select
        Next

        For Each dgvc As DataGridViewColumn In DataGridView7.Columns
            Select Case dgvc.ValueType.FullName
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    dgvc.tag = "S"
                    dgvc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", _
                     "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    dgvc.tag = "c"
                    dgvc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim sb6 As String = Nothing
                    sb6 = dgvc.ToString

                    If (sb6.Contains("Count")) Then
                    Else
                        dgvc.DefaultCellStyle.Format = "N2"
                    End If

                Case "D", "System.DateTime", "System.TimeSpan"
                    dgvc.tag = "D"
                    dgvc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

            End Select
        Next

        For Each dgvc As DataGridViewColumn In DataGridView8.Columns
            Select Case dgvc.ValueType.FullName
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    dgvc.tag = "S"
                    dgvc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", _
                     "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    dgvc.tag = "c"
                    dgvc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim sb7 As String = Nothing
                    sb7 = dgvc.ToString

                    If (sb7.Contains("Count")) Then
                    Else
                        dgvc.DefaultCellStyle.Format = "N2"
                    End If

                Case "D", "System.DateTime", "System.TimeSpan"
                    dgvc.tag = "D"
                    dgvc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

            End Select
        Next

        For Each dgvc As DataGridViewColumn In DataGridView9.Columns
            Select Case dgvc.ValueType.FullName
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    dgvc.tag = "S"
                    dgvc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", _
                     "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    dgvc.tag = "c"
                    dgvc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim sb8 As String = Nothing
                    sb8 = dgvc.ToString

                    If (sb8.Contains("Count")) Then
                    Else
                        dgvc.DefaultCellStyle.Format = "N2"
                    End If

                Case "D", "System.DateTime", "System.TimeSpan"
                    dgvc.tag = "D"
                    dgvc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

            End Select
        Next

        ' DataGridView10 shows the merged table, so its columns are the union of the strata
        ' columns, and they get the same rules.
        For Each dgvc As DataGridViewColumn In DataGridView10.Columns
            Select Case dgvc.ValueType.FullName
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    dgvc.tag = "S"
                    dgvc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", _
                     "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    dgvc.tag = "c"
                    dgvc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim sb9 As String = Nothing
                    sb9 = dgvc.ToString

                    If (sb9.Contains("Count")) Then
                    Else
                        dgvc.DefaultCellStyle.Format = "N2"
                    End If

                Case "D", "System.DateTime", "System.TimeSpan"
                    dgvc.tag = "D"
                    dgvc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

            End Select
        Next

        ' The first two columns are forced right-aligned whatever their type. In the grouped query
        ' these are the group-by field and the date. A grid without such a column is left as it
        ' is for that column.
        Try
            If DataGridView1.Columns.Count > 0 Then DataGridView1.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView2.Columns.Count > 0 Then DataGridView2.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView3.Columns.Count > 0 Then DataGridView3.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView4.Columns.Count > 0 Then DataGridView4.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView5.Columns.Count > 0 Then DataGridView5.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView6.Columns.Count > 0 Then DataGridView6.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView7.Columns.Count > 0 Then DataGridView7.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView8.Columns.Count > 0 Then DataGridView8.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView9.Columns.Count > 0 Then DataGridView9.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView10.Columns.Count > 0 Then DataGridView10.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

            If DataGridView1.Columns.Count > 1 Then DataGridView1.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView2.Columns.Count > 1 Then DataGridView2.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView3.Columns.Count > 1 Then DataGridView3.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView4.Columns.Count > 1 Then DataGridView4.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView5.Columns.Count > 1 Then DataGridView5.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView6.Columns.Count > 1 Then DataGridView6.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView7.Columns.Count > 1 Then DataGridView7.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView8.Columns.Count > 1 Then DataGridView8.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView9.Columns.Count > 1 Then DataGridView9.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView10.Columns.Count > 1 Then DataGridView10.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

        Catch ex As Exception

        End Try

        ' Nothing and "Details" both give the normal arrow cursor, and "details" in any letter
        ' case also matches. Any other DisplayType value shows a hand cursor over every grid.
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

        ' Raises the form above other windows once loading has finished.
        Me.BringToFront()
    End Sub


End Class
