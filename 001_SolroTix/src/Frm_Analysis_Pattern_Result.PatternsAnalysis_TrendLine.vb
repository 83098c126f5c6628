Option Compare Text
Imports System.Data.OleDb
Imports SolroTix.Server_Connection
Partial Public Class Frm_Analysis_Pattern_Result
    Inherits System.Windows.Forms.Form


    Public Sub PatternsAnalysis_TrendLine()
        If GlobalVariable1.Sampling_Status = True Then
            Me.Btn_Sampling.Visible = True
        Else
            Me.Btn_Sampling.Visible = False
        End If

        Try
            TabControl1.TabPages.RemoveAt(10)
        Catch ex As Exception
        End Try
        If GlobalVariable1.gCFClusterOptions = "Details" Then
            Try
                TabControl1.TabPages.RemoveAt(TabControl1.TabPages.Count - 1)
            Catch ex As Exception
            End Try
        End If
        If GlobalVariable1.gCFClusterOptions = "Summary_FreeInterval" Then
            Dim Apr1 As String = Nothing
            Dim Apr5 As OleDbParameter() = Nothing
            Dim Apr6 As String = Nothing
            Dim Apr7 As String = Nothing
            Dim Apr8 As String = Nothing
            Dim Apr9 As String = Nothing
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
            DT10 = New DataTable()
            Dim SelColName As String = Nothing
            Try
                For xcols_1 As Integer = 0 To gRESelFld_ToDis.Count - 1
                    SelColName &= "[" & gRESelFld_ToDis(xcols_1).ToString() & "]" & ","
                Next

                SelColName = SelColName.TrimEnd(",")
            Catch ex As Exception
            End Try
            LoadIntervals()
            Dim Apr21 As String = Nothing
            Dim Apr131 As String = Nothing
            Ary_Min = 0
            Ary_Min1 = 0
            Dim ary_fst_min_val As Integer = Integer.MinValue
            Dim ary_sec_min_val As Integer = Integer.MaxValue
            For Each value As Integer In Perc_Ary_MinVal
                ary_fst_min_val = Math.Max(ary_fst_min_val, value)
                ary_sec_min_val = Math.Min(ary_sec_min_val, value)
            Next
            Ary_Min = ary_sec_min_val
            Dim ary_fst_min_val_1 As Integer = Integer.MinValue
            Dim ary_sec_min_val_1 As Integer = Integer.MaxValue
            For Each value As Integer In Perc_Ary_MinVal1
                ary_fst_min_val_1 = Math.Max(ary_fst_min_val_1, value)
                ary_sec_min_val_1 = Math.Min(ary_sec_min_val_1, value)
            Next
            Ary_Min1 = ary_sec_min_val_1
            If Svr_sCAAT_Active = False Then
                Apr6 = "select 'Upperbound' as C_Identifier, Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld from [" & tabname & "] Where (" & gReFirstFld & " > " & Ary_Min & ") and (" & gReSecFld & " > " & Ary_Min1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Union All "
                Apr7 = "Select 'Lowerbound' as C_Identifier, Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld from [" & tabname & "] Where (" & gReFirstFld & " < " & Ary_Min & ") and (" & gReSecFld & " < " & Ary_Min1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Union All "
                Apr8 = "Select 'OutOfRange' as C_Identifier, Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld from [" & tabname & "] WHERE (" & gReFirstFld & " not between " & P_Re1 & " AND " & P_Re2 & ") and (" & gReFirstFld & " not between " & P_Re3 & " AND " & P_Re4 & ") And (" & gReFirstFld & " not between " & P_Re5 & " AND " & P_Re6 & ") and (" & gReFirstFld & " not between " & P_Re7 & " AND " & P_Re8 & ") And (" & gReFirstFld & " not between " & P_Re9 & " AND " & P_Re10 & ") and (" & gReFirstFld & " not between " & P_Re11 & " AND " & P_Re12 & ") And (" & gReFirstFld & " not between " & P_Re13 & " AND " & P_Re14 & ") and (" & gReFirstFld & " not between " & P_Re15 & " AND " & P_Re16 & ") And (" & gReFirstFld & " not between " & P_Re17 & " AND " & P_Re18 & ") And (" & gReSecFld & " not between " & S_Re1 & " AND " & S_Re2 & ") And (" & gReSecFld & " not between " & S_Re3 & " AND " & S_Re4 & ") And (" & gReSecFld & " not between " & S_Re5 & " AND " & S_Re6 & ") And (" & gReSecFld & " not between " & S_Re7 & " AND " & S_Re8 & ") And (" & gReSecFld & " not between " & S_Re9 & " AND " & S_Re10 & ") And (" & gReSecFld & " not between " & S_Re11 & " AND " & S_Re12 & ") And (" & gReSecFld & " not between " & S_Re13 & " AND " & S_Re14 & ") And (" & gReSecFld & " not between " & S_Re15 & " AND " & S_Re16 & ") And (" & gReSecFld & " not between " & S_Re17 & " AND " & S_Re18 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Union All "

            End If
            For Perc_xcols As Integer = 0 To Perc_Ary_StartVal.Count - 1
                P_Re1 = 0
                P_Re2 = 0
                P_Re1 = Perc_Ary_StartVal(Perc_xcols)
                P_Re2 = Perc_Ary_EndVal(Perc_xcols)
                If Svr_sCAAT_Active = False Then
                    Apr9 = "Select 'C " & P_Re1 & " - " & P_Re2 & "' as C_Identifier, Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re1 & " AND " & P_Re2 & ") and ((" & gReSecFld & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & ")) " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Union All "
                End If
                Apr131 &= Apr9
            Next
            Apr131 = Apr131.TrimEnd(" ")
            Apr131 = Apr131.TrimEnd("l")
            Apr131 = Apr131.TrimEnd("l")
            Apr131 = Apr131.TrimEnd("A")
            Apr131 = Apr131.TrimEnd(" ")
            Apr131 = Apr131.TrimEnd("n")
            Apr131 = Apr131.TrimEnd("o")
            Apr131 = Apr131.TrimEnd("i")
            Apr131 = Apr131.TrimEnd("n")
            Apr131 = Apr131.TrimEnd("U")
            Apr131 = Apr131.TrimEnd(" ")
            Apr1 = Apr6 & Apr7 & Apr8 & Apr131
            Ds = New DataSet()
            DT1 = New DataTable()
            If Svr_sCAAT_Active = False Then
                Dim T1 As OleDbCommand = Nothing
                Dim sdsd As OleDbDataAdapter = Nothing
                Dim Yr As OleDbConnection

                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    Yr = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Else
                    If gREeCAATDemo = True Then
                        Yr = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            Yr = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            Yr = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")

                        End If
                    End If
                End If
                Yr.Open()
                T1 = New OleDbCommand()
                T1.Connection = Yr
                T1.CommandText = Apr1
                Dim Dr = T1.ExecuteReader()
                sdsd = New OleDbDataAdapter(Apr1, Yr)
                sdsd.Fill(Ds)
                T1.Cancel()
                Yr.Close()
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
            Try
                TabControl1.TabPages.RemoveAt(1)
            Catch ex As Exception
            End Try
            For Each column As DataGridViewColumn In DataGridView1.Columns
                Dim datatype As String = column.ValueType.FullName

                If datatype = "S" OrElse datatype = "System.String" OrElse datatype = "System.Boolean" OrElse datatype = "System.Byte" OrElse datatype = "System.Char" Then
                    column.tag = "S"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                ElseIf datatype = "N" OrElse datatype = "c" OrElse datatype = "System.Decimal" OrElse datatype = "System.Double" OrElse datatype = "System.Int16" OrElse datatype = "System.Int32" OrElse datatype = "System.Int64" OrElse datatype = "System.SByte" OrElse datatype = "System.Single" OrElse datatype = "System.UInt16" OrElse datatype = "System.UInt32" OrElse datatype = "System.UInt64" Then
                    column.tag = "c"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim s1 As String = Nothing
                    s1 = column.ToString
                    If s1.Contains("Count") Then
                    Else
                        column.DefaultCellStyle.Format = "N2"
                    End If
                ElseIf datatype = "D" OrElse datatype = "System.DateTime" OrElse datatype = "System.TimeSpan" Then
                    column.tag = "D"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End If
            Next
            GlobalVariable1.EndProgressBar()
            If DisplayType Is Nothing Then
                DataGridView1.Cursor = Cursors.Default
            Else
                DataGridView1.Cursor = Cursors.Hand
            End If
            Me.BringToFront()

        Else
            Dim gridselcol As String = Nothing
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
            DT10 = New DataTable()
            Try
                For xcols_1 As Integer = 0 To gRESelFld_ToDis.Count - 1
                    gridselcol &= "[" & gRESelFld_ToDis(xcols_1).ToString() & "]" & ","
                Next

                gridselcol = gridselcol.TrimEnd(",")
            Catch ex As Exception
            End Try
            If GlobalVariable1.gCFClusterOptions = "Details" Then
                For Perc_xcols As Integer = 0 To Perc_Ary_StartVal.Count - 1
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
                    Try : P_Re1 = Perc_Ary_StartVal(Perc_xcols) : Catch ex As Exception : End Try
                    Try : P_Re2 = Perc_Ary_EndVal(Perc_xcols) : Catch ex As Exception : End Try

                    Try : S_Re1 = Perc_Ary_StartVal1(0) : Catch ex As Exception : End Try
                    Try : S_Re2 = Perc_Ary_EndVal1(0) : Catch ex As Exception : End Try
                    Try : S_Re3 = Perc_Ary_StartVal1(1) : Catch ex As Exception : End Try
                    Try : S_Re4 = Perc_Ary_EndVal1(1) : Catch ex As Exception : End Try
                    Try : S_Re5 = Perc_Ary_StartVal1(2) : Catch ex As Exception : End Try
                    Try : S_Re6 = Perc_Ary_EndVal1(2) : Catch ex As Exception : End Try
                    Try : S_Re7 = Perc_Ary_StartVal1(3) : Catch ex As Exception : End Try
                    Try : S_Re8 = Perc_Ary_EndVal1(3) : Catch ex As Exception : End Try
                    Try : S_Re9 = Perc_Ary_StartVal1(4) : Catch ex As Exception : End Try
                    Try : S_Re10 = Perc_Ary_EndVal1(4) : Catch ex As Exception : End Try
                    Try : S_Re11 = Perc_Ary_StartVal1(5) : Catch ex As Exception : End Try
                    Try : S_Re12 = Perc_Ary_EndVal1(5) : Catch ex As Exception : End Try
                    Try : S_Re13 = Perc_Ary_StartVal1(6) : Catch ex As Exception : End Try
                    Try : S_Re14 = Perc_Ary_EndVal1(6) : Catch ex As Exception : End Try
                    Try : S_Re15 = Perc_Ary_StartVal1(7) : Catch ex As Exception : End Try
                    Try : S_Re16 = Perc_Ary_EndVal1(7) : Catch ex As Exception : End Try
                    Try : S_Re17 = Perc_Ary_StartVal1(8) : Catch ex As Exception : End Try
                    Try : S_Re18 = Perc_Ary_EndVal1(8) : Catch ex As Exception : End Try
                    Try
                        tabname = tabname.Replace("'", "")
                    Catch ex As Exception
                    End Try

                    Dim Apr21 As String = Nothing
                    Dim Apr121 As String = Nothing
                    Ds = New DataSet()
                    If Svr_sCAAT_Active = False Then
                        Dim Apr5 As OleDbParameter() = Nothing
                        If gReGroupBy = Nothing Then
                            Apr21 = "Select 'C " & (Perc_xcols + 1) & ".1' As C_Identifier," & gReMinVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld, Sum (" & gReFirstFld & " & " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re1 & " And " & gReSecFld & " <= " & S_Re2 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "] Union All Select 'C " & (Perc_xcols + 1) & ".2' As C_Identifier," & gReMinVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld, Sum (" & gReFirstFld & " & " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re3 & " And " & gReSecFld & " <= " & S_Re4 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "] Union All Select 'C " & (Perc_xcols + 1) & ".3' As C_Identifier," & gReMinVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld, Sum (" & gReFirstFld & " & " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re5 & " And " & gReSecFld & " <= " & S_Re6 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "] Union All Select 'C " & (Perc_xcols + 1) & ".4' As C_Identifier," & gReMinVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld, Sum (" & gReFirstFld & " & " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re7 & " And " & gReSecFld & " <= " & S_Re8 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "] Union All Select 'C " & (Perc_xcols + 1) & ".5' As C_Identifier," & gReMinVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld, Sum (" & gReFirstFld & " & " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re9 & " And " & gReSecFld & " <= " & S_Re10 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "] Union All Select 'C " & (Perc_xcols + 1) & ".6' As C_Identifier," & gReMinVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld, Sum (" & gReFirstFld & " & " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re11 & " And " & gReSecFld & " <= " & S_Re12 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "] Union All Select 'C " & (Perc_xcols + 1) & ".7' As C_Identifier," & gReMinVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld, Sum (" & gReFirstFld & " & " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re13 & " And " & gReSecFld & " <= " & S_Re14 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "] Union All Select 'C " & (Perc_xcols + 1) & ".8' As C_Identifier," & gReMinVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld, Sum (" & gReFirstFld & " & " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re15 & " And " & gReSecFld & " <= " & S_Re16 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "] Union All Select 'C " & (Perc_xcols + 1) & ".9' As C_Identifier," & gReMinVal & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld, Sum (" & gReFirstFld & " & " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re17 & " And " & gReSecFld & " <= " & S_Re18 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "]"
                        Else
                            Apr21 = "Select 'C " & (Perc_xcols + 1) & ".1' As C_Identifier," & gReMinVal & "," & gReGroupBy.TrimEnd(",") & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld, Sum (" & gReFirstFld & " & " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re1 & " And " & gReSecFld & " <= " & S_Re2 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "]," & gReGroupBy.TrimEnd(",") & " Union All Select 'C " & (Perc_xcols + 1) & ".2' As C_Identifier," & gReMinVal & "," & gReGroupBy.TrimEnd(",") & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld, Sum (" & gReFirstFld & " & " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re3 & " And " & gReSecFld & " <= " & S_Re4 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "]," & gReGroupBy.TrimEnd(",") & " Union All Select 'C " & (Perc_xcols + 1) & ".3' As C_Identifier," & gReMinVal & "," & gReGroupBy.TrimEnd(",") & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld, Sum (" & gReFirstFld & " & " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re5 & " And " & gReSecFld & " <= " & S_Re6 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "]," & gReGroupBy.TrimEnd(",") & " Union All Select 'C " & (Perc_xcols + 1) & ".4' As C_Identifier," & gReMinVal & "," & gReGroupBy.TrimEnd(",") & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld, Sum (" & gReFirstFld & " & " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re7 & " And " & gReSecFld & " <= " & S_Re8 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "]," & gReGroupBy.TrimEnd(",") & " Union All Select 'C " & (Perc_xcols + 1) & ".5' As C_Identifier," & gReMinVal & "," & gReGroupBy.TrimEnd(",") & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld, Sum (" & gReFirstFld & " & " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re9 & " And " & gReSecFld & " <= " & S_Re10 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "]," & gReGroupBy.TrimEnd(",") & " Union All Select 'C " & (Perc_xcols + 1) & ".6' As C_Identifier," & gReMinVal & "," & gReGroupBy.TrimEnd(",") & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld, Sum (" & gReFirstFld & " & " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re11 & " And " & gReSecFld & " <= " & S_Re12 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "]," & gReGroupBy.TrimEnd(",") & " Union All Select 'C " & (Perc_xcols + 1) & ".7' As C_Identifier," & gReMinVal & "," & gReGroupBy.TrimEnd(",") & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld, Sum (" & gReFirstFld & " & " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re13 & " And " & gReSecFld & " <= " & S_Re14 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "]," & gReGroupBy.TrimEnd(",") & " Union All Select 'C " & (Perc_xcols + 1) & ".8' As C_Identifier," & gReMinVal & "," & gReGroupBy.TrimEnd(",") & ", Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld, Sum (" & gReFirstFld & " & " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re15 & " And " & gReSecFld & " <= " & S_Re16 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "]," & gReGroupBy.TrimEnd(",") & " Union All Select 'C " & (Perc_xcols + 1) & ".9' As C_Identifier," & gReMinVal & ", " & gReGroupBy.TrimEnd(",") & ",Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld, Sum (" & gReFirstFld & " & " & gReSecFld & ") As Product_Pri_Sec_Fld From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re17 & " And " & gReSecFld & " <= " & S_Re18 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "]," & gReGroupBy.TrimEnd(",") & " "
                        End If
                        Dim ApR1112 As OleDbCommand = Nothing
                        Dim Apr12112 As OleDbDataAdapter = Nothing
                        Dim Apr1211231 As OleDbConnection

                        If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                            Apr1211231 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        Else
                            If gREeCAATDemo = True Then
                                Apr1211231 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                            Else
                                If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                                    Apr1211231 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                                Else
                                    Apr1211231 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")

                                End If
                            End If
                        End If

                        Apr1211231.Open()
                        ApR1112 = New OleDbCommand()
                        ApR1112.Connection = Apr1211231
                        ApR1112.CommandText = Apr21
                        Dim Dr = ApR1112.ExecuteReader()
                        Apr12112 = New OleDbDataAdapter(Apr21, Apr1211231)
                        Apr12112.Fill(Ds)
                        ApR1112.Cancel()
                        Apr1211231.Close()
                    End If
                    Try
                        If Pattern_Result = "Ascending" Then
                            If Pattern_Result_Sort = "Count" Then
                                Ds.Tables(0).DefaultView.Sort = "Count_PS Asc"
                            ElseIf Pattern_Result_Sort = "Sum - Primary" Then
                                Ds.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Asc"
                            ElseIf Pattern_Result_Sort = "Sum - Secondary" Then
                                Ds.Tables(0).DefaultView.Sort = "Sum_Sec_Fld Asc"
                            ElseIf Pattern_Result_Sort = "Product" Then
                                Ds.Tables(0).DefaultView.Sort = "Product_Pri_Sec_Fld Asc"
                            End If
                        ElseIf Pattern_Result = "Descending" Then
                            If Pattern_Result_Sort = "Count" Then
                                Ds.Tables(0).DefaultView.Sort = "Count_PS Desc"
                            ElseIf Pattern_Result_Sort = "Sum - Primary" Then
                                Ds.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Desc"
                            ElseIf Pattern_Result_Sort = "Sum - Secondary" Then
                                Ds.Tables(0).DefaultView.Sort = "Sum_Sec_Fld Desc"
                            ElseIf Pattern_Result_Sort = "Product" Then
                                Ds.Tables(0).DefaultView.Sort = "Product_Pri_Sec_Fld Desc"
                            End If
                        End If
                    Catch ex As Exception

                    End Try

                    If Perc_xcols = 0 Then
                        DataGridView1.DataSource = Ds.Tables(0)
                        DT1 = Ds.Tables(0)
                    ElseIf Perc_xcols = 1 Then
                        DataGridView2.DataSource = Ds.Tables(0)
                        DT2 = Ds.Tables(0)
                    ElseIf Perc_xcols = 2 Then
                        DataGridView3.DataSource = Ds.Tables(0)
                        DT3 = Ds.Tables(0)
                    ElseIf Perc_xcols = 3 Then
                        DataGridView4.DataSource = Ds.Tables(0)
                        DT4 = Ds.Tables(0)
                    ElseIf Perc_xcols = 4 Then
                        DataGridView5.DataSource = Ds.Tables(0)
                        DT5 = Ds.Tables(0)
                    ElseIf Perc_xcols = 5 Then
                        DataGridView6.DataSource = Ds.Tables(0)
                        DT6 = Ds.Tables(0)
                    ElseIf Perc_xcols = 6 Then
                        DataGridView7.DataSource = Ds.Tables(0)
                        DT7 = Ds.Tables(0)
                    ElseIf Perc_xcols = 7 Then
                        DataGridView8.DataSource = Ds.Tables(0)
                        DT8 = Ds.Tables(0)
                    ElseIf Perc_xcols = 8 Then
                        DataGridView9.DataSource = Ds.Tables(0)
                        DT9 = Ds.Tables(0)
                    ElseIf Perc_xcols = 9 Then
                    End If
                Next
            ElseIf GlobalVariable1.gCFClusterOptions = "Summary" Then
                AllSummary()
            End If
            Try
                PA1_cDs.Tables.Add(DT1.Copy())
                PA2_cDs.Tables.Add(DT2.Copy())
                PA3_cDs.Tables.Add(DT3.Copy())
                PA4_cDs.Tables.Add(DT4.Copy())
                PA5_cDs.Tables.Add(DT5.Copy())
                PA6_cDs.Tables.Add(DT6.Copy())
                PA7_cDs.Tables.Add(DT7.Copy())
                PA8_cDs.Tables.Add(DT8.Copy())
                PA9_cDs.Tables.Add(DT9.Copy())
                PA_cDs.Tables.Add(MergeDataTable.Copy())
            Catch ex As Exception
            End Try
            Try
                If PatternStatistics = "False" And D_PatternStatistics = "False" Then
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
            For Each column As DataGridViewColumn In DataGridView1.Columns
                Dim datatype As String = column.ValueType.FullName

                If datatype = "S" OrElse datatype = "System.String" OrElse datatype = "System.Boolean" OrElse datatype = "System.Byte" OrElse datatype = "System.Char" Then
                    column.tag = "S"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                ElseIf datatype = "N" OrElse datatype = "c" OrElse datatype = "System.Decimal" OrElse datatype = "System.Double" OrElse datatype = "System.Int16" OrElse datatype = "System.Int32" OrElse datatype = "System.Int64" OrElse datatype = "System.SByte" OrElse datatype = "System.Single" OrElse datatype = "System.UInt16" OrElse datatype = "System.UInt32" OrElse datatype = "System.UInt64" Then
                    column.tag = "c"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim s1 As String = Nothing
                    s1 = column.ToString
                    If s1.Contains("Count") Then
                    Else
                        column.DefaultCellStyle.Format = "N2"
                    End If
                ElseIf datatype = "D" OrElse datatype = "System.DateTime" OrElse datatype = "System.TimeSpan" Then
                    column.tag = "D"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End If
            Next
            For Each column As DataGridViewColumn In DataGridView2.Columns
                Dim datatype As String = column.ValueType.FullName

                If datatype = "S" OrElse datatype = "System.String" OrElse datatype = "System.Boolean" OrElse datatype = "System.Byte" OrElse datatype = "System.Char" Then
                    column.tag = "S"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                ElseIf datatype = "N" OrElse datatype = "c" OrElse datatype = "System.Decimal" OrElse datatype = "System.Double" OrElse datatype = "System.Int16" OrElse datatype = "System.Int32" OrElse datatype = "System.Int64" OrElse datatype = "System.SByte" OrElse datatype = "System.Single" OrElse datatype = "System.UInt16" OrElse datatype = "System.UInt32" OrElse datatype = "System.UInt64" Then
                    column.tag = "c"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim s1 As String = Nothing
                    s1 = column.ToString
                    If s1.Contains("Count") Then
                    Else
                        column.DefaultCellStyle.Format = "N2"
                    End If
                ElseIf datatype = "D" OrElse datatype = "System.DateTime" OrElse datatype = "System.TimeSpan" Then
                    column.tag = "D"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End If
            Next
            For Each column As DataGridViewColumn In DataGridView3.Columns
                Dim datatype As String = column.ValueType.FullName

                If datatype = "S" OrElse datatype = "System.String" OrElse datatype = "System.Boolean" OrElse datatype = "System.Byte" OrElse datatype = "System.Char" Then
                    column.tag = "S"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                ElseIf datatype = "N" OrElse datatype = "c" OrElse datatype = "System.Decimal" OrElse datatype = "System.Double" OrElse datatype = "System.Int16" OrElse datatype = "System.Int32" OrElse datatype = "System.Int64" OrElse datatype = "System.SByte" OrElse datatype = "System.Single" OrElse datatype = "System.UInt16" OrElse datatype = "System.UInt32" OrElse datatype = "System.UInt64" Then
                    column.tag = "c"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim s1 As String = Nothing
                    s1 = column.ToString
                    If s1.Contains("Count") Then
                    Else
                        column.DefaultCellStyle.Format = "N2"
                    End If
                ElseIf datatype = "D" OrElse datatype = "System.DateTime" OrElse datatype = "System.TimeSpan" Then
                    column.tag = "D"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End If
            Next
            For Each column As DataGridViewColumn In DataGridView4.Columns
                Dim datatype As String = column.ValueType.FullName

                If datatype = "S" OrElse datatype = "System.String" OrElse datatype = "System.Boolean" OrElse datatype = "System.Byte" OrElse datatype = "System.Char" Then
                    column.tag = "S"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                ElseIf datatype = "N" OrElse datatype = "c" OrElse datatype = "System.Decimal" OrElse datatype = "System.Double" OrElse datatype = "System.Int16" OrElse datatype = "System.Int32" OrElse datatype = "System.Int64" OrElse datatype = "System.SByte" OrElse datatype = "System.Single" OrElse datatype = "System.UInt16" OrElse datatype = "System.UInt32" OrElse datatype = "System.UInt64" Then
                    column.tag = "c"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim s1 As String = Nothing
                    s1 = column.ToString
                    If s1.Contains("Count") Then
                    Else
                        column.DefaultCellStyle.Format = "N2"
                    End If
                ElseIf datatype = "D" OrElse datatype = "System.DateTime" OrElse datatype = "System.TimeSpan" Then
                    column.tag = "D"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End If
            Next
            For Each column As DataGridViewColumn In DataGridView5.Columns
                Dim datatype As String = column.ValueType.FullName

                If datatype = "S" OrElse datatype = "System.String" OrElse datatype = "System.Boolean" OrElse datatype = "System.Byte" OrElse datatype = "System.Char" Then
                    column.tag = "S"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                ElseIf datatype = "N" OrElse datatype = "c" OrElse datatype = "System.Decimal" OrElse datatype = "System.Double" OrElse datatype = "System.Int16" OrElse datatype = "System.Int32" OrElse datatype = "System.Int64" OrElse datatype = "System.SByte" OrElse datatype = "System.Single" OrElse datatype = "System.UInt16" OrElse datatype = "System.UInt32" OrElse datatype = "System.UInt64" Then
                    column.tag = "c"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim s1 As String = Nothing
                    s1 = column.ToString
                    If s1.Contains("Count") Then
                    Else
                        column.DefaultCellStyle.Format = "N2"
                    End If
                ElseIf datatype = "D" OrElse datatype = "System.DateTime" OrElse datatype = "System.TimeSpan" Then
                    column.tag = "D"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End If
            Next
            For Each column As DataGridViewColumn In DataGridView6.Columns
                Dim datatype As String = column.ValueType.FullName

                If datatype = "S" OrElse datatype = "System.String" OrElse datatype = "System.Boolean" OrElse datatype = "System.Byte" OrElse datatype = "System.Char" Then
                    column.tag = "S"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                ElseIf datatype = "N" OrElse datatype = "c" OrElse datatype = "System.Decimal" OrElse datatype = "System.Double" OrElse datatype = "System.Int16" OrElse datatype = "System.Int32" OrElse datatype = "System.Int64" OrElse datatype = "System.SByte" OrElse datatype = "System.Single" OrElse datatype = "System.UInt16" OrElse datatype = "System.UInt32" OrElse datatype = "System.UInt64" Then
                    column.tag = "c"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim s1 As String = Nothing
                    s1 = column.ToString
                    If s1.Contains("Count") Then
                    Else
                        column.DefaultCellStyle.Format = "N2"
                    End If
                ElseIf datatype = "D" OrElse datatype = "System.DateTime" OrElse datatype = "System.TimeSpan" Then
                    column.tag = "D"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End If
            Next
            For Each column As DataGridViewColumn In DataGridView7.Columns
                Dim datatype As String = column.ValueType.FullName

                If datatype = "S" OrElse datatype = "System.String" OrElse datatype = "System.Boolean" OrElse datatype = "System.Byte" OrElse datatype = "System.Char" Then
                    column.tag = "S"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                ElseIf datatype = "N" OrElse datatype = "c" OrElse datatype = "System.Decimal" OrElse datatype = "System.Double" OrElse datatype = "System.Int16" OrElse datatype = "System.Int32" OrElse datatype = "System.Int64" OrElse datatype = "System.SByte" OrElse datatype = "System.Single" OrElse datatype = "System.UInt16" OrElse datatype = "System.UInt32" OrElse datatype = "System.UInt64" Then
                    column.tag = "c"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim s1 As String = Nothing
                    s1 = column.ToString
                    If s1.Contains("Count") Then
                    Else
                        column.DefaultCellStyle.Format = "N2"
                    End If
                ElseIf datatype = "D" OrElse datatype = "System.DateTime" OrElse datatype = "System.TimeSpan" Then
                    column.tag = "D"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End If
            Next
            For Each column As DataGridViewColumn In DataGridView8.Columns
                Dim datatype As String = column.ValueType.FullName

                If datatype = "S" OrElse datatype = "System.String" OrElse datatype = "System.Boolean" OrElse datatype = "System.Byte" OrElse datatype = "System.Char" Then
                    column.tag = "S"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                ElseIf datatype = "N" OrElse datatype = "c" OrElse datatype = "System.Decimal" OrElse datatype = "System.Double" OrElse datatype = "System.Int16" OrElse datatype = "System.Int32" OrElse datatype = "System.Int64" OrElse datatype = "System.SByte" OrElse datatype = "System.Single" OrElse datatype = "System.UInt16" OrElse datatype = "System.UInt32" OrElse datatype = "System.UInt64" Then
                    column.tag = "c"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim s1 As String = Nothing
                    s1 = column.ToString
                    If s1.Contains("Count") Then
                    Else
                        column.DefaultCellStyle.Format = "N2"
                    End If
                ElseIf datatype = "D" OrElse datatype = "System.DateTime" OrElse datatype = "System.TimeSpan" Then
                    column.tag = "D"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End If
            Next
            For Each column As DataGridViewColumn In DataGridView9.Columns
                Dim datatype As String = column.ValueType.FullName

                If datatype = "S" OrElse datatype = "System.String" OrElse datatype = "System.Boolean" OrElse datatype = "System.Byte" OrElse datatype = "System.Char" Then
                    column.tag = "S"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                ElseIf datatype = "N" OrElse datatype = "c" OrElse datatype = "System.Decimal" OrElse datatype = "System.Double" OrElse datatype = "System.Int16" OrElse datatype = "System.Int32" OrElse datatype = "System.Int64" OrElse datatype = "System.SByte" OrElse datatype = "System.Single" OrElse datatype = "System.UInt16" OrElse datatype = "System.UInt32" OrElse datatype = "System.UInt64" Then
                    column.tag = "c"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim s1 As String = Nothing
                    s1 = column.ToString
                    If s1.Contains("Count") Then
                    Else
                        column.DefaultCellStyle.Format = "N2"
                    End If
                ElseIf datatype = "D" OrElse datatype = "System.DateTime" OrElse datatype = "System.TimeSpan" Then
                    column.tag = "D"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End If
            Next
            For Each column As DataGridViewColumn In DataGridView10.Columns
                Dim datatype As String = column.ValueType.FullName

                If datatype = "S" OrElse datatype = "System.String" OrElse datatype = "System.Boolean" OrElse datatype = "System.Byte" OrElse datatype = "System.Char" Then
                    column.tag = "S"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                ElseIf datatype = "N" OrElse datatype = "c" OrElse datatype = "System.Decimal" OrElse datatype = "System.Double" OrElse datatype = "System.Int16" OrElse datatype = "System.Int32" OrElse datatype = "System.Int64" OrElse datatype = "System.SByte" OrElse datatype = "System.Single" OrElse datatype = "System.UInt16" OrElse datatype = "System.UInt32" OrElse datatype = "System.UInt64" Then
                    column.tag = "c"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim s1 As String = Nothing
                    s1 = column.ToString
                    If s1.Contains("Count") Then
                    Else
                        column.DefaultCellStyle.Format = "N2"
                    End If
                ElseIf datatype = "D" OrElse datatype = "System.DateTime" OrElse datatype = "System.TimeSpan" Then
                    column.tag = "D"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End If
            Next
            GlobalVariable1.EndProgressBar()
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
