Option Compare Text
Imports System.Data.OleDb
Imports System.Windows.Forms.DataVisualization.Charting
Imports SolroTix.Connection_String
Partial Public Class Frm_ClusterAnalysisResult
    Inherits Form

    Public Sub ClusterAnalysis_TrendLine()
        Try
            Cbo_LoadTab.Items.Add("--None--")
        Catch ex As Exception

        End Try

        If Sampling_Status = True Then
            Btn_Sampling.Visible = True
        Else
            Btn_Sampling.Visible = False
        End If

        Try
            Ds1 = New DataSet
            Ds2 = New DataSet
            Ds3 = New DataSet
            Ds4 = New DataSet
            Ds4 = New DataSet
            Ds5 = New DataSet
            Ds6 = New DataSet
            Ds7 = New DataSet
            Ds8 = New DataSet
            Ds9 = New DataSet
            Ds_All = New DataSet

        Catch ex As Exception

        End Try

        If gCFClusterOptions = "Summary_FreeInterval" Then

            Dim Filter_ToDis As String = Nothing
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
                For k = 0 To gRESelFld_ToDis.Count - 1
                    Filter_ToDis = Filter_ToDis & "[" & gRESelFld_ToDis(k).ToString & "],"
                Next
                Filter_ToDis = Filter_ToDis.TrimEnd(",")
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

            S_Re1 = 0
            S_Re2 = 0
            S_Re3 = 0
            S_Re4 = 0
            S_Re5 = 0
            S_Re6 = 0
            S_Re7 = 0
            S_Re8 = 0
            S_Re9 = 0
            S_Re10 = 0
            S_Re11 = 0
            S_Re12 = 0
            S_Re13 = 0
            S_Re14 = 0
            S_Re15 = 0
            S_Re16 = 0
            S_Re17 = 0
            S_Re18 = 0

            Try
                P_Re1 = CInt(Perc_Ary_StartVal(0))
            Catch ex As Exception

            End Try

            Try
                P_Re2 = CInt(Perc_Ary_EndVal(0))
            Catch ex As Exception

            End Try

            Try
                P_Re3 = CInt(Perc_Ary_StartVal(1))
            Catch ex As Exception

            End Try

            Try
                P_Re4 = CInt(Perc_Ary_EndVal(1))
            Catch ex As Exception

            End Try
            Try
                P_Re5 = CInt(Perc_Ary_StartVal(2))
            Catch ex As Exception

            End Try

            Try
                P_Re6 = CInt(Perc_Ary_EndVal(2))
            Catch ex As Exception

            End Try

            Try
                P_Re7 = CInt(Perc_Ary_StartVal(3))
            Catch ex As Exception

            End Try

            Try
                P_Re8 = CInt(Perc_Ary_EndVal(3))
            Catch ex As Exception

            End Try
            Try
                P_Re9 = CInt(Perc_Ary_StartVal(4))
            Catch ex As Exception

            End Try

            Try
                P_Re10 = CInt(Perc_Ary_EndVal(4))
            Catch ex As Exception

            End Try

            Try
                P_Re11 = CInt(Perc_Ary_StartVal(5))
            Catch ex As Exception

            End Try

            Try
                P_Re12 = CInt(Perc_Ary_EndVal(5))
            Catch ex As Exception

            End Try
            Try
                P_Re13 = CInt(Perc_Ary_StartVal(6))
            Catch ex As Exception

            End Try

            Try
                P_Re14 = CInt(Perc_Ary_EndVal(6))
            Catch ex As Exception

            End Try

            Try
                P_Re15 = CInt(Perc_Ary_StartVal(7))
            Catch ex As Exception

            End Try

            Try
                P_Re16 = CInt(Perc_Ary_EndVal(7))
            Catch ex As Exception

            End Try
            Try
                P_Re17 = CInt(Perc_Ary_StartVal(8))
            Catch ex As Exception

            End Try

            Try
                P_Re18 = CInt(Perc_Ary_EndVal(8))
            Catch ex As Exception

            End Try

            Try
                S_Re1 = CInt(Perc_Ary_StartVal1(0))
            Catch ex As Exception

            End Try

            Try
                S_Re2 = CInt(Perc_Ary_EndVal1(0))
            Catch ex As Exception

            End Try

            Try
                S_Re3 = CInt(Perc_Ary_StartVal1(1))
            Catch ex As Exception

            End Try

            Try
                S_Re4 = CInt(Perc_Ary_EndVal1(1))
            Catch ex As Exception

            End Try
            Try
                S_Re5 = CInt(Perc_Ary_StartVal1(2))
            Catch ex As Exception

            End Try

            Try
                S_Re6 = CInt(Perc_Ary_EndVal1(2))
            Catch ex As Exception

            End Try

            Try
                S_Re7 = CInt(Perc_Ary_StartVal1(3))
            Catch ex As Exception

            End Try

            Try
                S_Re8 = CInt(Perc_Ary_EndVal1(3))
            Catch ex As Exception

            End Try
            Try
                S_Re9 = CInt(Perc_Ary_StartVal1(4))
            Catch ex As Exception

            End Try

            Try
                S_Re10 = CInt(Perc_Ary_EndVal1(4))
            Catch ex As Exception

            End Try

            Try
                S_Re11 = CInt(Perc_Ary_StartVal1(5))
            Catch ex As Exception

            End Try

            Try
                S_Re12 = CInt(Perc_Ary_EndVal1(5))
            Catch ex As Exception

            End Try
            Try
                S_Re13 = CInt(Perc_Ary_StartVal1(6))
            Catch ex As Exception

            End Try

            Try
                S_Re14 = CInt(Perc_Ary_EndVal1(6))
            Catch ex As Exception

            End Try

            Try
                S_Re15 = CInt(Perc_Ary_StartVal1(7))
            Catch ex As Exception

            End Try

            Try
                S_Re16 = CInt(Perc_Ary_EndVal1(7))
            Catch ex As Exception

            End Try
            Try
                S_Re17 = CInt(Perc_Ary_StartVal1(8))
            Catch ex As Exception

            End Try

            Try
                S_Re18 = CInt(Perc_Ary_EndVal1(8))
            Catch ex As Exception

            End Try


            Dim c1, c2, c3, c4, c5, C As String

            C = Nothing
            c1 = Nothing
            c2 = Nothing
            c3 = Nothing
            c4 = Nothing
            c5 = Nothing


            Dim P_i, i, C_Cnt As Integer

            Ary_Min = 0
            Ary_Min1 = 0
            Dim Ary_max As Integer = Integer.MinValue
            Ary_Min = Integer.MaxValue

            For Each P_i In Perc_Ary_MinVal
                Ary_max = Math.Max(Ary_max, P_i)
                Ary_Min = Math.Min(Ary_Min, P_i)
            Next P_i

            Dim Ary_max1 As Integer = Integer.MinValue
            Ary_Min1 = Integer.MaxValue

            For Each i In Perc_Ary_MinVal1
                Ary_max1 = Math.Max(Ary_max1, i)
                Ary_Min1 = Math.Min(Ary_Min1, i)
            Next i

            If Server_Connection.Svr_sCAAT_Active = False Then
                c5 = "select 'Upperbound' as C_Identifier, Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld from [" & tabname & "] Where (" & gReFirstFld & " > " & Ary_Min & ") and (" & gReSecFld & " > " & Ary_Min1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " Union All "

                c3 = "Select 'Lowerbound' as C_Identifier, Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld from [" & tabname & "] Where (" & gReFirstFld & " < " & Ary_Min & ") and (" & gReSecFld & " < " & Ary_Min1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " Union All "

                C2 = "Select 'OutOfRange' as C_Identifier, Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld from [" & tabname & "] WHERE (" & gReFirstFld & " not between " & P_Re1 & " AND " & P_Re2 & ") and (" & gReFirstFld & " not between " & P_Re3 & " AND " & P_Re4 & ") And (" & gReFirstFld & " not between " & P_Re5 & " AND " & P_Re6 & ") and (" & gReFirstFld & " not between " & P_Re7 & " AND " & P_Re8 & ") And (" & gReFirstFld & " not between " & P_Re9 & " AND " & P_Re10 & ") and (" & gReFirstFld & " not between " & P_Re11 & " AND " & P_Re12 & ") And (" & gReFirstFld & " not between " & P_Re13 & " AND " & P_Re14 & ") and (" & gReFirstFld & " not between " & P_Re15 & " AND " & P_Re16 & ") And (" & gReFirstFld & " not between " & P_Re17 & " AND " & P_Re18 & ") And (" & gReSecFld & " not between " & S_Re1 & " AND " & S_Re2 & ") And (" & gReSecFld & " not between " & S_Re3 & " AND " & S_Re4 & ") And (" & gReSecFld & " not between " & S_Re5 & " AND " & S_Re6 & ") And (" & gReSecFld & " not between " & S_Re7 & " AND " & S_Re8 & ") And (" & gReSecFld & " not between " & S_Re9 & " AND " & S_Re10 & ") And (" & gReSecFld & " not between " & S_Re11 & " AND " & S_Re12 & ") And (" & gReSecFld & " not between " & S_Re13 & " AND " & S_Re14 & ") And (" & gReSecFld & " not between " & S_Re15 & " AND " & S_Re16 & ") And (" & gReSecFld & " not between " & S_Re17 & " AND " & S_Re18 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " Union All "

            End If
            For C_Cnt = 0 To Perc_Ary_StartVal.Count - 1

                P_Re1 = 0
                P_Re2 = 0

                P_Re1 = CInt(Perc_Ary_StartVal(C_Cnt))
                P_Re2 = CInt(Perc_Ary_EndVal(C_Cnt))

                If Server_Connection.Svr_sCAAT_Active = False Then
                    c4 = "Select 'C " & P_Re1 & " - " & P_Re2 & "' as C_Identifier, Count (" & gReFirstFld & ") As Count_PS,  Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld from [" & tabname & "] where (" & gReFirstFld & " between " & P_Re1 & " AND " & P_Re2 & ") and ((" & gReSecFld & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & ")) " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "  Union All "
                End If
                C += c4
            Next C_Cnt

            C = C.TrimEnd(" "c)
            C = C.TrimEnd("l"c)
            C = C.TrimEnd("l"c)
            C = C.TrimEnd("A"c)
            C = C.TrimEnd(" "c)
            C = C.TrimEnd("n"c)
            C = C.TrimEnd("o"c)
            C = C.TrimEnd("i"c)
            C = C.TrimEnd("n"c)
            C = C.TrimEnd("U"c)
            C = C.TrimEnd(" "c)

            Dim SQLS As String = c5 & c3 & C2 & C
            Ds = New DataSet
            DT1 = New DataTable
            If Server_Connection.Svr_sCAAT_Active = False Then
                Dim Cmd1 As OleDbCommand = Nothing
                Dim adp1 As OleDbDataAdapter = Nothing
                Dim Con1 As OleDbConnection

                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    Con1 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                ElseIf gREeCAATDemo = True Then
                    Con1 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" & ";Jet OLEDB:Database Password=;")
                ElseIf GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                    Con1 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" & ";Jet OLEDB:Database Password=;")
                Else
                    Con1 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                End If

                Con1.Open()
                Try
                Cmd1 = New OleDbCommand
                Cmd1.Connection = Con1
                Cmd1.CommandText = SQLS
                Dim reader As OleDbDataReader = Cmd1.ExecuteReader()
                adp1 = New OleDbDataAdapter(SQLS, Con1)
                adp1.Fill(Ds)
                Cmd1.Cancel()
                reader.Close()
                Finally
                Con1.Close()
                End Try
            End If

            DataGridView1.DataSource = Ds.Tables(0)
            DT1 = Ds.Tables(0)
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


            For Each au As Object In DataGridView1.Columns
                Dim vbu As String = CType(au, DataGridViewColumn).ValueType.FullName
                Select Case vbu
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        au.tag = "S"
                        au.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        au.tag = "c"
                        au.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Dim sString As String = Nothing
                        sString = au.ToString
                        If sString.Contains("Count") Then
                        Else
                            au.DefaultCellStyle.Format = "N2"
                        End If


                    Case "D", "System.DateTime", "System.TimeSpan"
                        au.tag = "D"
                        au.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select

            Next
            EndProgressBar()
            If DisplayType Is Nothing Then
                DataGridView1.Cursor = Cursors.Default
            Else
                DataGridView1.Cursor = Cursors.Hand
            End If

            Me.BringToFront()

        Else

            Dim Filter_ToDis As String = Nothing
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
            DT10 = New DataTable

            Try
                For k = 0 To gRESelFld_ToDis.Count - 1
                    Filter_ToDis = Filter_ToDis & "[" & gRESelFld_ToDis(k).ToString & "],"
                Next
                Filter_ToDis = Filter_ToDis.TrimEnd(",")
            Catch ex As Exception

            End Try

            For C_Cnt = 0 To Perc_Ary_StartVal.Count - 1

                P_Re1 = 0
                P_Re2 = 0

                S_Re1 = 0
                S_Re2 = 0
                S_Re3 = 0
                S_Re4 = 0
                S_Re5 = 0
                S_Re6 = 0
                S_Re7 = 0
                S_Re8 = 0
                S_Re9 = 0
                S_Re10 = 0
                S_Re11 = 0
                S_Re12 = 0
                S_Re13 = 0
                S_Re14 = 0
                S_Re15 = 0
                S_Re16 = 0
                S_Re17 = 0
                S_Re18 = 0

                Try
                    P_Re1 = CInt(Perc_Ary_StartVal(C_Cnt))
                Catch ex As Exception

                End Try

                Try
                    P_Re2 = CInt(Perc_Ary_EndVal(C_Cnt))
                Catch ex As Exception

                End Try

                Try
                    S_Re1 = CInt(Perc_Ary_StartVal1(0))
                Catch ex As Exception

                End Try

                Try
                    S_Re2 = CInt(Perc_Ary_EndVal1(0))
                Catch ex As Exception

                End Try

                Try
                    S_Re3 = CInt(Perc_Ary_StartVal1(1))
                Catch ex As Exception

                End Try

                Try
                    S_Re4 = CInt(Perc_Ary_EndVal1(1))
                Catch ex As Exception

                End Try

                Try
                    S_Re5 = CInt(Perc_Ary_StartVal1(2))

                Catch ex As Exception

                End Try

                Try
                    S_Re6 = CInt(Perc_Ary_EndVal1(2))
                Catch ex As Exception

                End Try
                Try
                    S_Re7 = CInt(Perc_Ary_StartVal1(3))
                Catch ex As Exception

                End Try

                Try
                    S_Re8 = CInt(Perc_Ary_EndVal1(3))
                Catch ex As Exception

                End Try
                Try
                    S_Re9 = CInt(Perc_Ary_StartVal1(4))

                Catch ex As Exception

                End Try

                Try
                    S_Re10 = CInt(Perc_Ary_EndVal1(4))
                Catch ex As Exception

                End Try

                Try
                    S_Re11 = CInt(Perc_Ary_StartVal1(5))
                Catch ex As Exception

                End Try

                Try
                    S_Re12 = CInt(Perc_Ary_EndVal1(5))
                Catch ex As Exception

                End Try
                Try
                    S_Re13 = CInt(Perc_Ary_StartVal1(6))
                Catch ex As Exception

                End Try

                Try
                    S_Re14 = CInt(Perc_Ary_EndVal1(6))
                Catch ex As Exception

                End Try

                Try
                    S_Re15 = CInt(Perc_Ary_StartVal1(7))
                Catch ex As Exception

                End Try

                Try
                    S_Re16 = CInt(Perc_Ary_EndVal1(7))
                Catch ex As Exception

                End Try
                Try
                    S_Re17 = CInt(Perc_Ary_StartVal1(8))
                Catch ex As Exception

                End Try

                Try
                    S_Re18 = CInt(Perc_Ary_EndVal1(8))
                Catch ex As Exception

                End Try

                Try
                    tabname = tabname.Replace("'", "")
                Catch ex As Exception

                End Try

                Dim SQLS_1 As String = Nothing
                Dim GRP_Re As String = Nothing
                Ds = New DataSet
                If Server_Connection.Svr_sCAAT_Active = False Then

                    If gReGroupBy = Nothing Then



                        If gCFClusterOptions = "Details" Then
                            SQLS_1 = "Select " & gReMinVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld, 'C " & (C_Cnt + 1) & ".1 to C " & (C_Cnt + 1) & ".9' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re1 & " And " & gReSecFld & " <= " & S_Re2 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " GROUP BY " & gReMinVal & "," & gReFirstFld & " Union All Select " & gReMinVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld, 'C " & (C_Cnt + 1) & ".1 to C " & (C_Cnt + 1) & ".9' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re3 & " And " & gReSecFld & " <= " & S_Re4 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " GROUP BY " & gReMinVal & "," & gReFirstFld & " Union All Select " & gReMinVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld, 'C " & (C_Cnt + 1) & ".1 to C " & (C_Cnt + 1) & ".9' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re5 & " And " & gReSecFld & " <= " & S_Re6 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " GROUP BY " & gReMinVal & "," & gReFirstFld & " Union All Select " & gReMinVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld, 'C " & (C_Cnt + 1) & ".1 to C " & (C_Cnt + 1) & ".9' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re7 & " And " & gReSecFld & " <= " & S_Re8 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " GROUP BY " & gReMinVal & "," & gReFirstFld & " Union All Select " & gReMinVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld, 'C " & (C_Cnt + 1) & ".1 to C " & (C_Cnt + 1) & ".9' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re9 & " And " & gReSecFld & " <= " & S_Re10 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " GROUP BY " & gReMinVal & "," & gReFirstFld & " Union All Select " & gReMinVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld, 'C " & (C_Cnt + 1) & ".1 to C " & (C_Cnt + 1) & ".9' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re11 & " And " & gReSecFld & " <= " & S_Re12 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " GROUP BY " & gReMinVal & "," & gReFirstFld & " Union All Select " & gReMinVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld, 'C " & (C_Cnt + 1) & ".1 to C " & (C_Cnt + 1) & ".9' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re13 & " And " & gReSecFld & " <= " & S_Re14 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " GROUP BY " & gReMinVal & "," & gReFirstFld & " Union All Select " & gReMinVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld, 'C " & (C_Cnt + 1) & ".1 to C " & (C_Cnt + 1) & ".9' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re15 & " And " & gReSecFld & " <= " & S_Re16 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " GROUP BY " & gReMinVal & "," & gReFirstFld & " Union All Select " & gReMinVal & "," & gReFirstFld & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld, 'C " & (C_Cnt + 1) & ".1 to C " & (C_Cnt + 1) & ".9' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re17 & " And " & gReSecFld & " <= " & S_Re18 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " GROUP BY " & gReMinVal & "," & gReFirstFld & " Order By " & gReFirstFld
                        ElseIf gCFClusterOptions = "Summary" Then

                            SQLS_1 = "Select 'C " & (C_Cnt + 1) & ".1' As C_Identifier," & gReMinVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld, Sum (" & gReFirstFld & " & " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re1 & " And " & gReSecFld & " <= " & S_Re2 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " Group By [" & gReMinVal & "] Union All Select 'C " & (C_Cnt + 1) & ".2' As C_Identifier," & gReMinVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld, Sum (" & gReFirstFld & " & " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re3 & " And " & gReSecFld & " <= " & S_Re4 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " Group By [" & gReMinVal & "] Union All Select 'C " & (C_Cnt + 1) & ".3' As C_Identifier," & gReMinVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld, Sum (" & gReFirstFld & " & " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re5 & " And " & gReSecFld & " <= " & S_Re6 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " Group By [" & gReMinVal & "] Union All Select 'C " & (C_Cnt + 1) & ".4' As C_Identifier," & gReMinVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld, Sum (" & gReFirstFld & " & " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re7 & " And " & gReSecFld & " <= " & S_Re8 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " Group By [" & gReMinVal & "] Union All Select 'C " & (C_Cnt + 1) & ".5' As C_Identifier," & gReMinVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld, Sum (" & gReFirstFld & " & " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re9 & " And " & gReSecFld & " <= " & S_Re10 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "  Group By [" & gReMinVal & "] Union All Select 'C " & (C_Cnt + 1) & ".6' As C_Identifier," & gReMinVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld, Sum (" & gReFirstFld & " & " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re11 & " And " & gReSecFld & " <= " & S_Re12 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " Group By [" & gReMinVal & "] Union All Select 'C " & (C_Cnt + 1) & ".7' As C_Identifier," & gReMinVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld, Sum (" & gReFirstFld & " & " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re13 & " And " & gReSecFld & " <= " & S_Re14 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " Group By [" & gReMinVal & "] Union All Select 'C " & (C_Cnt + 1) & ".8' As C_Identifier," & gReMinVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld, Sum (" & gReFirstFld & " & " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re15 & " And " & gReSecFld & " <= " & S_Re16 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " Group By [" & gReMinVal & "] Union All Select 'C " & (C_Cnt + 1) & ".9' As C_Identifier," & gReMinVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld, Sum (" & gReFirstFld & " & " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re17 & " And " & gReSecFld & " <= " & S_Re18 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " Group By [" & gReMinVal & "]"
                        End If
                    Else
                        If gCFClusterOptions = "Details" Then
                            SQLS_1 = "Select " & gReMinVal & "," & gReFirstFld & "," & gReGroupBy.TrimEnd(","c) & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld, 'C " & (C_Cnt + 1) & ".1 to C " & (C_Cnt + 1) & ".9' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re1 & " And " & gReSecFld & " <= " & S_Re2 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " GROUP BY " & gReMinVal & "," & gReFirstFld & "," & gReGroupBy.TrimEnd(","c) & " Union All Select " & gReMinVal & "," & gReFirstFld & "," & gReGroupBy.TrimEnd(","c) & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld, 'C " & (C_Cnt + 1) & ".1 to C " & (C_Cnt + 1) & ".9' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re3 & " And " & gReSecFld & " <= " & S_Re4 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " GROUP BY " & gReMinVal & "," & gReFirstFld & "," & gReGroupBy.TrimEnd(","c) & " Union All Select " & gReMinVal & "," & gReFirstFld & "," & gReGroupBy.TrimEnd(","c) & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld, 'C " & (C_Cnt + 1) & ".1 to C " & (C_Cnt + 1) & ".9' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re5 & " And " & gReSecFld & " <= " & S_Re6 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " GROUP BY " & gReMinVal & "," & gReFirstFld & "," & gReGroupBy.TrimEnd(","c) & " Union All Select " & gReMinVal & "," & gReFirstFld & "," & gReGroupBy.TrimEnd(","c) & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld, 'C " & (C_Cnt + 1) & ".1 to C " & (C_Cnt + 1) & ".9' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re7 & " And " & gReSecFld & " <= " & S_Re8 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " GROUP BY " & gReMinVal & "," & gReFirstFld & "," & gReGroupBy.TrimEnd(","c) & " Union All Select " & gReMinVal & "," & gReFirstFld & "," & gReGroupBy.TrimEnd(","c) & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld, 'C " & (C_Cnt + 1) & ".1 to C " & (C_Cnt + 1) & ".9' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re9 & " And " & gReSecFld & " <= " & S_Re10 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " GROUP BY " & gReMinVal & "," & gReFirstFld & "," & gReGroupBy.TrimEnd(","c) & " Union All Select " & gReMinVal & "," & gReFirstFld & "," & gReGroupBy.TrimEnd(","c) & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld, 'C " & (C_Cnt + 1) & ".1 to C " & (C_Cnt + 1) & ".9' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re11 & " And " & gReSecFld & " <= " & S_Re12 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " GROUP BY " & gReMinVal & "," & gReFirstFld & "," & gReGroupBy.TrimEnd(","c) & " Union All Select " & gReMinVal & "," & gReFirstFld & "," & gReGroupBy.TrimEnd(","c) & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld, 'C " & (C_Cnt + 1) & ".1 to C " & (C_Cnt + 1) & ".9' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re13 & " And " & gReSecFld & " <= " & S_Re14 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " GROUP BY " & gReMinVal & "," & gReFirstFld & "," & gReGroupBy.TrimEnd(","c) & " Union All Select " & gReMinVal & "," & gReFirstFld & "," & gReGroupBy.TrimEnd(","c) & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld, 'C " & (C_Cnt + 1) & ".1 to C " & (C_Cnt + 1) & ".9' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re15 & " And " & gReSecFld & " <= " & S_Re16 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " GROUP BY " & gReMinVal & "," & gReFirstFld & "," & gReGroupBy.TrimEnd(","c) & " Union All Select " & gReMinVal & "," & gReFirstFld & "," & gReGroupBy.TrimEnd(","c) & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld, 'C " & (C_Cnt + 1) & ".1 to C " & (C_Cnt + 1) & ".9' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re17 & " And " & gReSecFld & " <= " & S_Re18 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " GROUP BY " & gReMinVal & "," & gReFirstFld & "," & gReGroupBy.TrimEnd(","c) & " Order By " & gReFirstFld
                        ElseIf gCFClusterOptions = "Summary" Then

                            SQLS_1 = "Select 'C " & (C_Cnt + 1) & ".1' As C_Identifier," & gReMinVal & "," & gReGroupBy.TrimEnd(","c) & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld, Sum (" & gReFirstFld & " & " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re1 & " And " & gReSecFld & " <= " & S_Re2 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " Group By [" & gReMinVal & "]," & gReGroupBy.TrimEnd(","c) & " Union All Select 'C " & (C_Cnt + 1) & ".2' As C_Identifier," & gReMinVal & "," & gReGroupBy.TrimEnd(","c) & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld, Sum (" & gReFirstFld & " & " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re3 & " And " & gReSecFld & " <= " & S_Re4 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " Group By [" & gReMinVal & "]," & gReGroupBy.TrimEnd(","c) & " Union All Select 'C " & (C_Cnt + 1) & ".3' As C_Identifier," & gReMinVal & "," & gReGroupBy.TrimEnd(","c) & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld, Sum (" & gReFirstFld & " & " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re5 & " And " & gReSecFld & " <= " & S_Re6 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " Group By [" & gReMinVal & "]," & gReGroupBy.TrimEnd(","c) & " Union All Select 'C " & (C_Cnt + 1) & ".4' As C_Identifier," & gReMinVal & "," & gReGroupBy.TrimEnd(","c) & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld, Sum (" & gReFirstFld & " & " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re7 & " And " & gReSecFld & " <= " & S_Re8 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " Group By [" & gReMinVal & "]," & gReGroupBy.TrimEnd(","c) & " Union All Select 'C " & (C_Cnt + 1) & ".5' As C_Identifier," & gReMinVal & "," & gReGroupBy.TrimEnd(","c) & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld, Sum (" & gReFirstFld & " & " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re9 & " And " & gReSecFld & " <= " & S_Re10 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "  Group By [" & gReMinVal & "]," & gReGroupBy.TrimEnd(","c) & " Union All Select 'C " & (C_Cnt + 1) & ".6' As C_Identifier," & gReMinVal & "," & gReGroupBy.TrimEnd(","c) & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld, Sum (" & gReFirstFld & " & " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re11 & " And " & gReSecFld & " <= " & S_Re12 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " Group By [" & gReMinVal & "]," & gReGroupBy.TrimEnd(","c) & " Union All Select 'C " & (C_Cnt + 1) & ".7' As C_Identifier," & gReMinVal & "," & gReGroupBy.TrimEnd(","c) & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld, Sum (" & gReFirstFld & " & " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re13 & " And " & gReSecFld & " <= " & S_Re14 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " Group By [" & gReMinVal & "]," & gReGroupBy.TrimEnd(","c) & " Union All Select 'C " & (C_Cnt + 1) & ".8' As C_Identifier," & gReMinVal & "," & gReGroupBy.TrimEnd(","c) & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld, Sum (" & gReFirstFld & " & " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re15 & " And " & gReSecFld & " <= " & S_Re16 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " Group By [" & gReMinVal & "]," & gReGroupBy.TrimEnd(","c) & " Union All Select 'C " & (C_Cnt + 1) & ".9' As C_Identifier," & gReMinVal & "," & gReGroupBy.TrimEnd(","c) & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld, Sum (" & gReFirstFld & " & " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re17 & " And " & gReSecFld & " <= " & S_Re18 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " Group By [" & gReMinVal & "] ," & gReGroupBy.TrimEnd(","c) & " "

                        End If
                    End If

                    Dim Cmd1 As OleDbCommand = Nothing
                    Dim adp1 As OleDbDataAdapter = Nothing
                    Dim Con1 As OleDbConnection

                    If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                        Con1 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                    ElseIf gREeCAATDemo = True Then
                        Con1 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" & ";Jet OLEDB:Database Password=;")
                    ElseIf GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                        Con1 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" & ";Jet OLEDB:Database Password=;")
                    Else
                        Con1 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                    End If


                    Con1.Open()
                    Try
                    Cmd1 = New OleDbCommand
                    Cmd1.Connection = Con1
                    Cmd1.CommandText = SQLS_1
                    Dim reader As OleDbDataReader = Cmd1.ExecuteReader()
                    adp1 = New OleDbDataAdapter(SQLS_1, Con1)
                    adp1.Fill(Ds)
                    If C_Cnt = 0 Then
                        adp1.Fill(Ds1)
                        DataGridView1.DataSource = Ds.Tables(0)
                        DT1 = Ds.Tables(0)
                        Cbo_LoadTab.Items.Add("Cluster-1")

                    ElseIf C_Cnt = 1 Then
                        adp1.Fill(Ds2)
                        DataGridView2.DataSource = Ds.Tables(0)
                        DT2 = Ds.Tables(0)
                        Cbo_LoadTab.Items.Add("Cluster-2")

                    ElseIf C_Cnt = 2 Then

                        adp1.Fill(Ds3)
                        DataGridView3.DataSource = Ds.Tables(0)
                        DT3 = Ds.Tables(0)
                        Cbo_LoadTab.Items.Add("Cluster-3")

                    ElseIf C_Cnt = 3 Then
                        adp1.Fill(Ds4)
                        DataGridView4.DataSource = Ds.Tables(0)
                        DT4 = Ds.Tables(0)
                        Cbo_LoadTab.Items.Add("Cluster-4")

                    ElseIf C_Cnt = 4 Then
                        adp1.Fill(Ds5)
                        DataGridView5.DataSource = Ds.Tables(0)
                        DT5 = Ds.Tables(0)
                        Cbo_LoadTab.Items.Add("Cluster-5")

                    ElseIf C_Cnt = 5 Then
                        adp1.Fill(Ds6)
                        DataGridView6.DataSource = Ds.Tables(0)
                        DT6 = Ds.Tables(0)
                        Cbo_LoadTab.Items.Add("Cluster-6")

                    ElseIf C_Cnt = 6 Then
                        adp1.Fill(Ds7)
                        DataGridView7.DataSource = Ds.Tables(0)
                        DT7 = Ds.Tables(0)
                        Cbo_LoadTab.Items.Add("Cluster-7")

                    ElseIf C_Cnt = 7 Then
                        adp1.Fill(Ds8)
                        DataGridView8.DataSource = Ds.Tables(0)
                        DT8 = Ds.Tables(0)
                        Cbo_LoadTab.Items.Add("Cluster-8")

                    ElseIf C_Cnt = 8 Then
                        adp1.Fill(Ds9)
                        DataGridView9.DataSource = Ds.Tables(0)
                        DT9 = Ds.Tables(0)
                        Cbo_LoadTab.Items.Add("Cluster-9")

                    ElseIf C_Cnt = 9 Then


                    End If

                    Cmd1.Cancel()
                    reader.Close()
                    Finally
                    Con1.Close()
                    End Try

                End If

            Next C_Cnt

            Try
                C1_cDs.Tables.Add(DT1.Copy)
                C2_cDs.Tables.Add(DT2.Copy)
                C3_cDs.Tables.Add(DT3.Copy)
                C4_cDs.Tables.Add(DT4.Copy)
                C5_cDs.Tables.Add(DT5.Copy)
                C6_cDs.Tables.Add(DT6.Copy)
                C7_cDs.Tables.Add(DT7.Copy)
                C8_cDs.Tables.Add(DT8.Copy)
                C9_cDs.Tables.Add(DT9.Copy)
            Catch ex As Exception

            End Try

            Try
                If gCFClusterOptions = "Details" Then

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


                    Ds_All = New DataSet
                    Ds_All.Tables.Add(MergeDataTable)
                    DataGridView10.DataSource = MergeDataTable

                    Try
                        CA_cDs.Tables.Add(MergeDataTable.Copy)
                    Catch ex As Exception

                    End Try

                    Cbo_LoadTab.Items.Add("Cluster-All")

                ElseIf gCFClusterOptions = "Summary" Then

                    AllSummary()

                End If
            Catch ex As Exception

            End Try

            If ClusterStatistics = "True" Then
                StatisticsTab()
                Cbo_LoadTab.Items.Add("Statistics")

            End If

            Try
                If ClusterStatistics = "False" Then
                    TabControl1.TabPages.RemoveAt(10)
                End If
            Catch ex As Exception

            End Try
            Try

                If D_ClusterStatistics = "False" Then
                    TabControl1.TabPages.RemoveAt(10)

                End If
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
            Cbo_LoadTab.SelectedIndex = 0

            For Each au As Object In DataGridView1.Columns
                Dim vbu As String = CType(au, DataGridViewColumn).ValueType.FullName
                Select Case vbu
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        au.tag = "S"
                        au.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        au.tag = "c"
                        au.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Dim sString As String = Nothing
                        sString = au.ToString
                        If sString.Contains("Count") Then
                        Else
                            au.DefaultCellStyle.Format = "N2"
                        End If

                    Case "D", "System.DateTime", "System.TimeSpan"
                        au.tag = "D"
                        au.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select

            Next

            For Each au As Object In DataGridView2.Columns
                Dim vbu As String = CType(au, DataGridViewColumn).ValueType.FullName
                Select Case vbu
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        au.tag = "S"
                        au.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        au.tag = "c"
                        au.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Dim sString As String = Nothing
                        sString = au.ToString
                        If sString.Contains("Count") Then
                        Else
                            au.DefaultCellStyle.Format = "N2"
                        End If

                    Case "D", "System.DateTime", "System.TimeSpan"
                        au.tag = "D"
                        au.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select

            Next

            For Each au As Object In DataGridView3.Columns
                Dim vbu As String = CType(au, DataGridViewColumn).ValueType.FullName
                Select Case vbu
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        au.tag = "S"
                        au.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        au.tag = "c"
                        au.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Dim sString As String = Nothing
                        sString = au.ToString
                        If sString.Contains("Count") Then
                        Else
                            au.DefaultCellStyle.Format = "N2"
                        End If

                    Case "D", "System.DateTime", "System.TimeSpan"
                        au.tag = "D"
                        au.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select

            Next

            For Each au As Object In DataGridView4.Columns
                Dim vbu As String = CType(au, DataGridViewColumn).ValueType.FullName
                Select Case vbu
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        au.tag = "S"
                        au.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        au.tag = "c"
                        au.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Dim sString As String = Nothing
                        sString = au.ToString
                        If sString.Contains("Count") Then
                        Else
                            au.DefaultCellStyle.Format = "N2"
                        End If

                    Case "D", "System.DateTime", "System.TimeSpan"
                        au.tag = "D"
                        au.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select

            Next

            For Each au As Object In DataGridView5.Columns
                Dim vbu As String = CType(au, DataGridViewColumn).ValueType.FullName
                Select Case vbu
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        au.tag = "S"
                        au.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        au.tag = "c"
                        au.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Dim sString As String = Nothing
                        sString = au.ToString
                        If sString.Contains("Count") Then
                        Else
                            au.DefaultCellStyle.Format = "N2"
                        End If

                    Case "D", "System.DateTime", "System.TimeSpan"
                        au.tag = "D"
                        au.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select

            Next

            For Each au As Object In DataGridView6.Columns
                Dim vbu As String = CType(au, DataGridViewColumn).ValueType.FullName
                Select Case vbu
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        au.tag = "S"
                        au.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        au.tag = "c"
                        au.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Dim sString As String = Nothing
                        sString = au.ToString
                        If sString.Contains("Count") Then
                        Else
                            au.DefaultCellStyle.Format = "N2"
                        End If

                    Case "D", "System.DateTime", "System.TimeSpan"
                        au.tag = "D"
                        au.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select

            Next

            For Each au As Object In DataGridView7.Columns
                Dim vbu As String = CType(au, DataGridViewColumn).ValueType.FullName
                Select Case vbu
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        au.tag = "S"
                        au.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        au.tag = "c"
                        au.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Dim sString As String = Nothing
                        sString = au.ToString
                        If sString.Contains("Count") Then
                        Else
                            au.DefaultCellStyle.Format = "N2"
                        End If

                    Case "D", "System.DateTime", "System.TimeSpan"
                        au.tag = "D"
                        au.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select

            Next

            For Each au As Object In DataGridView8.Columns
                Dim vbu As String = CType(au, DataGridViewColumn).ValueType.FullName
                Select Case vbu
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        au.tag = "S"
                        au.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        au.tag = "c"
                        au.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Dim sString As String = Nothing
                        sString = au.ToString
                        If sString.Contains("Count") Then
                        Else
                            au.DefaultCellStyle.Format = "N2"
                        End If

                    Case "D", "System.DateTime", "System.TimeSpan"
                        au.tag = "D"
                        au.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select

            Next

            For Each au As Object In DataGridView9.Columns
                Dim vbu As String = CType(au, DataGridViewColumn).ValueType.FullName
                Select Case vbu
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        au.tag = "S"
                        au.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        au.tag = "c"
                        au.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Dim sString As String = Nothing
                        sString = au.ToString
                        If sString.Contains("Count") Then
                        Else
                            au.DefaultCellStyle.Format = "N2"
                        End If

                    Case "D", "System.DateTime", "System.TimeSpan"
                        au.tag = "D"
                        au.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select

            Next


            For Each au As Object In DataGridView10.Columns
                Dim vbu As String = CType(au, DataGridViewColumn).ValueType.FullName
                Select Case vbu
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        au.tag = "S"
                        au.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                        au.tag = "c"
                        au.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Dim sString As String = Nothing
                        sString = au.ToString
                        If sString.Contains("Count") Then
                        Else
                            au.DefaultCellStyle.Format = "N2"
                        End If

                    Case "D", "System.DateTime", "System.TimeSpan"
                        au.tag = "D"
                        au.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End Select

            Next

            EndProgressBar()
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


        End If
    End Sub
End Class
