' Loads the result view of a stratified numeric analysis. For each pair of gLowerBound and
' gUpperBound values it queries table tabname for the rows whose gReFirstFld lies in that range,
' or for grouped counts and sums when gReGroupBy is set, and it binds up to nine strata to
' DataGridView1 to DataGridView9. The strata that have rows are merged into MergeDataTable for
' DataGridView10, and copies of all tables go into N1_cDs to NA_cDs. Tab pages of empty grids are
' then removed, columns are aligned and formatted by data type, and grid cursors follow
' DisplayType. Option Compare Text makes string comparisons with = ignore case, so GFName =
' "joinsheets" also matches.
Option Compare Text

Imports System.Data.OleDb

Partial Public Class Frm_NumericAnalysisResult
    Inherits Form

    ''' <summary>
    ''' Cbo_LoadTab items are appended and TabControl1 pages are removed by fixed index, with no
    ''' reset beforehand. The results therefore depend on the combo and the tab control being in
    ''' their designer state when this runs. Each later step relies on the query loop having filled
    ''' the grids and the DT fields first.
    ''' </summary>
    Sub Load_Event_Code()

        Try


            ' "--None--" becomes the first combo entry, and the final SelectedIndex = 0 picks it.
            ' A failure here is swallowed so that loading continues.
            Cbo_LoadTab.Items.Add("--None--")
        Catch ex As Exception

        End Try


        ' Without a grouping field the extract button is hidden and the last tab page is removed.
        ' This happens before the index-based removals further down, so the pages they address are
        ' counted without the page removed here.
        If gReGroupBy = Nothing Then
            Btn_Extract.Visible = False
            TabControl1.TabPages.RemoveAt(TabControl1.TabPages.Count - 1)
        Else
            Btn_Extract.Visible = True
        End If

        Dim sSelFLD As String
        sSelFLD = Nothing

        ' Each stratum table starts empty. A stratum the loop never reaches then still has a table
        ' with zero rows, which the merge and copy steps can test and copy like any other.
        DT1 = New System.Data.DataTable
        DT2 = New System.Data.DataTable
        DT3 = New System.Data.DataTable
        DT4 = New System.Data.DataTable
        DT5 = New System.Data.DataTable
        DT6 = New System.Data.DataTable
        DT7 = New System.Data.DataTable
        DT8 = New System.Data.DataTable
        DT9 = New System.Data.DataTable

        MergeDataSet = New System.Data.DataSet
        ' MergeDataTable starts with no columns; the Merge calls below give it its schema.
        MergeDataTable = New System.Data.DataTable

        Try
            ' Each display field is wrapped in brackets and followed by a comma, then TrimEnd
            ' drops the last comma. For example, Amt and Qty give "[Amt],[Qty]," and then
            ' "[Amt],[Qty]". Only the ungrouped query uses this list, and an error while building
            ' it is swallowed.
            For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                sSelFLD = sSelFLD & "[" & gRESelFld_ToDis(i).ToString & "]" & ","
            Next
            sSelFLD = sSelFLD.TrimEnd(",")
        Catch ex As Exception

        End Try

        ' One pass per entry of gUpperBound, with gLowerBound read at the same index K, so the two
        ' lists pair by position. For example, lower bounds 0 and 1001 with upper bounds 1000 and
        ' 5000 give two strata, 0 to 1000 and 1001 to 5000.
        For K As Integer = 0 To gUpperBound.Count - 1

            ' Both bounds are reset to 0 before each read. A read that fails, such as when
            ' gLowerBound has no entry at K, leaves that bound at 0 instead of the previous
            ' stratum's value.
            P_Re1 = 0
            P_Re2 = 0

            Try
                P_Re1 = gLowerBound(K)
            Catch ex As Exception

            End Try

            Try
                P_Re2 = gUpperBound(K)
            Catch ex As Exception

            End Try

            Dim RE_Qry As String
            RE_Qry = Nothing

            Dim RE_P_Qry As String
            RE_P_Qry = Nothing

            Dim REPDCSLPARA() As OleDbParameter
            REPDCSLPARA = Nothing


            ' No query text is built when Svr_sCAAT_Active is True, and the connection and fill
            ' below are skipped under the same flag.
            If Svr_sCAAT_Active = False Then
                If gReGroupBy = Nothing Then
                    ' Both bounds are inclusive. The first "WHERE" in gReActualcond, matched without
                    ' regard to case, becomes " and ", so the extra condition is appended to the
                    ' range filter. For example, bounds 100 and 500 with "WHERE [Qty] > 0" give
                    ' "... [Amt] >= 100 and [Amt] <= 500  and  [Qty] > 0".
                    RE_Qry = "Select " & sSelFLD & " from [" & tabname & "] WHERE " & gReFirstFld & " >= " & P_Re1 & " and " & gReFirstFld & " <= " & P_Re2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

                Else
                    ' The grouped form returns one row per distinct pair of gReGroupBy and
                    ' gReFirstFld in the range, with the row count and the sum of gReFirstFld. The
                    ' aliases strip brackets from the field, so "[Amt]" gives [Count_Amt] and
                    ' [Sum_Amt]. The Count prefix is what later keeps the count column out of the
                    ' N2 format. sSelFLD is not used here.
                    RE_Qry = "Select " & gReGroupBy & "," & gReFirstFld & ", Count(" & gReFirstFld & ") as [Count_" & gReFirstFld.Replace("[", "").Replace("]", "") & "],Sum(" & gReFirstFld & ") as [Sum_" & gReFirstFld.Replace("[", "").Replace("]", "") & "] from [" & tabname & "] WHERE " & gReFirstFld & " >= " & P_Re1 & " and " & gReFirstFld & " <= " & P_Re2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " Group By " & gReGroupBy & "," & gReFirstFld & " "
                End If

            End If

            ' All eleven DataSets are replaced on each pass, but in this method only Ds receives
            ' the query result. Ds.Tables(0) therefore holds the current stratum's table, and
            ' tables from earlier passes stay reachable through their grids and DT fields.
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

                Dim Ra_P_BtnUpdate_Brows_cmd As OleDbCommand
                Ra_P_BtnUpdate_Brows_cmd = Nothing

                Dim Ra_P_BtnUpdate_Brows_ada As OleDbDataAdapter
                Ra_P_BtnUpdate_Brows_ada = Nothing

                Dim cnn2 As OleDbConnection

                ' Four GFName values always read the Excel workbook at path s, where HDR=YES takes
                ' column names from the first row. Otherwise the fixed .mdb file is used when
                ' gREeCAATDemo is True or GFName is one of seven other values. Every remaining
                ' case falls back to the same workbook at s.
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    cnn2 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Else
                    If gREeCAATDemo = True Then
                        cnn2 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            cnn2 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            cnn2 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                    End If
                End If

                ' A new connection is opened and closed for each stratum. Errors from Open,
                ' ExecuteReader or Fill are not caught here and end this method; an opened
                ' connection is closed either way.
                cnn2.Open()
                Try
                    Dim del_sql As OleDbCommand
                    del_sql = New OleDbCommand()

                    del_sql.Connection = cnn2
                    del_sql.CommandText = RE_Qry

                    Dim dr As OleDbDataReader
                    ' The command runs the query text once on the open connection. The rows that
                    ' are shown come from the adapter's Fill below, which runs the same text
                    ' again.
                    dr = del_sql.ExecuteReader()


                    ' Fill places the result in Ds.Tables(0) with exactly the columns the query
                    ' returns. That is the table the branch after the connection block binds and
                    ' keeps.
                    Ra_P_BtnUpdate_Brows_ada = New OleDbDataAdapter(RE_Qry, cnn2)
                    Ra_P_BtnUpdate_Brows_ada.Fill(Ds)
                    del_sql.Cancel()
                Finally
                    cnn2.Close()
                End Try

            End If
            ' Passes K = 0 to 8 fill DT1 to DT9 and their grids and add Strata-1 to Strata-9 after
            ' "--None--", in order. For K = 9 and above the query still runs, but its table is
            ' bound to no grid, field or combo entry, so at most nine strata are shown.
            If K = 0 Then
                DataGridView1.DataSource = Ds.Tables(0)
                DT1 = Ds.Tables(0)
                Cbo_LoadTab.Items.Add("Strata-1")
            ElseIf K = 1 Then
                DataGridView2.DataSource = Ds.Tables(0)
                DT2 = Ds.Tables(0)
                Cbo_LoadTab.Items.Add("Strata-2")
            ElseIf K = 2 Then
                DataGridView3.DataSource = Ds.Tables(0)
                DT3 = Ds.Tables(0)
                Cbo_LoadTab.Items.Add("Strata-3")
            ElseIf K = 3 Then
                DataGridView4.DataSource = Ds.Tables(0)
                DT4 = Ds.Tables(0)
                Cbo_LoadTab.Items.Add("Strata-4")
            ElseIf K = 4 Then
                DataGridView5.DataSource = Ds.Tables(0)
                DT5 = Ds.Tables(0)
                Cbo_LoadTab.Items.Add("Strata-5")
            ElseIf K = 5 Then
                DataGridView6.DataSource = Ds.Tables(0)
                DT6 = Ds.Tables(0)
                Cbo_LoadTab.Items.Add("Strata-6")
            ElseIf K = 6 Then
                DataGridView7.DataSource = Ds.Tables(0)
                DT7 = Ds.Tables(0)
                Cbo_LoadTab.Items.Add("Strata-7")
            ElseIf K = 7 Then
                DataGridView8.DataSource = Ds.Tables(0)
                DT8 = Ds.Tables(0)
                Cbo_LoadTab.Items.Add("Strata-8")
            ElseIf K = 8 Then
                DataGridView9.DataSource = Ds.Tables(0)
                DT9 = Ds.Tables(0)
                Cbo_LoadTab.Items.Add("Strata-9")
            ElseIf K = 9 Then

            End If
        Next

        ' Only strata with rows are merged, in stratum order, into the cleared MergeDataTable.
        ' Neither side has a primary key, so rows are appended: strata of 3, 0 and 5 rows give 8
        ' rows. Columns missing from MergeDataTable are added from each source. An error skips the
        ' rest of the merge, including the Strata-All entry.
        Try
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


            DataGridView10.DataSource = MergeDataTable
            ' Strata-All is added even when the merged table has no rows; its tab can still be
            ' removed further down.
            Cbo_LoadTab.Items.Add("Strata-All")
        Catch ex As Exception

        End Try

        ' Copy is needed because a filled table such as DT1 already belongs to Ds, and a DataTable
        ' can belong to only one DataSet at a time. All ten adds share one Try, so a failure stops
        ' the adds that follow it.
        Try
            N1_cDs.Tables.Add(DT1.Copy)
            N2_cDs.Tables.Add(DT2.Copy)
            N3_cDs.Tables.Add(DT3.Copy)
            N4_cDs.Tables.Add(DT4.Copy)
            N5_cDs.Tables.Add(DT5.Copy)
            N6_cDs.Tables.Add(DT6.Copy)
            N7_cDs.Tables.Add(DT7.Copy)
            N8_cDs.Tables.Add(DT8.Copy)
            N9_cDs.Tables.Add(DT9.Copy)
            NA_cDs.Tables.Add(MergeDataTable.Copy)
        Catch ex As Exception

        End Try

        ' StatisticsTab runs only for "True". Its combo entry comes after Strata-All, so the combo
        ' order is "--None--", the strata, Strata-All when present, and Statistics.
        If NumStatistics = "True" Then
            StatisticsTab()
            Cbo_LoadTab.Items.Add("Statistics")
        End If

        Try
            ' Tab 10 is removed only for "False". Any other value neither calls StatisticsTab nor
            ' removes that tab.
            If NumStatistics = "False" Then
                TabControl1.TabPages.RemoveAt(10)

            End If
        Catch ex As Exception

        End Try

        Try
            ' Empty grids lose their tab pages from index 9 down to 0. Going downward keeps each
            ' lower index on its original page. Going upward, removing tab 0 would shift grid 2's
            ' page to index 0, and RemoveAt(1) would then hit grid 3's page. Each removal has its
            ' own Try, so one failure does not stop the rest.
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

        ' Called only after the strata tabs, the merged tab and the combo entries have reached
        ' their final state.
        UpDateMyStatus()

        ' Selects the first combo entry, which is "--None--" when the combo started empty.
        Cbo_LoadTab.SelectedIndex = 0

        ' Each column is classed by the full name of its value type. String, Boolean, Byte and
        ' Char are tagged "S" and left aligned. The integer, decimal and floating types are tagged
        ' "c" and right aligned, and they get N2, such as 1234.5 shown as 1,234.50 in an en-US
        ' culture, unless the column is a count. DateTime and TimeSpan are tagged "D" and right
        ' aligned. Any other type keeps its tag and style.
        For Each ch As Object In DataGridView1.Columns
            Dim t As String = CType(ch, DataGridViewColumn).ValueType.FullName
            If t = "S" OrElse t = "System.String" OrElse t = "System.Boolean" OrElse t = "System.Byte" OrElse t = "System.Char" Then
                ' ch is declared As Object, so tag and DefaultCellStyle are bound late at run
                ' time, and that binding matches member names without regard to case.
                ch.tag = "S"
                ch.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ElseIf t = "N" OrElse t = "c" OrElse t = "System.Decimal" OrElse t = "System.Double" OrElse t = "System.Int16" OrElse t = "System.Int32" OrElse t = "System.Int64" OrElse t = "System.SByte" OrElse t = "System.Single" OrElse t = "System.UInt16" OrElse t = "System.UInt32" OrElse t = "System.UInt64" Then
                ch.tag = "c"
                ch.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                Dim str2 As String = Nothing
                ' A column's ToString includes its Name, so the grouped query's Count_ columns
                ' contain "Count" and keep their default format. String.Contains is case-sensitive
                ' regardless of Option Compare Text, so a numeric field named Account, whose
                ' "count" is lower case, still gets N2.
                str2 = ch.ToString
                If str2.Contains("Count") Then
                Else
                    ch.DefaultCellStyle.Format = "N2"
                End If
            ElseIf t = "D" OrElse t = "System.DateTime" OrElse t = "System.TimeSpan" Then
                ch.tag = "D"
                ch.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End If
        Next

        ' Same rules as for DataGridView1, repeated for each remaining grid. A change to the
        ' classification must be made in all ten loops for the strata grids and the merged grid to
        ' stay formatted alike.
        For Each ch As Object In DataGridView2.Columns
            Dim t As String = CType(ch, DataGridViewColumn).ValueType.FullName
            If t = "S" OrElse t = "System.String" OrElse t = "System.Boolean" OrElse t = "System.Byte" OrElse t = "System.Char" Then
                ch.tag = "S"
                ch.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ElseIf t = "N" OrElse t = "c" OrElse t = "System.Decimal" OrElse t = "System.Double" OrElse t = "System.Int16" OrElse t = "System.Int32" OrElse t = "System.Int64" OrElse t = "System.SByte" OrElse t = "System.Single" OrElse t = "System.UInt16" OrElse t = "System.UInt32" OrElse t = "System.UInt64" Then
                ch.tag = "c"
                ch.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                Dim str2 As String = Nothing
                str2 = ch.ToString
                If str2.Contains("Count") Then
                Else
                    ch.DefaultCellStyle.Format = "N2"
                End If
            ElseIf t = "D" OrElse t = "System.DateTime" OrElse t = "System.TimeSpan" Then
                ch.tag = "D"
                ch.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End If
        Next
        For Each ch As Object In DataGridView3.Columns
            Dim t As String = CType(ch, DataGridViewColumn).ValueType.FullName
            If t = "S" OrElse t = "System.String" OrElse t = "System.Boolean" OrElse t = "System.Byte" OrElse t = "System.Char" Then
                ch.tag = "S"
                ch.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ElseIf t = "N" OrElse t = "c" OrElse t = "System.Decimal" OrElse t = "System.Double" OrElse t = "System.Int16" OrElse t = "System.Int32" OrElse t = "System.Int64" OrElse t = "System.SByte" OrElse t = "System.Single" OrElse t = "System.UInt16" OrElse t = "System.UInt32" OrElse t = "System.UInt64" Then
                ch.tag = "c"
                ch.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                Dim str2 As String = Nothing
                str2 = ch.ToString
                If str2.Contains("Count") Then
                Else
                    ch.DefaultCellStyle.Format = "N2"
                End If
            ElseIf t = "D" OrElse t = "System.DateTime" OrElse t = "System.TimeSpan" Then
                ch.tag = "D"
                ch.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End If
        Next
        For Each ch As Object In DataGridView4.Columns
            Dim t As String = CType(ch, DataGridViewColumn).ValueType.FullName
            If t = "S" OrElse t = "System.String" OrElse t = "System.Boolean" OrElse t = "System.Byte" OrElse t = "System.Char" Then
                ch.tag = "S"
                ch.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ElseIf t = "N" OrElse t = "c" OrElse t = "System.Decimal" OrElse t = "System.Double" OrElse t = "System.Int16" OrElse t = "System.Int32" OrElse t = "System.Int64" OrElse t = "System.SByte" OrElse t = "System.Single" OrElse t = "System.UInt16" OrElse t = "System.UInt32" OrElse t = "System.UInt64" Then
                ch.tag = "c"
                ch.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                Dim str2 As String = Nothing
                str2 = ch.ToString
                If str2.Contains("Count") Then
                Else
                    ch.DefaultCellStyle.Format = "N2"
                End If
            ElseIf t = "D" OrElse t = "System.DateTime" OrElse t = "System.TimeSpan" Then
                ch.tag = "D"
                ch.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End If
        Next
        For Each ch As Object In DataGridView5.Columns
            Dim t As String = CType(ch, DataGridViewColumn).ValueType.FullName
            If t = "S" OrElse t = "System.String" OrElse t = "System.Boolean" OrElse t = "System.Byte" OrElse t = "System.Char" Then
                ch.tag = "S"
                ch.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ElseIf t = "N" OrElse t = "c" OrElse t = "System.Decimal" OrElse t = "System.Double" OrElse t = "System.Int16" OrElse t = "System.Int32" OrElse t = "System.Int64" OrElse t = "System.SByte" OrElse t = "System.Single" OrElse t = "System.UInt16" OrElse t = "System.UInt32" OrElse t = "System.UInt64" Then
                ch.tag = "c"
                ch.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                Dim str2 As String = Nothing
                str2 = ch.ToString
                If str2.Contains("Count") Then
                Else
                    ch.DefaultCellStyle.Format = "N2"
                End If
            ElseIf t = "D" OrElse t = "System.DateTime" OrElse t = "System.TimeSpan" Then
                ch.tag = "D"
                ch.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End If
        Next
        For Each ch As Object In DataGridView6.Columns
            Dim t As String = CType(ch, DataGridViewColumn).ValueType.FullName
            If t = "S" OrElse t = "System.String" OrElse t = "System.Boolean" OrElse t = "System.Byte" OrElse t = "System.Char" Then
                ch.tag = "S"
                ch.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ElseIf t = "N" OrElse t = "c" OrElse t = "System.Decimal" OrElse t = "System.Double" OrElse t = "System.Int16" OrElse t = "System.Int32" OrElse t = "System.Int64" OrElse t = "System.SByte" OrElse t = "System.Single" OrElse t = "System.UInt16" OrElse t = "System.UInt32" OrElse t = "System.UInt64" Then
                ch.tag = "c"
                ch.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                Dim str2 As String = Nothing
                str2 = ch.ToString
                If str2.Contains("Count") Then
                Else
                    ch.DefaultCellStyle.Format = "N2"
                End If
            ElseIf t = "D" OrElse t = "System.DateTime" OrElse t = "System.TimeSpan" Then
                ch.tag = "D"
                ch.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End If
        Next
        For Each ch As Object In DataGridView7.Columns
            Dim t As String = CType(ch, DataGridViewColumn).ValueType.FullName
            If t = "S" OrElse t = "System.String" OrElse t = "System.Boolean" OrElse t = "System.Byte" OrElse t = "System.Char" Then
                ch.tag = "S"
                ch.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ElseIf t = "N" OrElse t = "c" OrElse t = "System.Decimal" OrElse t = "System.Double" OrElse t = "System.Int16" OrElse t = "System.Int32" OrElse t = "System.Int64" OrElse t = "System.SByte" OrElse t = "System.Single" OrElse t = "System.UInt16" OrElse t = "System.UInt32" OrElse t = "System.UInt64" Then
                ch.tag = "c"
                ch.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                Dim str2 As String = Nothing
                str2 = ch.ToString
                If str2.Contains("Count") Then
                Else
                    ch.DefaultCellStyle.Format = "N2"
                End If
            ElseIf t = "D" OrElse t = "System.DateTime" OrElse t = "System.TimeSpan" Then
                ch.tag = "D"
                ch.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End If
        Next
        For Each ch As Object In DataGridView8.Columns
            Dim t As String = CType(ch, DataGridViewColumn).ValueType.FullName
            If t = "S" OrElse t = "System.String" OrElse t = "System.Boolean" OrElse t = "System.Byte" OrElse t = "System.Char" Then
                ch.tag = "S"
                ch.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ElseIf t = "N" OrElse t = "c" OrElse t = "System.Decimal" OrElse t = "System.Double" OrElse t = "System.Int16" OrElse t = "System.Int32" OrElse t = "System.Int64" OrElse t = "System.SByte" OrElse t = "System.Single" OrElse t = "System.UInt16" OrElse t = "System.UInt32" OrElse t = "System.UInt64" Then
                ch.tag = "c"
                ch.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                Dim str2 As String = Nothing
                str2 = ch.ToString
                If str2.Contains("Count") Then
                Else
                    ch.DefaultCellStyle.Format = "N2"
                End If
            ElseIf t = "D" OrElse t = "System.DateTime" OrElse t = "System.TimeSpan" Then
                ch.tag = "D"
                ch.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End If
        Next
        For Each ch As Object In DataGridView9.Columns
            Dim t As String = CType(ch, DataGridViewColumn).ValueType.FullName
            If t = "S" OrElse t = "System.String" OrElse t = "System.Boolean" OrElse t = "System.Byte" OrElse t = "System.Char" Then
                ch.tag = "S"
                ch.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ElseIf t = "N" OrElse t = "c" OrElse t = "System.Decimal" OrElse t = "System.Double" OrElse t = "System.Int16" OrElse t = "System.Int32" OrElse t = "System.Int64" OrElse t = "System.SByte" OrElse t = "System.Single" OrElse t = "System.UInt16" OrElse t = "System.UInt32" OrElse t = "System.UInt64" Then
                ch.tag = "c"
                ch.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                Dim str2 As String = Nothing
                str2 = ch.ToString
                If str2.Contains("Count") Then
                Else
                    ch.DefaultCellStyle.Format = "N2"
                End If
            ElseIf t = "D" OrElse t = "System.DateTime" OrElse t = "System.TimeSpan" Then
                ch.tag = "D"
                ch.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End If
        Next
        ' DataGridView10 shows the merged table, so its columns are the union of the strata
        ' columns and are classed in the same way.
        For Each ch As Object In DataGridView10.Columns
            Dim t As String = CType(ch, DataGridViewColumn).ValueType.FullName
            If t = "S" OrElse t = "System.String" OrElse t = "System.Boolean" OrElse t = "System.Byte" OrElse t = "System.Char" Then
                ch.tag = "S"
                ch.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ElseIf t = "N" OrElse t = "c" OrElse t = "System.Decimal" OrElse t = "System.Double" OrElse t = "System.Int16" OrElse t = "System.Int32" OrElse t = "System.Int64" OrElse t = "System.SByte" OrElse t = "System.Single" OrElse t = "System.UInt16" OrElse t = "System.UInt32" OrElse t = "System.UInt64" Then
                ch.tag = "c"
                ch.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                Dim str2 As String = Nothing
                str2 = ch.ToString
                If str2.Contains("Count") Then
                Else
                    ch.DefaultCellStyle.Format = "N2"
                End If
            ElseIf t = "D" OrElse t = "System.DateTime" OrElse t = "System.TimeSpan" Then
                ch.tag = "D"
                ch.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End If
        Next

        'Personalize DataView columns & rows
        Try

            ' The first two columns are forced to bottom right after the type pass, which
            ' overrides a left alignment such as a text gReGroupBy column. A grid without the
            ' column, such as the grid of a stratum that was not queried, is skipped for it.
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

            ' In the grouped query, columns 0 and 1 are gReGroupBy and gReFirstFld. In the
            ' ungrouped query they are the first two fields of gRESelFld_ToDis.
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
        ' Nothing and "Details" give the default cursor. Any other value gives the hand cursor on
        ' all ten grids, and that includes an empty string, which Is Nothing does not match.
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
        ' Runs last, after all grids, tabs and cursors are set, and raises the form above other
        ' windows.
        Me.BringToFront()
    End Sub

End Class
