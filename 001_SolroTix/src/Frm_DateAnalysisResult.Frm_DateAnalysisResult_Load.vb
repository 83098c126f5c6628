Option Compare Text
Imports System.Data.OleDb
Imports System.Windows.Forms.DataVisualization
Imports System.Windows.Forms.DataVisualization.Charting
Partial Public Class Frm_DateAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles the form's Load event, so it runs once before the form is first shown. Its inputs
    ''' are shared settings such as tabname, s, GFName, gReFirstFld and the bound lists, none of
    ''' which are passed in. Under Option Compare Text, the = and Select Case string comparisons in
    ''' this method ignore case.
    ''' </summary>
    Public Sub Frm_DateAnalysisResult_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' "--None--" is added first so that it sits at index 0, which the SelectedIndex = 0
            ' near the end selects. If this Add fails, the failure is swallowed and index 0
            ' becomes the first strata entry instead.
            Cbo_LoadTab.Items.Add("--None--")
        Catch ex As Exception
        End Try
        ' With no group-by field, the Extract button is hidden and the last tab page is removed
        ' before any band is loaded, so the fixed-index tab removals further down run against one
        ' fewer page.
        If gReGroupBy = Nothing Then
            Btn_Extract.Visible = False
            TabControl1.TabPages.RemoveAt(TabControl1.TabPages.Count - 1)
        Else
            Btn_Extract.Visible = True
        End If

        ' stdate collects the display columns in brackets. For example, fields Amount and Bill
        ' Date give "[Amount],[Bill Date]" once the trailing comma is trimmed, and the brackets
        ' let names with spaces pass into the SQL.
        Dim stdate As String
        stdate = Nothing
        ' All nine band tables start empty so that bands never reached keep zero rows. They then
        ' pass the Rows.Count checks, the merge and the Copy calls below instead of being Nothing.
        MergeDataSet = New DataSet()
        MergeDataTable = New DataTable()
        DT1 = New DataTable()
        DT2 = New DataTable()
        DT3 = New DataTable()
        DT4 = New DataTable()
        DT5 = New DataTable()
        DT6 = New DataTable()
        DT7 = New DataTable()
        DT8 = New DataTable()
        DT9 = New DataTable()

        ' Errors while joining the field list are swallowed, so stdate keeps whatever had been
        ' built when the error occurred.
        Try
            For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                stdate = stdate & "[" & gRESelFld_ToDis(i).ToString & "],"
            Next
            stdate = stdate.TrimEnd(","c)
        Catch ex As Exception
        End Try
        ' One pass per band, with the count taken from gUpperBound. If gLowerBound is shorter, its
        ' index error is swallowed and P_Re1 stays 0 for the extra bands.
        For I As Integer = 0 To gUpperBound.Count - 1
            ' Both bounds are reset on each pass, so a failed lookup yields 0 rather than the
            ' previous band's value.
            P_Re1 = 0
            P_Re2 = 0
            Try
                P_Re1 = gLowerBound(I)
            Catch ex As Exception
            End Try
            Try
                P_Re2 = gUpperBound(I)
            Catch ex As Exception
            End Try
            Dim Sql_stmt As String = Nothing
            Dim Sql_stmt1 As String = Nothing
            Dim aParam() As OleDbParameter = Nothing
            ' The statement is built only when Svr_sCAAT_Active is False. gReFirstFld is the
            ' column compared against the band's two CDate bounds.
            If Svr_sCAAT_Active = False Then
                If gReGroupBy = Nothing Then
                    ' Both ends of the band are inclusive. The bounds are put into the text for
                    ' CDate to parse. The first WHERE in gReActualcond is turned into " and " so
                    ' the extra condition is added to the date filter.
                    Sql_stmt = "Select " & stdate & " from [" & tabname & "] WHERE " & gReFirstFld & " >= CDate('" & P_Re1 & "') and " & gReFirstFld & " <= CDate('" & P_Re2 & "') " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                Else
                    ' With a group-by field, each result row is one gReGroupBy value on one date,
                    ' carrying a count and a sum of gReSecFld. Brackets are stripped only for the
                    ' alias, so a gReSecFld of [Amount] yields the columns [Count_Amount] and
                    ' [Sum_Amount]. Grouping by the date field as well keeps each date as its own
                    ' row.
                    Sql_stmt = "Select " & gReGroupBy & "," & gReFirstFld & ", Count(" & gReSecFld & ") as [" & "Count_" & gReSecFld.Replace("[", "").Replace("]", "") & "],Sum(" & gReSecFld & ") as [" & "Sum_" & gReSecFld.Replace("[", "").Replace("]", "") & "] from [" & tabname & "] WHERE " & gReFirstFld & " >= CDate('" & P_Re1 & "') and " & gReFirstFld & " <= CDate('" & P_Re2 & "')" & (Replace(gReActualcond, "WHERE", " and ", 1, 1)) & " Group By " & gReGroupBy & "," & gReFirstFld & " "
                End If
            End If
            ' New DataSets are created on every pass, but only Ds is filled. Each band therefore
            ' gets a new result table, and the DTn set on earlier passes keep their own tables.
            Ds = New DataSet()
            Ds1 = New DataSet()
            Ds2 = New DataSet()
            Ds3 = New DataSet()
            Ds4 = New DataSet()
            Ds5 = New DataSet()
            Ds6 = New DataSet()
            Ds7 = New DataSet()
            Ds8 = New DataSet()
            Ds9 = New DataSet()
            Ds10 = New DataSet()
            If Svr_sCAAT_Active = False Then
                Dim ssqltable As System.Data.OleDb.OleDbCommand = Nothing
                Dim myData As System.Data.OleDb.OleDbDataAdapter = Nothing
                Dim MyConn10 As OleDbConnection
                ' Picks the data source. The first four GFName values, and any name not listed,
                ' read the workbook at path s through the ACE Excel driver; HDR=YES makes the
                ' first sheet row supply the column names. The demo flag and the listed gap and
                ' comparison names read the Access .mdb instead. Because of this order, the first
                ' four names use the workbook even when gREeCAATDemo is True.
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    MyConn10 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                ElseIf gREeCAATDemo = True Then
                    MyConn10 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                ElseIf GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                    MyConn10 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                Else
                    MyConn10 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                End If
                Dim myReader1 As OleDbDataReader = Nothing
                ' The statement runs once through ExecuteReader and again through the adapter's
                ' Fill into Ds. The Finally closes the reader and the connection whether or not
                ' these succeed. No exception is caught here, so a failing band query leaves the
                ' Load handler at this point.
                Try
                    MyConn10.Open()
                    ssqltable = New System.Data.OleDb.OleDbCommand
                    ssqltable.Connection = MyConn10
                    ssqltable.CommandText = Sql_stmt
                    myReader1 = ssqltable.ExecuteReader()
                    myData = New System.Data.OleDb.OleDbDataAdapter(Sql_stmt, MyConn10)
                    myData.Fill(Ds)
                    ssqltable.Cancel()
                Finally
                    If myReader1 IsNot Nothing Then myReader1.Close()
                    MyConn10.Close()
                End Try
            End If

            If I = 0 Then
                DataGridView1.DataSource = Ds.Tables(0)
                DT1 = Ds.Tables(0)
                Cbo_LoadTab.Items.Add("DateStrata-1")
            ElseIf I = 1 Then
                DataGridView2.DataSource = Ds.Tables(0)
                DT2 = Ds.Tables(0)
                Cbo_LoadTab.Items.Add("DateStrata-2")
            ElseIf I = 2 Then
                DataGridView3.DataSource = Ds.Tables(0)
                DT3 = Ds.Tables(0)
                Cbo_LoadTab.Items.Add("DateStrata-3")
            ElseIf I = 3 Then
                DataGridView4.DataSource = Ds.Tables(0)
                DT4 = Ds.Tables(0)
                Cbo_LoadTab.Items.Add("DateStrata-4")
            ElseIf I = 4 Then
                DataGridView5.DataSource = Ds.Tables(0)
                DT5 = Ds.Tables(0)
                Cbo_LoadTab.Items.Add("DateStrata-5")
            ElseIf I = 5 Then
                DataGridView6.DataSource = Ds.Tables(0)
                DT6 = Ds.Tables(0)
                Cbo_LoadTab.Items.Add("DateStrata-6")
            ElseIf I = 6 Then
                DataGridView7.DataSource = Ds.Tables(0)
                DT7 = Ds.Tables(0)
                Cbo_LoadTab.Items.Add("DateStrata-7")
            ElseIf I = 7 Then
                DataGridView8.DataSource = Ds.Tables(0)
                DT8 = Ds.Tables(0)
                Cbo_LoadTab.Items.Add("DateStrata-8")
            ElseIf I = 8 Then
                DataGridView9.DataSource = Ds.Tables(0)
                DT9 = Ds.Tables(0)
                Cbo_LoadTab.Items.Add("DateStrata-9")
            ElseIf I = 9 Then
            End If
        Next

        ' MergeDataTable starts with no columns, so the first non-empty band's Merge brings in its
        ' schema and later bands append their rows in band order. The filled tables carry no
        ' primary key, so rows are added rather than matched. Empty bands are skipped, and if
        ' every band is empty the merged grid stays empty and its tab is removed below.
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
            ' This entry is added only when every merge above succeeded, because an exception
            ' jumps straight to the Catch.
            Cbo_LoadTab.Items.Add("DateStrata-All")
        Catch ex As Exception
        End Try

        ' Copies are added because a table filled by the adapter already belongs to its Ds, and
        ' Tables.Add rejects a table owned by another DataSet. The copies also keep D1_cDs to
        ' DA_cDs apart from later edits made through the grids. All ten adds share one Try, so a
        ' failure skips every add after it.
        Try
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
        ' The statistics view and its combo entry appear only when DateStatistics is "True".
        If DateStatistics = "True" Then
            StatisticsTab()
            Cbo_LoadTab.Items.Add("Statistics")
        End If
        ' When DateStatistics is "False", the page at index 10 is removed. Here index 10 is taken
        ' to be the statistics page.
        Try
            If DateStatistics = "False" Then
                TabControl1.TabPages.RemoveAt(10)
            End If
        Catch ex As Exception
        End Try
        ' Pages are removed from the highest index down, each in its own Try, so a removal never
        ' shifts a page that is still to be checked. For example, if grids 2 and 5 are empty,
        ' index 4 goes first and index 1 still points at grid 2's page. Index k is taken to be the
        ' page of DataGridView k+1, and index 9 that of the merged grid. An index that is out of
        ' range only skips its own removal.
        Try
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
        UpDateMyStatus()
        ' Selects the "--None--" entry added at the start. Setting the index raises the combo's
        ' SelectedIndexChanged event.
        Cbo_LoadTab.SelectedIndex = 0
        ' Tags and aligns each column by ValueType.FullName. String, Boolean, Byte and Char become
        ' "S" and left-aligned; the listed numeric types become "c" and right-aligned; DateTime
        ' and TimeSpan become "D" and right-aligned. Any other type keeps its tag and alignment.
        ' The same block is repeated for all ten grids, so a rule change must be made in each
        ' copy.
        For Each col As Object In DataGridView1.Columns
            ' col is declared Object, so col.tag and col.DefaultCellStyle are resolved by late
            ' binding at run time. Only ValueType is read through a typed cast.
            Dim st As String = CType(col, DataGridViewColumn).ValueType.FullName
            Select Case st
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    col.tag = "S"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    col.tag = "c"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                    Dim olum1 As String = Nothing
                    olum1 = col.ToString
                    ' A column's ToString includes its Name, so a Count_ column keeps its default
                    ' format. Other numeric columns such as Sum_Amount get N2, which shows 1234.5
                    ' as 1,234.50 where commas group digits. String.Contains is case-sensitive
                    ' even under Option Compare Text.
                    If olum1.Contains("Count") Then
                    Else
                        col.DefaultCellStyle.Format = "N2"
                    End If


                Case "D", "System.DateTime", "System.TimeSpan"
                    col.tag = "D"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

            End Select

        Next
        For Each col As Object In DataGridView2.Columns
            Dim st As String = CType(col, DataGridViewColumn).ValueType.FullName
            Select Case st
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    col.tag = "S"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    col.tag = "c"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                    Dim olum1 As String = Nothing
                    olum1 = col.ToString
                    If olum1.Contains("Count") Then
                    Else
                        col.DefaultCellStyle.Format = "N2"
                    End If
                Case "D", "System.DateTime", "System.TimeSpan"
                    col.tag = "D"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

            End Select

        Next
        For Each col As Object In DataGridView3.Columns
            Dim st As String = CType(col, DataGridViewColumn).ValueType.FullName
            Select Case st
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    col.tag = "S"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    col.tag = "c"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim olum1 As String = Nothing
                    olum1 = col.ToString
                    If olum1.Contains("Count") Then
                    Else
                        col.DefaultCellStyle.Format = "N2"
                    End If
                Case "D", "System.DateTime", "System.TimeSpan"
                    col.tag = "D"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

            End Select

        Next
        For Each col As Object In DataGridView4.Columns
            Dim st As String = CType(col, DataGridViewColumn).ValueType.FullName
            Select Case st
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    col.tag = "S"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    col.tag = "c"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim olum1 As String = Nothing
                    olum1 = col.ToString
                    If olum1.Contains("Count") Then
                    Else
                        col.DefaultCellStyle.Format = "N2"
                    End If
                Case "D", "System.DateTime", "System.TimeSpan"
                    col.tag = "D"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

            End Select

        Next
        For Each col As Object In DataGridView5.Columns
            Dim st As String = CType(col, DataGridViewColumn).ValueType.FullName
            Select Case st
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    col.tag = "S"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    col.tag = "c"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim olum1 As String = Nothing
                    olum1 = col.ToString
                    If olum1.Contains("Count") Then
                    Else
                        col.DefaultCellStyle.Format = "N2"
                    End If
                Case "D", "System.DateTime", "System.TimeSpan"
                    col.tag = "D"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

            End Select

        Next
        For Each col As Object In DataGridView6.Columns
            Dim st As String = CType(col, DataGridViewColumn).ValueType.FullName
            Select Case st
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    col.tag = "S"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    col.tag = "c"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim olum1 As String = Nothing
                    olum1 = col.ToString
                    If olum1.Contains("Count") Then
                    Else
                        col.DefaultCellStyle.Format = "N2"
                    End If
                Case "D", "System.DateTime", "System.TimeSpan"
                    col.tag = "D"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

            End Select

        Next
        For Each col As Object In DataGridView7.Columns
            Dim st As String = CType(col, DataGridViewColumn).ValueType.FullName
            Select Case st
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    col.tag = "S"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    col.tag = "c"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim olum1 As String = Nothing
                    olum1 = col.ToString
                    If olum1.Contains("Count") Then
                    Else
                        col.DefaultCellStyle.Format = "N2"
                    End If
                Case "D", "System.DateTime", "System.TimeSpan"
                    col.tag = "D"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

            End Select

        Next
        For Each col As Object In DataGridView8.Columns
            Dim st As String = CType(col, DataGridViewColumn).ValueType.FullName
            Select Case st
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    col.tag = "S"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    col.tag = "c"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim olum1 As String = Nothing
                    olum1 = col.ToString
                    If olum1.Contains("Count") Then
                    Else
                        col.DefaultCellStyle.Format = "N2"
                    End If
                Case "D", "System.DateTime", "System.TimeSpan"
                    col.tag = "D"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

            End Select

        Next
        For Each col As Object In DataGridView9.Columns
            Dim st As String = CType(col, DataGridViewColumn).ValueType.FullName
            Select Case st
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    col.tag = "S"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    col.tag = "c"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim olum1 As String = Nothing
                    olum1 = col.ToString
                    If olum1.Contains("Count") Then
                    Else
                        col.DefaultCellStyle.Format = "N2"
                    End If
                Case "D", "System.DateTime", "System.TimeSpan"
                    col.tag = "D"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

            End Select

        Next
        ' The merged grid follows the same rules, so its Count_ columns also keep their default
        ' format while its other numeric columns get N2.
        For Each col As Object In DataGridView10.Columns
            Dim st As String = CType(col, DataGridViewColumn).ValueType.FullName
            Select Case st
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    col.tag = "S"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    col.tag = "c"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim olum1 As String = Nothing
                    olum1 = col.ToString
                    If olum1.Contains("Count") Then
                    Else
                        col.DefaultCellStyle.Format = "N2"
                    End If
                Case "D", "System.DateTime", "System.TimeSpan"
                    col.tag = "D"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

            End Select

        Next

        Try
            ' This runs after the type-based loops so that columns 0 and 1 are right-aligned
            ' whatever their type. A grid without such a column, such as one for a band that was
            ' never reached, is left as it is for that column.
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
            ' In the grouped query, columns 0 and 1 are the gReGroupBy column and the date column.
            ' In the plain query, they are the first two entries of gRESelFld_ToDis. All twenty
            ' statements share one Try, so an exception leaves every later column with its
            ' type-based alignment.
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

        EndProgressBar()
        ' A grid shows the default cursor when DisplayType is Nothing or "Details", and the hand
        ' cursor for any other value.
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
        ' Once loading and formatting are finished, the form is raised to the front of its
        ' z-order.
        Me.BringToFront()

    End Sub


End Class
