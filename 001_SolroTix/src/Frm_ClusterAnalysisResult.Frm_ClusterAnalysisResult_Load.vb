Option Compare Text

Imports System.Data.OleDb

Partial Public Class Frm_ClusterAnalysisResult
    Inherits Form

    Public Sub Frm_ClusterAnalysisResult_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        If ClusterStatistics = "False" Then
            Try
                TabControl1.TabPages.RemoveAt(10)
            Catch ex As Exception
            End Try
        End If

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

            Dim frmSql As String
            Dim Cols_Final As String = Nothing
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
                For iRow = 0 To gRESelFld_ToDis.Count - 1
                    Cols_Final &= "[" & gRESelFld_ToDis.Item(iRow).ToString & "],"
                Next
                Cols_Final = Cols_Final.TrimEnd(",")
            Catch ex As Exception
            End Try

            P_Re1 = 0 : P_Re2 = 0 : P_Re3 = 0 : P_Re4 = 0 : P_Re5 = 0 : P_Re6 = 0 : P_Re7 = 0 : P_Re8 = 0 : P_Re9 = 0 : P_Re10 = 0 : P_Re11 = 0 : P_Re12 = 0 : P_Re13 = 0 : P_Re14 = 0 : P_Re15 = 0 : P_Re16 = 0 : P_Re17 = 0 : P_Re18 = 0
            S_Re1 = 0 : S_Re2 = 0 : S_Re3 = 0 : S_Re4 = 0 : S_Re5 = 0 : S_Re6 = 0 : S_Re7 = 0 : S_Re8 = 0 : S_Re9 = 0 : S_Re10 = 0 : S_Re11 = 0 : S_Re12 = 0 : S_Re13 = 0 : S_Re14 = 0 : S_Re15 = 0 : S_Re16 = 0 : S_Re17 = 0 : S_Re18 = 0

            Try
                P_Re1 = Perc_Ary_StartVal.Item(0)
            Catch ex As Exception
            End Try

            Try
                P_Re2 = Perc_Ary_EndVal.Item(0)
            Catch ex As Exception
            End Try

            Try
                P_Re3 = Perc_Ary_StartVal.Item(1)
            Catch ex As Exception
            End Try

            Try
                P_Re4 = Perc_Ary_EndVal.Item(1)
            Catch ex As Exception
            End Try

            Try
                P_Re5 = Perc_Ary_StartVal.Item(2)
            Catch ex As Exception
            End Try

            Try
                P_Re6 = Perc_Ary_EndVal.Item(2)
            Catch ex As Exception
            End Try

            Try
                P_Re7 = Perc_Ary_StartVal.Item(3)
            Catch ex As Exception
            End Try

            Try
                P_Re8 = Perc_Ary_EndVal.Item(3)
            Catch ex As Exception
            End Try

            Try
                P_Re9 = Perc_Ary_StartVal.Item(4)
            Catch ex As Exception
            End Try

            Try
                P_Re10 = Perc_Ary_EndVal.Item(4)
            Catch ex As Exception
            End Try

            Try
                P_Re11 = Perc_Ary_StartVal.Item(5)
            Catch ex As Exception
            End Try

            Try
                P_Re12 = Perc_Ary_EndVal.Item(5)
            Catch ex As Exception
            End Try

            Try
                P_Re13 = Perc_Ary_StartVal.Item(6)
            Catch ex As Exception
            End Try

            Try
                P_Re14 = Perc_Ary_EndVal.Item(6)
            Catch ex As Exception
            End Try

            Try
                P_Re15 = Perc_Ary_StartVal.Item(7)
            Catch ex As Exception
            End Try

            Try
                P_Re16 = Perc_Ary_EndVal.Item(7)
            Catch ex As Exception
            End Try

            Try
                P_Re17 = Perc_Ary_StartVal.Item(8)
            Catch ex As Exception
            End Try

            Try
                P_Re18 = Perc_Ary_EndVal.Item(8)
            Catch ex As Exception
            End Try

            Try
                S_Re1 = Perc_Ary_StartVal1.Item(0)
            Catch ex As Exception
            End Try

            Try
                S_Re2 = Perc_Ary_EndVal1.Item(0)
            Catch ex As Exception
            End Try

            Try
                S_Re3 = Perc_Ary_StartVal1.Item(1)
            Catch ex As Exception
            End Try

            Try
                S_Re4 = Perc_Ary_EndVal1.Item(1)
            Catch ex As Exception
            End Try

            Try
                S_Re5 = Perc_Ary_StartVal1.Item(2)
            Catch ex As Exception
            End Try

            Try
                S_Re6 = Perc_Ary_EndVal1.Item(2)
            Catch ex As Exception
            End Try

            Try
                S_Re7 = Perc_Ary_StartVal1.Item(3)
            Catch ex As Exception
            End Try

            Try
                S_Re8 = Perc_Ary_EndVal1.Item(3)
            Catch ex As Exception
            End Try

            Try
                S_Re9 = Perc_Ary_StartVal1.Item(4)
            Catch ex As Exception
            End Try

            Try
                S_Re10 = Perc_Ary_EndVal1.Item(4)
            Catch ex As Exception
            End Try

            Try
                S_Re11 = Perc_Ary_StartVal1.Item(5)
            Catch ex As Exception
            End Try

            Try
                S_Re12 = Perc_Ary_EndVal1.Item(5)
            Catch ex As Exception
            End Try

            Try
                S_Re13 = Perc_Ary_StartVal1.Item(6)
            Catch ex As Exception
            End Try

            Try
                S_Re14 = Perc_Ary_EndVal1.Item(6)
            Catch ex As Exception
            End Try

            Try
                S_Re15 = Perc_Ary_StartVal1.Item(7)
            Catch ex As Exception
            End Try

            Try
                S_Re16 = Perc_Ary_EndVal1.Item(7)
            Catch ex As Exception
            End Try

            Try
                S_Re17 = Perc_Ary_StartVal1.Item(8)
            Catch ex As Exception
            End Try

            Try
                S_Re18 = Perc_Ary_EndVal1.Item(8)
            Catch ex As Exception
            End Try

            Dim conClus_Freq As String = Nothing
            Dim newConn_Clus_Freq() As OleDbParameter = Nothing

            Dim Upper_PH_ConP As String = Nothing
            Dim Upper_PH_ConS As String = Nothing
            Dim OutOfRange As String = Nothing
            Dim SqlCommand As String = Nothing

            Ary_Min = 0 : Ary_Min1 = 0
            Dim minA As Integer = Integer.MinValue
            Dim maxA As Integer = Integer.MaxValue

            For Each Pnum As Integer In Perc_Ary_MinVal
                minA = Math.Max(minA, Pnum)
                maxA = Math.Min(maxA, Pnum)
            Next

            Ary_Min = maxA
            Dim minB As Integer = Integer.MinValue
            Dim maxB As Integer = Integer.MaxValue

            For Each Pnum As Integer In Perc_Ary_MinVal1
                minB = Math.Max(minB, Pnum)
                maxB = Math.Min(maxB, Pnum)
            Next

            Ary_Min1 = maxB

            If Svr_sCAAT_Active = False Then

                If SelectedFldsCount.Count = 0 Then

                    Upper_PH_ConP = "select 'Upperbound' as C_Identifier, Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld from [" & tabname & "] Where (" & gReFirstFld & " > " & Ary_Min & ") and (" & gReSecFld & " > " & Ary_Min1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Union All "
                    Upper_PH_ConS = "Select 'Lowerbound' as C_Identifier, Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld from [" & tabname & "] Where (" & gReFirstFld & " < " & Ary_Min & ") and (" & gReSecFld & " < " & Ary_Min1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Union All "
                    OutOfRange = "Select 'OutOfRange' as C_Identifier, Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld from [" & tabname & "] WHERE (" & gReFirstFld & " not between " & P_Re1 & " AND " & P_Re2 & ") and (" & gReFirstFld & " not between " & P_Re3 & " AND " & P_Re4 & ") And (" & gReFirstFld & " not between " & P_Re5 & " AND " & P_Re6 & ") and (" & gReFirstFld & " not between " & P_Re7 & " AND " & P_Re8 & ") And (" & gReFirstFld & " not between " & P_Re9 & " AND " & P_Re10 & ") and (" & gReFirstFld & " not between " & P_Re11 & " AND " & P_Re12 & ") And (" & gReFirstFld & " not between " & P_Re13 & " AND " & P_Re14 & ") and (" & gReFirstFld & " not between " & P_Re15 & " AND " & P_Re16 & ") And (" & gReFirstFld & " not between " & P_Re17 & " AND " & P_Re18 & ") And (" & gReSecFld & " not between " & S_Re1 & " AND " & S_Re2 & ") And (" & gReSecFld & " not between " & S_Re3 & " AND " & S_Re4 & ") And (" & gReSecFld & " not between " & S_Re5 & " AND " & S_Re6 & ") And (" & gReSecFld & " not between " & S_Re7 & " AND " & S_Re8 & ") And (" & gReSecFld & " not between " & S_Re9 & " AND " & S_Re10 & ") And (" & gReSecFld & " not between " & S_Re11 & " AND " & S_Re12 & ") And (" & gReSecFld & " not between " & S_Re13 & " AND " & S_Re14 & ") And (" & gReSecFld & " not between " & S_Re15 & " AND " & S_Re16 & ") And (" & gReSecFld & " not between " & S_Re17 & " AND " & S_Re18 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Union All "

                Else

                    Dim SelectFlds2GroupByfinal = SelectFlds2GroupBy.TrimStart(",")
                    Upper_PH_ConP = "select 'Upperbound' as C_Identifier, Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld " & SelectFlds2Display & " from [" & tabname & "] Where (" & gReFirstFld & " > " & Ary_Min & ") and (" & gReSecFld & " > " & Ary_Min1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By " & SelectFlds2GroupByfinal & " Union All "
                    Upper_PH_ConS = "Select 'Lowerbound' as C_Identifier, Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld " & SelectFlds2Display & " from [" & tabname & "] Where (" & gReFirstFld & " < " & Ary_Min & ") and (" & gReSecFld & " < " & Ary_Min1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By " & SelectFlds2GroupByfinal & " Union All "
                    OutOfRange = "Select 'OutOfRange' as C_Identifier, Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld " & SelectFlds2Display & " from [" & tabname & "] WHERE (" & gReFirstFld & " not between " & P_Re1 & " AND " & P_Re2 & ") and (" & gReFirstFld & " not between " & P_Re3 & " AND " & P_Re4 & ") And (" & gReFirstFld & " not between " & P_Re5 & " AND " & P_Re6 & ") and (" & gReFirstFld & " not between " & P_Re7 & " AND " & P_Re8 & ") And (" & gReFirstFld & " not between " & P_Re9 & " AND " & P_Re10 & ") and (" & gReFirstFld & " not between " & P_Re11 & " AND " & P_Re12 & ") And (" & gReFirstFld & " not between " & P_Re13 & " AND " & P_Re14 & ") and (" & gReFirstFld & " not between " & P_Re15 & " AND " & P_Re16 & ") And (" & gReFirstFld & " not between " & P_Re17 & " AND " & P_Re18 & ") And (" & gReSecFld & " not between " & S_Re1 & " AND " & S_Re2 & ") And (" & gReSecFld & " not between " & S_Re3 & " AND " & S_Re4 & ") And (" & gReSecFld & " not between " & S_Re5 & " AND " & S_Re6 & ") And (" & gReSecFld & " not between " & S_Re7 & " AND " & S_Re8 & ") And (" & gReSecFld & " not between " & S_Re9 & " AND " & S_Re10 & ") And (" & gReSecFld & " not between " & S_Re11 & " AND " & S_Re12 & ") And (" & gReSecFld & " not between " & S_Re13 & " AND " & S_Re14 & ") And (" & gReSecFld & " not between " & S_Re15 & " AND " & S_Re16 & ") And (" & gReSecFld & " not between " & S_Re17 & " AND " & S_Re18 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By " & SelectFlds2GroupByfinal & " Union All "

                End If
            End If

            For iR = 0 To Perc_Ary_StartVal.Count - 1
                P_Re1 = 0 : P_Re2 = 0
                P_Re1 = Perc_Ary_StartVal.Item(iR)
                P_Re2 = Perc_Ary_EndVal.Item(iR)
                If Svr_sCAAT_Active = False Then
                    If SelectedFldsCount.Count = 0 Then
                        Dim Fin_Final As String = "Select 'C " & P_Re1 & " - " & P_Re2 & "' as C_Identifier, Count (" & gReFirstFld & ") As Count_PS,  Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld from [" & tabname & "] where (" & gReFirstFld & " between " & P_Re1 & " AND " & P_Re2 & ") and ((" & gReSecFld & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & ")) " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Union All "
                        SqlCommand &= Fin_Final
                    Else
                        Dim SelectFlds2GroupByfinal = SelectFlds2GroupBy.TrimStart(",")
                        Dim Fin2_Freq As String = "Select 'C " & P_Re1 & " - " & P_Re2 & "' as C_Identifier, Count (" & gReFirstFld & ") As Count_PS,  Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld " & SelectFlds2Display & " from [" & tabname & "] where (" & gReFirstFld & " between " & P_Re1 & " AND " & P_Re2 & ") and ((" & gReSecFld & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & ")) " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By " & SelectFlds2GroupByfinal & " Union All "
                        SqlCommand &= Fin2_Freq
                    End If
                End If
            Next

            SqlCommand = SqlCommand.TrimEnd(" ")
            SqlCommand = SqlCommand.TrimEnd("l")
            SqlCommand = SqlCommand.TrimEnd("l")
            SqlCommand = SqlCommand.TrimEnd("A")
            SqlCommand = SqlCommand.TrimEnd(" ")
            SqlCommand = SqlCommand.TrimEnd("n")
            SqlCommand = SqlCommand.TrimEnd("o")
            SqlCommand = SqlCommand.TrimEnd("i")
            SqlCommand = SqlCommand.TrimEnd("n")
            SqlCommand = SqlCommand.TrimEnd("U")
            SqlCommand = SqlCommand.TrimEnd(" ")

            frmSql = Upper_PH_ConP & Upper_PH_ConS & OutOfRange & SqlCommand

            Ds = New DataSet
            DT1 = New DataTable

            If Svr_sCAAT_Active = False Then
                Dim Cmd_Freq As OleDbCommand = Nothing
                Dim da_Freq As OleDbDataAdapter = Nothing
                Dim Conn As OleDbConnection
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    Conn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Else
                    If gREeCAATDemo = True Then
                        Conn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            Conn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            Conn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                    End If
                End If

                Conn.Open()
                Try
                Cmd_Freq = New OleDbCommand
                Cmd_Freq.Connection = Conn
                Cmd_Freq.CommandText = frmSql
                Dim dr As OleDbDataReader = Cmd_Freq.ExecuteReader()
                da_Freq = New OleDbDataAdapter(frmSql, Conn)
                da_Freq.Fill(Ds)
                Cmd_Freq.Cancel()
                dr.Close()
                Finally
                Conn.Close()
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

                Else
                    Cbo_LoadTab.Items.Add("Cluster-1")
                    C1_cDs = New DataSet
                    C1_cDs.Tables.Add(DT1.Copy)
                End If
            Catch ex As Exception
            End Try

            Dim column1 As Object
            For Each column1 In DataGridView1.Columns
                Dim myval As String = CType(column1, DataGridViewColumn).ValueType.FullName
                If myval = "S" OrElse myval = "System.String" OrElse myval = "System.Boolean" OrElse myval = "System.Byte" OrElse myval = "System.Char" Then
                    column1.tag = "S"
                    column1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                ElseIf myval = "N" OrElse myval = "c" OrElse myval = "System.Decimal" OrElse myval = "System.Double" OrElse myval = "System.Int16" OrElse myval = "System.Int32" OrElse myval = "System.Int64" OrElse myval = "System.SByte" OrElse myval = "System.Single" OrElse myval = "System.UInt16" OrElse myval = "System.UInt32" OrElse myval = "System.UInt64" Then
                    column1.tag = "c"
                    column1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                    Dim mycol As String = Nothing
                    mycol = column1.ToString
                    If mycol.Contains("Count") Then
                    Else
                        column1.DefaultCellStyle.Format = "N2"
                    End If

                ElseIf myval = "D" OrElse myval = "System.DateTime" OrElse myval = "System.TimeSpan" Then
                    column1.tag = "D"
                    column1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End If
            Next

            EndProgressBar()

            If DisplayType Is Nothing Then
                DataGridView1.Cursor = Cursors.Default
            Else
                DataGridView1.Cursor = Cursors.Hand
            End If

            BringToFront()

        Else

            Dim Cols_Final As String = Nothing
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
                For iRow = 0 To gRESelFld_ToDis.Count - 1
                    Cols_Final &= "[" & gRESelFld_ToDis.Item(iRow).ToString & "],"
                Next
                Cols_Final = Cols_Final.TrimEnd(",")
            Catch ex As Exception
            End Try

            For iR = 0 To Perc_Ary_StartVal.Count - 1
                P_Re1 = 0 : P_Re2 = 0
                S_Re1 = 0 : S_Re2 = 0 : S_Re3 = 0 : S_Re4 = 0 : S_Re5 = 0 : S_Re6 = 0 : S_Re7 = 0 : S_Re8 = 0 : S_Re9 = 0 : S_Re10 = 0 : S_Re11 = 0 : S_Re12 = 0 : S_Re13 = 0 : S_Re14 = 0 : S_Re15 = 0 : S_Re16 = 0 : S_Re17 = 0 : S_Re18 = 0

                Try
                    P_Re1 = Perc_Ary_StartVal.Item(iR)
                Catch ex As Exception
                End Try

                Try
                    P_Re2 = Perc_Ary_EndVal.Item(iR)
                Catch ex As Exception
                End Try

                Try
                    S_Re1 = Perc_Ary_StartVal1.Item(0)
                Catch ex As Exception
                End Try

                Try
                    S_Re2 = Perc_Ary_EndVal1.Item(0)
                Catch ex As Exception
                End Try

                Try
                    S_Re3 = Perc_Ary_StartVal1.Item(1)
                Catch ex As Exception
                End Try

                Try
                    S_Re4 = Perc_Ary_EndVal1.Item(1)
                Catch ex As Exception
                End Try

                Try
                    S_Re5 = Perc_Ary_StartVal1.Item(2)
                Catch ex As Exception
                End Try

                Try
                    S_Re6 = Perc_Ary_EndVal1.Item(2)
                Catch ex As Exception
                End Try

                Try
                    S_Re7 = Perc_Ary_StartVal1.Item(3)
                Catch ex As Exception
                End Try

                Try
                    S_Re8 = Perc_Ary_EndVal1.Item(3)
                Catch ex As Exception
                End Try

                Try
                    S_Re9 = Perc_Ary_StartVal1.Item(4)
                Catch ex As Exception
                End Try

                Try
                    S_Re10 = Perc_Ary_EndVal1.Item(4)
                Catch ex As Exception
                End Try

                Try
                    S_Re11 = Perc_Ary_StartVal1.Item(5)
                Catch ex As Exception
                End Try

                Try
                    S_Re12 = Perc_Ary_EndVal1.Item(5)
                Catch ex As Exception
                End Try

                Try
                    S_Re13 = Perc_Ary_StartVal1.Item(6)
                Catch ex As Exception
                End Try

                Try
                    S_Re14 = Perc_Ary_EndVal1.Item(6)
                Catch ex As Exception
                End Try

                Try
                    S_Re15 = Perc_Ary_StartVal1.Item(7)
                Catch ex As Exception
                End Try

                Try
                    S_Re16 = Perc_Ary_EndVal1.Item(7)
                Catch ex As Exception
                End Try

                Try
                    S_Re17 = Perc_Ary_StartVal1.Item(8)
                Catch ex As Exception
                End Try

                Try
                    S_Re18 = Perc_Ary_EndVal1.Item(8)
                Catch ex As Exception
                End Try

                Try
                    tabname = tabname.Replace("'", "")
                Catch ex As Exception
                End Try

                Dim Upper_PH_ConP As String = Nothing
                Dim Upper_PH_ConS As String = Nothing

                Ds = New DataSet

                If Svr_sCAAT_Active = False Then

                    Dim newConn_Clus_Freq() As OleDbParameter = Nothing

                    If gReGroupBy = Nothing Then

                        If gCFClusterOptions = "Details" Then

                            Upper_PH_ConP = "Select " & gReMinVal & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'C " & iR + 1 & ".1 to C " & iR + 1 & ".9' As C_Identifier " & SelectFlds2Display & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re1 & " And " & gReSecFld & " <= " & S_Re2 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReMinVal & "," & gReFirstFld & "," & gReSecFld & " " & SelectFlds2GroupBy & " Union All " &
                            "Select " & gReMinVal & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'C " & iR + 1 & ".1 to C " & iR + 1 & ".9' As C_Identifier " & SelectFlds2Display & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re3 & " And " & gReSecFld & " <= " & S_Re4 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReMinVal & "," & gReFirstFld & "," & gReSecFld & " " & SelectFlds2GroupBy & " Union All " &
                            "Select " & gReMinVal & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'C " & iR + 1 & ".1 to C " & iR + 1 & ".9' As C_Identifier " & SelectFlds2Display & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re5 & " And " & gReSecFld & " <= " & S_Re6 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReMinVal & "," & gReFirstFld & "," & gReSecFld & " " & SelectFlds2GroupBy & " Union All " &
                            "Select " & gReMinVal & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'C " & iR + 1 & ".1 to C " & iR + 1 & ".9' As C_Identifier " & SelectFlds2Display & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re7 & " And " & gReSecFld & " <= " & S_Re8 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReMinVal & "," & gReFirstFld & "," & gReSecFld & " " & SelectFlds2GroupBy & " Union All " &
                            "Select " & gReMinVal & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'C " & iR + 1 & ".1 to C " & iR + 1 & ".9' As C_Identifier " & SelectFlds2Display & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re9 & " And " & gReSecFld & " <= " & S_Re10 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReMinVal & "," & gReFirstFld & "," & gReSecFld & " " & SelectFlds2GroupBy & " Union All " &
                            "Select " & gReMinVal & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'C " & iR + 1 & ".1 to C " & iR + 1 & ".9' As C_Identifier " & SelectFlds2Display & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re11 & " And " & gReSecFld & " <= " & S_Re12 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReMinVal & "," & gReFirstFld & "," & gReSecFld & " " & SelectFlds2GroupBy & " Union All " &
                            "Select " & gReMinVal & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'C " & iR + 1 & ".1 to C " & iR + 1 & ".9' As C_Identifier " & SelectFlds2Display & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re13 & " And " & gReSecFld & " <= " & S_Re14 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReMinVal & "," & gReFirstFld & "," & gReSecFld & " " & SelectFlds2GroupBy & " Union All " &
                            "Select " & gReMinVal & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'C " & iR + 1 & ".1 to C " & iR + 1 & ".9' As C_Identifier " & SelectFlds2Display & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re15 & " And " & gReSecFld & " <= " & S_Re16 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReMinVal & "," & gReFirstFld & "," & gReSecFld & " " & SelectFlds2GroupBy & " Union All " &
                            "Select " & gReMinVal & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'C " & iR + 1 & ".1 to C " & iR + 1 & ".9' As C_Identifier " & SelectFlds2Display & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re17 & " And " & gReSecFld & " <= " & S_Re18 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReMinVal & "," & gReFirstFld & "," & gReSecFld & " " & SelectFlds2GroupBy & " Order By " & gReFirstFld & ""

                        ElseIf gCFClusterOptions = "Summary" Then

                            Upper_PH_ConP = "Select 'C " & iR + 1 & ".1' As C_Identifier," & gReMinVal & ",Count(" & gReFirstFld & ") As Count_PriFld,Count (" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,Round(Sum(" & gReFirstFld & " & " & gReSecFld & "),2) As Product_Pri_Sec_Fld " & SelectFlds2Display & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re1 & " And " & gReSecFld & " <= " & S_Re2 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "] " & SelectFlds2GroupBy & " Union All " &
                            "Select 'C " & iR + 1 & ".2' As C_Identifier," & gReMinVal & ",Count(" & gReFirstFld & ") As Count_PriFld,Count (" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,Round(Sum(" & gReFirstFld & " & " & gReSecFld & "),2) As Product_Pri_Sec_Fld " & SelectFlds2Display & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re3 & " And " & gReSecFld & " <= " & S_Re4 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "] " & SelectFlds2GroupBy & " Union All " &
                            "Select 'C " & iR + 1 & ".3' As C_Identifier," & gReMinVal & ",Count(" & gReFirstFld & ") As Count_PriFld,Count (" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,Round(Sum(" & gReFirstFld & " & " & gReSecFld & "),2) As Product_Pri_Sec_Fld " & SelectFlds2Display & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re5 & " And " & gReSecFld & " <= " & S_Re6 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "] " & SelectFlds2GroupBy & " Union All " &
                            "Select 'C " & iR + 1 & ".4' As C_Identifier," & gReMinVal & ",Count(" & gReFirstFld & ") As Count_PriFld,Count (" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,Round(Sum(" & gReFirstFld & " & " & gReSecFld & "),2) As Product_Pri_Sec_Fld " & SelectFlds2Display & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re7 & " And " & gReSecFld & " <= " & S_Re8 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "] " & SelectFlds2GroupBy & " Union All " &
                            "Select 'C " & iR + 1 & ".5' As C_Identifier," & gReMinVal & ",Count(" & gReFirstFld & ") As Count_PriFld,Count (" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,Round(Sum(" & gReFirstFld & " & " & gReSecFld & "),2) As Product_Pri_Sec_Fld " & SelectFlds2Display & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re9 & " And " & gReSecFld & " <= " & S_Re10 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By [" & gReMinVal & "] " & SelectFlds2GroupBy & " Union All " &
                            "Select 'C " & iR + 1 & ".6' As C_Identifier," & gReMinVal & ",Count(" & gReFirstFld & ") As Count_PriFld,Count (" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,Round(Sum(" & gReFirstFld & " & " & gReSecFld & "),2) As Product_Pri_Sec_Fld " & SelectFlds2Display & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re11 & " And " & gReSecFld & " <= " & S_Re12 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "] " & SelectFlds2GroupBy & " Union All " &
                            "Select 'C " & iR + 1 & ".7' As C_Identifier," & gReMinVal & ",Count(" & gReFirstFld & ") As Count_PriFld,Count (" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,Round(Sum(" & gReFirstFld & " & " & gReSecFld & "),2) As Product_Pri_Sec_Fld " & SelectFlds2Display & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re13 & " And " & gReSecFld & " <= " & S_Re14 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "] " & SelectFlds2GroupBy & " Union All " &
                            "Select 'C " & iR + 1 & ".8' As C_Identifier," & gReMinVal & ",Count(" & gReFirstFld & ") As Count_PriFld,Count (" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,Round(Sum(" & gReFirstFld & " & " & gReSecFld & "),2) As Product_Pri_Sec_Fld " & SelectFlds2Display & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re15 & " And " & gReSecFld & " <= " & S_Re16 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "] " & SelectFlds2GroupBy & " Union All " &
                            "Select 'C " & iR + 1 & ".9' As C_Identifier," & gReMinVal & ",Count(" & gReFirstFld & ") As Count_PriFld,Count (" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,Round(Sum(" & gReFirstFld & " & " & gReSecFld & "),2) As Product_Pri_Sec_Fld " & SelectFlds2Display & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re17 & " And " & gReSecFld & " <= " & S_Re18 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "] " & SelectFlds2GroupBy
                        End If

                    Else

                        If gCFClusterOptions = "Details" Then

                            Upper_PH_ConP = "Select " & gReMinVal & "," & gReGroupBy.TrimEnd(",") & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'C " & iR + 1 & ".1 to C " & iR + 1 & ".9' As C_Identifier " & SelectFlds2Display & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re1 & " And " & gReSecFld & " <= " & S_Re2 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReMinVal & "," & gReFirstFld & "," & gReSecFld & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & " Union All " &
                            "Select " & gReMinVal & "," & gReGroupBy.TrimEnd(",") & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'C " & iR + 1 & ".1 to C " & iR + 1 & ".9' As C_Identifier " & SelectFlds2Display & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re3 & " And " & gReSecFld & " <= " & S_Re4 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReMinVal & "," & gReFirstFld & "," & gReSecFld & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & " Union All " &
                            "Select " & gReMinVal & "," & gReGroupBy.TrimEnd(",") & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'C " & iR + 1 & ".1 to C " & iR + 1 & ".9' As C_Identifier " & SelectFlds2Display & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re5 & " And " & gReSecFld & " <= " & S_Re6 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReMinVal & "," & gReFirstFld & "," & gReSecFld & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & " Union All " &
                            "Select " & gReMinVal & "," & gReGroupBy.TrimEnd(",") & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'C " & iR + 1 & ".1 to C " & iR + 1 & ".9' As C_Identifier " & SelectFlds2Display & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re7 & " And " & gReSecFld & " <= " & S_Re8 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReMinVal & "," & gReFirstFld & "," & gReSecFld & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & " Union All " &
                            "Select " & gReMinVal & "," & gReGroupBy.TrimEnd(",") & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'C " & iR + 1 & ".1 to C " & iR + 1 & ".9' As C_Identifier " & SelectFlds2Display & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re9 & " And " & gReSecFld & " <= " & S_Re10 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReMinVal & "," & gReFirstFld & "," & gReSecFld & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & " Union All " &
                            "Select " & gReMinVal & "," & gReGroupBy.TrimEnd(",") & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'C " & iR + 1 & ".1 to C " & iR + 1 & ".9' As C_Identifier " & SelectFlds2Display & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re11 & " And " & gReSecFld & " <= " & S_Re12 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReMinVal & "," & gReFirstFld & "," & gReSecFld & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & " Union All " &
                            "Select " & gReMinVal & "," & gReGroupBy.TrimEnd(",") & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'C " & iR + 1 & ".1 to C " & iR + 1 & ".9' As C_Identifier " & SelectFlds2Display & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re13 & " And " & gReSecFld & " <= " & S_Re14 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReMinVal & "," & gReFirstFld & "," & gReSecFld & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & " Union All " &
                            "Select " & gReMinVal & "," & gReGroupBy.TrimEnd(",") & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'C " & iR + 1 & ".1 to C " & iR + 1 & ".9' As C_Identifier " & SelectFlds2Display & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re15 & " And " & gReSecFld & " <= " & S_Re16 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReMinVal & "," & gReFirstFld & "," & gReSecFld & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & " Union All " &
                            "Select " & gReMinVal & "," & gReGroupBy.TrimEnd(",") & ",Round(" & gReFirstFld & ",2) As " & gReFirstFld & ",Round(" & gReSecFld & ",2) As " & gReSecFld & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,'C " & iR + 1 & ".1 to C " & iR + 1 & ".9' As C_Identifier " & SelectFlds2Display & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re17 & " And " & gReSecFld & " <= " & S_Re18 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " GROUP BY " & gReMinVal & "," & gReFirstFld & "," & gReSecFld & "," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & "  Order By " & gReFirstFld & ""

                        ElseIf gCFClusterOptions = "Summary" Then

                            Upper_PH_ConP = "Select 'C " & iR + 1 & ".1' As C_Identifier," & gReMinVal & "," & gReGroupBy.TrimEnd(",") & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,Round(Sum(" & gReFirstFld & " & " & gReSecFld & "),2) As Product_Pri_Sec_Fld " & SelectFlds2Display & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re1 & " And " & gReSecFld & " <= " & S_Re2 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "]," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & " Union All " &
                            "Select 'C " & iR + 1 & ".2' As C_Identifier," & gReMinVal & "," & gReGroupBy.TrimEnd(",") & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,Round(Sum(" & gReFirstFld & " & " & gReSecFld & "),2) As Product_Pri_Sec_Fld " & SelectFlds2Display & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re3 & " And " & gReSecFld & " <= " & S_Re4 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "]," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & " Union All " &
                            "Select 'C " & iR + 1 & ".3' As C_Identifier," & gReMinVal & "," & gReGroupBy.TrimEnd(",") & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,Round(Sum(" & gReFirstFld & " & " & gReSecFld & "),2) As Product_Pri_Sec_Fld " & SelectFlds2Display & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re5 & " And " & gReSecFld & " <= " & S_Re6 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "]," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & " Union All " &
                            "Select 'C " & iR + 1 & ".4' As C_Identifier," & gReMinVal & "," & gReGroupBy.TrimEnd(",") & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,Round(Sum(" & gReFirstFld & " & " & gReSecFld & "),2) As Product_Pri_Sec_Fld " & SelectFlds2Display & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re7 & " And " & gReSecFld & " <= " & S_Re8 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "]," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & " Union All " &
                            "Select 'C " & iR + 1 & ".5' As C_Identifier," & gReMinVal & "," & gReGroupBy.TrimEnd(",") & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,Round(Sum(" & gReFirstFld & " & " & gReSecFld & "),2) As Product_Pri_Sec_Fld " & SelectFlds2Display & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re9 & " And " & gReSecFld & " <= " & S_Re10 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By [" & gReMinVal & "]," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & " Union All " &
                            "Select 'C " & iR + 1 & ".6' As C_Identifier," & gReMinVal & "," & gReGroupBy.TrimEnd(",") & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,Round(Sum(" & gReFirstFld & " & " & gReSecFld & "),2) As Product_Pri_Sec_Fld " & SelectFlds2Display & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re11 & " And " & gReSecFld & " <= " & S_Re12 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "]," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & " Union All " &
                            "Select 'C " & iR + 1 & ".7' As C_Identifier," & gReMinVal & "," & gReGroupBy.TrimEnd(",") & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,Round(Sum(" & gReFirstFld & " & " & gReSecFld & "),2) As Product_Pri_Sec_Fld " & SelectFlds2Display & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re13 & " And " & gReSecFld & " <= " & S_Re14 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "]," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & " Union All " &
                            "Select 'C " & iR + 1 & ".8' As C_Identifier," & gReMinVal & "," & gReGroupBy.TrimEnd(",") & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,Round(Sum(" & gReFirstFld & " & " & gReSecFld & "),2) As Product_Pri_Sec_Fld " & SelectFlds2Display & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re15 & " And " & gReSecFld & " <= " & S_Re16 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "]," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & " Union All " &
                            "Select 'C " & iR + 1 & ".9' As C_Identifier," & gReMinVal & "," & gReGroupBy.TrimEnd(",") & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,Round(Sum(" & gReFirstFld & " & " & gReSecFld & "),2) As Product_Pri_Sec_Fld " & SelectFlds2Display & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re17 & " And " & gReSecFld & " <= " & S_Re18 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "] ," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy
                        End If
                    End If

                    Dim Cmd_Freq As OleDbCommand = Nothing
                    Dim da_Freq As OleDbDataAdapter = Nothing
                    Dim Conn As OleDbConnection
                    If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                        Conn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                    Else
                        If gREeCAATDemo = True Then
                            Conn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                                Conn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                            Else
                                Conn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                            End If
                        End If
                    End If
                    Conn.Open()
                    Try
                    Cmd_Freq = New OleDbCommand
                    Cmd_Freq.Connection = Conn
                    Cmd_Freq.CommandText = Upper_PH_ConP
                    Dim dr As OleDbDataReader = Cmd_Freq.ExecuteReader()
                    da_Freq = New OleDbDataAdapter(Upper_PH_ConP, Conn)
                    da_Freq.Fill(Ds)

                    If iR = 0 Then
                        da_Freq.Fill(Ds1)
                        DataGridView1.DataSource = Ds.Tables(0)
                        DT1 = Ds.Tables(0)
                        Cbo_LoadTab.Items.Add("Cluster-1")
                    ElseIf iR = 1 Then
                        da_Freq.Fill(Ds2)
                        DataGridView2.DataSource = Ds.Tables(0)
                        DT2 = Ds.Tables(0)
                        Cbo_LoadTab.Items.Add("Cluster-2")
                    ElseIf iR = 2 Then
                        da_Freq.Fill(Ds3)
                        DataGridView3.DataSource = Ds.Tables(0)
                        DT3 = Ds.Tables(0)
                        Cbo_LoadTab.Items.Add("Cluster-3")
                    ElseIf iR = 3 Then
                        da_Freq.Fill(Ds4)
                        DataGridView4.DataSource = Ds.Tables(0)
                        DT4 = Ds.Tables(0)
                        Cbo_LoadTab.Items.Add("Cluster-4")
                    ElseIf iR = 4 Then
                        da_Freq.Fill(Ds5)
                        DataGridView5.DataSource = Ds.Tables(0)
                        DT5 = Ds.Tables(0)
                        Cbo_LoadTab.Items.Add("Cluster-5")
                    ElseIf iR = 5 Then
                        da_Freq.Fill(Ds6)
                        DataGridView6.DataSource = Ds.Tables(0)
                        DT6 = Ds.Tables(0)
                        Cbo_LoadTab.Items.Add("Cluster-6")
                    ElseIf iR = 6 Then
                        da_Freq.Fill(Ds7)
                        DataGridView7.DataSource = Ds.Tables(0)
                        DT7 = Ds.Tables(0)
                        Cbo_LoadTab.Items.Add("Cluster-7")
                    ElseIf iR = 7 Then
                        da_Freq.Fill(Ds8)
                        DataGridView8.DataSource = Ds.Tables(0)
                        DT8 = Ds.Tables(0)
                        Cbo_LoadTab.Items.Add("Cluster-8")
                    ElseIf iR = 8 Then
                        da_Freq.Fill(Ds9)
                        DataGridView9.DataSource = Ds.Tables(0)
                        DT9 = Ds.Tables(0)
                        Cbo_LoadTab.Items.Add("Cluster-9")
                    ElseIf iR = 9 Then
                    End If


                    Cmd_Freq.Cancel()
                    dr.Close()
                    Finally
                    Conn.Close()
                    End Try
                End If

            Next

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
                    If DT1.Rows.Count > 0 Then MergeDataTable.Merge(DT1)
                    If DT2.Rows.Count > 0 Then MergeDataTable.Merge(DT2)
                    If DT3.Rows.Count > 0 Then MergeDataTable.Merge(DT3)
                    If DT4.Rows.Count > 0 Then MergeDataTable.Merge(DT4)
                    If DT5.Rows.Count > 0 Then MergeDataTable.Merge(DT5)
                    If DT6.Rows.Count > 0 Then MergeDataTable.Merge(DT6)
                    If DT7.Rows.Count > 0 Then MergeDataTable.Merge(DT7)
                    If DT8.Rows.Count > 0 Then MergeDataTable.Merge(DT8)
                    If DT9.Rows.Count > 0 Then MergeDataTable.Merge(DT9)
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

            Dim column1, column2, column3, column4, column5, column6, column7, column8, column9, column10 As Object

            For Each column1 In DataGridView1.Columns
                Dim myval As String = CType(column1, DataGridViewColumn).ValueType.FullName
                If myval = "S" OrElse myval = "System.String" OrElse myval = "System.Boolean" OrElse myval = "System.Byte" OrElse myval = "System.Char" Then
                    column1.tag = "S"
                    column1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                ElseIf myval = "N" OrElse myval = "c" OrElse myval = "System.Decimal" OrElse myval = "System.Double" OrElse myval = "System.Int16" OrElse myval = "System.Int32" OrElse myval = "System.Int64" OrElse myval = "System.SByte" OrElse myval = "System.Single" OrElse myval = "System.UInt16" OrElse myval = "System.UInt32" OrElse myval = "System.UInt64" Then
                    column1.tag = "c"
                    column1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                    Dim mycol As String = Nothing
                    mycol = column1.ToString
                    If mycol.Contains("Count") Then
                    Else
                        column1.DefaultCellStyle.Format = "N2"
                    End If

                ElseIf myval = "D" OrElse myval = "System.DateTime" OrElse myval = "System.TimeSpan" Then
                    column1.tag = "D"
                    column1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End If
            Next

            For Each column2 In DataGridView2.Columns
                Dim myval As String = CType(column2, DataGridViewColumn).ValueType.FullName
                If myval = "S" OrElse myval = "System.String" OrElse myval = "System.Boolean" OrElse myval = "System.Byte" OrElse myval = "System.Char" Then
                    column2.tag = "S"
                    column2.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                ElseIf myval = "N" OrElse myval = "c" OrElse myval = "System.Decimal" OrElse myval = "System.Double" OrElse myval = "System.Int16" OrElse myval = "System.Int32" OrElse myval = "System.Int64" OrElse myval = "System.SByte" OrElse myval = "System.Single" OrElse myval = "System.UInt16" OrElse myval = "System.UInt32" OrElse myval = "System.UInt64" Then
                    column2.tag = "c"
                    column2.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                    Dim mycol As String = Nothing
                    mycol = column2.ToString
                    If mycol.Contains("Count") Then
                    Else
                        column2.DefaultCellStyle.Format = "N2"
                    End If

                ElseIf myval = "D" OrElse myval = "System.DateTime" OrElse myval = "System.TimeSpan" Then
                    column2.tag = "D"
                    column2.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End If
            Next

            For Each column3 In DataGridView3.Columns
                Dim myval As String = CType(column3, DataGridViewColumn).ValueType.FullName
                If myval = "S" OrElse myval = "System.String" OrElse myval = "System.Boolean" OrElse myval = "System.Byte" OrElse myval = "System.Char" Then
                    column3.tag = "S"
                    column3.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                ElseIf myval = "N" OrElse myval = "c" OrElse myval = "System.Decimal" OrElse myval = "System.Double" OrElse myval = "System.Int16" OrElse myval = "System.Int32" OrElse myval = "System.Int64" OrElse myval = "System.SByte" OrElse myval = "System.Single" OrElse myval = "System.UInt16" OrElse myval = "System.UInt32" OrElse myval = "System.UInt64" Then
                    column3.tag = "c"
                    column3.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                    Dim mycol As String = Nothing
                    mycol = column3.ToString
                    If mycol.Contains("Count") Then
                    Else
                        column3.DefaultCellStyle.Format = "N2"
                    End If

                ElseIf myval = "D" OrElse myval = "System.DateTime" OrElse myval = "System.TimeSpan" Then
                    column3.tag = "D"
                    column3.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End If
            Next

            For Each column4 In DataGridView4.Columns
                Dim myval As String = CType(column4, DataGridViewColumn).ValueType.FullName
                If myval = "S" OrElse myval = "System.String" OrElse myval = "System.Boolean" OrElse myval = "System.Byte" OrElse myval = "System.Char" Then
                    column4.tag = "S"
                    column4.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                ElseIf myval = "N" OrElse myval = "c" OrElse myval = "System.Decimal" OrElse myval = "System.Double" OrElse myval = "System.Int16" OrElse myval = "System.Int32" OrElse myval = "System.Int64" OrElse myval = "System.SByte" OrElse myval = "System.Single" OrElse myval = "System.UInt16" OrElse myval = "System.UInt32" OrElse myval = "System.UInt64" Then
                    column4.tag = "c"
                    column4.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                    Dim mycol As String = Nothing
                    mycol = column4.ToString
                    If mycol.Contains("Count") Then
                    Else
                        column4.DefaultCellStyle.Format = "N2"
                    End If

                ElseIf myval = "D" OrElse myval = "System.DateTime" OrElse myval = "System.TimeSpan" Then
                    column4.tag = "D"
                    column4.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End If
            Next

            For Each column5 In DataGridView5.Columns
                Dim myval As String = CType(column5, DataGridViewColumn).ValueType.FullName
                If myval = "S" OrElse myval = "System.String" OrElse myval = "System.Boolean" OrElse myval = "System.Byte" OrElse myval = "System.Char" Then
                    column5.tag = "S"
                    column5.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                ElseIf myval = "N" OrElse myval = "c" OrElse myval = "System.Decimal" OrElse myval = "System.Double" OrElse myval = "System.Int16" OrElse myval = "System.Int32" OrElse myval = "System.Int64" OrElse myval = "System.SByte" OrElse myval = "System.Single" OrElse myval = "System.UInt16" OrElse myval = "System.UInt32" OrElse myval = "System.UInt64" Then
                    column5.tag = "c"
                    column5.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                    Dim mycol As String = Nothing
                    mycol = column5.ToString
                    If mycol.Contains("Count") Then
                    Else
                        column5.DefaultCellStyle.Format = "N2"
                    End If

                ElseIf myval = "D" OrElse myval = "System.DateTime" OrElse myval = "System.TimeSpan" Then
                    column5.tag = "D"
                    column5.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End If
            Next

            For Each column6 In DataGridView6.Columns
                Dim myval As String = CType(column6, DataGridViewColumn).ValueType.FullName
                If myval = "S" OrElse myval = "System.String" OrElse myval = "System.Boolean" OrElse myval = "System.Byte" OrElse myval = "System.Char" Then
                    column6.tag = "S"
                    column6.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                ElseIf myval = "N" OrElse myval = "c" OrElse myval = "System.Decimal" OrElse myval = "System.Double" OrElse myval = "System.Int16" OrElse myval = "System.Int32" OrElse myval = "System.Int64" OrElse myval = "System.SByte" OrElse myval = "System.Single" OrElse myval = "System.UInt16" OrElse myval = "System.UInt32" OrElse myval = "System.UInt64" Then
                    column6.tag = "c"
                    column6.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                    Dim mycol As String = Nothing
                    mycol = column6.ToString
                    If mycol.Contains("Count") Then
                    Else
                        column6.DefaultCellStyle.Format = "N2"
                    End If

                ElseIf myval = "D" OrElse myval = "System.DateTime" OrElse myval = "System.TimeSpan" Then
                    column6.tag = "D"
                    column6.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End If
            Next

            For Each column7 In DataGridView7.Columns
                Dim myval As String = CType(column7, DataGridViewColumn).ValueType.FullName
                If myval = "S" OrElse myval = "System.String" OrElse myval = "System.Boolean" OrElse myval = "System.Byte" OrElse myval = "System.Char" Then
                    column7.tag = "S"
                    column7.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                ElseIf myval = "N" OrElse myval = "c" OrElse myval = "System.Decimal" OrElse myval = "System.Double" OrElse myval = "System.Int16" OrElse myval = "System.Int32" OrElse myval = "System.Int64" OrElse myval = "System.SByte" OrElse myval = "System.Single" OrElse myval = "System.UInt16" OrElse myval = "System.UInt32" OrElse myval = "System.UInt64" Then
                    column7.tag = "c"
                    column7.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                    Dim mycol As String = Nothing
                    mycol = column7.ToString
                    If mycol.Contains("Count") Then
                    Else
                        column7.DefaultCellStyle.Format = "N2"
                    End If

                ElseIf myval = "D" OrElse myval = "System.DateTime" OrElse myval = "System.TimeSpan" Then
                    column7.tag = "D"
                    column7.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End If
            Next

            For Each column8 In DataGridView8.Columns
                Dim myval As String = CType(column8, DataGridViewColumn).ValueType.FullName
                If myval = "S" OrElse myval = "System.String" OrElse myval = "System.Boolean" OrElse myval = "System.Byte" OrElse myval = "System.Char" Then
                    column8.tag = "S"
                    column8.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                ElseIf myval = "N" OrElse myval = "c" OrElse myval = "System.Decimal" OrElse myval = "System.Double" OrElse myval = "System.Int16" OrElse myval = "System.Int32" OrElse myval = "System.Int64" OrElse myval = "System.SByte" OrElse myval = "System.Single" OrElse myval = "System.UInt16" OrElse myval = "System.UInt32" OrElse myval = "System.UInt64" Then
                    column8.tag = "c"
                    column8.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                    Dim mycol As String = Nothing
                    mycol = column8.ToString
                    If mycol.Contains("Count") Then
                    Else
                        column8.DefaultCellStyle.Format = "N2"
                    End If

                ElseIf myval = "D" OrElse myval = "System.DateTime" OrElse myval = "System.TimeSpan" Then
                    column8.tag = "D"
                    column8.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End If
            Next

            For Each column9 In DataGridView9.Columns
                Dim myval As String = CType(column9, DataGridViewColumn).ValueType.FullName
                If myval = "S" OrElse myval = "System.String" OrElse myval = "System.Boolean" OrElse myval = "System.Byte" OrElse myval = "System.Char" Then
                    column9.tag = "S"
                    column9.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                ElseIf myval = "N" OrElse myval = "c" OrElse myval = "System.Decimal" OrElse myval = "System.Double" OrElse myval = "System.Int16" OrElse myval = "System.Int32" OrElse myval = "System.Int64" OrElse myval = "System.SByte" OrElse myval = "System.Single" OrElse myval = "System.UInt16" OrElse myval = "System.UInt32" OrElse myval = "System.UInt64" Then
                    column9.tag = "c"
                    column9.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                    Dim mycol As String = Nothing
                    mycol = column9.ToString
                    If mycol.Contains("Count") Then
                    Else
                        column9.DefaultCellStyle.Format = "N2"
                    End If

                ElseIf myval = "D" OrElse myval = "System.DateTime" OrElse myval = "System.TimeSpan" Then
                    column9.tag = "D"
                    column9.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End If
            Next

            For Each column10 In DataGridView10.Columns
                Dim myval As String = CType(column10, DataGridViewColumn).ValueType.FullName
                If myval = "S" OrElse myval = "System.String" OrElse myval = "System.Boolean" OrElse myval = "System.Byte" OrElse myval = "System.Char" Then
                    column10.tag = "S"
                    column10.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                ElseIf myval = "N" OrElse myval = "c" OrElse myval = "System.Decimal" OrElse myval = "System.Double" OrElse myval = "System.Int16" OrElse myval = "System.Int32" OrElse myval = "System.Int64" OrElse myval = "System.SByte" OrElse myval = "System.Single" OrElse myval = "System.UInt16" OrElse myval = "System.UInt32" OrElse myval = "System.UInt64" Then
                    column10.tag = "c"
                    column10.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                    Dim mycol As String = Nothing
                    mycol = column10.ToString
                    If mycol.Contains("Count") Then
                    Else
                        column10.DefaultCellStyle.Format = "N2"
                    End If

                ElseIf myval = "D" OrElse myval = "System.DateTime" OrElse myval = "System.TimeSpan" Then
                    column10.tag = "D"
                    column10.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                End If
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

            BringToFront()

        End If

    End Sub

End Class
