Option Compare Text

Imports System.Resources
Imports WINCER_GRD
Imports SolroTix.Language
Imports SolroTix.Server_Connection
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports SolroTix.GlobalVariable1
Imports System.Threading.Thread
Imports WINCER_Tab.CustomTabControl
Imports System.Linq
Imports System.Math

Partial Public Class Frm_Pattern_Result
    Inherits System.Windows.Forms.Form

    Public Sub Patterns_TrendLine()
        If Sampling_Status = True Then
            Btn_Sampling.Visible = True
        Else
            Btn_Sampling.Visible = False
        End If

        Try
            TabControl1.TabPages.RemoveAt(10)
        Catch ex As Exception

        End Try
        If gCFClusterOptions = "Details" Then
            Try
                TabControl1.TabPages.RemoveAt(TabControl1.TabPages.Count - 1)
            Catch ex As Exception

            End Try
        End If
        ' The page at index 10 now is the one removed at the end when both statistics flags are off.
        Dim StatsPage As TabPage = Nothing
        If TabControl1.TabPages.Count > 10 Then StatsPage = TabControl1.TabPages(10)
        If gCFClusterOptions = "Summary_FreeInterval" Then
            Dim FieldStr As String = Nothing
            Dim UsedFields As New DataSet
            Dim Dt As New DataTable
            If TrendLineStatus = True Then
                DT1 = New DataTable
                DT2 = New DataTable
                DT3 = New DataTable
                DT4 = New DataTable
                DT5 = New DataTable
                DT6 = New DataTable
                DT7 = New DataTable
                DT8 = New DataTable
                DT9 = New DataTable
                PA1_cDs = New DataSet
                PA2_cDs = New DataSet
                PA3_cDs = New DataSet
                PA4_cDs = New DataSet
                PA5_cDs = New DataSet
                PA6_cDs = New DataSet
                PA7_cDs = New DataSet
                PA8_cDs = New DataSet
                PA9_cDs = New DataSet
                PA_cDs = New DataSet
            End If

            Try
                For f = 0 To gRESelFld_ToDis.Count - 1
                    FieldStr &= "[" & gRESelFld_ToDis.Item(f).ToString & "],"
                Next
                FieldStr = FieldStr.TrimEnd(CType(",", Char))
            Catch ex As Exception

            End Try
            P_Re1 = 0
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
            Dim strFieldsQuery As String = Nothing
            Dim query() As OleDbParameter = Nothing
            Dim query1 As String = Nothing
            Dim query2 As String = Nothing
            Dim query3 As String = Nothing
            Dim query10 As String = Nothing
            Dim query11 As String = Nothing
            Ary_Min = Nothing
            Ary_Min1 = Nothing

            Dim Sort1 As Integer = Integer.MinValue
            Dim Sort2 As Integer = Integer.MaxValue

            For Each a As Integer In Perc_Ary_MinVal
                Sort1 = Max(Sort1, a)
                Sort2 = Min(Sort2, a)
            Next
            Ary_Min = Sort2
            Dim Sort4 As Integer = Integer.MinValue
            Dim Sort5 As Integer = Integer.MaxValue

            For Each b As Integer In Perc_Ary_MinVal1
                Sort4 = Max(Sort4, b)
                Sort5 = Min(Sort5, b)
            Next
            Ary_Min1 = Sort5

            If Svr_sCAAT_Active = False Then
                query1 = "select 'Upperbound' as C_Identifier, Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld from [" & tabname & "] Where (" & gReFirstFld & " > " & Sort1 & ") and (" & gReSecFld & " > " & Sort4 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Union All "
                query2 = "Select 'Lowerbound' as C_Identifier, Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld from [" & tabname & "] Where (" & gReFirstFld & " < " & Ary_Min & ") and (" & gReSecFld & " < " & Ary_Min1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Union All "
                query3 = "Select 'OutOfRange' as C_Identifier, Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld from [" & tabname & "] WHERE (" & gReFirstFld & " not between " & P_Re1 & " AND " & P_Re2 & ") and (" & gReFirstFld & " not between " & P_Re3 & " AND " & P_Re4 & ") And (" & gReFirstFld & " not between " & P_Re5 & " AND " & P_Re6 & ") and (" & gReFirstFld & " not between " & P_Re7 & " AND " & P_Re8 & ") And (" & gReFirstFld & " not between " & P_Re9 & " AND " & P_Re10 & ") and (" & gReFirstFld & " not between " & P_Re11 & " AND " & P_Re12 & ") And (" & gReFirstFld & " not between " & P_Re13 & " AND " & P_Re14 & ") and (" & gReFirstFld & " not between " & P_Re15 & " AND " & P_Re16 & ") And (" & gReFirstFld & " not between " & P_Re17 & " AND " & P_Re18 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Union All "
            End If
            For i = 0 To Perc_Ary_StartVal.Count - 1
                P_Re1 = 0
                P_Re2 = 0
                P_Re1 = Perc_Ary_StartVal(i)
                P_Re2 = Perc_Ary_EndVal(i)
                If Svr_sCAAT_Active = False Then
                    query11 = "Select 'C " & P_Re1 & " - " & P_Re2 & "' as C_Identifier, Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re1 & " AND " & P_Re2 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Union All "
                End If
                query10 += query11
            Next
            query10 = (query1 & query2 & query3 & query10).TrimEnd(CType(" ", Char))
            query10 = query10.TrimEnd(CType("l", Char))
            query10 = query10.TrimEnd(CType("l", Char))
            query10 = query10.TrimEnd(CType("A", Char))
            query10 = query10.TrimEnd(CType(" ", Char))
            query10 = query10.TrimEnd(CType("n", Char))
            query10 = query10.TrimEnd(CType("o", Char))
            query10 = query10.TrimEnd(CType("i", Char))
            query10 = query10.TrimEnd(CType("n", Char))
            query10 = query10.TrimEnd(CType("U", Char))
            query10 = query10.TrimEnd(CType(" ", Char))
            Dim query8 As String = query10
            strFieldsQuery = query8
            Ds = New DataSet
            If Svr_sCAAT_Active = False Then


                Dim localConnection As OleDbConnection = Nothing
                Dim localDataAdapter As OleDbDataAdapter = Nothing

                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    localConnection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")

                Else
                    If gREeCAATDemo = True Then
                        localConnection = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            localConnection = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            localConnection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                    End If
                End If
                localConnection.Open()
                Dim dr3 As OleDbDataReader = Nothing
                Try
                    Dim localselect As OleDbCommand = New OleDbCommand()
                    localselect.Connection = localConnection
                    localselect.CommandText = strFieldsQuery
                    dr3 = localselect.ExecuteReader()
                    localDataAdapter = New OleDbDataAdapter(strFieldsQuery, localConnection)
                    localDataAdapter.Fill(Ds)
                    localselect.Cancel()
                Finally
                    If dr3 IsNot Nothing Then dr3.Close()
                    localConnection.Close()
                End Try
            End If
            DataGridView1.DataSource = Ds.Tables(0)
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
            For Each Col As DataGridViewTextBoxColumn In DataGridView1.Columns
                Dim Sel As String = Col.ValueType.FullName
                If (Sel = "S" OrElse Sel = "System.String" OrElse Sel = "System.Boolean" OrElse Sel = "System.Byte") OrElse (Sel = "System.Char") Then
                    Col.tag = "S"
                    Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                ElseIf (Sel = "N" OrElse Sel = "c" OrElse Sel = "System.Decimal" OrElse Sel = "System.Double" OrElse Sel = "System.Int16" OrElse Sel = "System.Int32" OrElse Sel = "System.Int64" OrElse Sel = "System.SByte" OrElse Sel = "System.Single" OrElse Sel = "System.UInt16" OrElse Sel = "System.UInt32") OrElse (Sel = "System.UInt64") Then
                    Col.tag = "c"
                    Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim sFieldName As String = Nothing

                    sFieldName = Col.ToString
                    If (sFieldName.Contains("Count")) Then
                    Else
                        Col.DefaultCellStyle.Format = "N2"
                    End If
                ElseIf (Sel = "D" OrElse Sel = "System.DateTime") OrElse (Sel = "System.TimeSpan") Then
                    Col.tag = "D"
                    Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End If
            Next

            EndProgressBar()
            If Me.DisplayType Is Nothing Then
                Me.DataGridView1.Cursor = Cursors.Default
            Else
                Me.DataGridView1.Cursor = Cursors.Hand
            End If
            Me.BringToFront()
        Else
            Dim FieldStr As String = Nothing
            Dim UsedFields As New DataSet
            Dim Dt As New DataTable
            If TrendLineStatus = True Then
                DT1 = New DataTable
                DT2 = New DataTable
                DT3 = New DataTable
                DT4 = New DataTable
                DT5 = New DataTable
                DT6 = New DataTable
                DT7 = New DataTable
                DT8 = New DataTable
                DT9 = New DataTable
                PA1_cDs = New DataSet
                PA2_cDs = New DataSet
                PA3_cDs = New DataSet
                PA4_cDs = New DataSet
                PA5_cDs = New DataSet
                PA6_cDs = New DataSet
                PA7_cDs = New DataSet
                PA8_cDs = New DataSet
                PA9_cDs = New DataSet
                PA_cDs = New DataSet
            End If

            Try
                For f = 0 To gRESelFld_ToDis.Count - 1
                    FieldStr &= "[" & gRESelFld_ToDis.Item(f).ToString & "],"
                Next
                FieldStr = FieldStr.TrimEnd(CType(",", Char))
            Catch ex As Exception

            End Try

            If gCFClusterOptions = "Details" Then
                For i = 0 To Perc_Ary_StartVal.Count - 1
                    P_Re1 = 0
                    P_Re2 = 0

                    Try
                        P_Re1 = Perc_Ary_StartVal(i)

                    Catch ex As Exception

                    End Try
                    Try

                        P_Re2 = Perc_Ary_EndVal(i)

                    Catch ex As Exception

                    End Try
                    Try
                        tabname = tabname.Replace("'", "")
                    Catch ex As Exception

                    End Try
                    Dim strSelectQuery As String = Nothing
                    Dim strFieldsQuery As String = Nothing

                    Ds = New DataSet
                    If Svr_sCAAT_Active = False Then
                        Dim query() As OleDbParameter = Nothing
                        If gReGroupBy = Nothing Then
                            strFieldsQuery = "Select 'C " & i + 1 & ".1' As C_Identifier, Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        Else
                            strFieldsQuery = "Select 'C " & i + 1 & ".1' As C_Identifier," & gReMinVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By " & gReMinVal & ""
                        End If

                        Dim localConnection As OleDbConnection = Nothing
                        Dim localDataAdapter As OleDbDataAdapter = Nothing


                        If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                            localConnection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")

                        Else
                            If gREeCAATDemo = True Then
                                localConnection = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                            Else
                                If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                                    localConnection = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                                Else
                                    localConnection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                End If
                            End If
                        End If
                        localConnection.Open()
                        Dim dr3 As OleDbDataReader = Nothing
                        Try
                            Dim localselect As OleDbCommand = New OleDbCommand()
                            localselect.Connection = localConnection
                            localselect.CommandText = strFieldsQuery
                            dr3 = localselect.ExecuteReader()
                            localDataAdapter = New OleDbDataAdapter(strFieldsQuery, localConnection)
                            localDataAdapter.Fill(Ds)
                            localselect.Cancel()
                        Finally
                            If dr3 IsNot Nothing Then dr3.Close()
                            localConnection.Close()
                        End Try

                    End If

                    Try
                        If Pattern_Result = "Ascending" Then
                            If Pattern_Result_Sort = "Count" Then
                                Ds.Tables(0).DefaultView.Sort = "Count_PS Asc"
                            ElseIf Pattern_Result_Sort = "Sum - Primary" Then
                                Ds.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Asc"
                            End If

                        ElseIf Pattern_Result = "Descending" Then
                            If Pattern_Result_Sort = "Count" Then
                                Ds.Tables(0).DefaultView.Sort = "Count_PS Desc"
                            ElseIf Pattern_Result_Sort = "Sum - Primary" Then
                                Ds.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Desc"
                            End If

                        End If
                    Catch ex As Exception

                    End Try
                    If i = 0 Then
                        DataGridView1.DataSource = Ds.Tables(0)
                        DT1 = Ds.Tables(0)
                    ElseIf i = 1 Then
                        DataGridView2.DataSource = Ds.Tables(0)
                        DT2 = Ds.Tables(0)
                    ElseIf i = 2 Then
                        DataGridView3.DataSource = Ds.Tables(0)
                        DT3 = Ds.Tables(0)
                    ElseIf i = 3 Then
                        DataGridView4.DataSource = Ds.Tables(0)
                        DT4 = Ds.Tables(0)
                    ElseIf i = 4 Then
                        DataGridView5.DataSource = Ds.Tables(0)
                        DT5 = Ds.Tables(0)
                    ElseIf i = 5 Then
                        DataGridView6.DataSource = Ds.Tables(0)
                        DT6 = Ds.Tables(0)
                    ElseIf i = 6 Then
                        DataGridView7.DataSource = Ds.Tables(0)
                        DT7 = Ds.Tables(0)
                    ElseIf i = 7 Then
                        DataGridView8.DataSource = Ds.Tables(0)
                        DT8 = Ds.Tables(0)
                    ElseIf i = 8 Then
                        DataGridView9.DataSource = Ds.Tables(0)
                        DT9 = Ds.Tables(0)
                    ElseIf i = 9 Then
                    End If
                Next i
            ElseIf gCFClusterOptions = "Summary" Then
                AllSummary()
            End If
            Try
                PA1_cDs.Tables.Add(DT1.Copy)
                PA2_cDs.Tables.Add(DT2.Copy)
                PA3_cDs.Tables.Add(DT3.Copy)
                PA4_cDs.Tables.Add(DT4.Copy)
                PA5_cDs.Tables.Add(DT5.Copy)
                PA6_cDs.Tables.Add(DT6.Copy)
                PA7_cDs.Tables.Add(DT7.Copy)
                PA8_cDs.Tables.Add(DT8.Copy)
                PA9_cDs.Tables.Add(DT9.Copy)
                PA_cDs.Tables.Add(Dt.Copy)
            Catch ex As Exception

            End Try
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
            For Each Col As DataGridViewTextBoxColumn In DataGridView1.Columns
                Dim Sel As String = Col.ValueType.FullName
                If (Sel = "S" OrElse Sel = "System.String" OrElse Sel = "System.Boolean" OrElse Sel = "System.Byte") OrElse (Sel = "System.Char") Then
                    Col.tag = "S"
                    Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                ElseIf (Sel = "N" OrElse Sel = "c" OrElse Sel = "System.Decimal" OrElse Sel = "System.Double" OrElse Sel = "System.Int16" OrElse Sel = "System.Int32" OrElse Sel = "System.Int64" OrElse Sel = "System.SByte" OrElse Sel = "System.Single" OrElse Sel = "System.UInt16" OrElse Sel = "System.UInt32") OrElse (Sel = "System.UInt64") Then
                    Col.tag = "c"
                    Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim sFieldName As String = Nothing

                    sFieldName = Col.ToString
                    If (sFieldName.Contains("Count")) Then
                    Else
                        Col.DefaultCellStyle.Format = "N2"
                    End If
                ElseIf (Sel = "D" OrElse Sel = "System.DateTime") OrElse (Sel = "System.TimeSpan") Then
                    Col.tag = "D"
                    Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End If
            Next
            For Each Col As DataGridViewTextBoxColumn In DataGridView2.Columns
                Dim Sel As String = Col.ValueType.FullName
                If (Sel = "S" OrElse Sel = "System.String" OrElse Sel = "System.Boolean" OrElse Sel = "System.Byte") OrElse (Sel = "System.Char") Then
                    Col.tag = "S"
                    Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                ElseIf (Sel = "N" OrElse Sel = "c" OrElse Sel = "System.Decimal" OrElse Sel = "System.Double" OrElse Sel = "System.Int16" OrElse Sel = "System.Int32" OrElse Sel = "System.Int64" OrElse Sel = "System.SByte" OrElse Sel = "System.Single" OrElse Sel = "System.UInt16" OrElse Sel = "System.UInt32") OrElse (Sel = "System.UInt64") Then
                    Col.tag = "c"
                    Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim sFieldName As String = Nothing

                    sFieldName = Col.ToString
                    If (sFieldName.Contains("Count")) Then
                    Else
                        Col.DefaultCellStyle.Format = "N2"
                    End If
                ElseIf (Sel = "D" OrElse Sel = "System.DateTime") OrElse (Sel = "System.TimeSpan") Then
                    Col.tag = "D"
                    Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End If
            Next
            For Each Col As DataGridViewTextBoxColumn In DataGridView3.Columns
                Dim Sel As String = Col.ValueType.FullName
                If (Sel = "S" OrElse Sel = "System.String" OrElse Sel = "System.Boolean" OrElse Sel = "System.Byte") OrElse (Sel = "System.Char") Then
                    Col.tag = "S"
                    Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                ElseIf (Sel = "N" OrElse Sel = "c" OrElse Sel = "System.Decimal" OrElse Sel = "System.Double" OrElse Sel = "System.Int16" OrElse Sel = "System.Int32" OrElse Sel = "System.Int64" OrElse Sel = "System.SByte" OrElse Sel = "System.Single" OrElse Sel = "System.UInt16" OrElse Sel = "System.UInt32") OrElse (Sel = "System.UInt64") Then
                    Col.tag = "c"
                    Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim sFieldName As String = Nothing

                    sFieldName = Col.ToString
                    If (sFieldName.Contains("Count")) Then
                    Else
                        Col.DefaultCellStyle.Format = "N2"
                    End If
                ElseIf (Sel = "D" OrElse Sel = "System.DateTime") OrElse (Sel = "System.TimeSpan") Then
                    Col.tag = "D"
                    Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End If
            Next
            For Each Col As DataGridViewTextBoxColumn In DataGridView4.Columns
                Dim Sel As String = Col.ValueType.FullName
                If (Sel = "S" OrElse Sel = "System.String" OrElse Sel = "System.Boolean" OrElse Sel = "System.Byte") OrElse (Sel = "System.Char") Then
                    Col.tag = "S"
                    Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                ElseIf (Sel = "N" OrElse Sel = "c" OrElse Sel = "System.Decimal" OrElse Sel = "System.Double" OrElse Sel = "System.Int16" OrElse Sel = "System.Int32" OrElse Sel = "System.Int64" OrElse Sel = "System.SByte" OrElse Sel = "System.Single" OrElse Sel = "System.UInt16" OrElse Sel = "System.UInt32") OrElse (Sel = "System.UInt64") Then
                    Col.tag = "c"
                    Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim sFieldName As String = Nothing

                    sFieldName = Col.ToString
                    If (sFieldName.Contains("Count")) Then
                    Else
                        Col.DefaultCellStyle.Format = "N2"
                    End If
                ElseIf (Sel = "D" OrElse Sel = "System.DateTime") OrElse (Sel = "System.TimeSpan") Then
                    Col.tag = "D"
                    Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End If
            Next
            For Each Col As DataGridViewTextBoxColumn In DataGridView5.Columns
                Dim Sel As String = Col.ValueType.FullName
                If (Sel = "S" OrElse Sel = "System.String" OrElse Sel = "System.Boolean" OrElse Sel = "System.Byte") OrElse (Sel = "System.Char") Then
                    Col.tag = "S"
                    Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                ElseIf (Sel = "N" OrElse Sel = "c" OrElse Sel = "System.Decimal" OrElse Sel = "System.Double" OrElse Sel = "System.Int16" OrElse Sel = "System.Int32" OrElse Sel = "System.Int64" OrElse Sel = "System.SByte" OrElse Sel = "System.Single" OrElse Sel = "System.UInt16" OrElse Sel = "System.UInt32") OrElse (Sel = "System.UInt64") Then
                    Col.tag = "c"
                    Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim sFieldName As String = Nothing

                    sFieldName = Col.ToString
                    If (sFieldName.Contains("Count")) Then
                    Else
                        Col.DefaultCellStyle.Format = "N2"
                    End If
                ElseIf (Sel = "D" OrElse Sel = "System.DateTime") OrElse (Sel = "System.TimeSpan") Then
                    Col.tag = "D"
                    Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End If
            Next
            For Each Col As DataGridViewTextBoxColumn In DataGridView6.Columns
                Dim Sel As String = Col.ValueType.FullName
                If (Sel = "S" OrElse Sel = "System.String" OrElse Sel = "System.Boolean" OrElse Sel = "System.Byte") OrElse (Sel = "System.Char") Then
                    Col.tag = "S"
                    Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                ElseIf (Sel = "N" OrElse Sel = "c" OrElse Sel = "System.Decimal" OrElse Sel = "System.Double" OrElse Sel = "System.Int16" OrElse Sel = "System.Int32" OrElse Sel = "System.Int64" OrElse Sel = "System.SByte" OrElse Sel = "System.Single" OrElse Sel = "System.UInt16" OrElse Sel = "System.UInt32") OrElse (Sel = "System.UInt64") Then
                    Col.tag = "c"
                    Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim sFieldName As String = Nothing

                    sFieldName = Col.ToString
                    If (sFieldName.Contains("Count")) Then
                    Else
                        Col.DefaultCellStyle.Format = "N2"
                    End If
                ElseIf (Sel = "D" OrElse Sel = "System.DateTime") OrElse (Sel = "System.TimeSpan") Then
                    Col.tag = "D"
                    Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End If
            Next
            For Each Col As DataGridViewTextBoxColumn In DataGridView7.Columns
                Dim Sel As String = Col.ValueType.FullName
                If (Sel = "S" OrElse Sel = "System.String" OrElse Sel = "System.Boolean" OrElse Sel = "System.Byte") OrElse (Sel = "System.Char") Then
                    Col.tag = "S"
                    Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                ElseIf (Sel = "N" OrElse Sel = "c" OrElse Sel = "System.Decimal" OrElse Sel = "System.Double" OrElse Sel = "System.Int16" OrElse Sel = "System.Int32" OrElse Sel = "System.Int64" OrElse Sel = "System.SByte" OrElse Sel = "System.Single" OrElse Sel = "System.UInt16" OrElse Sel = "System.UInt32") OrElse (Sel = "System.UInt64") Then
                    Col.tag = "c"
                    Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim sFieldName As String = Nothing

                    sFieldName = Col.ToString
                    If (sFieldName.Contains("Count")) Then
                    Else
                        Col.DefaultCellStyle.Format = "N2"
                    End If
                ElseIf (Sel = "D" OrElse Sel = "System.DateTime") OrElse (Sel = "System.TimeSpan") Then
                    Col.tag = "D"
                    Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End If
            Next
            For Each Col As DataGridViewTextBoxColumn In DataGridView8.Columns
                Dim Sel As String = Col.ValueType.FullName
                If (Sel = "S" OrElse Sel = "System.String" OrElse Sel = "System.Boolean" OrElse Sel = "System.Byte") OrElse (Sel = "System.Char") Then
                    Col.tag = "S"
                    Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                ElseIf (Sel = "N" OrElse Sel = "c" OrElse Sel = "System.Decimal" OrElse Sel = "System.Double" OrElse Sel = "System.Int16" OrElse Sel = "System.Int32" OrElse Sel = "System.Int64" OrElse Sel = "System.SByte" OrElse Sel = "System.Single" OrElse Sel = "System.UInt16" OrElse Sel = "System.UInt32") OrElse (Sel = "System.UInt64") Then
                    Col.tag = "c"
                    Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim sFieldName As String = Nothing

                    sFieldName = Col.ToString
                    If (sFieldName.Contains("Count")) Then
                    Else
                        Col.DefaultCellStyle.Format = "N2"
                    End If
                ElseIf (Sel = "D" OrElse Sel = "System.DateTime") OrElse (Sel = "System.TimeSpan") Then
                    Col.tag = "D"
                    Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End If
            Next
            For Each Col As DataGridViewTextBoxColumn In DataGridView9.Columns
                Dim Sel As String = Col.ValueType.FullName
                If (Sel = "S" OrElse Sel = "System.String" OrElse Sel = "System.Boolean" OrElse Sel = "System.Byte") OrElse (Sel = "System.Char") Then
                    Col.tag = "S"
                    Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                ElseIf (Sel = "N" OrElse Sel = "c" OrElse Sel = "System.Decimal" OrElse Sel = "System.Double" OrElse Sel = "System.Int16" OrElse Sel = "System.Int32" OrElse Sel = "System.Int64" OrElse Sel = "System.SByte" OrElse Sel = "System.Single" OrElse Sel = "System.UInt16" OrElse Sel = "System.UInt32") OrElse (Sel = "System.UInt64") Then
                    Col.tag = "c"
                    Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim sFieldName As String = Nothing

                    sFieldName = Col.ToString
                    If (sFieldName.Contains("Count")) Then
                    Else
                        Col.DefaultCellStyle.Format = "N2"
                    End If
                ElseIf (Sel = "D" OrElse Sel = "System.DateTime") OrElse (Sel = "System.TimeSpan") Then
                    Col.tag = "D"
                    Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End If
            Next
            For Each Col As DataGridViewTextBoxColumn In DataGridView10.Columns
                Dim Sel As String = Col.ValueType.FullName
                If (Sel = "S" OrElse Sel = "System.String" OrElse Sel = "System.Boolean" OrElse Sel = "System.Byte") OrElse (Sel = "System.Char") Then
                    Col.tag = "S"
                    Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                ElseIf (Sel = "N" OrElse Sel = "c" OrElse Sel = "System.Decimal" OrElse Sel = "System.Double" OrElse Sel = "System.Int16" OrElse Sel = "System.Int32" OrElse Sel = "System.Int64" OrElse Sel = "System.SByte" OrElse Sel = "System.Single" OrElse Sel = "System.UInt16" OrElse Sel = "System.UInt32") OrElse (Sel = "System.UInt64") Then
                    Col.tag = "c"
                    Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim sFieldName As String = Nothing

                    sFieldName = Col.ToString
                    If (sFieldName.Contains("Count")) Then
                    Else
                        Col.DefaultCellStyle.Format = "N2"
                    End If
                ElseIf (Sel = "D" OrElse Sel = "System.DateTime") OrElse (Sel = "System.TimeSpan") Then
                    Col.tag = "D"
                    Col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End If
            Next
            EndProgressBar()
            If Me.DisplayType Is Nothing Then
                Me.DataGridView1.Cursor = Cursors.Default
                Me.DataGridView2.Cursor = Cursors.Default
                Me.DataGridView3.Cursor = Cursors.Default
                Me.DataGridView4.Cursor = Cursors.Default
                Me.DataGridView5.Cursor = Cursors.Default
                Me.DataGridView6.Cursor = Cursors.Default
                Me.DataGridView7.Cursor = Cursors.Default
                Me.DataGridView8.Cursor = Cursors.Default
                Me.DataGridView9.Cursor = Cursors.Default
                Me.DataGridView10.Cursor = Cursors.Default
            ElseIf Me.DisplayType = "Details" Then
                Me.DataGridView1.Cursor = Cursors.Default
                Me.DataGridView2.Cursor = Cursors.Default
                Me.DataGridView3.Cursor = Cursors.Default
                Me.DataGridView4.Cursor = Cursors.Default
                Me.DataGridView5.Cursor = Cursors.Default
                Me.DataGridView6.Cursor = Cursors.Default
                Me.DataGridView7.Cursor = Cursors.Default
                Me.DataGridView8.Cursor = Cursors.Default
                Me.DataGridView9.Cursor = Cursors.Default
                Me.DataGridView10.Cursor = Cursors.Default
            Else
                Me.DataGridView1.Cursor = Cursors.Hand
                Me.DataGridView2.Cursor = Cursors.Hand
                Me.DataGridView3.Cursor = Cursors.Hand
                Me.DataGridView4.Cursor = Cursors.Hand
                Me.DataGridView5.Cursor = Cursors.Hand
                Me.DataGridView6.Cursor = Cursors.Hand
                Me.DataGridView7.Cursor = Cursors.Hand
                Me.DataGridView8.Cursor = Cursors.Hand
                Me.DataGridView9.Cursor = Cursors.Hand
                Me.DataGridView10.Cursor = Cursors.Hand
            End If
            Me.BringToFront()
            If PatternStatistics = "False" And D_PatternStatistics = "False" Then
                If StatsPage IsNot Nothing Then TabControl1.TabPages.Remove(StatsPage)
            End If
        End If


    End Sub
End Class
