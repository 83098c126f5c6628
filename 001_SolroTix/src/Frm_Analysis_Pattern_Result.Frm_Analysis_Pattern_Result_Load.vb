Option Compare Text
Imports System.Data.OleDb
Partial Public Class Frm_Analysis_Pattern_Result
    Inherits System.Windows.Forms.Form

    Public Sub Frm_Analysis_Pattern_Result_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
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
        If gCFClusterOptions = "Summary_FreeInterval" Then
            Dim TmpFldLst As String = Nothing
            MergeDataSet = New System.Data.DataSet
            MergeDataTable = New System.Data.DataTable
            DT1 = New System.Data.DataTable   'Tab 1 Data table to store data
            DT2 = New System.Data.DataTable   'Tab 2 Data table to store data
            DT3 = New System.Data.DataTable   'Tab 3 Data table to store data
            DT4 = New System.Data.DataTable   'Tab 4 Data table to store data
            DT5 = New System.Data.DataTable   'Tab 5 Data table to store data
            DT6 = New System.Data.DataTable   'Tab 6 Data table to store data
            DT7 = New System.Data.DataTable   'Tab 7 Data table to store data
            DT8 = New System.Data.DataTable   'Tab 8 Data table to store data
            DT9 = New System.Data.DataTable    'Tab 9 Data table to store data
            DT10 = New System.Data.DataTable    'Tab 10 Data table to store data
            Try
                For i = 0 To gRESelFld_ToDis.Count - 1
                    TmpFldLst = TmpFldLst & "[" & gRESelFld_ToDis(i).ToString & "],"
                Next
                TmpFldLst = TmpFldLst.TrimEnd(",")
            Catch ex As Exception

            End Try
            LoadIntervals()
            Dim Qry_Lowerbound As String = Nothing
            Dim Qry_Upperbound As String = Nothing
            Dim Qry_OutOfRange As String = Nothing
            Dim Params As OleDbParameter() = Nothing
            Dim Qry_Filter As String = Nothing
            Dim temp As String = Nothing
            Dim Union As String = Nothing 'On 27/02/2020
            Ary_Min = 0
            Ary_Min1 = 0
            Dim upperBound As Integer = Integer.MinValue
            Dim lowerBound As Integer = Integer.MaxValue
            For Each val As Integer In Perc_Ary_MinVal
                upperBound = Math.Max(upperBound, val)
                lowerBound = Math.Min(lowerBound, val)
            Next
            Ary_Min = lowerBound

            'On 18/02/2020
            Dim upperBound1 As Integer = Integer.MinValue
            Dim lowerBound1 As Integer = Integer.MaxValue
            For Each val As Integer In Perc_Ary_MinVal1
                upperBound1 = Math.Max(upperBound1, val)
                lowerBound1 = Math.Min(lowerBound1, val)
            Next
            Ary_Min1 = lowerBound1
            If Svr_sCAAT_Active = False Then
                If SelectedFldsCount.Count = 0 Then
                    Qry_Upperbound = "select 'Upperbound' as C_Identifier, Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld from [" & tabname & "]" & " Where (" & gReFirstFld & " > " & Ary_Min & ") and (" & gReSecFld & " > " & Ary_Min1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Union All "
                    Qry_Lowerbound = "Select 'Lowerbound' as C_Identifier, Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld from [" & tabname & "]" & " Where (" & gReFirstFld & " < " & Ary_Min & ") and (" & gReSecFld & " < " & Ary_Min1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Union All "
                    Qry_OutOfRange = "Select 'OutOfRange' as C_Identifier, Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld from [" & tabname & "] " & "WHERE (" & gReFirstFld & " not between " & P_Re1 & " AND " & P_Re2 & ") and (" & gReFirstFld & " not between " & P_Re3 & " AND " & P_Re4 & ") " & "And (" & gReFirstFld & " not between " & P_Re5 & " AND " & P_Re6 & ") and (" & gReFirstFld & " not between " & P_Re7 & " AND " & P_Re8 & ") " & "And (" & gReFirstFld & " not between " & P_Re9 & " AND " & P_Re10 & ") and (" & gReFirstFld & " not between " & P_Re11 & " AND " & P_Re12 & ") " & "And (" & gReFirstFld & " not between " & P_Re13 & " AND " & P_Re14 & ") and (" & gReFirstFld & " not between " & P_Re15 & " AND " & P_Re16 & ") " & "And (" & gReFirstFld & " not between " & P_Re17 & " AND " & P_Re18 & ") And (" & gReSecFld & " not between " & S_Re1 & " AND " & S_Re2 & ") " & "And (" & gReSecFld & " not between " & S_Re3 & " AND " & S_Re4 & ") And (" & gReSecFld & " not between " & S_Re5 & " AND " & S_Re6 & ") " & "And (" & gReSecFld & " not between " & S_Re7 & " AND " & S_Re8 & ") And (" & gReSecFld & " not between " & S_Re9 & " AND " & S_Re10 & ") " & "And (" & gReSecFld & " not between " & S_Re11 & " AND " & S_Re12 & ") And (" & gReSecFld & " not between " & S_Re13 & " AND " & S_Re14 & ") " & "And (" & gReSecFld & " not between " & S_Re15 & " AND " & S_Re16 & ") " & "And (" & gReSecFld & " not between " & S_Re17 & " AND " & S_Re18 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Union All "
                Else
                    Dim SelectFlds2Display_WOA1 As String = SelectFlds2GroupBy.TrimStart(",")
                    Qry_Upperbound = "select 'Upperbound' as C_Identifier, Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld " & SelectFlds2Display & " from [" & tabname & "]" & " Where (" & gReFirstFld & " > " & Ary_Min & ") and (" & gReSecFld & " > " & Ary_Min1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By " & SelectFlds2Display_WOA1 & " Union All "
                    Qry_Lowerbound = "Select 'Lowerbound' as C_Identifier, Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld " & SelectFlds2Display & " from [" & tabname & "]" & " Where (" & gReFirstFld & " < " & Ary_Min & ") and (" & gReSecFld & " < " & Ary_Min1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By " & SelectFlds2Display_WOA1 & " Union All "
                    Qry_OutOfRange = "Select 'OutOfRange' as C_Identifier, Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld " & SelectFlds2Display & " from [" & tabname & "] " & "WHERE (" & gReFirstFld & " not between " & P_Re1 & " AND " & P_Re2 & ") and (" & gReFirstFld & " not between " & P_Re3 & " AND " & P_Re4 & ") " & "And (" & gReFirstFld & " not between " & P_Re5 & " AND " & P_Re6 & ") and (" & gReFirstFld & " not between " & P_Re7 & " AND " & P_Re8 & ") " & "And (" & gReFirstFld & " not between " & P_Re9 & " AND " & P_Re10 & ") and (" & gReFirstFld & " not between " & P_Re11 & " AND " & P_Re12 & ") " & "And (" & gReFirstFld & " not between " & P_Re13 & " AND " & P_Re14 & ") and (" & gReFirstFld & " not between " & P_Re15 & " AND " & P_Re16 & ") " & "And (" & gReFirstFld & " not between " & P_Re17 & " AND " & P_Re18 & ") And (" & gReSecFld & " not between " & S_Re1 & " AND " & S_Re2 & ") " & "And (" & gReSecFld & " not between " & S_Re3 & " AND " & S_Re4 & ") And (" & gReSecFld & " not between " & S_Re5 & " AND " & S_Re6 & ") " & "And (" & gReSecFld & " not between " & S_Re7 & " AND " & S_Re8 & ") And (" & gReSecFld & " not between " & S_Re9 & " AND " & S_Re10 & ") " & "And (" & gReSecFld & " not between " & S_Re11 & " AND " & S_Re12 & ") And (" & gReSecFld & " not between " & S_Re13 & " AND " & S_Re14 & ") " & "And (" & gReSecFld & " not between " & S_Re15 & " AND " & S_Re16 & ") " & "And (" & gReSecFld & " not between " & S_Re17 & " AND " & S_Re18 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By " & SelectFlds2Display_WOA1 & " Union All "
                End If
            End If
            For i = 0 To Perc_Ary_StartVal.Count - 1
                P_Re1 = 0 : P_Re2 = 0
                P_Re1 = Perc_Ary_StartVal(i)
                P_Re2 = Perc_Ary_EndVal(i)
                If Svr_sCAAT_Active = False Then
                    If SelectedFldsCount.Count = 0 Then
                        temp = "Select '" & "C " & P_Re1 & " - " & P_Re2 & "' as C_Identifier, Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld from [" & tabname & "] " & "where (" & gReFirstFld & " BETWEEN " & P_Re1 & " AND " & P_Re2 & ") " & "and ((" & gReSecFld & " between " & S_Re1 & " and " & S_Re2 & ") " & "or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 & ") " & "Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") " & "or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 & ") " & "or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") " & "or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 & ") " & "or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") " & "or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 & ") " & "or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & ")) " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Union All "
                    Else
                        Dim SelectFlds2Display_WOA1 As String = SelectFlds2GroupBy.TrimStart(",")
                        temp = "Select '" & "C " & P_Re1 & " - " & P_Re2 & "' as C_Identifier, Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld,Sum (" & gReSecFld & ") As Sum_Sec_Fld " & SelectFlds2Display & " from [" & tabname & "] " & "where (" & gReFirstFld & " BETWEEN " & P_Re1 & " AND " & P_Re2 & ") " & "and ((" & gReSecFld & " between " & S_Re1 & " and " & S_Re2 & ") " & "or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 & ") " & "Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") " & "or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 & ") " & "or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") " & "or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 & ") " & "or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") " & "or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 & ") " & "or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & ")) " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By " & SelectFlds2Display_WOA1 & " Union All "

                    End If
                End If
                Union = Union & temp
            Next
            Union = Union.TrimEnd(" ")
            Union = Union.TrimEnd("l")
            Union = Union.TrimEnd("l")
            Union = Union.TrimEnd("A")
            Union = Union.TrimEnd(" ")
            Union = Union.TrimEnd("n")
            Union = Union.TrimEnd("o")
            Union = Union.TrimEnd("i")
            Union = Union.TrimEnd("n")
            Union = Union.TrimEnd("U")
            Union = Union.TrimEnd(" ")
            Qry_Filter = Qry_Upperbound & Qry_Lowerbound & Qry_OutOfRange & Union


            Ds = New System.Data.DataSet
            DT1 = New System.Data.DataTable   'Tab 1 Data table to store data
            If Svr_sCAAT_Active = False Then
                Dim cmd_Interval As OleDbCommand = Nothing
                Dim dadapter2 As OleDbDataAdapter = Nothing
                Dim con As OleDbConnection
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    con = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Else
                    If gREeCAATDemo = True Then
                        con = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            con = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            con = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                    End If
                End If
                con.Open()
                cmd_Interval = New OleDbCommand
                cmd_Interval.Connection = con
                cmd_Interval.CommandText = Qry_Filter
                Dim reader2 As OleDbDataReader = cmd_Interval.ExecuteReader()

                dadapter2 = New OleDbDataAdapter(Qry_Filter, con)
                dadapter2.Fill(Ds)
                DataGridView1.DataSource = Ds.Tables(0)
                DT1 = Ds.Tables(0)
                cmd_Interval.Cancel()
                con.Close()
            End If
            Try
                If DataGridView10.Rows.Count = 0 Then
                    Dim gridViewPageColumn As TabPage = TabControl1.TabPages(9)
                    TabControl1.TabPages.Remove(gridViewPageColumn)
                End If
            Catch ex As Exception
            End Try
            Try
                If DataGridView9.Rows.Count = 0 Then
                    Dim gridViewPageColumn As TabPage = TabControl1.TabPages(8)
                    TabControl1.TabPages.Remove(gridViewPageColumn)
                End If
            Catch ex As Exception
            End Try
            Try
                If DataGridView8.Rows.Count = 0 Then
                    Dim gridViewPageColumn As TabPage = TabControl1.TabPages(7)
                    TabControl1.TabPages.Remove(gridViewPageColumn)
                End If
            Catch ex As Exception
            End Try
            Try
                If DataGridView7.Rows.Count = 0 Then
                    Dim gridViewPageColumn As TabPage = TabControl1.TabPages(6)
                    TabControl1.TabPages.Remove(gridViewPageColumn)
                End If
            Catch ex As Exception
            End Try
            Try
                If DataGridView6.Rows.Count = 0 Then
                    Dim gridViewPageColumn As TabPage = TabControl1.TabPages(5)
                    TabControl1.TabPages.Remove(gridViewPageColumn)
                End If
            Catch ex As Exception
            End Try
            Try
                If DataGridView5.Rows.Count = 0 Then
                    Dim gridViewPageColumn As TabPage = TabControl1.TabPages(4)
                    TabControl1.TabPages.Remove(gridViewPageColumn)
                End If
            Catch ex As Exception
            End Try
            Try
                If DataGridView4.Rows.Count = 0 Then
                    Dim gridViewPageColumn As TabPage = TabControl1.TabPages(3)
                    TabControl1.TabPages.Remove(gridViewPageColumn)
                End If
            Catch ex As Exception
            End Try
            Try
                If DataGridView3.Rows.Count = 0 Then
                    Dim gridViewPageColumn As TabPage = TabControl1.TabPages(2)
                    TabControl1.TabPages.Remove(gridViewPageColumn)
                End If
            Catch ex As Exception
            End Try
            Try
                If DataGridView2.Rows.Count = 0 Then
                    Dim gridViewPageColumn As TabPage = TabControl1.TabPages(1)
                    TabControl1.TabPages.Remove(gridViewPageColumn)
                End If
            Catch ex As Exception
            End Try
            Try
                If DataGridView1.Rows.Count = 0 Then
                    Dim gridViewPageColumn As TabPage = TabControl1.TabPages(0)
                    TabControl1.TabPages.Remove(gridViewPageColumn)
                End If
            Catch ex As Exception
            End Try
            Try
                TabControl1.TabPages.RemoveAt(1)
            Catch ex As Exception
            End Try
            Try
                For Each column As DataGridViewColumn In DataGridView1.Columns
                    Select Case column.ValueType.FullName
                        Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                            column.tag = "S"
                            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                        Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                            column.tag = "c"
                            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                            Dim StrColName As String = Nothing
                            StrColName = column.ToString
                            If StrColName.Contains("Count") = True Then
                            Else
                                column.DefaultCellStyle.Format = "N2"
                            End If

                        Case "D", "System.DateTime", "System.TimeSpan"
                            column.tag = "D"
                            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Case Else
                    End Select


                Next
            Finally
            End Try
            EndProgressBar()
            If DisplayType Is Nothing Then
                DataGridView1.Cursor = Cursors.Default
            Else
                DataGridView1.Cursor = Cursors.Hand
            End If
            Me.BringToFront()
        Else
            Dim TmpFldLst As String = Nothing
            MergeDataSet = New System.Data.DataSet
            MergeDataTable = New System.Data.DataTable
            DT1 = New System.Data.DataTable   'Tab 1 Data table to store data
            DT2 = New System.Data.DataTable   'Tab 2 Data table to store data
            DT3 = New System.Data.DataTable   'Tab 3 Data table to store data
            DT4 = New System.Data.DataTable   'Tab 4 Data table to store data
            DT5 = New System.Data.DataTable   'Tab 5 Data table to store data
            DT6 = New System.Data.DataTable   'Tab 6 Data table to store data
            DT7 = New System.Data.DataTable   'Tab 7 Data table to store data
            DT8 = New System.Data.DataTable   'Tab 8 Data table to store data
            DT9 = New System.Data.DataTable    'Tab 9 Data table to store data
            DT10 = New System.Data.DataTable    'Tab 10 Data table to store data
            Try
                For i = 0 To gRESelFld_ToDis.Count - 1
                    TmpFldLst = TmpFldLst & "[" & gRESelFld_ToDis(i).ToString & "],"
                Next
                TmpFldLst = TmpFldLst.TrimEnd(",")
            Catch ex As Exception

            End Try
            If gCFClusterOptions = "Details" Then
                For j = 0 To Perc_Ary_StartVal.Count - 1
                    P_Re1 = 0 : P_Re2 = 0
                    S_Re1 = 0 : S_Re2 = 0 : S_Re3 = 0 : S_Re4 = 0 : S_Re5 = 0 : S_Re6 = 0 : S_Re7 = 0 : S_Re8 = 0 : S_Re9 = 0 : S_Re10 = 0 : S_Re11 = 0 : S_Re12 = 0 : S_Re13 = 0 : S_Re14 = 0 : S_Re15 = 0 : S_Re16 = 0 : S_Re17 = 0 : S_Re18 = 0
                    Try
                        P_Re1 = Perc_Ary_StartVal(j)
                    Catch ex As Exception
                    End Try
                    Try
                        P_Re2 = Perc_Ary_EndVal(j)
                    Catch ex As Exception
                    End Try
                    Try
                        S_Re1 = Perc_Ary_StartVal1(0)
                    Catch ex As Exception
                    End Try
                    Try
                        S_Re2 = Perc_Ary_EndVal1(0)
                    Catch ex As Exception
                    End Try
                    Try
                        S_Re3 = Perc_Ary_StartVal1(1)
                    Catch ex As Exception
                    End Try
                    Try
                        S_Re4 = Perc_Ary_EndVal1(1)
                    Catch ex As Exception
                    End Try
                    Try
                        S_Re5 = Perc_Ary_StartVal1(2)
                    Catch ex As Exception
                    End Try
                    Try
                        S_Re6 = Perc_Ary_EndVal1(2)
                    Catch ex As Exception
                    End Try
                    Try
                        S_Re7 = Perc_Ary_StartVal1(3)
                    Catch ex As Exception
                    End Try
                    Try
                        S_Re8 = Perc_Ary_EndVal1(3)
                    Catch ex As Exception
                    End Try
                    Try
                        S_Re9 = Perc_Ary_StartVal1(4)
                    Catch ex As Exception
                    End Try
                    Try
                        S_Re10 = Perc_Ary_EndVal1(4)
                    Catch ex As Exception
                    End Try
                    Try
                        S_Re11 = Perc_Ary_StartVal1(5)
                    Catch ex As Exception
                    End Try
                    Try
                        S_Re12 = Perc_Ary_EndVal1(5)
                    Catch ex As Exception
                    End Try
                    Try
                        S_Re13 = Perc_Ary_StartVal1(6)
                    Catch ex As Exception
                    End Try
                    Try
                        S_Re14 = Perc_Ary_EndVal1(6)
                    Catch ex As Exception
                    End Try
                    Try
                        S_Re15 = Perc_Ary_StartVal1(7)
                    Catch ex As Exception
                    End Try
                    Try
                        S_Re16 = Perc_Ary_EndVal1(7)
                    Catch ex As Exception
                    End Try
                    Try
                        S_Re17 = Perc_Ary_StartVal1(8)
                    Catch ex As Exception
                    End Try
                    Try
                        S_Re18 = Perc_Ary_EndVal1(8)
                    Catch ex As Exception
                    End Try
                    Try
                        tabname = tabname.Replace("'", "")
                    Catch ex As Exception
                    End Try
                    Dim daadddd As String = Nothing
                    Dim Qry_Decimal As String = Nothing
                    Ds = New System.Data.DataSet
                    If Svr_sCAAT_Active = False Then
                        Dim Params As OleDbParameter() = Nothing
                        If gReGroupBy = Nothing Then

                            'Description : Following combine values are stored in various fiels are selected, These value are seperated by using Union All
                            daadddd = "Select 'C " & j + 1 & ".1" & "' As C_Identifier," & gReMinVal & ",Count (" & gReFirstFld & ") As Count_PriFld,Count (" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,Round(Sum(" & gReFirstFld & " * " & gReSecFld & "),2) As Product_Pri_Sec_Fld " & SelectFlds2Display & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re1 & " And " & gReSecFld & " <= " & S_Re2 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "] " & SelectFlds2GroupBy & " Union All Select 'C " & j + 1 & ".2" & "' As C_Identifier," & gReMinVal & ",Count (" & gReFirstFld & ") As Count_PriFld,Count (" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,Round(Sum(" & gReFirstFld & " * " & gReSecFld & "),2) As Product_Pri_Sec_Fld " & SelectFlds2Display & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re3 & " And " & gReSecFld & " <= " & S_Re4 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "] " & SelectFlds2GroupBy & " Union All Select 'C " & j + 1 & ".3" & "' As C_Identifier," & gReMinVal & ",Count (" & gReFirstFld & ") As Count_PriFld,Count (" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,Round(Sum(" & gReFirstFld & " * " & gReSecFld & "),2) As Product_Pri_Sec_Fld " & SelectFlds2Display & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re5 & " And " & gReSecFld & " <= " & S_Re6 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "] " & SelectFlds2GroupBy & " Union All Select 'C " & j + 1 & ".4" & "' As C_Identifier," & gReMinVal & ",Count (" & gReFirstFld & ") As Count_PriFld,Count (" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,Round(Sum(" & gReFirstFld & " * " & gReSecFld & "),2) As Product_Pri_Sec_Fld " & SelectFlds2Display & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re7 & " And " & gReSecFld & " <= " & S_Re8 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "] " & SelectFlds2GroupBy & " Union All Select 'C " & j + 1 & ".5" & "' As C_Identifier," & gReMinVal & ",Count (" & gReFirstFld & ") As Count_PriFld,Count (" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,Round(Sum(" & gReFirstFld & " * " & gReSecFld & "),2) As Product_Pri_Sec_Fld " & SelectFlds2Display & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re9 & " And " & gReSecFld & " <= " & S_Re10 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "] " & SelectFlds2GroupBy & " Union All Select 'C " & j + 1 & ".6" & "' As C_Identifier," & gReMinVal & ",Count (" & gReFirstFld & ") As Count_PriFld,Count (" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,Round(Sum(" & gReFirstFld & " * " & gReSecFld & "),2) As Product_Pri_Sec_Fld " & SelectFlds2Display & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re11 & " And " & gReSecFld & " <= " & S_Re12 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "] " & SelectFlds2GroupBy & " Union All Select 'C " & j + 1 & ".7" & "' As C_Identifier," & gReMinVal & ",Count (" & gReFirstFld & ") As Count_PriFld,Count (" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,Round(Sum(" & gReFirstFld & " * " & gReSecFld & "),2) As Product_Pri_Sec_Fld " & SelectFlds2Display & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re13 & " And " & gReSecFld & " <= " & S_Re14 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "] " & SelectFlds2GroupBy & " Union All Select 'C " & j + 1 & ".8" & "' As C_Identifier," & gReMinVal & ",Count (" & gReFirstFld & ") As Count_PriFld,Count (" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,Round(Sum(" & gReFirstFld & " * " & gReSecFld & "),2) As Product_Pri_Sec_Fld " & SelectFlds2Display & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re15 & " And " & gReSecFld & " <= " & S_Re16 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "] " & SelectFlds2GroupBy & " Union All Select 'C " & j + 1 & ".9" & "' As C_Identifier," & gReMinVal & ",Count (" & gReFirstFld & ") As Count_PriFld,Count (" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,Round(Sum(" & gReFirstFld & " * " & gReSecFld & "),2) As Product_Pri_Sec_Fld " & SelectFlds2Display & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re17 & " And " & gReSecFld & " <= " & S_Re18 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "] " & SelectFlds2GroupBy

                        Else
                            daadddd = "Select 'C " & j + 1 & ".1" & "' As C_Identifier," & gReMinVal & "," & gReGroupBy.TrimEnd(",") & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,Round(Sum(" & gReFirstFld & " * " & gReSecFld & "),2) As Product_Pri_Sec_Fld " & SelectFlds2Display & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re1 & " And " & gReSecFld & " <= " & S_Re2 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "]," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & " Union All Select 'C " & j + 1 & ".2" & "' As C_Identifier," & gReMinVal & "," & gReGroupBy.TrimEnd(",") & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,Round(Sum(" & gReFirstFld & " * " & gReSecFld & "),2) As Product_Pri_Sec_Fld " & SelectFlds2Display & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re3 & " And " & gReSecFld & " <= " & S_Re4 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "]," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & " Union All Select 'C " & j + 1 & ".3" & "' As C_Identifier," & gReMinVal & "," & gReGroupBy.TrimEnd(",") & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,Round(Sum(" & gReFirstFld & " * " & gReSecFld & "),2) As Product_Pri_Sec_Fld " & SelectFlds2Display & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re5 & " And " & gReSecFld & " <= " & S_Re6 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "]," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & " Union All Select 'C " & j + 1 & ".4" & "' As C_Identifier," & gReMinVal & "," & gReGroupBy.TrimEnd(",") & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,Round(Sum(" & gReFirstFld & " * " & gReSecFld & "),2) As Product_Pri_Sec_Fld " & SelectFlds2Display & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re7 & " And " & gReSecFld & " <= " & S_Re8 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "]," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & " Union All Select 'C " & j + 1 & ".5" & "' As C_Identifier," & gReMinVal & "," & gReGroupBy.TrimEnd(",") & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,Round(Sum(" & gReFirstFld & " * " & gReSecFld & "),2) As Product_Pri_Sec_Fld " & SelectFlds2Display & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re9 & " And " & gReSecFld & " <= " & S_Re10 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "]," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & " Union All Select 'C " & j + 1 & ".6" & "' As C_Identifier," & gReMinVal & "," & gReGroupBy.TrimEnd(",") & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,Round(Sum(" & gReFirstFld & " * " & gReSecFld & "),2) As Product_Pri_Sec_Fld " & SelectFlds2Display & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re11 & " And " & gReSecFld & " <= " & S_Re12 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "]," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & " Union All Select 'C " & j + 1 & ".7" & "' As C_Identifier," & gReMinVal & "," & gReGroupBy.TrimEnd(",") & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,Round(Sum(" & gReFirstFld & " * " & gReSecFld & "),2) As Product_Pri_Sec_Fld " & SelectFlds2Display & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re13 & " And " & gReSecFld & " <= " & S_Re14 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "]," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & " Union All Select 'C " & j + 1 & ".8" & "' As C_Identifier," & gReMinVal & "," & gReGroupBy.TrimEnd(",") & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,Round(Sum(" & gReFirstFld & " * " & gReSecFld & "),2) As Product_Pri_Sec_Fld " & SelectFlds2Display & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re15 & " And " & gReSecFld & " <= " & S_Re16 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "]," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & " Union All Select 'C " & j + 1 & ".9" & "' As C_Identifier," & gReMinVal & "," & gReGroupBy.TrimEnd(",") & ",Count(" & gReFirstFld & ") As Count_PriFld,Count(" & gReSecFld & ") As Count_SecFld,Round(Sum(" & gReFirstFld & "),2) As Sum_Pri_Fld,Round(Sum(" & gReSecFld & "),2) As Sum_Sec_Fld,Round(Sum(" & gReFirstFld & " * " & gReSecFld & "),2) As Product_Pri_Sec_Fld " & SelectFlds2Display & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " And ( " & gReSecFld & " >= " & S_Re17 & " And " & gReSecFld & " <= " & S_Re18 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReMinVal & "]," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & " "
                        End If
                        Dim cmd_Interval As OleDbCommand = Nothing
                        Dim dadapter2 As OleDbDataAdapter = Nothing
                        Dim con As OleDbConnection
                        If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                            con = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        Else
                            If gREeCAATDemo = True Then
                                con = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                            Else
                                If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                                    con = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                                Else
                                    con = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                End If
                            End If
                        End If
                        con.Open()
                        cmd_Interval = New OleDbCommand
                        cmd_Interval.Connection = con
                        cmd_Interval.CommandText = daadddd
                        Dim reader2 As OleDbDataReader = cmd_Interval.ExecuteReader()

                        dadapter2 = New OleDbDataAdapter(daadddd, con)
                        dadapter2.Fill(Ds)
                        cmd_Interval.Cancel()
                        con.Close()
                    End If
                    Try
                        If Pattern_Result = "Ascending" Then
                            If Pattern_Result_Sort = "Count" Then
                                Ds.Tables(0).DefaultView.Sort = "Count_PriFld Asc"
                            ElseIf Pattern_Result_Sort = "Sum - Primary" Then
                                Ds.Tables(0).DefaultView.Sort = "Sum_Pri_Fld Asc"
                            ElseIf Pattern_Result_Sort = "Sum - Secondary" Then
                                Ds.Tables(0).DefaultView.Sort = "Sum_Sec_Fld Asc"
                            ElseIf Pattern_Result_Sort = "Product" Then
                                Ds.Tables(0).DefaultView.Sort = "Product_Pri_Sec_Fld Asc"
                            End If
                        ElseIf Pattern_Result = "Descending" Then
                            If Pattern_Result_Sort = "Count" Then
                                Ds.Tables(0).DefaultView.Sort = "Count_PriFld Desc"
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
                    If j = 0 Then
                        DataGridView1.DataSource = Ds.Tables(0)
                        DT1 = Ds.Tables(0)
                    ElseIf j = 1 Then
                        DataGridView2.DataSource = Ds.Tables(0)
                        DT2 = Ds.Tables(0)

                    ElseIf j = 2 Then
                        DataGridView3.DataSource = Ds.Tables(0)
                        DT3 = Ds.Tables(0)
                    ElseIf j = 3 Then
                        DataGridView4.DataSource = Ds.Tables(0)
                        DT4 = Ds.Tables(0)
                    ElseIf j = 4 Then
                        DataGridView5.DataSource = Ds.Tables(0)
                        DT5 = Ds.Tables(0)
                    ElseIf j = 5 Then
                        DataGridView6.DataSource = Ds.Tables(0)
                        DT6 = Ds.Tables(0)
                    ElseIf j = 6 Then
                        DataGridView7.DataSource = Ds.Tables(0)
                        DT7 = Ds.Tables(0)
                    ElseIf j = 7 Then
                        DataGridView8.DataSource = Ds.Tables(0)
                        DT8 = Ds.Tables(0)
                    ElseIf j = 8 Then
                        DataGridView9.DataSource = Ds.Tables(0)
                        DT9 = Ds.Tables(0)
                    ElseIf j = 9 Then
                    End If
                Next
            ElseIf gCFClusterOptions = "Summary" Then
                Call AllSummary()
            End If
            Try
                If PatternStatistics = "False" And D_PatternStatistics = "False" Then
                    Dim gridViewPageColumn As TabPage = TabControl1.TabPages(10)
                    TabControl1.TabPages.Remove(gridViewPageColumn)
                End If
            Catch ex As Exception
            End Try
            Try
                If DataGridView10.Rows.Count = 0 Then
                    Dim gridViewPageColumn As TabPage = TabControl1.TabPages(9)
                    TabControl1.TabPages.Remove(gridViewPageColumn)
                End If
            Catch ex As Exception
            End Try
            Try
                If DataGridView9.Rows.Count = 0 Then
                    Dim gridViewPageColumn As TabPage = TabControl1.TabPages(8)
                    TabControl1.TabPages.Remove(gridViewPageColumn)
                End If
            Catch ex As Exception
            End Try
            Try
                If DataGridView8.Rows.Count = 0 Then
                    Dim gridViewPageColumn As TabPage = TabControl1.TabPages(7)
                    TabControl1.TabPages.Remove(gridViewPageColumn)
                End If
            Catch ex As Exception
            End Try
            Try
                If DataGridView7.Rows.Count = 0 Then
                    Dim gridViewPageColumn As TabPage = TabControl1.TabPages(6)
                    TabControl1.TabPages.Remove(gridViewPageColumn)
                End If
            Catch ex As Exception
            End Try
            Try
                If DataGridView6.Rows.Count = 0 Then
                    Dim gridViewPageColumn As TabPage = TabControl1.TabPages(5)
                    TabControl1.TabPages.Remove(gridViewPageColumn)
                End If
            Catch ex As Exception
            End Try
            Try
                If DataGridView5.Rows.Count = 0 Then
                    Dim gridViewPageColumn As TabPage = TabControl1.TabPages(4)
                    TabControl1.TabPages.Remove(gridViewPageColumn)
                End If
            Catch ex As Exception
            End Try
            Try
                If DataGridView4.Rows.Count = 0 Then
                    Dim gridViewPageColumn As TabPage = TabControl1.TabPages(3)
                    TabControl1.TabPages.Remove(gridViewPageColumn)
                End If
            Catch ex As Exception
            End Try
            Try
                If DataGridView3.Rows.Count = 0 Then
                    Dim gridViewPageColumn As TabPage = TabControl1.TabPages(2)
                    TabControl1.TabPages.Remove(gridViewPageColumn)
                End If
            Catch ex As Exception
            End Try
            Try
                If DataGridView2.Rows.Count = 0 Then
                    Dim gridViewPageColumn As TabPage = TabControl1.TabPages(1)
                    TabControl1.TabPages.Remove(gridViewPageColumn)
                End If
            Catch ex As Exception
            End Try
            Try
                If DataGridView1.Rows.Count = 0 Then
                    Dim gridViewPageColumn As TabPage = TabControl1.TabPages(0)
                    TabControl1.TabPages.Remove(gridViewPageColumn)
                End If
            Catch ex As Exception
            End Try
            UpDateMyStatus()
            Try
                For Each column As DataGridViewColumn In DataGridView1.Columns
                    Select Case column.ValueType.FullName
                        Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                            column.tag = "S"
                            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                        Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                            column.tag = "c"
                            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                            Dim StrColName As String = Nothing
                            StrColName = column.ToString
                            If StrColName.Contains("Count") = True Then
                            Else
                                column.DefaultCellStyle.Format = "N2"
                            End If

                        Case "D", "System.DateTime", "System.TimeSpan"
                            column.tag = "D"
                            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Case Else
                    End Select
                Next
            Finally
            End Try
            Try
                For Each column As DataGridViewColumn In DataGridView2.Columns
                    Select Case column.ValueType.FullName
                        Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                            column.tag = "S"
                            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                        Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                            column.tag = "c"
                            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                            Dim StrColName As String = Nothing
                            StrColName = column.ToString
                            If StrColName.Contains("Count") = True Then
                            Else
                                column.DefaultCellStyle.Format = "N2"
                            End If

                        Case "D", "System.DateTime", "System.TimeSpan"
                            column.tag = "D"
                            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Case Else
                    End Select
                Next
            Finally
            End Try
            Try
                For Each column As DataGridViewColumn In DataGridView3.Columns
                    Select Case column.ValueType.FullName
                        Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                            column.tag = "S"
                            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                        Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                            column.tag = "c"
                            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                            Dim StrColName As String = Nothing
                            StrColName = column.ToString
                            If StrColName.Contains("Count") = True Then
                            Else
                                column.DefaultCellStyle.Format = "N2"
                            End If

                        Case "D", "System.DateTime", "System.TimeSpan"
                            column.tag = "D"
                            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Case Else
                    End Select
                Next
            Finally
            End Try
            Try
                For Each column As DataGridViewColumn In DataGridView4.Columns
                    Select Case column.ValueType.FullName
                        Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                            column.tag = "S"
                            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                        Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                            column.tag = "c"
                            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                            Dim StrColName As String = Nothing
                            StrColName = column.ToString
                            If StrColName.Contains("Count") = True Then
                            Else
                                column.DefaultCellStyle.Format = "N2"
                            End If

                        Case "D", "System.DateTime", "System.TimeSpan"
                            column.tag = "D"
                            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Case Else
                    End Select
                Next
            Finally
            End Try
            Try
                For Each column As DataGridViewColumn In DataGridView5.Columns
                    Select Case column.ValueType.FullName
                        Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                            column.tag = "S"
                            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                        Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                            column.tag = "c"
                            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                            Dim StrColName As String = Nothing
                            StrColName = column.ToString
                            If StrColName.Contains("Count") = True Then
                            Else
                                column.DefaultCellStyle.Format = "N2"
                            End If

                        Case "D", "System.DateTime", "System.TimeSpan"
                            column.tag = "D"
                            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Case Else
                    End Select
                Next
            Finally
            End Try
            Try
                For Each column As DataGridViewColumn In DataGridView6.Columns
                    Select Case column.ValueType.FullName
                        Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                            column.tag = "S"
                            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                        Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                            column.tag = "c"
                            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                            Dim StrColName As String = Nothing
                            StrColName = column.ToString
                            If StrColName.Contains("Count") = True Then
                            Else
                                column.DefaultCellStyle.Format = "N2"
                            End If

                        Case "D", "System.DateTime", "System.TimeSpan"
                            column.tag = "D"
                            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Case Else
                    End Select
                Next
            Finally
            End Try
            Try
                For Each column As DataGridViewColumn In DataGridView7.Columns
                    Select Case column.ValueType.FullName
                        Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                            column.tag = "S"
                            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                        Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                            column.tag = "c"
                            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                            Dim StrColName As String = Nothing
                            StrColName = column.ToString
                            If StrColName.Contains("Count") = True Then
                            Else
                                column.DefaultCellStyle.Format = "N2"
                            End If

                        Case "D", "System.DateTime", "System.TimeSpan"
                            column.tag = "D"
                            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Case Else
                    End Select
                Next
            Finally
            End Try
            Try
                For Each column As DataGridViewColumn In DataGridView8.Columns
                    Select Case column.ValueType.FullName
                        Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                            column.tag = "S"
                            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                        Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                            column.tag = "c"
                            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                            Dim StrColName As String = Nothing
                            StrColName = column.ToString
                            If StrColName.Contains("Count") = True Then
                            Else
                                column.DefaultCellStyle.Format = "N2"
                            End If

                        Case "D", "System.DateTime", "System.TimeSpan"
                            column.tag = "D"
                            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Case Else
                    End Select
                Next
            Finally
            End Try
            Try
                For Each column As DataGridViewColumn In DataGridView9.Columns
                    Select Case column.ValueType.FullName
                        Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                            column.tag = "S"
                            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                        Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                            column.tag = "c"
                            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                            Dim StrColName As String = Nothing
                            StrColName = column.ToString
                            If StrColName.Contains("Count") = True Then
                            Else
                                column.DefaultCellStyle.Format = "N2"
                            End If

                        Case "D", "System.DateTime", "System.TimeSpan"
                            column.tag = "D"
                            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Case Else
                    End Select
                Next
            Finally
            End Try
            Try
                For Each column As DataGridViewColumn In DataGridView10.Columns
                    Select Case column.ValueType.FullName
                        Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                            column.tag = "S"
                            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
                        Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                            column.tag = "c"
                            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                            Dim StrColName As String = Nothing
                            StrColName = column.ToString
                            If StrColName.Contains("Count") = True Then
                            Else
                                column.DefaultCellStyle.Format = "N2"
                            End If

                        Case "D", "System.DateTime", "System.TimeSpan"
                            column.tag = "D"
                            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Case Else
                    End Select
                Next
            Finally
            End Try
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
